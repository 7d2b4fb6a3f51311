' Finds one particular USB device by its hardware ID, opens read and write handles to it, and
' keeps exchanging fixed-format packets with its firmware on a background worker. InitPIC_USB and
' WndProc both use the same presence check, which records the device path and sets the attached
' flags the worker polls. On each pass the worker builds one packet from the requested packet type
' and the fields the setters wrote, sends it as a 65-byte report, reads the reply and unpacks it
' into fields behind read-only properties. After most replies the type falls back to the periodic
' RAM write/read exchange, while bootloader entry, flash writes and exit move the loop between the
' application and bootloader packet sets. InitPICUSB must be set once to register for device
' messages and start the worker.
Imports Microsoft.Win32.SafeHandles
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading

Partial Public Class PIC_USB
    Inherits System.Windows.Forms.Form

#Region "Structures"
    ''' <summary>
    ''' Matches the record SetupDiEnumDeviceInfo fills; cbSize must hold Marshal.SizeOf of this
    ''' structure before the call, and the filled record is then passed whole to
    ''' SetupDiGetDeviceRegistryProperty.
    ''' </summary>
    Structure SP_DEVINFO_DATA
        Public cbSize As UInt32
        Public ClassGuid As Guid
        Public DevInst As UInt32
        Public Reserved As IntPtr
    End Structure

    ''' <summary>
    ''' Filled by SetupDiEnumDeviceInterfaces for one interface in the set and handed unchanged to
    ''' SetupDiGetDeviceInterfaceDetail; its cbSize is set again before every enumeration call.
    ''' </summary>
    Structure SP_DEVICE_INTERFACE_DATA
        Public cbSize As UInt32
        Public InterfaceClassGuid As Guid
        Public Flags As UInt32
        Public Reserved As IntPtr
    End Structure

    ''' <summary>
    ''' Only cbSize of this structure matters: it is marshalled to the front of an unmanaged buffer
    ''' so the API sees a size field, and the path is read back from that buffer at byte offset 4,
    ''' not from DevicePath.
    ''' </summary>
    Structure SP_DEVICE_INTERFACE_DETAIL_DATA
        Public cbSize As UInt32
        <MarshalAs(UnmanagedType.ByValArray, ArraySubType:=UnmanagedType.LPWStr, SizeConst:=256)> Public DevicePath As Char()
    End Structure

    ''' <summary>
    ''' Notification filter for RegisterDeviceNotification; dbcc_name is a one-character
    ''' placeholder, and Marshal.SizeOf of the whole structure is what goes into dbcc_size.
    ''' </summary>
    Structure DEV_BROADCAST_DEVICEINTERFACE
        Public dbcc_size As UInt32
        Public dbcc_devicetype As UInt32
        Public dbcc_reserved As UInt32
        Public dbcc_classguid As Guid
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=1)> Public dbcc_name As Char()
    End Structure
#End Region

#Region "API Functions"
    ''' <summary>
    ''' Returns a handle to a device information set that must be released with
    ''' SetupDiDestroyDeviceInfoList; the presence check treats IntPtr.Zero as failure.
    ''' </summary>
    <DllImport("setupapi.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Public Shared Function SetupDiGetClassDevs(ByRef ClassGuid As Guid, ByVal Enumerator As IntPtr, ByVal hwndParent As IntPtr, ByVal Flags As UInt32) As IntPtr
    End Function

    <DllImport("setupapi.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Public Shared Function SetupDiEnumDeviceInterfaces(ByVal DeviceInfoSet As IntPtr, ByVal DeviceInfoData As IntPtr, ByRef InterfaceClassGuid As Guid, ByVal MemberIndex As UInt32, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA) As Boolean
    End Function

    <DllImport("setupapi.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Public Shared Function SetupDiDestroyDeviceInfoList(ByVal DeviceInfoSet As IntPtr) As Boolean
    End Function

    <DllImport("setupapi.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Public Shared Function SetupDiEnumDeviceInfo(ByVal DeviceInfoSet As IntPtr, ByVal MemberIndex As UInt32, ByRef DeviceInterfaceData As SP_DEVINFO_DATA) As Boolean
    End Function

    <DllImport("setupapi.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Public Shared Function SetupDiGetDeviceRegistryProperty(ByVal DeviceInfoSet As IntPtr, ByRef DeviceInfoData As SP_DEVINFO_DATA, ByVal dwProperty As UInt32, ByRef PropertyRegDataType As UInt32, ByVal PropertyBuffer As IntPtr, ByVal PropertyBufferSize As UInt32, ByRef RequiredSize As UInt32) As Boolean
    End Function

    ''' <summary>
    ''' Overload with RequiredSize by reference, used with a null buffer and size 0 to learn how
    ''' many bytes the detail record needs.
    ''' </summary>
    <DllImport("setupapi.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Public Shared Function SetupDiGetDeviceInterfaceDetail(ByVal DeviceInfoSet As IntPtr, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA, ByVal DeviceInterfaceDetailData As IntPtr, ByVal DeviceInterfaceDetailDataSize As UInt32, ByRef RequiredSize As UInt32, ByVal DeviceInfoData As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Overload with RequiredSize as a pointer, so IntPtr.Zero can be passed once the buffer has
    ''' already been sized.
    ''' </summary>
    <DllImport("setupapi.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Public Shared Function SetupDiGetDeviceInterfaceDetail(ByVal DeviceInfoSet As IntPtr, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA, ByVal DeviceInterfaceDetailData As IntPtr, ByVal DeviceInterfaceDetailDataSize As UInt32, ByVal RequiredSize As IntPtr, ByVal DeviceInfoData As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Public Shared Function RegisterDeviceNotification(ByVal hRecipient As IntPtr, ByVal NotificationFilter As IntPtr, ByVal Flags As UInt32) As IntPtr
    End Function

    ''' <summary>
    ''' Returns a SafeFileHandle, so the handle is released through Close; because SetLastError is
    ''' on, callers read Marshal.GetLastWin32Error right after each call.
    ''' </summary>
    <DllImport("kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Public Shared Function CreateFile(ByVal FileName As String, ByVal dwDesiredAccess As UInt32, ByVal dwShareMode As UInt32, ByVal lpSecurityAttributes As IntPtr, ByVal dwCreationDisposition As UInt32, ByVal dwFlagsAndAttributes As UInt32, ByVal hTemplateFile As IntPtr) As SafeFileHandle
    End Function

    ''' <summary>
    ''' Synchronous write from a managed array; every call here passes IntPtr.Zero for lpOverlapped.
    ''' </summary>
    <DllImport("kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Public Shared Function WriteFile(ByVal hFile As SafeFileHandle, ByVal Buffer As Byte(), ByVal nNumberOfBytesToWrite As UInt32, ByRef lpNumberOfBytesWritten As UInt32, ByVal lpOverlapped As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Takes an unmanaged buffer pointer, so reads go through ReadFileManagedBuffer, which
    ''' allocates that buffer and copies the bytes into a managed array.
    ''' </summary>
    <DllImport("kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Public Shared Function ReadFile(ByVal hFile As SafeFileHandle, ByVal lpBuffer As IntPtr, ByVal nNumberOfBytesToWrite As Int32, ByRef lpNumberOfBytesRead As Int32, ByVal lpOverlapped As IntPtr) As Boolean
    End Function
#End Region

#Region "Support Functions For USB Read and Write Comms"
    ''' <summary>
    ''' Used as a substring of the device's hardware ID after both sides are lowered, so the case
    ''' written here does not matter; the field is overwritten with its lowered form on each search.
    ''' </summary>
    Dim DeviceIDToFind As String = "Vid_04d8&Pid_f225"  'DeviceIDToFind must be forced to lower case to compare with strings returned by some API functions.
    Const DIGCF_PRESENT As UInt32 = 2
    Const DIGCF_DEVICEINTERFACE As UInt32 = &H10
    Const FILE_ATTRIBUTE_NORMAL As Int16 = &H80
    Const INVALID_HANDLE_VALUE As Int16 = -1
    Const GENERIC_READ As UInt32 = &H80000000UI
    Const GENERIC_WRITE As UInt32 = &H40000000
    Const CREATE_NEW As UInt32 = 1
    Const CREATE_ALWAYS As UInt32 = 2
    Const OPEN_EXISTING As UInt32 = 3
    Const FILE_SHARE_READ As UInt32 = 1
    Const FILE_SHARE_WRITE As UInt32 = 2
    ''' <summary>
    ''' WndProc reacts to WM_DEVICECHANGE only when wParam is one of the four DBT codes that follow.
    ''' </summary>
    Const WM_DEVICECHANGE As UInt32 = &H219
    Const DBT_DEVICEARRIVAL As UInt32 = &H8000
    Const DBT_DEVICEREMOVEPENDING As UInt32 = &H8003
    Const DBT_DEVICEREMOVECOMPLETE As UInt32 = &H8004
    Const DBT_CONFIGCHANGED As UInt32 = &H18
    ''' <summary>
    ''' Tells RegisterDeviceNotification that the filter is a device-interface record keyed by
    ''' dbcc_classguid.
    ''' </summary>
    Const DBT_DEVTYP_DEVICEINTERFACE As UInt32 = 5
    Const DEVICE_NOTIFY_WINDOW_HANDLE As UInt32 = 0
    Const ERROR_SUCCESS As UInt32 = 0
    Const ERROR_NO_MORE_ITEMS As UInt32 = 259
    ''' <summary>
    ''' Property code asking SetupDiGetDeviceRegistryProperty for the hardware ID data that is
    ''' compared with DeviceIDToFind.
    ''' </summary>
    Const SPDRP_HARDWAREID As UInt32 = 1
    ''' <summary>
    ''' Interface class enumerated by SetupDiGetClassDevs and also placed in the notification
    ''' filter, so both the presence check and the arrival messages are limited to this class.
    ''' </summary>
    Dim InterfaceClassGuid As Guid = New Guid("4D1E55B2-F16F-11CF-88CB-001111000030") 'Use if your application accesses just one particular device or hardware that is known to your developers.
    Dim DetailedInterfaceDataStructure As New SP_DEVICE_INTERFACE_DETAIL_DATA
    ''' <summary>
    ''' Two handles to the same device path, one opened for writing and one for reading; InitPIC_USB
    ''' and WndProc open and close them as a pair, and the worker uses them only while
    ''' m_AttachedState is True.
    ''' </summary>
    Dim ReadHandleToUSBDevice As SafeFileHandle
    Dim WriteHandleToUSBDevice As SafeFileHandle
    ''' <summary>
    ''' Set by CheckIfPresentAndGetUSBDevicePath on a match and then passed to CreateFile for both
    ''' handles.
    ''' </summary>
    Dim DevicePath As String
#End Region

#Region "PIC Firmware Communications Packet Property Variables"
    ''' <summary>
    ''' Outgoing packet for the current pass; each Create method replaces it with a new array of
    ''' exactly byte 1 + 5 elements, which is the length the worker copies into the report.
    ''' </summary>
    Dim m_DataOutPacket(64) As Byte
    ''' <summary>
    ''' Reply payload without the report ID and marker bytes, so index 0 is the reply's command byte
    ''' and index 1 its count byte.
    ''' </summary>
    Dim m_DataResponse(64) As Byte

#Region "Firmware Parameter returns"
    ''' <summary>
    ''' Eight-slot rings of strain-gauge readings already divided by 16; SGpointer names the slot
    ''' written next and wraps with And 7, and the torque values are the plain mean of slots 0 to 7.
    ''' </summary>
    Dim SupplyStrainGauge(8) As UInteger
    Dim TakeupStrainGauge(8) As UInteger
    Dim SGpointer As Integer = 0
    Dim m_LasDetPk As UInteger
    Dim m_Version As UInteger
    Dim m_RedVsense As UInteger = 0
    Dim m_GreenVsense As UInteger = 0
    Dim m_BlueVsense As UInteger = 0
    Dim m_SGs0Ncal As UInteger = 0
    Dim m_SGs3Ncal As UInteger = 0
    Dim m_SGs8Ncal As UInteger = 0
    Dim m_SGt0Ncal As UInteger = 0
    Dim m_SGt3Ncal As UInteger = 0
    Dim m_SGt8Ncal As UInteger = 0
    ''' <summary>
    ''' Trims are centred on &amp;H10: the RAM packet adds trim minus 16 to the reel value, so this
    ''' default adds nothing until a RAM reply replaces it.
    ''' </summary>
    Dim m_TuTrimCal As Byte = &H10
    Dim m_SuTrimCal As Byte = &H10
    Dim m_SupDACsent As UInteger
    Dim m_TakDACsent As UInteger
    Dim m_RedPotCal As Byte
    Dim m_GreenPotCal As Byte
    Dim m_BluePotCal As Byte
    Dim m_BluePlusPotCal As Byte
    Dim m_R8sprktNVM As Byte
    Dim m_S8sprktNVM As Byte
    ''' <summary>
    ''' Sent unchanged as bytes 16 to 19 of the HEF2 packet.
    ''' </summary>
    Dim m_CMAC0 As Byte = &HFF
    Dim m_CMAC1 As Byte = &HFF
    Dim m_CMAC2 As Byte = &HFF
    Dim m_CMAC3 As Byte = &HFF
    Dim m_DAC6Level As UInteger = 0
    Dim m_DAC6cal As UInteger = 0
    Dim m_SGsTorqueNow As UInteger
    Dim m_SGtTorqueNow As UInteger
    ''' <summary>
    ''' Set by InitPIC_USB and WndProc; the worker exchanges packets only while m_AttachedState is
    ''' True, and m_AttachedButBroken marks a device that was found but whose two handles could not
    ''' both be opened.
    ''' </summary>
    Dim m_AttachedState As Boolean = False
    Dim m_AttachedButBroken As Boolean = False
    ''' <summary>
    ''' True from the start of an attached worker pass until its exchange ends; exposed as USBbusy.
    ''' </summary>
    Dim m_SendDataPacketPending As Boolean = False
    ''' <summary>
    ''' Set by ComPacketTypeToSend when a type is requested and by the worker to the type whose
    ''' reply was decoded; bootloader-entry and flash-write replies set it to COM_NULL.
    ''' </summary>
    Dim m_ComPacketLastSent As UInteger = COM_RAM_WRITE_READ
    ''' <summary>
    ''' Heartbeat the worker steps once per attached pass, counting up to 100 and then wrapping to
    ''' 0, so a caller can tell packets are moving by watching it change.
    ''' </summary>
    Public ReadOnly Property usbActive() As Integer
        Get
            Return m_USBactive
        End Get
    End Property
    Public ReadOnly Property recAudioSw() As Boolean
        Get
            Return m_recAudioSw
        End Get
    End Property
    Public ReadOnly Property SupDACsent() As UInteger
        Get
            Return m_SupDACsent
        End Get
    End Property
    Public ReadOnly Property TakDACsent() As UInteger
        Get
            Return m_TakDACsent
        End Get
    End Property

    Public ReadOnly Property Revision() As UInteger
        Get
            Return m_Revision
        End Get
    End Property
    Public ReadOnly Property Device() As UInteger
        Get
            Return m_Device
        End Get
    End Property
    Public ReadOnly Property Config1() As UInteger
        Get
            Return m_Config1
        End Get
    End Property
    Public ReadOnly Property Config2() As UInteger
        Get
            Return m_Config2
        End Get
    End Property
    Public ReadOnly Property BootloaderVersion() As UInteger
        Get
            Return m_BootloaderVersion
        End Get
    End Property
    Public ReadOnly Property BootLoaderState() As Boolean
        Get
            Return m_BootLoaderState
        End Get
    End Property

    Public ReadOnly Property LasDetPk() As UInteger
        Get
            Return m_LasDetPk
        End Get
    End Property
    Public ReadOnly Property Version() As UInteger
        Get
            Return m_Version
        End Get
    End Property
    Public ReadOnly Property RedVsense() As UInteger
        Get
            Return m_RedVsense
        End Get
    End Property
    Public ReadOnly Property GreenVsense() As UInteger
        Get
            Return m_GreenVsense
        End Get
    End Property
    Public ReadOnly Property BlueVsense() As UInteger
        Get
            Return m_BlueVsense
        End Get
    End Property
    Public ReadOnly Property SGs0Ncal() As UInteger
        Get
            Return m_SGs0Ncal
        End Get
    End Property
    Public ReadOnly Property SGs3Ncal() As UInteger
        Get
            Return m_SGs3Ncal
        End Get
    End Property
    Public ReadOnly Property SGs8Ncal() As UInteger
        Get
            Return m_SGs8Ncal
        End Get
    End Property
    Public ReadOnly Property SGt0Ncal() As UInteger
        Get
            Return m_SGt0Ncal
        End Get
    End Property
    Public ReadOnly Property SGt3Ncal() As UInteger
        Get
            Return m_SGt3Ncal
        End Get
    End Property
    Public ReadOnly Property SGt8Ncal() As UInteger
        Get
            Return m_SGt8Ncal
        End Get
    End Property

    Public ReadOnly Property RedPotCal() As Byte
        Get
            Return m_RedPotCal
        End Get
    End Property
    Public ReadOnly Property GreenPotCal() As Byte
        Get
            Return m_GreenPotCal
        End Get
    End Property
    Public ReadOnly Property BluePotCal() As Byte
        Get
            Return m_BluePotCal
        End Get
    End Property
    Public ReadOnly Property BluePlusPotCal() As Byte
        Get
            Return m_BluePlusPotCal
        End Get
    End Property
    Public ReadOnly Property DAC6Level() As UInteger
        Get
            Return m_DAC6Level
        End Get
    End Property
    Public ReadOnly Property DAC6cal() As UInteger
        Get
            Return m_DAC6cal
        End Get
    End Property

    Public ReadOnly Property SGsTorqueNow() As UInteger
        Get
            Return m_SGsTorqueNow
        End Get
    End Property
    Public ReadOnly Property SGtTorqueNow() As UInteger
        Get
            Return m_SGtTorqueNow
        End Get
    End Property

    Public ReadOnly Property ComPacketLastSent() As UInteger
        Get
            Return m_ComPacketLastSent
        End Get
    End Property

#End Region

#End Region

#Region "Firmware Bootloader states"
    Public ReadOnly Property AttachedState() As Boolean
        Get
            Return m_AttachedState
        End Get
    End Property
    Public ReadOnly Property AttachedButBroken() As Boolean
        Get
            Return m_AttachedButBroken
        End Get
    End Property
    ''' <summary>
    ''' Reports m_SendDataPacketPending; it stays True while the requested type is COM_NULL, because
    ''' the worker clears it only after a non-null exchange.
    ''' </summary>
    Public ReadOnly Property USBbusy() As Boolean
        Get
            Return m_SendDataPacketPending
        End Get
    End Property


    Dim m_SGsLiveRead As UInteger
    Dim m_SGtLiveRead As UInteger
    ''' <summary>
    ''' Raw 16-bit reading from the latest RAM reply, before the divide by 16 and eight-slot
    ''' averaging that SGsTorqueNow applies.
    ''' </summary>
    Public ReadOnly Property SGsLiveRead As UInteger
        Get
            Return m_SGsLiveRead
        End Get
    End Property
    Public ReadOnly Property SGtLiveRead As UInteger
        Get
            Return m_SGtLiveRead
        End Get
    End Property
    Dim m_BootLoaderState As Boolean = False
    ''' <summary>
    ''' Only stores the request; the worker clears m_SetBootLoaderMode after a bootloader entry or
    ''' exit reply, and entry itself starts when ComPacketTypeToSend is set to
    ''' COM_ENTER_BOOTLOADER_MODE.
    ''' </summary>
    Public WriteOnly Property SetBootLoaderMode As Boolean
        Set(value As Boolean)
            m_SetBootLoaderMode = value
        End Set
    End Property

    ''' <summary>
    ''' These hold &amp;H3FFF, and BootloaderVersion 0, until a reply to the bootloader-entry packet
    ''' fills them.
    ''' </summary>
    Dim m_Revision As UInteger = &H3FFF
    Dim m_Device As UInteger = &H3FFF
    Dim m_Config1 As UInteger = &H3FFF
    Dim m_Config2 As UInteger = &H3FFF
    Dim m_BootloaderVersion As UInteger = &H0
    Dim m_USBactive As Integer = 0
    Dim m_recAudioSw As Boolean = False


#End Region

#Region "PIC Firmware Program set variables" 'use property to read these parameters.
    ''' <summary>
    ''' Values written through the setters below; the worker reads them when it builds the next
    ''' packet of the matching type, so a change goes out on that packet's next send.
    ''' </summary>
    Dim m_SGs0N As UInteger
    Dim m_SGs3N As UInteger
    Dim m_SGs8N As UInteger
    Dim m_SGt0N As UInteger
    Dim m_SGt3N As UInteger
    Dim m_SGt8N As UInteger
    Dim m_RedPot As Byte = &HFF
    Dim m_GreenPot As Byte = &HFF
    Dim m_BluePot As Byte = &HFF
    Dim m_Bplus As Byte = &H80
    Dim m_I2CSlaveAddr As Byte = &H5E
    Dim m_I2CPotAddr As Byte = &H0
    Dim m_I2CPotData As Byte = &H0

    ''' <summary>
    ''' Frame rates behind bytes 4 and 5 of the RAM packet: m_FlashFPS when m_InternalFlash is True,
    ''' otherwise m_AveFPS.
    ''' </summary>
    Dim m_FlashFPS As Single = 24.0
    Dim m_AveFPS As Single = 24.0
    Dim m_MotorControlFlags As Byte = 0
    Dim m_FrameShift As UInteger = 0
    Dim m_FrameStretch As Integer = 0
    Dim m_TrigHldOff As UInteger = 0
    Dim m_RedCount As UInteger = 320
    Dim m_GreenCount As UInteger = 320
    Dim m_BlueCount As UInteger = 320
    Dim m_CamCount As UInteger = 320
    ''' <summary>
    ''' Sent as-is in bytes 21 and 22 of the RAM packet until TrigDelay is set, which replaces it
    ''' with 65535 minus eight times the value.
    ''' </summary>
    Dim m_TrigDelay As UInteger = 64597

    Dim m_RedOn As Boolean = True
    Dim m_GreenOn As Boolean = True
    Dim m_BlueOn As Boolean = True
    Dim m_MLM As Boolean = False
    Dim m_ReadLEDadcs As Boolean = False
    Dim m_FPS8_50 As Boolean = True
    Dim m_InternalFlash As Boolean = False
    Dim m_LaserOn As Boolean = True
    Dim m_LeadingEdgeTrigger As Boolean = True
    ''' <summary>
    ''' Decides bit &amp;H20 of RAM byte 23 and which formula fills bytes 26 and 27.
    ''' </summary>
    Dim m_TargetFPS As Single = 24.0
    Dim m_SupplyAB As Boolean = True
    Dim m_TakeUpAB As Boolean = True
    Dim m_SupplyReelDirectionCW As Boolean = False
    Dim m_TakeupReelDirectionCW As Boolean = True
    Dim m_CapstanDirectionFWD As Boolean = True
    Dim m_CapstanStartStop As Boolean = False
    Dim m_TransportState As UInteger = 0
    Dim m_SupplyReelValue As UInteger = 0
    Dim m_TakeUpReelValue As UInteger = 0
    ''' <summary>
    ''' Turned into byte 28 of the RAM packet; 0 sends 1.
    ''' </summary>
    Dim m_RequestedFPS As UInteger = 18
    Dim m_SetPWM As UInteger = &H1AE2
    Dim m_MotorUpdateFlags As Byte = 0
    Dim m_RegL As Byte = 0
    Dim m_RegH As Byte = 0
    Dim m_DataByte As Byte = 0
    Dim m_DataL As Byte = 0
    Dim m_DataH As Byte = 0
    Dim m_DAC6 As UInteger = 0

    Dim m_TuTrim As Byte = &H10
    Dim m_SuTrim As Byte = &H10
    Dim m_S8sprocketOffset As Byte = &HFF
    Dim m_r8sprocketOffset As Byte = &HFF
    Dim m_SetBootLoaderMode As Boolean = False
    ''' <summary>
    ''' Sent whole as the packet for COM_DO_FLASH_WRITE; its byte 1 must hold the data count,
    ''' because the worker copies byte 1 + 5 bytes of it.
    ''' </summary>
    Dim m_FlashPacket(60) As Byte
    ''' <summary>
    ''' Packet type the worker builds on its next pass; most replies set it back to
    ''' COM_RAM_WRITE_READ so the periodic exchange resumes.
    ''' </summary>
    Dim m_ComPacketTypeToSend As UInteger = COM_RAM_WRITE_READ

    Public WriteOnly Property SGs0N As UInteger
        Set(value As UInteger)
            m_SGs0N = value
        End Set
    End Property
    Public WriteOnly Property SGs3N As UInteger
        Set(value As UInteger)
            m_SGs3N = value
        End Set
    End Property
    Public WriteOnly Property SGs8N As UInteger
        Set(value As UInteger)
            m_SGs8N = value
        End Set
    End Property
    Public WriteOnly Property SGt0N As UInteger
        Set(value As UInteger)
            m_SGt0N = value
        End Set
    End Property
    Public WriteOnly Property SGt3N As UInteger
        Set(value As UInteger)
            m_SGt3N = value
        End Set
    End Property
    Public WriteOnly Property SGt8N As UInteger
        Set(value As UInteger)
            m_SGt8N = value
        End Set
    End Property
    ''' <summary>
    ''' Reading returns the trim last reported by the firmware, while writing stores the value sent
    ''' in HEF1 and used while TensionCalibrateMode is set, so a written value is only read back
    ''' once the device reports it.
    ''' </summary>
    Public Property TuTrim As Byte
        Get
            Return m_TuTrimCal
        End Get
        Set(value As Byte)
            m_TuTrim = value
        End Set
    End Property
    ''' <summary>
    ''' Same split as TuTrim: the getter returns the firmware-reported supply trim, the setter feeds
    ''' HEF1 byte 16 and the calibrate-mode sum.
    ''' </summary>
    Public Property SuTrim As Byte
        Get
            Return m_SuTrimCal
        End Get
        Set(value As Byte)
            m_SuTrim = value
        End Set
    End Property

    Public WriteOnly Property RedPot As Byte
        Set(value As Byte)
            m_RedPot = value
        End Set
    End Property
    Public WriteOnly Property GreenPot As Byte
        Set(value As Byte)
            m_GreenPot = value
        End Set
    End Property
    Public WriteOnly Property BluePot As Byte
        Set(value As Byte)
            m_BluePot = value
        End Set
    End Property
    Public WriteOnly Property BluePlusPot As Byte 'value = 0 to 255
        Set(value As Byte)
            m_Bplus = value
        End Set
    End Property

    Public WriteOnly Property I2CSlaveAddr As Byte
        Set(value As Byte)
            m_I2CSlaveAddr = value
        End Set
    End Property
    Public WriteOnly Property I2CPotAddr As Byte
        Set(value As Byte)
            m_I2CPotAddr = value
        End Set
    End Property
    Public WriteOnly Property I2CPotData As Byte
        Set(value As Byte)
            m_I2CPotData = value
        End Set
    End Property
    Public Property FlashFPS As Single
        Get
            Return m_FlashFPS
        End Get
        Set(value As Single)
            m_FlashFPS = value
        End Set
    End Property
    Public WriteOnly Property AveFPS As Single
        Set(value As Single)
            m_AveFPS = value
        End Set
    End Property
    Public WriteOnly Property MotorControlFlags As Byte
        Set(value As Byte)
            m_MotorControlFlags = value
        End Set
    End Property
    Public WriteOnly Property FrameShift As UInteger
        Set(value As UInteger)
            m_FrameShift = value
        End Set
    End Property
    Public WriteOnly Property StretchOffset As Integer
        Set(value As Integer)
            m_FrameStretch = value
        End Set
    End Property
    Public WriteOnly Property TrigHldOff As UInteger
        Set(value As UInteger)
            m_TrigHldOff = value
        End Set
    End Property
    Public WriteOnly Property RedCount As UInteger
        Set(value As UInteger)
            m_RedCount = value
        End Set
    End Property
    Public WriteOnly Property GreenCount As UInteger
        Set(value As UInteger)
            m_GreenCount = value
        End Set
    End Property
    Public WriteOnly Property BlueCount As UInteger
        Set(value As UInteger)
            m_BlueCount = value
        End Set
    End Property
    Public WriteOnly Property CamCount As UInteger
        Set(value As UInteger)
            m_CamCount = value
        End Set
    End Property
    ''' <summary>
    ''' Converts a delay into the form sent in RAM bytes 21 and 22.
    ''' </summary>
    Public WriteOnly Property TrigDelay As UInteger
        Set(value As UInteger)
            m_TrigDelay = value
            ' The subtraction mixes an Integer literal with a UInteger and so is done in Long:
            ' value 10 gives 65535 - 80 = 65455 (&HFFAF), and values up to 8191 keep the result at
            ' or above 7 and within UInteger.
            m_TrigDelay = CType(65535 - value * 8, UInteger)
        End Set
    End Property

    Public WriteOnly Property RedOn() As Boolean
        Set(value As Boolean)
            m_RedOn = value
        End Set
    End Property
    Public WriteOnly Property GreenOn() As Boolean
        Set(value As Boolean)
            m_GreenOn = value
        End Set
    End Property
    Public WriteOnly Property BlueOn() As Boolean
        Set(value As Boolean)
            m_BlueOn = value
        End Set
    End Property
    Public WriteOnly Property MagicLaserMode() As Boolean
        Set(value As Boolean)
            m_MLM = value
        End Set
    End Property
    Public WriteOnly Property ReadLEDadcs() As Boolean
        Set(value As Boolean)
            m_ReadLEDadcs = value
        End Set
    End Property
    Public WriteOnly Property FPS8_50() As Boolean
        Set(value As Boolean)
            m_FPS8_50 = value
        End Set
    End Property
    Public Property InternalFlash() As Boolean
        Get
            Return m_InternalFlash
        End Get
        Set(value As Boolean)
            m_InternalFlash = value
        End Set
    End Property
    Public Property LaserOn() As Boolean
        Get
            Return m_LaserOn
        End Get
        Set(value As Boolean)
            m_LaserOn = value
        End Set
    End Property
    Public WriteOnly Property LeadingEdgeTrigger() As Boolean
        Set(value As Boolean)
            m_LeadingEdgeTrigger = value
        End Set
    End Property
    Public WriteOnly Property TargetFPS() As Single
        Set(value As Single)
            m_TargetFPS = value
        End Set
    End Property
    Public WriteOnly Property SupplyAB() As Boolean
        Set(value As Boolean)
            m_SupplyAB = value
        End Set
    End Property
    Public WriteOnly Property TakeUpAB() As Boolean
        Set(value As Boolean)
            m_TakeUpAB = value
        End Set
    End Property
    Public WriteOnly Property TransportState As UInteger
        Set(value As UInteger)
            m_TransportState = value
        End Set
    End Property
    Public WriteOnly Property SupplyReelDirectionCW As Boolean
        Set(value As Boolean)
            m_SupplyReelDirectionCW = value
        End Set
    End Property
    Public WriteOnly Property TakeupReelDirectionCW As Boolean
        Set(value As Boolean)
            m_TakeupReelDirectionCW = value
        End Set
    End Property
    Public WriteOnly Property CapstanDirectionFWD As Boolean
        Set(value As Boolean)
            m_CapstanDirectionFWD = value
        End Set
    End Property
    Public WriteOnly Property CapstanStartStop As Boolean
        Set(value As Boolean)
            m_CapstanStartStop = value
        End Set
    End Property
    Public Property SupplyReelValue As UInteger
        Get
            Return m_SupplyReelValue
        End Get
        Set(value As UInteger)
            m_SupplyReelValue = value
        End Set
    End Property
    Public Property TakeUpReelValue As UInteger
        Get
            Return m_TakeUpReelValue
        End Get
        Set(value As UInteger)
            m_TakeUpReelValue = value
        End Set
    End Property
    Public WriteOnly Property RequestedFPS As UInteger
        Set(value As UInteger)
            m_RequestedFPS = value
        End Set
    End Property
    Public Property SetPWM As UInteger
        Get
            Return m_SetPWM
        End Get
        Set(value As UInteger)
            m_SetPWM = value
        End Set
    End Property
    Public WriteOnly Property MotorUpdateFlags As Byte
        Set(value As Byte)
            m_MotorUpdateFlags = value
        End Set
    End Property
    Public WriteOnly Property SetRegL As Byte
        Set(value As Byte)
            m_RegL = value
        End Set
    End Property
    Public WriteOnly Property SetRegH As Byte
        Set(value As Byte)
            m_RegH = value
        End Set
    End Property
    Public WriteOnly Property DataByte As Byte
        Set(value As Byte)
            m_DataByte = value
        End Set
    End Property
    Public WriteOnly Property SetDataL As Byte
        Set(value As Byte)
            m_DataL = value
        End Set
    End Property
    Public WriteOnly Property SetDataH As Byte
        Set(value As Byte)
            m_DataH = value
        End Set
    End Property
    Public WriteOnly Property DAC6save As UInteger
        Set(value As UInteger)
            m_DAC6 = value
        End Set
    End Property

    ''' <summary>
    ''' Also sets m_ComPacketLastSent, so a caller polling ComPacketLastSent sees the new type at
    ''' once; the worker overwrites it with the type whose reply it decodes.
    ''' </summary>
    Public WriteOnly Property ComPacketTypeToSend As UInteger
        Set(value As UInteger)
            m_ComPacketTypeToSend = value
            m_ComPacketLastSent = value
        End Set
    End Property
    ''' <summary>
    ''' The value is ignored; setting it runs InitPIC_USB, which starts the never-ending worker, and
    ''' RunWorkerAsync throws InvalidOperationException on a busy worker, so set it only once.
    ''' </summary>
    Public WriteOnly Property InitPICUSB As Boolean
        Set(value As Boolean)
            InitPIC_USB()
        End Set
    End Property
    ''' <summary>
    ''' Keeps a reference to the caller's array rather than a copy, so changing that array later
    ''' changes what the worker sends.
    ''' </summary>
    Public WriteOnly Property FlashPacket As Byte()
        Set(value() As Byte)
            m_FlashPacket = value
        End Set
    End Property

    ''' <summary>
    ''' Reads m_R8sprktNVM but writes m_r8sprocketOffset, which goes out as byte 18 of the HEF1
    ''' packet.
    ''' </summary>
    Public Property R8sprktOffset As Byte
        Get
            Return m_R8sprktNVM
        End Get
        Set(value As Byte)
            m_r8sprocketOffset = value
        End Set
    End Property

    ''' <summary>
    ''' Reads m_S8sprktNVM but writes m_S8sprocketOffset, which goes out as byte 19 of the HEF1
    ''' packet.
    ''' </summary>
    Public Property S8sprktOffset As Byte
        Get
            Return m_S8sprktNVM
        End Get
        Set(value As Byte)
            m_S8sprocketOffset = value
        End Set
    End Property

#End Region

#Region "PIC_USB Communication setup"
    ''' <summary>
    ''' Registers for device-change messages, tries once to attach, then starts the worker, which
    ''' idles until an attach succeeds here or later in WndProc.
    ''' </summary>
    Private Sub InitPIC_USB()
        Dim DevBroadcastDeviceInterface As New DEV_BROADCAST_DEVICEINTERFACE
        DevBroadcastDeviceInterface.dbcc_devicetype = DBT_DEVTYP_DEVICEINTERFACE
        ' The size covers the one-character name placeholder, as the structure is marshalled.
        DevBroadcastDeviceInterface.dbcc_size = CType(Marshal.SizeOf(DevBroadcastDeviceInterface), UInteger)
        DevBroadcastDeviceInterface.dbcc_reserved = 0
        DevBroadcastDeviceInterface.dbcc_classguid = InterfaceClassGuid 'report awareness of any devices interface GUIDs.

        Dim pDevBroadcastDeviceInterface As IntPtr = IntPtr.Zero 'Set up pointer to custom structure.
        ' The filter has to be passed as an unmanaged pointer, so the structure is copied into
        ' AllocHGlobal memory and freed right after registration.
        pDevBroadcastDeviceInterface = Marshal.AllocHGlobal(Marshal.SizeOf(DevBroadcastDeviceInterface))
        Marshal.StructureToPtr(DevBroadcastDeviceInterface, pDevBroadcastDeviceInterface, False)

        ' Me.Handle makes the form's window exist if it does not yet, and that window is where
        ' WM_DEVICECHANGE arrives for WndProc.
        RegisterDeviceNotification(Me.Handle, pDevBroadcastDeviceInterface, DEVICE_NOTIFY_WINDOW_HANDLE) 'Register to receive Windows Messages for USB device arrivals and removals.

        Marshal.FreeHGlobal(pDevBroadcastDeviceInterface)

        If CheckIfPresentAndGetUSBDevicePath() Then 'Should have gotten the device's DevicePath if present.
            ' Each CreateFile is followed at once by GetLastWin32Error, because the next API call
            ' could replace the error code; success is judged from these codes, not from the
            ' handles.
            WriteHandleToUSBDevice = CreateFile(DevicePath, GENERIC_WRITE, FILE_SHARE_READ Or FILE_SHARE_WRITE, IntPtr.Zero, OPEN_EXISTING, 0, IntPtr.Zero)
            Dim WriteAttachError As UInteger = CType(Marshal.GetLastWin32Error, UInteger)
            ReadHandleToUSBDevice = CreateFile(DevicePath, GENERIC_READ, FILE_SHARE_READ Or FILE_SHARE_WRITE, IntPtr.Zero, OPEN_EXISTING, 0, IntPtr.Zero)
            Dim ReadAttachError As UInteger = CType(Marshal.GetLastWin32Error, UInteger)
            If WriteAttachError = ERROR_SUCCESS And ReadAttachError = ERROR_SUCCESS Then 'Only if CreateFile succeeded to open read and write handles.
                m_AttachedState = True 'Now we'be attached the USB device and can read/write data to it.
                m_AttachedButBroken = False
            Else
                m_AttachedState = False 'Can't communicate with the USB device.
                m_AttachedButBroken = True 'The device is detected but a handle can't be opened.
                ' When only one of the two opens succeeded, that handle is closed so a half-open
                ' pair is not left behind.
                If WriteAttachError = ERROR_SUCCESS Then
                    WriteHandleToUSBDevice.Close()
                End If
                If ReadAttachError = ERROR_SUCCESS Then
                    ReadHandleToUSBDevice.Close()
                End If
            End If
        Else 'Else couldn't get device path and the device is not attached.
            m_AttachedState = False
            m_AttachedButBroken = False
        End If
        ' Started even when nothing is attached; the worker checks AttachedState each pass, so an
        ' attach made later by WndProc starts the traffic.
        ReadWriteThread.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Re-runs the presence check on any arrival, pending or completed removal, or configuration
    ''' change, so the outcome depends on finding the device path again, not on which device the
    ''' message names.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_DEVICECHANGE Then 'A change has occurred in the number of USB devices so check if our device has been attached or removed.
            If m.WParam = DBT_DEVICEARRIVAL Or m.WParam = DBT_DEVICEREMOVEPENDING Or m.WParam = DBT_DEVICEREMOVECOMPLETE Or m.WParam = DBT_CONFIGCHANGED Then
                If CheckIfPresentAndGetUSBDevicePath() Then 'Check if device is present and get its device path.
                    ' Skips reopening while already attached and working, so messages about other
                    ' devices do not replace live handles.
                    If m_AttachedState = False Or m_AttachedButBroken = True Then 'If it wasn't previously attached and working then try to get read and write handles to the device.
                        WriteHandleToUSBDevice = CreateFile(DevicePath, GENERIC_WRITE, FILE_SHARE_READ Or FILE_SHARE_WRITE, IntPtr.Zero, OPEN_EXISTING, 0, IntPtr.Zero)
                        Dim WriteAttachError As UInteger = CType(Marshal.GetLastWin32Error, UInteger)
                        ReadHandleToUSBDevice = CreateFile(DevicePath, GENERIC_READ, FILE_SHARE_READ Or FILE_SHARE_WRITE, IntPtr.Zero, OPEN_EXISTING, 0, IntPtr.Zero)
                        Dim ReadAttachError As UInteger = CType(Marshal.GetLastWin32Error, UInteger)
                        If WriteAttachError = ERROR_SUCCESS And ReadAttachError = ERROR_SUCCESS Then 'Only if CreateFile succeeded to open read and write handles.
                            m_AttachedState = True 'Now we've attached the USB device and can read/write data to it.
                            m_AttachedButBroken = False
                        Else
                            m_AttachedState = False 'Can't communicate with the USB device.
                            m_AttachedButBroken = True 'The device is detected but a handle can't be opened.
                            If WriteAttachError = ERROR_SUCCESS Then
                                WriteHandleToUSBDevice.Close()
                            End If
                            If ReadAttachError = ERROR_SUCCESS Then
                                ReadHandleToUSBDevice.Close()
                            End If
                        End If
                    Else 'Else was already attached so no action needed.
                    End If
                Else 'Current device is NOT present, so make sure any previous attachment is cleaned up.
                    ' Handles are closed only when the device was attached; a broken attach has
                    ' already closed whichever handle it opened.
                    If m_AttachedState = True Then 'Was attached so currently isn't.
                        m_AttachedState = False
                        WriteHandleToUSBDevice.Close() 'Close both read and write handles since both are not valid any more.
                        ReadHandleToUSBDevice.Close()
                    End If
                    m_AttachedState = False 'Couldn't get path so not attached.
                    m_AttachedButBroken = False
                End If
            End If
        End If
        ' Base processing runs for every message, including the device messages handled above.
        MyBase.WndProc(m)
    End Sub
#End Region

#Region "Support Functions for USB Device detection"
    ''' <summary>
    ''' Walks the present interfaces of InterfaceClassGuid by index and returns True, with
    ''' DevicePath set, for the first whose hardware ID contains DeviceIDToFind; it returns False
    ''' when none matches, an API call fails or an exception is thrown.
    ''' </summary>
    Private Function CheckIfPresentAndGetUSBDevicePath() As Boolean
        Try
            Dim DeviceInfoSet As IntPtr = IntPtr.Zero
            Dim DeviceInterfaceData As New SP_DEVICE_INTERFACE_DATA
            Dim InterfaceDetailData As New SP_DEVICE_INTERFACE_DETAIL_DATA
            Dim DevInfoData As New SP_DEVINFO_DATA
            Dim Index As UInt32 = 0
            Dim RequiredSize As UInt32 = 0
            Dim PropertyRegDataType As UInt32 = 0
            Dim DevicePropertyBufferSize As UInt32 = 0
            Dim ReqSize As UInt32 = 0
            Dim DeviceInfoString As IntPtr = IntPtr.Zero
            Dim MatchFound As Boolean = False
            Dim LastDevice As Boolean = False
            Dim LastError As UInt32 = 0 'ERROR_SUCCESS
            Dim EmergencyBreak As UInt32 = 0 'Break out of loop if exceeds 10 million loops.

            ' DIGCF_PRESENT limits the set to devices currently connected, and
            ' DIGCF_DEVICEINTERFACE makes the GUID an interface class.
            DeviceInfoSet = SetupDiGetClassDevs(InterfaceClassGuid, IntPtr.Zero, IntPtr.Zero, (DIGCF_PRESENT Or DIGCF_DEVICEINTERFACE))

            If DeviceInfoSet <> IntPtr.Zero Then
                Do
                    ' cbSize is set again on every pass, before the API reads it.
                    DeviceInterfaceData.cbSize = CType(Marshal.SizeOf(DeviceInterfaceData), UInt32)
                    If (SetupDiEnumDeviceInterfaces(DeviceInfoSet, IntPtr.Zero, InterfaceClassGuid, Index, DeviceInterfaceData) = True) Then
                        LastError = CType(Marshal.GetLastWin32Error, UInt32)
                        If LastError = ERROR_NO_MORE_ITEMS Then 'Did we reach the end of the list of matching devices in the DeviceInfoSet?
                            SetupDiDestroyDeviceInfoList(DeviceInfoSet) 'Clean up the old structure we no longer need.
                            Return False
                        Else
                            DevInfoData.cbSize = CType(Marshal.SizeOf(DevInfoData), UInt32)
                            ' Uses the same Index as the interface enumeration to fetch the device
                            ' record whose hardware ID is compared.
                            SetupDiEnumDeviceInfo(DeviceInfoSet, Index, DevInfoData) 'Now get the DeviceInstance into the DeviceInfoData for this member
                            ' This first call passes no buffer and only learns the byte size of
                            ' the hardware ID data; the second call fills a buffer of that size.
                            SetupDiGetDeviceRegistryProperty(DeviceInfoSet, DevInfoData, SPDRP_HARDWAREID, PropertyRegDataType, IntPtr.Zero, 0, DevicePropertyBufferSize)
                            DeviceInfoString = Marshal.AllocHGlobal(CType(DevicePropertyBufferSize, IntPtr))
                            SetupDiGetDeviceRegistryProperty(DeviceInfoSet, DevInfoData, SPDRP_HARDWAREID, PropertyRegDataType, DeviceInfoString, DevicePropertyBufferSize, ReqSize)
                            LastError = CType(Marshal.GetLastWin32Error, UInt32)

                            ' PtrToStringUni stops at the first null character, so of the
                            ' multi-string hardware ID list only the first entry is compared.
                            Dim DeviceIDFromRegistry As String = Marshal.PtrToStringUni(DeviceInfoString)
                            Marshal.FreeHGlobal(DeviceInfoString)
                            DeviceIDFromRegistry = DeviceIDFromRegistry.ToLowerInvariant 'Force to lower case only for string comparison since PnP IDs etc. are stored as uppercase but may be returned as lowercase by Windows, depending on the API call.

                            DeviceIDToFind = DeviceIDToFind.ToLowerInvariant 'Must compare to lower case and what you expect since the PnP ID may be returned as either lower or upper case depending on the API call, but the INF file you create will likely use upper case to conform to the standard. 
                            ' A substring test, so an ID with more text before or after the vendor
                            ' and product part, in either case, still matches.
                            MatchFound = DeviceIDFromRegistry.Contains(DeviceIDToFind)

                            If MatchFound = True Then

                                InterfaceDetailData.cbSize = CType(Marshal.SizeOf(InterfaceDetailData), UInt32) 'SP_DEVICE_INTERFACE_DETAIL_DATA
                                ' Same two-call pattern: ask for RequiredSize with no buffer, then
                                ' allocate that many bytes and call again.
                                SetupDiGetDeviceInterfaceDetail(DeviceInfoSet, DeviceInterfaceData, IntPtr.Zero, 0, RequiredSize, IntPtr.Zero) 'Call gets Interface Detail then use Marshal to Convert data into a structure for formatted display.

                                Dim pInterfaceDetailData As IntPtr = IntPtr.Zero 'Now Store interface data at pointer address.
                                pInterfaceDetailData = Marshal.AllocHGlobal(CType(RequiredSize, IntPtr))
                                ' First 4 bytes of the struct are the cbSize parameter. MSDN article about SetupDiGetClassDevs is misleading about that. Setting them wrongly results with "Error 122" in Windows 7 (a buffer too small)
                                ' This is documented ("cbSize must be set to the size, in bytes, of the SP_DEVICE_INTERFACE_DETAIL_DATA structure.  This is 6 for x86 and 8 for x64."), but the importance of this is not stressed enough.
                                InterfaceDetailData.cbSize = 6
                                If IntPtr.Size = 8 Then InterfaceDetailData.cbSize = 8

                                Marshal.StructureToPtr(InterfaceDetailData, pInterfaceDetailData, False)

                                If (SetupDiGetDeviceInterfaceDetail(DeviceInfoSet, DeviceInterfaceData, pInterfaceDetailData, RequiredSize, IntPtr.Zero, IntPtr.Zero)) Then
                                    ' The path text starts right after the 4-byte cbSize field,
                                    ' whatever value cbSize was given, so it is read from offset 4
                                    ' in both 32- and 64-bit processes.
                                    Dim pdevicePathName = New IntPtr(pInterfaceDetailData.ToInt64 + 4)
                                    DevicePath = Marshal.PtrToStringUni(pdevicePathName)

                                    ' The device set and the buffer are released before returning,
                                    ' whichever way the detail call went.
                                    SetupDiDestroyDeviceInfoList(DeviceInfoSet) 'Clean up the old structure.
                                    Marshal.FreeHGlobal(pInterfaceDetailData)

                                    Return True 'Device was found.
                                Else
                                    Dim msglasterror As UInt32 = CType(Marshal.GetLastWin32Error, UInt32)
                                    SetupDiDestroyDeviceInfoList(DeviceInfoSet) 'Clean up the old structure.
                                    Marshal.FreeHGlobal(pInterfaceDetailData)
                                    Return False
                                End If
                            Else
                                ' Index advances only when the hardware ID did not match; a match
                                ' always returns from the loop.
                                Index = Index + 1
                                EmergencyBreak = EmergencyBreak + 1
                                ' Caps the loop at ten million non-matching members.
                                If EmergencyBreak = 10000000 Then
                                    Return False
                                End If
                            End If
                        End If
                    Else
                        LastError = CType(Marshal.GetLastWin32Error, UInt32)
                        SetupDiDestroyDeviceInfoList(DeviceInfoSet) 'Couldn't read Device Interface Data so exit.
                        Return False
                    End If
                Loop
            End If
            ' Reached only when SetupDiGetClassDevs returned IntPtr.Zero.
            Return (False)
        Catch ex As Exception
            ' Any exception, for example from a failing allocation, is reported as device not
            ' present.
            Return (False)
        End Try
    End Function
#End Region

#Region "PIC Packet Communication Thread"
    ''' <summary>
    ''' Runs forever on the worker: each attached pass builds one packet, writes it as a 65-byte
    ''' report, reads one reply, decodes it by the type captured at the start of the pass, then
    ''' sleeps 8 ms plus ExtraDelayMS.
    ''' </summary>
    Private Sub ReadWriteThread_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles ReadWriteThread.DoWork
        ' Holds 66 bytes, but only the first 65 are written and read.
        Dim Buffer(65) As Byte  'dimension = 64 report bytes + 1 report ID byte
        Dim ZeroReadBuffer(65) As Byte ' '65 is at least one byte longer than desired
        Dim BytesWritten As UInteger = 0
        Dim BytesRead As Integer = 0
        ' Raises the whole process, UI included, to the High priority class.
        System.Diagnostics.Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.High
        ' Persists across passes: a write reply sets it and only a normal RAM reply sets it back
        ' to 0, so the pass that gets a HEF1 reply sleeps 11 ms and the following RAM exchange
        ' brings the sleep back to 8 ms.
        Dim ExtraDelayMS As Integer = 0
        Do
            Try
                If (AttachedState = True) Then
                    m_USBactive += 1
                    If m_USBactive > 100 Then m_USBactive = 0
                    m_SendDataPacketPending = True
                    ' The type is read once, so a type set by the UI during this exchange is not
                    ' taken as acknowledged by this reply; it is sent on the next pass.
                    Dim PacketType As UInteger = m_ComPacketTypeToSend
                    ' In bootloader state only exit and flash write build a packet; in application
                    ' state each listed type builds its own.
                    If m_BootLoaderState = True Then 'Sending bootloader packet, USB device is in bootloader state.
                        Select Case PacketType
                            Case COM_EXIT_BOOTLOADER_MODE
                                CreateExitBootPacket()
                            Case COM_DO_FLASH_WRITE
                                m_DataOutPacket = m_FlashPacket
                        End Select
                    Else 'Sending firmware packet, USB device is in communications application state.
                        Select Case PacketType
                            Case COM_WRITE_HEF1
                                CreateComHEF1packet()
                            Case COM_WRITE_HEF2
                                CreateComHEF2packet()
                            Case COM_WRITE_POT
                                CreateComPOTPacket()
                            Case COM_WRITE_SINGLE_REG
                                CreateRegWritePacket()
                            Case COM_WRITE_REG_PAIR
                                CreateLHRegWritePacket()
                            Case COM_ENTER_BOOTLOADER_MODE
                                CreateEnterBootPacket()
                            Case COM_RAM_WRITE_READ
                                CreateComRAMpacket()
                            Case 6
                            Case 9
                        End Select
                    End If
                    ' COM_NULL sends nothing, which leaves the loop idle until a new type is
                    ' requested.
                    If PacketType <> COM_NULL Then
                        ' Report ID 0 in byte 0 and the &H82 marker in byte 1, with the packet
                        ' starting at byte 2.
                        Buffer(0) = 0
                        Buffer(1) = &H82
                        ' Length is the count in byte 1 plus four header bytes and one checksum
                        ' byte; the RAM packet's count &H19 (25) gives 30 bytes, copied into
                        ' Buffer(2) to Buffer(31).
                        Dim packlen As Integer = m_DataOutPacket(1) + 5
                        For i = 0 To packlen - 1
                            Buffer(i + 2) = m_DataOutPacket(i)
                        Next
                        ' The unused tail is padded with &HFF; Buffer(65) is filled too but lies
                        ' past the 65 bytes written.
                        For i = packlen + 2 To 65
                            Buffer(i) = &HFF
                        Next
                        If WriteFile(WriteHandleToUSBDevice, Buffer, 65, BytesWritten, IntPtr.Zero) Then 'write to USB device 
                            'success!
                            ZeroReadBuffer(0) = 0
                            ' A reply is read only after a successful write, so each pass is one
                            ' request and one response.
                            If ReadFileManagedBuffer(ReadHandleToUSBDevice, ZeroReadBuffer, 65, BytesRead, IntPtr.Zero) Then 'Read from USB device
                                'success!
                                Dim i1 As Integer
                                Dim packidx As Integer = 2
                                Dim endbyte As Integer
                                ' Only replies with the same &H82 marker are decoded; any other
                                ' reply leaves every field, including m_ComPacketTypeToSend, as it
                                ' was, so the same type is built and sent again next pass.
                                If ZeroReadBuffer(1) = &H82 Then 'Sending firmware packet, USB device is in communications application state.
                                    ' ZeroReadBuffer(3) is the reply's count byte; copying index 2
                                    ' through count + 1 moves count bytes, so a count of 40 fills
                                    ' m_DataResponse(0) to m_DataResponse(39).
                                    endbyte = ZeroReadBuffer(3) + 1
                                    For i1 = 2 To endbyte
                                        m_DataResponse(i1 - 2) = ZeroReadBuffer(i1)
                                    Next
                                    m_ComPacketLastSent = PacketType
                                    Select Case PacketType
                                        Case COM_ENTER_BOOTLOADER_MODE
                                            ' Each word after the signature is a little-endian
                                            ' pair, so bytes &H34 then &H12 give &H1234.
                                            If (m_DataResponse(0) = &H7) And (m_DataResponse(1) = &HF) And (m_DataResponse(2) = Asc("B")) And (m_DataResponse(3) = Asc("L")) Then  'Confirm that the packet received is the correct type. 
                                                m_Revision = CType(m_DataResponse(4) + 256 * m_DataResponse(5), UInteger)
                                                m_Device = CType(m_DataResponse(6) + 256 * m_DataResponse(7), UInteger)
                                                m_Config1 = CType(m_DataResponse(8) + 256 * m_DataResponse(9), UInteger)
                                                m_Config2 = CType(m_DataResponse(10) + 256 * m_DataResponse(11), UInteger)
                                                m_BootloaderVersion = CType(m_DataResponse(12) + 256 * m_DataResponse(13), UInteger)
                                                m_BootLoaderState = True
                                                ' COM_NULL stops sending until the next bootloader
                                                ' packet type is requested; TensionCalibrated is
                                                ' cleared as well.
                                                m_ComPacketTypeToSend = COM_NULL
                                                TensionCalibrated = False
                                            Else
                                                ' Without the signature the loop returns to RAM
                                                ' exchanges, and the extra 9 ms per pass lasts until
                                                ' a RAM reply resets it.
                                                MsgBox("Failed to enter bootloader mode", , "Programming Error")
                                                m_ComPacketTypeToSend = COM_RAM_WRITE_READ
                                                m_BootLoaderState = False
                                                ExtraDelayMS = 9
                                            End If
                                            m_SetBootLoaderMode = False
                                            m_ComPacketLastSent = COM_NULL
                                        Case COM_DO_FLASH_WRITE
                                            m_ComPacketTypeToSend = COM_NULL ' tell code that button clicks may be accepted again
                                            m_ComPacketLastSent = COM_NULL
                                        Case COM_EXIT_BOOTLOADER_MODE
                                            ' Leaving the bootloader restores the periodic RAM
                                            ' exchange.
                                            m_BootLoaderState = False
                                            m_SetBootLoaderMode = False
                                            m_ComPacketTypeToSend = COM_RAM_WRITE_READ
                                        Case COM_WRITE_HEF1
                                            ' Every write command returns the loop to the RAM
                                            ' exchange with a longer pause: 3 ms more for HEF
                                            ' writes, 9 ms for pot and register writes.
                                            m_ComPacketTypeToSend = COM_RAM_WRITE_READ
                                            ExtraDelayMS = 3
                                        Case COM_WRITE_HEF2
                                            m_ComPacketTypeToSend = COM_RAM_WRITE_READ
                                            ExtraDelayMS = 3
                                        Case COM_WRITE_POT
                                            m_ComPacketTypeToSend = COM_RAM_WRITE_READ
                                            ExtraDelayMS = 9
                                        Case COM_WRITE_SINGLE_REG
                                            m_ComPacketTypeToSend = COM_RAM_WRITE_READ
                                            ExtraDelayMS = 9
                                        Case COM_WRITE_REG_PAIR
                                            m_ComPacketTypeToSend = COM_RAM_WRITE_READ
                                            ExtraDelayMS = 9
                                        Case COM_RAM_WRITE_READ
                                            ' This check catches a device already in its
                                            ' bootloader answering a normal RAM exchange, and it
                                            ' stops sending.
                                            If (m_DataResponse(0) = &H7) And (m_DataResponse(1) = &HF) And (m_DataResponse(2) = Asc("B")) And (m_DataResponse(3) = Asc("L")) Then  'Confirm that the packet received is the correct type. 
                                                MsgBox("Firmware in Bootloader Mode", , "CAUTION!")
                                                m_BootLoaderState = True
                                                m_ComPacketLastSent = COM_NULL
                                                m_ComPacketTypeToSend = COM_NULL
                                            Else
                                                ExtraDelayMS = 0
                                                ' Bytes 4 to 11 hold four little-endian words: laser
                                                ' detector peak, supply gauge, take-up gauge and
                                                ' firmware version.
                                                m_LasDetPk = CType(m_DataResponse(4) + 256 * m_DataResponse(5), UInteger)
                                                m_SGsLiveRead = CType(m_DataResponse(6) + 256 * m_DataResponse(7), UInteger)
                                                m_SGtLiveRead = CType(m_DataResponse(8) + 256 * m_DataResponse(9), UInteger)
                                                ' Readings are divided by 16 before they enter the
                                                ' rings, so &H1000 is stored as &H100.
                                                SupplyStrainGauge(SGpointer) = CType(m_SGsLiveRead \ &H10, UInteger)
                                                TakeupStrainGauge(SGpointer) = CType(m_SGtLiveRead \ &H10, UInteger)
                                                ' And 7 wraps slot 7 back to 0.
                                                SGpointer = (SGpointer + 1) And 7
                                                Dim temp As UInteger = 0
                                                Dim idx As Integer = 0
                                                Do
                                                    temp += SupplyStrainGauge(idx)
                                                    idx += 1
                                                Loop While idx <= 7
                                                ' Slots not yet written still hold 0, so after a
                                                ' first reading of &H1000 the mean is &H100 / 8 =
                                                ' &H20, and it reaches &H100 only after eight such
                                                ' readings.
                                                m_SGsTorqueNow = CType(temp \ 8, UInteger)
                                                temp = 0
                                                idx = 0
                                                Do
                                                    temp += TakeupStrainGauge(idx)
                                                    idx += 1
                                                Loop While idx <= 7
                                                m_SGtTorqueNow = CType(temp \ 8, UInteger)
                                                m_Version = CType(m_DataResponse(10) + 256 * m_DataResponse(11), UInteger)
                                                ' Colour sense words come blue, green, red, followed
                                                ' at bytes 18 to 29 by the six strain-gauge
                                                ' calibration words, supply first.
                                                m_BlueVsense = CType(m_DataResponse(12) + 256 * m_DataResponse(13), UInteger)
                                                m_GreenVsense = CType(m_DataResponse(14) + 256 * m_DataResponse(15), UInteger)
                                                m_RedVsense = CType(m_DataResponse(16) + 256 * m_DataResponse(17), UInteger)
                                                m_SGs0Ncal = CType(m_DataResponse(18) + 256 * m_DataResponse(19), UInteger)
                                                m_SGs3Ncal = CType(m_DataResponse(20) + 256 * m_DataResponse(21), UInteger)
                                                m_SGs8Ncal = CType(m_DataResponse(22) + 256 * m_DataResponse(23), UInteger)
                                                m_SGt0Ncal = CType(m_DataResponse(24) + 256 * m_DataResponse(25), UInteger)
                                                m_SGt3Ncal = CType(m_DataResponse(26) + 256 * m_DataResponse(27), UInteger)
                                                m_SGt8Ncal = CType(m_DataResponse(28) + 256 * m_DataResponse(29), UInteger)
                                                ' Single bytes 30 to 35: supply trim, take-up trim,
                                                ' then the red, green, blue and blue-plus pot
                                                ' values, with two DAC words after them.
                                                m_SuTrimCal = m_DataResponse(30)
                                                m_TuTrimCal = m_DataResponse(31)
                                                m_RedPotCal = m_DataResponse(32)
                                                m_GreenPotCal = m_DataResponse(33)
                                                m_BluePotCal = m_DataResponse(34)
                                                m_BluePlusPotCal = m_DataResponse(35)
                                                m_DAC6cal = CType(m_DataResponse(36) + 256 * m_DataResponse(37), UInteger)
                                                m_DAC6Level = CType(m_DataResponse(38) + 256 * m_DataResponse(39), UInteger)
                                            End If
                                    End Select
                                End If
                            End If
                        End If
                        ' Cleared even when the write or the read failed, so USBbusy marks only
                        ' the time inside one exchange.
                        m_SendDataPacketPending = False
                    End If
                End If
            Catch ex As Exception

            End Try
            ' The sleep runs after every pass, attached or not and after a caught exception, so
            ' the attached flag is checked about every 8 ms plus any carried-over delay.
            Thread.Sleep(8 + ExtraDelayMS)
        Loop
    End Sub
#End Region

#Region "Fixed Read to Remove a EXTRA read status that causes Read Comms to Fail"
    ''' <summary>
    ''' Reads into unmanaged memory and copies only the bytes actually read into the front of
    ''' INBuffer, which must hold at least nNumberOfBytesToRead bytes; the unmanaged buffer is freed
    ''' on every path.
    ''' </summary>
    Private Function ReadFileManagedBuffer(ByVal hFile As SafeFileHandle, ByRef INBuffer As Byte(), ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, ByVal lpOverlapped As IntPtr) As Boolean
        Dim UnmanagedBuffer As IntPtr = IntPtr.Zero
        Try
            UnmanagedBuffer = Marshal.AllocHGlobal(nNumberOfBytesToRead)
            If ReadFile(hFile, UnmanagedBuffer, nNumberOfBytesToRead, lpNumberOfBytesRead, lpOverlapped) Then
                ' lpNumberOfBytesRead is the count ReadFile reported, so a short read leaves the
                ' rest of INBuffer as it was.
                Marshal.Copy(UnmanagedBuffer, INBuffer, 0, lpNumberOfBytesRead)
                Marshal.FreeHGlobal(UnmanagedBuffer)
                Return True
            Else
                Marshal.FreeHGlobal(UnmanagedBuffer)
                Return False
            End If
        Catch ex As Exception
            If UnmanagedBuffer <> IntPtr.Zero Then Marshal.FreeHGlobal(UnmanagedBuffer)
            Return False
        End Try
    End Function
#End Region

#Region "PIC Firmware Communication Packets Supported in Application"
    ''' <summary>
    ''' Builds the 21-byte packet carrying the six strain-gauge values, both trims and both sprocket
    ''' offsets; count &amp;H10 gives 16 data bytes between the 4-byte header and the checksum.
    ''' </summary>
    Private Sub CreateComHEF1packet()
        Dim PacketLength As Integer = 21
        Dim Packet(PacketLength - 1) As Byte
        Packet(0) = &HA
        Packet(1) = &H10
        Packet(2) = &HA0
        Packet(3) = &H3F

        'Strain Gauges of SUP
        Dim temp As UInteger = m_SGs0N
        ' Each 16-bit value goes low byte first, so 1000 becomes &HE8 then &H03; a value above
        ' 65535 makes the high-byte conversion to Byte overflow.
        Packet(4) = CType(temp Mod &H100, Byte)
        Packet(5) = CType(temp \ &H100, Byte)
        temp = m_SGs3N
        Packet(6) = CType(temp Mod &H100, Byte)
        Packet(7) = CType(temp \ &H100, Byte)
        temp = m_SGs8N
        Packet(8) = CType(temp Mod &H100, Byte)
        Packet(9) = CType(temp \ &H100, Byte)

        'Strain Gauges of TAKE UP
        temp = m_SGt0N
        Packet(10) = CType(temp Mod &H100, Byte)
        Packet(11) = CType(temp \ &H100, Byte)
        temp = m_SGt3N
        Packet(12) = CType(temp Mod &H100, Byte)
        Packet(13) = CType(temp \ &H100, Byte)
        temp = m_SGt8N
        Packet(14) = CType(temp Mod &H100, Byte)
        Packet(15) = CType(temp \ &H100, Byte)

        'trim
        Packet(16) = m_SuTrim
        ' Supply trim comes before take-up trim, the same order in which the RAM reply reports
        ' them.
        Packet(17) = m_TuTrim

        'R8 S8 offset
        Packet(18) = m_r8sprocketOffset
        Packet(19) = m_S8sprocketOffset
        Packet(20) = CalcDataPacketSum(Packet)
        'Set output packet to this packet.
        m_DataOutPacket = Packet
    End Sub

    ''' <summary>
    ''' Builds the 21-byte packet carrying the three colour pot values, the blue-plus value and the
    ''' DAC6 word, with &amp;HFF filler and the four CMAC bytes.
    ''' </summary>
    Private Sub CreateComHEF2packet()
        Dim PacketLength As Integer = 21
        Dim Packet(PacketLength - 1) As Byte
        Packet(0) = &HB
        Packet(1) = &H10
        Packet(2) = &HC0
        Packet(3) = &H3F

        Packet(4) = m_RedPot
        Packet(5) = m_GreenPot
        Packet(6) = m_BluePot
        Packet(7) = m_Bplus

        ' DAC6 is split low byte first like the other words and must fit in 16 bits.
        Dim temp As UInteger = m_DAC6
        Packet(8) = CType(temp Mod &H100, Byte)
        Packet(9) = CType(temp \ &H100, Byte)

        Packet(10) = &HFF
        Packet(11) = &HFF
        Packet(12) = &HFF
        Packet(13) = &HFF
        Packet(14) = &HFF
        Packet(15) = &HFF

        'Points to the location that stores the calibration data in EEPROM address 0x0000 to 0x0fff are for calibration data
        Packet(16) = m_CMAC0
        Packet(17) = m_CMAC1
        Packet(18) = m_CMAC2
        Packet(19) = m_CMAC3

        Packet(20) = CalcDataPacketSum(Packet)
        'Set output packet to this packet.

        m_DataOutPacket = Packet
    End Sub

    ''' <summary>
    ''' With the defaults the bytes are 08 01 5E 00 00, which sum to 103, so the checksum is (103
    ''' Xor 255) + 1 = 153 (&amp;H99) and all six bytes total 256.
    ''' </summary>
    Private Sub CreateComPOTPacket()
        Dim PacketLength As Integer = 6
        Dim Packet(PacketLength - 1) As Byte
        Packet(0) = &H8
        Packet(1) = &H1

        Packet(2) = m_I2CSlaveAddr
        Packet(3) = m_I2CPotAddr
        Packet(4) = m_I2CPotData

        Packet(5) = CalcDataPacketSum(Packet)
        'Set output packet to this packet.
        m_DataOutPacket = Packet
    End Sub

    ''' <summary>
    ''' Fixed 11-byte packet with a count of 6; only the checksum is computed.
    ''' </summary>
    Private Sub CreateEnterBootPacket()
        Dim PacketLength As Integer = 11
        Dim Packet(PacketLength - 1) As Byte
        Packet(0) = &H7
        Packet(1) = &H6
        Packet(2) = 0
        Packet(3) = 0
        Packet(4) = &H55
        Packet(5) = &HFF
        Packet(6) = 0
        Packet(7) = &HFF
        Packet(8) = 0
        Packet(9) = &HAA
        Packet(10) = CalcDataPacketSum(Packet)
        'Set output packet to this packet.
        m_DataOutPacket = Packet
    End Sub
    ''' <summary>
    ''' Fixed 6-byte packet with a count of 1; only the checksum is computed.
    ''' </summary>
    Private Sub CreateExitBootPacket()
        Dim PacketLength As Integer = 6
        Dim Packet(PacketLength - 1) As Byte
        Packet(0) = &HF
        Packet(1) = &H1

        Packet(2) = &H80
        Packet(3) = &H3F
        Packet(4) = &H0

        Packet(5) = CalcDataPacketSum(Packet)
        'Set output packet to this packet.
        m_DataOutPacket = Packet
    End Sub
    ''' <summary>
    ''' Builds the 30-byte periodic packet (count &amp;H19 = 25 data bytes) carrying frame timing,
    ''' reel drive values, PWM, motor direction bits, colour counts, trigger delay, flag bytes,
    ''' frame shift and the requested frame rate.
    ''' </summary>
    Private Sub CreateComRAMpacket()
        Dim PacketLength As Integer = 30
        Dim Packet(PacketLength - 1) As Byte
        Packet(0) = &H5
        Packet(1) = &H19
        Packet(2) = &H67 'RAM address &H6700
        Packet(3) = &H0
        'Calculate the member of lines per frame based on the flash FPS or the average FPS.
        Dim temp As UInteger
        If (m_InternalFlash = True) Then
            ' At 24 fps this is 65536 - 682.67, which converts to 64853 (&HFD55); the rate must be
            ' positive and high enough to keep the result at or above 256, or a conversion
            ' overflows.
            temp = CType(65536 - (16384 / m_FlashFPS), UInteger)
        Else
            temp = CType(65536 - (16384 / m_AveFPS), UInteger)
        End If
        Packet(4) = CType(temp Mod &H100, Byte)
        ' The high byte is sent one lower than computed, so 64853 goes out as &H55 then &HFC.
        Packet(5) = (CType(temp \ &H100 - 1, Byte))
        Dim Trimt As Integer
        ' A nonzero reel value is shifted by trim minus 16, using the UI trim in
        ' TensionCalibrateMode and the firmware-reported trim otherwise; 500 with a trim of &H12
        ' sends 502 (&HF6, &H01). A result below zero overflows the Byte conversion.
        Trimt = CType(m_SupplyReelValue, Integer)
        If Trimt <> 0 Then
            If TensionCalibrateMode Then
                Trimt = Trimt + (m_SuTrim - &H10)
            Else
                Trimt = Trimt + (m_SuTrimCal - &H10)
            End If
        End If
        ' Values above 1023 are clipped to 1023, and the clipped value is what SupDACsent reports.
        If Trimt > 1023 Then
            Trimt = 1023 ' make sure it doesn't cross the path
        End If
        m_SupDACsent = CType(Trimt, UInteger)
        Packet(6) = CType(Trimt Mod &H100, Byte)
        Packet(7) = CType(Trimt \ &H100, Byte)
        Trimt = CType(m_TakeUpReelValue, Integer)
        If Trimt <> 0 Then
            If TensionCalibrateMode Then
                Trimt = Trimt + (m_TuTrim - &H10)
            Else
                Trimt = Trimt + (m_TuTrimCal - &H10)
            End If
        End If
        If Trimt > 1023 Then
            Trimt = 1023 ' make sure it doesn't cross the path
        End If
        m_TakDACsent = CType(Trimt, UInteger)
        Packet(8) = CType(Trimt Mod &H100, Byte)
        Packet(9) = CType(Trimt \ &H100, Byte)
        temp = m_SetPWM
        Packet(10) = CType(temp Mod &H100, Byte)
        Packet(11) = CType(temp \ &H100, Byte)
        Packet(12) = 0
        ' Take-up direction uses bits 1 and 2 and supply direction bits 4 and 8; the AB flag swaps
        ' which bit means clockwise, so with the defaults byte 12 is 1 + 8 = &H09.
        If m_TakeUpAB = True Then 'A+B
            If m_TakeupReelDirectionCW = True Then
                Packet(12) = CType(Packet(12) Or 1, Byte)
            End If
            If m_TakeupReelDirectionCW = False Then
                Packet(12) = CType(Packet(12) Or 2, Byte)
            End If
        Else
            If m_TakeupReelDirectionCW = False Then
                Packet(12) = CType(Packet(12) Or 1, Byte)
            End If
            If m_TakeupReelDirectionCW = True Then
                Packet(12) = CType(Packet(12) Or 2, Byte)
            End If
        End If
        If m_SupplyAB = True Then 'A+B
            If m_SupplyReelDirectionCW = True Then
                Packet(12) = CType(Packet(12) Or 4, Byte)
            End If
            If m_SupplyReelDirectionCW = False Then
                Packet(12) = CType(Packet(12) Or 8, Byte)
            End If
        Else
            If m_SupplyReelDirectionCW = False Then
                Packet(12) = CType(Packet(12) Or 4, Byte)
            End If
            If m_SupplyReelDirectionCW = True Then
                Packet(12) = CType(Packet(12) Or 8, Byte)
            End If
        End If
        ' capstan state
        If m_CapstanDirectionFWD = False Then
            ' Bit &H20 marks reverse capstan direction and bit &H80 a running capstan.
            Packet(12) = CType(Packet(12) Or &H20, Byte)
        End If
        If m_CapstanStartStop = True Then
            Packet(12) = CType(Packet(12) Or &H80, Byte)
        End If

        temp = m_RedCount
        Packet(13) = CType(temp Mod &H100, Byte)
        Packet(14) = CType(temp \ &H100, Byte)
        temp = m_GreenCount
        Packet(15) = CType(temp Mod &H100, Byte)
        Packet(16) = CType(temp \ &H100, Byte)
        temp = m_BlueCount
        Packet(17) = CType(temp Mod &H100, Byte)
        Packet(18) = CType(temp \ &H100, Byte)
        temp = m_CamCount
        Packet(19) = CType(temp Mod &H100, Byte)
        Packet(20) = CType(temp \ &H100, Byte)
        temp = m_TrigDelay
        Packet(21) = CType(temp Mod &H100, Byte)
        Packet(22) = CType(temp \ &H100, Byte)

        'start new flag byte at 23 ****************
        Packet(23) = 0
        ' Flag bits are added once each, so the sums act as Or: &H08 magic laser mode, &H01, &H02,
        ' &H04 colour off, &H10 read LED ADCs, &H20 target at or above 8 fps, &H40 internal flash,
        ' &H80 laser on.
        If m_MLM = True Then
            Packet(23) = CType(Packet(23) + 8, Byte)
        End If

        ' In sequence mode RGBSequence sets two of the three colour bits: 0 sets 2 and 4, 1 sets 1
        ' and 4, any other value sets 1 and 2.
        If (RGBseqMode = True) Then
            Select Case RGBSequence
                Case 0 'RG
                    Packet(23) = CType(Packet(23) + 2, Byte)
                    Packet(23) = CType(Packet(23) + 4, Byte)
                Case 1 'GB
                    Packet(23) = CType(Packet(23) + 1, Byte)
                    Packet(23) = CType(Packet(23) + 4, Byte)
                Case Else 'RB
                    Packet(23) = CType(Packet(23) + 1, Byte)
                    Packet(23) = CType(Packet(23) + 2, Byte)
            End Select
        Else
            If m_RedOn = False Then
                Packet(23) = CType(Packet(23) + 1, Byte)
            End If
            If m_GreenOn = False Then
                Packet(23) = CType(Packet(23) + 2, Byte)
            End If
            If m_BlueOn = False Then
                Packet(23) = CType(Packet(23) + 4, Byte)
            End If
        End If

        ' set target frame rate
        Dim fpsTarget As Single = m_TargetFPS
        If m_ReadLEDadcs Then
            Packet(23) = CType(Packet(23) + &H10, Byte)
        End If
        ' With RGBseqMode False and the field defaults, byte 23 comes to &H20 + &H80 = &HA0.
        If (fpsTarget >= 8.0!) Then
            Packet(23) = CType(Packet(23) + &H20, Byte)
        End If
        ' Flash control
        If m_InternalFlash Then
            Packet(23) = CType(Packet(23) + 64, Byte)
        End If

        ' set laser state
        If m_LaserOn Then
            Packet(23) = CType(Packet(23) + &H80, Byte)
        End If

        Packet(24) = CType(0, Byte)
        ' Byte 24 is 1 for leading-edge triggering and 0 otherwise.
        If m_LeadingEdgeTrigger Then
            Packet(24) = CType(1, Byte)
        End If

        ' set flags for motor updates
        Packet(25) = m_MotorUpdateFlags

        ' calc profile offset and stretch
        Dim offset As Integer
        Dim stretch As Integer
        temp = m_FrameShift
        ' A target of 0 sends &HFFFF. Below 8 fps, bytes 26 and 27 carry 65536 - 155 * FrameShift
        ' / fps. For example, FrameShift 10 at 5 fps gives 65536 - 310 = 65226 (&HCA, &HFE). It is
        ' capped at 65526 as from 8 fps up, so that a zero shift still fits. The rounded term
        ' must not exceed 65536. Negative targets also land in this branch.
        If fpsTarget = 0.0 Then
            Packet(26) = &HFF
            Packet(27) = &HFF
        ElseIf (fpsTarget < 8.0) Then
            offset = 65536 - CInt((155 * temp) / fpsTarget)
            If offset > 65526 Then
                offset = 65526
            End If
            Packet(26) = CType(offset Mod &H100, Byte)
            Packet(27) = CType(offset \ &H100, Byte)
        Else
            ' From 8 fps up the scale is 5000, so FrameShift 2 at 24 fps gives 65536 -
            ' CInt(416.67) = 65119, sent as &H5F then &HFE.
            stretch = 65536 - CInt((5000 * temp) / fpsTarget)
            If stretch > 65526 Then
                stretch = 65526
            End If
            Packet(26) = CType(stretch Mod &H100, Byte)
            Packet(27) = CType(stretch \ &H100, Byte)
        End If
        ' fractional frame rate - doesn't work in MLM
        temp = m_RequestedFPS
        ' 256 / 1.048576 is 244.14, so 18 fps sends Int(13.56) = 13, and 1 fps sends 244, the
        ' largest value this can produce.
        If temp > 0 Then
            Packet(28) = CType(Int(256 / 1.048576 / temp), Byte)
        Else
            Packet(28) = 1
        End If
        Packet(29) = CalcDataPacketSum(Packet)
        m_DataOutPacket = Packet
    End Sub
    ''' <summary>
    ''' Writes a two-byte value to a register pair: count 2, register address low and high, then
    ''' data low and high.
    ''' </summary>
    Private Sub CreateLHRegWritePacket()
        Dim PacketLength As Integer = 7
        Dim Packet(PacketLength - 1) As Byte
        Packet(0) = &H1
        Packet(1) = &H2
        Packet(2) = m_RegL
        Packet(3) = m_RegH
        Packet(4) = m_DataL
        Packet(5) = m_DataH
        Packet(6) = CalcDataPacketSum(Packet)
        m_DataOutPacket = Packet
    End Sub
    ''' <summary>
    ''' Writes one byte to a register: the same command byte 1 as the pair write, told apart by its
    ''' count of 1.
    ''' </summary>
    Private Sub CreateRegWritePacket()
        Dim PacketLength As Integer = 6
        Dim Packet(PacketLength - 1) As Byte
        Packet(0) = &H1
        Packet(1) = &H1

        Packet(2) = m_RegL
        Packet(3) = m_RegH
        Packet(4) = m_DataByte

        Packet(5) = CalcDataPacketSum(Packet)
        'Set output packet to this packet.
        m_DataOutPacket = Packet
    End Sub

    ''' <summary>
    ''' Returns the byte that makes the packet's bytes sum to 0 modulo 256; byte 1 must already hold
    ''' the count.
    ''' </summary>
    Private Function CalcDataPacketSum(PacketArray As Byte()) As Byte
        Dim i As Integer
        Dim sum As Integer
        ' Covers byte 1 + 4 bytes, that is every byte before the checksum slot.
        i = PacketArray(1) + 4
        sum = 0
        Do Until i = 0
            sum += PacketArray(i - 1)
            i -= 1
        Loop
        ' (sum Xor 255) + 1 is the two's complement of the low byte, so a sum of 103 gives 153,
        ' and a sum of 0 gives 256 And 255 = 0.
        Return CType(((sum Xor 255) + 1) And 255, Byte)
    End Function
#End Region

End Class

Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Management
''' <summary>
''' Watches for a ready removable drive with a given volume label and decides whether it is a valid
''' licence dongle, polling on a background worker that the constructor starts. Each pass finds the
''' drive and maps its logical drive to a physical disk through WMI. It then reads that disk's
''' serial number and compares the first line of regkey.txt on the drive with the MD5 hex of the
''' serial plus the seed. A caller asks for the lease file by setting readLease, and the worker
''' reads it once and clears the flag. The worker writes the fields behind the read-only properties
''' and reports progress so the handler can pass okDongle on; closing the form cancels the loop.
''' </summary>
Public Class DongleManager
    Private ProcessTimer As Stopwatch = Stopwatch.StartNew
    Private frequency As Long = Stopwatch.Frequency
    Private ProcessTime As Double = 0
    ''' <summary>
    ''' Only a ready removable drive whose volume label equals this string is treated as the dongle.
    ''' </summary>
    Private m_driveLabel As String = "WTLC2DFFD1"
    ''' <summary>
    ''' Filled in stages each pass: driveLetter by findDongle, then DeviceID and diskSerialNumber by
    ''' GetSerialNumber.
    ''' </summary>
    Private Dongle As RemoveableDrive
    Private m_volFound As Boolean = False
    ''' <summary>
    ''' First line of regkey.txt, or empty when the file could not be read.
    ''' </summary>
    Private m_licHash As String = ""
    Private m_leaseDate As String = ""
    Public ReadOnly Property leaseDate As String
        Get
            Return m_leaseDate
        End Get
    End Property
    Private m_readLease As Boolean = False
    ''' <summary>
    ''' A caller sets this to True to ask for one read of Licence.txt. The worker sets it back to
    ''' False after reading, and also on any pass without the drive, so a request made while the
    ''' dongle is absent is dropped.
    ''' </summary>
    Public Property readLease As Boolean
        Get
            Return m_readLease
        End Get
        Set(value As Boolean)
            m_readLease = value
        End Set
    End Property
    Private m_leaseHash As String = ""
    Public ReadOnly Property leaseHash As String
        Get
            Return m_leaseHash
        End Get
    End Property

    ''' <summary>
    ''' Appended to the disk serial before hashing, so the expected regkey.txt line depends on both.
    ''' </summary>
    Private m_Seed As String = "SEED_PLACEHOLDER"
    Private m_okDongle As Boolean = False
    Public ReadOnly Property okDongle As Boolean
        Get
            Return m_okDongle
        End Get
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        BackgroundWorker1.WorkerReportsProgress = True
        BackgroundWorker1.WorkerSupportsCancellation = True
        If BackgroundWorker1.IsBusy <> True Then
            ' Start the asynchronous operation.
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub
    Private Sub backgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim diskSn As String = ""
        ' One pass about every 900 ms until cancelled. CancellationPending is checked only here,
        ' so a cancel takes effect after the current pass and its sleep.
        Do While True
            If worker.CancellationPending Then
                e.Cancel = True
                Exit Do
            Else
                ' Presence as left by the previous pass, compared at the end so progress is
                ' reported only on a change.
                Dim wasFound As Boolean = m_volFound
                Call findDongle()
                If m_volFound = True Then
                    GetSerialNumber(Dongle.driveLetter)
                    ' A missing or unreadable regkey.txt also clears m_volFound, so that pass
                    ' counts as no dongle for reporting even though the drive is present.
                    If ReadLicence(Dongle.driveLetter) Then
                        Using md5Hash As MD5 = MD5.Create()
                            If (m_licHash = GetMd5Hash(md5Hash, Dongle.diskSerialNumber + m_Seed)) Then
                                m_okDongle = True
                            Else
                                m_okDongle = False
                            End If
                        End Using
                    Else
                        m_okDongle = False
                        m_volFound = False
                    End If
                    ' Runs whenever the drive was found this pass, even if regkey.txt failed,
                    ' because the drive letter is still set.
                    If m_readLease Then
                        doReadLease(Dongle.driveLetter)
                        m_readLease = False
                    End If
                Else
                    m_readLease = False
                    m_leaseDate = ""
                    m_leaseHash = ""
                    m_okDongle = False
                    m_volFound = False
                End If
                ' Fires only when presence flips; a change in okDongle while the drive stays
                ' present is not reported.
                If m_volFound <> wasFound Then worker.ReportProgress(0)
                Threading.Thread.Sleep(900)
            End If
        Loop
    End Sub
    Private Sub findDongle()
        Dim allDrives As DriveInfo() = DriveInfo.GetDrives()
        Dim d As DriveInfo
        Dim drl As String = ""
        For Each d In allDrives
            If (d.IsReady = True) Then
                ' The first match wins. Drives that are not ready are skipped, since reading
                ' VolumeLabel on them throws.
                If ((d.DriveType = DriveType.Removable) And (d.VolumeLabel = m_driveLabel)) Then
                    drl = d.Name
                    Exit For
                End If
            End If
        Next
        If Not drl = "" Then
            Dongle.driveLetter = drl
            m_volFound = True
        Else
            m_volFound = False
            Dongle.driveLetter = ""
        End If
    End Sub

    Private Sub GetSerialNumber(ByVal drv As String)
        ' Mid keeps the first two characters, turning a name like "E:\" into "E:", the form
        ' Win32_LogicalDisk uses for DeviceID.
        Dongle.DeviceID = getPhysicalDrive(Mid(Dongle.driveLetter, 1, 2))
        Dim deviceClass As New Management.ManagementClass("Win32_DiskDrive")
        Dim device As Management.ManagementObject
        ' Get the physical drives.
        For Each device In deviceClass.GetInstances()
            ' Only removable-media disks are considered; if none matches, diskSerialNumber keeps
            ' the value from an earlier pass.
            If (CStr(device("MediaType"))) = "Removable Media" Then
                If ((CStr(device("DeviceID"))) = Dongle.DeviceID) Then
                    Dongle.diskSerialNumber = CStr(device("SerialNumber"))
                End If
            End If
        Next device
    End Sub

    Private Function ReadLicence(drv As String) As Boolean
        Dim retval As Boolean
        Try
            ' Only the first line is used; any open or read error returns False and empties
            ' m_licHash.
            Using sr As StreamReader = New StreamReader((drv + "/regkey.txt"))
                m_licHash = sr.ReadLine()
                retval = True
            End Using
        Catch e As Exception
            retval = False
            m_licHash = ""
        End Try
        Return retval
    End Function

    Private Sub doReadLease(drv As String)
        Try
            ' Expects the lease date on the first line and the lease hash on the second; any read
            ' error clears both.
            Using sr As StreamReader = New StreamReader((drv + "/Licence.txt"))
                m_leaseDate = sr.ReadLine()
                m_leaseHash = sr.ReadLine()
            End Using
        Catch e As Exception
            m_leaseHash = ""
            m_leaseDate = ""
        End Try
    End Sub
    ''' <summary>
    ''' Hashes the UTF-8 bytes and returns the 16-byte digest as 32 lowercase hex characters, two
    ''' per byte (a byte of 10 becomes "0a"). The caller creates and disposes the MD5 instance.
    ''' </summary>
    Public Shared Function GetMd5Hash(md5Hash As MD5, input As String) As String
        Dim i As Integer
        ' Convert the input string to a byte array and compute the hash.
        Dim data As Byte() = md5Hash.ComputeHash(Encoding.UTF8.GetBytes(input))
        ' Create a new Stringbuilder to collect the bytes and create a string.
        Dim sBuilder As StringBuilder = New StringBuilder()
        ' Loop through each byte of the hashed data and format each one as a hexadecimal string.
        For i = 0 To data.Length - 1
            sBuilder.Append(data(i).ToString("x2"))
        Next
        ' Return the hexadecimal string.
        Return sBuilder.ToString()
    End Function

    ''' <summary>
    ''' Takes a logical disk id such as "E:" and follows two WMI associations: logical disk to
    ''' partitions, then each partition to its disk drives. If several disks come back the last one
    ''' wins; with none the result stays empty.
    ''' </summary>
    Public Function getPhysicalDrive(logicalDiskId As String) As String
        Dim physicalDrive As String = String.Empty
        ' Build the query for Win32_LogicalDisk instances
        Dim query As String = "ASSOCIATORS OF {Win32_LogicalDisk.DeviceID='" & logicalDiskId & "'} WHERE AssocClass = Win32_LogicalDiskToPartition"
        Dim m_searchProcedure As ManagementObjectSearcher = New ManagementObjectSearcher(query)
        ' Find the related Partition for the current logical disk
        Dim allPartitions As ManagementObjectCollection = m_searchProcedure.Get
        For Each tmpPartition As ManagementBaseObject In allPartitions
            query = "ASSOCIATORS OF {Win32_DiskPartition.DeviceID='" & CStr(tmpPartition("DeviceID")) & "'} WHERE AssocClass = Win32_DiskDriveToDiskPartition"
            m_searchProcedure = New ManagementObjectSearcher(query)
            Dim allDisks As ManagementObjectCollection = m_searchProcedure.Get
            ' Find the related physical drive for the current partition
            For Each tmpDisk As ManagementBaseObject In allDisks
                physicalDrive = tmpDisk("DeviceID").ToString
            Next
        Next
        ' This function will return a string such as "\\.\PHYSICALDRIVE2"
        Return physicalDrive
    End Function
    Private Structure RemoveableDrive
        Public DeviceID As String
        Public diskSerialNumber As String
        Public driveLetter As String
        Public drivePublicKey As String
    End Structure

    ''' <summary>
    ''' Runs on the thread that started the poll whenever the dongle's volume comes or goes, and
    ''' hands okDongle to the camera window.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        CFLed.Camviewer.ValidDongle = m_okDongle
    End Sub

    Private Sub DongleManager_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Only requests cancellation; the loop stops at its next check.
        Me.BackgroundWorker1.CancelAsync()
    End Sub
End Class

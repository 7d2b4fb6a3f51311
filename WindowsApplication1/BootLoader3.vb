''' <summary>
''' Controller firmware update. The Intel HEX file gives program memory two bytes per word, low
''' byte first, at byte address = 2 x word address. Each flash packet carries 16 words, laid out as
''' PIC_USB sends it whole: 01, 32 (byte count), byte address low, byte address high, 32 data
''' bytes, checksum (all bytes sum to 0).
''' </summary>
Public Class BootLoader3

    ' Byte addresses 0 to &HFFFF (words 0 to &H7FFF) are program memory; the configuration space
    ' from word &H8000 cannot be written by the bootloader.
    Private Const FLASH_BYTES As Integer = &H10000
    Private Const BLOCK_BYTES As Integer = 32

    Private Sub BootLoader3_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.TopMost = True
        ProgressBar1.Value = 0
        ShowSignature()
        If CFLed.PICUSBobj.BootLoaderState Then
            LaStatus.Text = "Controller is in bootloader mode"
        Else
            LaStatus.Text = "Load a firmware file to update the controller"
        End If
    End Sub

    Private Sub BuLoad_Click(sender As Object, e As EventArgs) Handles BuLoad.Click
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            FlashFile(OpenFileDialog1.FileName)
        End If
    End Sub

    Private Sub BuClose_Click(sender As Object, e As EventArgs) Handles BuClose.Click
        Close()
    End Sub

    Private Sub ShowSignature()
        Dim usb As PIC_USB = CFLed.PICUSBobj
        LaDevice.Text = String.Format("Device {0:X4}   Revision {1:X4}   Bootloader {2:X4}", usb.Device, usb.Revision, usb.BootloaderVersion)
    End Sub

    ''' <summary>
    ''' Reads the file, puts the controller in bootloader mode (unless it is already), writes every
    ''' 16-word block that holds data, waiting for each acknowledgement, and leaves bootloader mode.
    ''' </summary>
    Public Sub FlashFile(path As String)
        Dim usb As PIC_USB = CFLed.PICUSBobj
        Dim image(FLASH_BYTES - 1) As Byte
        Dim used(FLASH_BYTES \ BLOCK_BYTES - 1) As Boolean
        Try
            ReadHexFile(path, image, used)
        Catch ex As Exception
            LaStatus.Text = "Cannot read " & IO.Path.GetFileName(path) & ": " & ex.Message
            Return
        End Try
        Dim blocks As Integer = 0
        For Each u As Boolean In used
            If u Then blocks += 1
        Next
        If blocks = 0 Then
            LaStatus.Text = "No program data in " & IO.Path.GetFileName(path)
            Return
        End If
        If Not usb.AttachedState Then
            LaStatus.Text = "Controller not connected"
            Return
        End If
        BuLoad.Enabled = False
        BuClose.Enabled = False
        If Not usb.BootLoaderState Then
            LaStatus.Text = "Entering bootloader mode"
            usb.SetBootLoaderMode = True
            ' The type is set just after an exchange, so the poll in progress cannot be taken as
            ' the reply to it.
            Do Until usb.USBbusy
                Application.DoEvents()
            Loop
            Do While usb.USBbusy
                Application.DoEvents()
            Loop
            usb.ComPacketTypeToSend = COM_ENTER_BOOTLOADER_MODE
            Do Until usb.ComPacketLastSent <> COM_ENTER_BOOTLOADER_MODE
                Application.DoEvents()
            Loop
            ShowSignature()
            If Not usb.BootLoaderState Then
                LaStatus.Text = "Controller did not enter bootloader mode"
                BuLoad.Enabled = True
                BuClose.Enabled = True
                Return
            End If
        End If
        LaStatus.Text = "Writing " & IO.Path.GetFileName(path)
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = blocks
        For b As Integer = 0 To used.Length - 1
            If used(b) Then
                ' A new array each time: the worker sends the one it was given.
                usb.FlashPacket = MakeFlashPacket(b * BLOCK_BYTES, image)
                usb.ComPacketTypeToSend = COM_DO_FLASH_WRITE
                ' The acknowledgement sets ComPacketLastSent back to 0.
                Do Until usb.ComPacketLastSent <> COM_DO_FLASH_WRITE
                    Application.DoEvents()
                Loop
                ProgressBar1.Value += 1
            End If
        Next
        LaStatus.Text = "Leaving bootloader mode"
        usb.ComPacketTypeToSend = COM_EXIT_BOOTLOADER_MODE
        Do While usb.BootLoaderState
            Application.DoEvents()
        Loop
        LaStatus.Text = blocks & " blocks written from " & IO.Path.GetFileName(path)
        BuLoad.Enabled = True
        BuClose.Enabled = True
    End Sub

    ''' <summary>
    ''' Intel HEX records: 00 data, 01 end, 02 segment and 04 linear upper address. Each record's
    ''' bytes must sum to 0. Marks in used every block that receives data.
    ''' </summary>
    Private Sub ReadHexFile(path As String, image As Byte(), used As Boolean())
        For i As Integer = 0 To image.Length - 1
            image(i) = &HFF
        Next
        Dim upper As Long = 0
        For Each text As String In IO.File.ReadAllLines(path)
            text = text.Trim()
            If text = "" Then Continue For
            If Not text.StartsWith(":") Or text.Length < 11 Or text.Length Mod 2 = 0 Then
                Throw New FormatException("not an Intel HEX record: " & text)
            End If
            Dim rec((text.Length - 1) \ 2 - 1) As Byte
            Dim sum As Integer = 0
            For i As Integer = 0 To rec.Length - 1
                rec(i) = Convert.ToByte(text.Substring(1 + i * 2, 2), 16)
                sum += rec(i)
            Next
            If rec.Length <> rec(0) + 5 Or (sum And &HFF) <> 0 Then
                Throw New FormatException("bad record " & text)
            End If
            Select Case rec(3)
                Case 0
                    Dim addr As Long = upper + rec(1) * 256 + rec(2)
                    For i As Integer = 0 To rec(0) - 1
                        If addr + i < image.Length Then
                            image(addr + i) = rec(4 + i)
                            used((addr + i) \ BLOCK_BYTES) = True
                        End If
                    Next
                Case 1
                    Exit For
                Case 2
                    upper = CLng(rec(4) * 256 + rec(5)) * 16
                Case 4
                    upper = CLng(rec(4) * 256 + rec(5)) * 65536
            End Select
        Next
    End Sub

    Private Function MakeFlashPacket(start As Integer, image As Byte()) As Byte()
        Dim packet(BLOCK_BYTES + 4) As Byte
        packet(0) = COM_DO_FLASH_WRITE
        packet(1) = BLOCK_BYTES
        packet(2) = start And &HFF
        packet(3) = start >> 8
        Array.Copy(image, start, packet, 4, BLOCK_BYTES)
        Dim sum As Integer = 0
        For i As Integer = 0 To BLOCK_BYTES + 3
            sum += packet(i)
        Next
        packet(BLOCK_BYTES + 4) = (256 - (sum And &HFF)) And &HFF
        Return packet
    End Function

End Class

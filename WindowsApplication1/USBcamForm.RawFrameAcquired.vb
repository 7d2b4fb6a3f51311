Imports System.Runtime.InteropServices
Imports AxACTIVEUSBLib


Partial Public Class USBcamForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per raw frame. It starts the capture on the first frame after a request, logs
    ''' timing for each frame, and raises Cam_RawFrameAcquired. It can also search for the
    ''' sprocket hole, and then places the crop window.
    ''' </summary>
    Private Sub AxActiveUSB1_RawFrameAcquired(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxActiveUSB1.RawFrameAcquired
        Dim captureStart As DateTime
        Dim timeNow As DateTime
        ' Capture starting is tied to the first frame after startCapFlag is set. A failed
        ' StartCapture is reported, and logging does not begin.
        If startCapFlag Then                                'First frame of raw data capture
            startCapFlag = False
            If SetCaptureFPS = True Then                    'This will set the raw data framerate same as camera recording rate.  Note, also halves the FPH rate
                Try
                    AxActiveUSB1.StartCapture(CaptureFileString, 0.0, m_PlayRate)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Capture error")
                    Return
                End Try
            Else
                Try
                    AxActiveUSB1.StartCapture(CaptureFileString)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Capture error")
                    Return
                End Try
            End If
            ' The log pointer is reset only when a capture starts, so each capture's log
            ' begins at entry 0.
            CapLogPointer = 0
            RecordLogging = True
            captureStart = New DateTime(630822816000000000L)
            timeNow = DateTime.Now
            ' Ticks are 100 ns, so dividing by 10000 gives milliseconds since the fixed tick
            ' value above.
            elapsedMs = CLng((timeNow.Ticks - captureStart.Ticks) / 10000)
            RecordTimer.Restart()
        End If
        ' Timer ticks are converted to milliseconds using frequency. Adding 0.5 before Int
        ' rounds to nearest, so 2.6 becomes 3.
        If RecordLogging Then CapLogArray(CapLogPointer).RAWtime = Int(RecordTimer.ElapsedTicks * 1000 / frequency + 0.5)
        'In the live video display, this just triggers the rectangle draw to add the position and the sprocket light.  No calculations are done on the image data, so the
        'timing is not critical.
        RGBSequence = RGBSequence + 1
        ' This cycles through 0, 1, 2.
        If RGBSequence = 3 Then RGBSequence = 0
        Try
            ' The camera timestamp is in nanoseconds. If the feature read throws, the previous
            ' m_Timestamp is kept and nothing is logged.
            m_Timestamp = AxActiveUSB1.GetFeature64("ChunkTimestamp") / 1000000000.0                                        'Timestamp from camera in seconds
            If RecordLogging Then CapLogArray(CapLogPointer).camTimestamp = Int(m_Timestamp * 1000 + 0.5)
        Catch ex As Exception

        End Try
        Dim frameCounterKey As String 'This can be frame counter or it can be sequencer set active to get frame ID
        frameCounterKey = "ChunkFrameCounter"
        Try
            ' If the read fails, FrameID keeps the previous frame's value.
            FrameID = AxActiveUSB1.GetFeature(frameCounterKey)             'Frame number provide on each frame from the camera
            If RecordLogging Then CapLogArray(CapLogPointer).camFrameID = FrameID
        Catch ex As Exception

        End Try
        ' This is cleared every frame, so the SyncByte logged below is 0.
        m_SerialReceivedValue = 0

        If RecordLogging Then
            CapLogArray(CapLogPointer).SyncByte = m_SerialReceivedValue
            CapLogPointer += 1
            ' CapLogArray must hold at least 100000 entries. At that count, logging stops and
            ' the log is written once.
            If CapLogPointer = 100000 Then
                RecordLogging = False
                WriteRecLog()

            End If
        End If

        RaiseEvent Cam_RawFrameAcquired()
        m_FindSprocket = False
        If m_FindSprocket Then
            SprocketFound = False
            Dim pixelFormat As String
            pixelFormat = GetCurrentFormat
            Dim pixelDepth As Integer = AxActiveUSB1.GetBitsPerChannel
            ' The depth is read from the digits after the first seven characters. "BayerRG12"
            ' gives 12, and "BayerRG12Packed" also gives 12 because Val stops at the first
            ' non-digit. Non-Bayer formats get 0 and return.
            If pixelFormat.StartsWith("Bayer") Then
                pixelDepth = Val(pixelFormat.Substring(7))
            Else
                pixelDepth = 0
            End If
            Dim pixelFactor As Single
            Dim packedPixels As Boolean = pixelFormat.EndsWith("Packed")
            Dim aspectTweek As Boolean = False
            ' True when the first G is the sixth character, as in "BayerGR8" or "BayerGB8".
            ' "BayerRG8" has its first G at index 6. Those formats start the search one row
            ' lower.
            If pixelFormat.IndexOf("G") = 5 Then aspectTweek = True
            ' pixelFactor is bytes per pixel in the raw buffer: 8-bit 1, 16-bit 2, 12-bit 1.5.
            ' 10-bit is 1.5 packed and 1.25 unpacked.
            Select Case pixelDepth
                Case 0
                    ' Returning here also skips the crop update at the end of this handler, so
                    ' the crop window stays where it was for this frame.
                    Return
                Case 8
                    pixelFactor = 1.0
                Case 16
                    pixelFactor = 2.0
                Case 12
                    pixelFactor = 1.5
                Case Else
                    'This means the pixel format is packed because it is not an 8, 12, or 16 bit format
                    If packedPixels Then
                        pixelFactor = 1.5
                    Else
                        pixelFactor = 1.25
                    End If
            End Select
            'Start search for sprocket hole by advancing in Y and finding the right edge of the sprocket.  Need to start the search just
            'below where the previously found sprocket hole bottom was.  Jump along those rows looking for the white sprocket hole
            'Adjust start for offset per camera.  The offset determines whether S8 or R8 format.
            If m_S8_R8 Then
                startSearchRow = My.Settings.S8SearchY + SearchStartS8offsetY
                ' The stored X setting is doubled to give the start column.
                startSearchColumn = My.Settings.S8SearchX * 2
            Else
                startSearchRow = My.Settings.R8SearchY + SearchStartR8offsetY
                startSearchColumn = My.Settings.R8SearchX * 2
            End If
            If aspectTweek Then
                startSearchRow += 1
            End If
            Select Case pixelDepth
                Case 12                                             'For 12 bit, the pixels must start on ever 6th pixel
                    ' A multiple of 6 pixels at 1.5 bytes per pixel is a whole byte offset on
                    ' a 3-byte group boundary. For example, 6 * 1.5 = 9.
                    Do Until startSearchColumn Mod 6 = 0
                        startSearchColumn += 1                      'Adjust start pixel just in case it is out of pattern
                    Loop
                Case 10
                    If packedPixels Then                            'The Basler Scout tends to export 10 bit bayer packed.  No
                        Do Until startSearchColumn Mod 6 = 0        'other camera has been tested
                            startSearchColumn += 1                  'Adjust start pixel just in case it is out of pattern
                        Loop
                    Else
                        Do Until startSearchColumn Mod 10 = 0       '10 bit unpacked seems to start and end of the row after 2.5 bytes of pixels
                            startSearchColumn += 1
                        Loop
                    End If
            End Select
            Dim rowBytesInt As Integer      'Each byte line is the image is the actual number of bytes in memory, not always what would be intuitive
            ' Row stride in bytes. For example, 1920 pixels at 1.5 bytes per pixel gives 2880.
            rowBytesInt = CInt(SensorWidth * pixelFactor)
            Dim CapSearchAreaRowBytesInt As Integer 'For reading in all the search area rows.  If 16 bit, we need all the bytes in the search area in memory,
            'then we are going to take every other one.  This should gove the same result as taking every other 16 bit number if the data is stored in little
            'endian mode like x86 processors.
            CapSearchAreaRowBytesInt = rowBytesInt * 2

            Dim p As Long
            p = CLng(AxActiveUSB1.GetRawData(True))

            Dim searchAddress As Long
            ' Start byte is base + row * stride + column * bytes per pixel. For example, row
            ' 100, stride 2880, column 600 at 1.5 gives 288000 + 900.
            searchAddress = p + startSearchRow * rowBytesInt
            searchAddress = searchAddress + CInt(startSearchColumn * pixelFactor)

            Dim searchWidthCal As Integer
            searchWidthCal = m_SearchAreaWidth * 2                          'For 16-bit format, a decimated reading of 16-bit numbers will have 2 bytes fewer per row
            'For 12-bit, the packed data in the camera frame is 1.5x since 2 pixels (12-bits) are packed into 3-8bit bytes.  We read in the search area as bits 12 rows at a time.
            Select Case pixelDepth
                Case 8
                    ' The row buffers are reallocated only when the search height changes.
                    ' They hold half the rows because every other row is read.
                    If rowsByteArray.Length <> m_SearchAreaHeight \ 2 Then
                        ReDim rowsByteArray(m_SearchAreaHeight \ 2 - 1) 'Looking at every other line
                        For u As Integer = 0 To rowsByteArray.Length - 1
                            ReDim rowsByteArray(u)(m_SearchAreaWidth - 1)
                        Next
                        ' These are shrunk to two entries so that another format's length
                        ' check sees a mismatch and reallocates.
                        ReDim rows16bitArray(1)                           'There is one 16-bit array for each 16 rows, so only 2 arrays
                        ReDim rowsPackArray(1)
                    End If
                    For u As Integer = 0 To rowsByteArray.Length - 1    'Loop down the rows
                        Marshal.Copy(searchAddress, rowsByteArray(u), 0, m_SearchAreaWidth)  'pull in rows of pixels deciminated in each line by 2
                        searchAddress = searchAddress + CapSearchAreaRowBytesInt
                    Next
                Case 16
                    If rowsByteArray.Length <> m_SearchAreaHeight \ 2 Or rows16bitArray.Length <> m_SearchAreaHeight \ 2 Then
                        ReDim rowsByteArray(m_SearchAreaHeight \ 2 - 1) 'Looking at every other line
                        ReDim rows16bitArray(m_SearchAreaHeight \ 2 - 1) 'Looking at every other line
                        For u As Integer = 0 To rowsByteArray.Length - 1
                            ReDim rowsByteArray(u)(m_SearchAreaWidth - 1)
                            ReDim rows16bitArray(u)(searchWidthCal - 1)
                        Next
                        ReDim rowsPackArray(1)
                    End If
                    For u As Integer = 0 To rowsByteArray.Length - 1    'Loop down the rows
                        Marshal.Copy(searchAddress, rows16bitArray(u), 0, searchWidthCal)
                        searchAddress = searchAddress + CapSearchAreaRowBytesInt
                    Next
                    For u As Integer = 0 To rowsByteArray.Length - 1    'Loop down the rows
                        For v As Integer = 0 To rowsByteArray(0).Length - 3
                            ' The odd byte of each little-endian 16-bit sample is its high
                            ' byte, so this keeps the top 8 bits. The last two entries of each
                            ' row are not written.
                            rowsByteArray(u)(v) = rows16bitArray(u)(v * 2 + 1)   'pull in rows of pixels decimated in each line by 2
                        Next
                    Next
                Case 12
                    Dim rowBytesIntFactored As Integer
                    rowBytesIntFactored = CInt(m_SearchAreaWidth * 1.5)
                    If rowsByteArray.Length <> m_SearchAreaHeight \ 2 Or rowsPackArray.Length <> m_SearchAreaHeight \ 2 Then
                        ReDim rowsByteArray(m_SearchAreaHeight \ 2 - 1) 'Looking at every other line
                        ReDim rowsPackArray(m_SearchAreaHeight \ 2 - 1) 'Looking at every other line
                        For u As Integer = 0 To rowsByteArray.Length - 1
                            ReDim rowsByteArray(u)(m_SearchAreaWidth - 1)       'Get memory space for the actual pixels
                            ReDim rowsPackArray(u)(rowBytesIntFactored - 1)     'Get memory space for the packed octets
                        Next
                        ReDim rows16bitArray(1)                                 'Not used for 12 bit
                    End If
                    ' The packed buffers are also resized when only the search width changes,
                    ' since the height check above would not catch that.
                    If rowsPackArray(0).Length <> rowBytesIntFactored Then
                        For u As Integer = 0 To rowsPackArray.Length - 1
                            ReDim rowsPackArray(u)(rowBytesIntFactored - 1)
                        Next
                    End If
                    For u As Integer = 0 To rowsByteArray.Length - 1    'Loop down the rows
                        Marshal.Copy(searchAddress, rowsPackArray(u), 0, rowBytesIntFactored)
                        searchAddress = searchAddress + CapSearchAreaRowBytesInt    'Next row in every other bit packed byte line
                    Next
                    For u As Integer = 0 To rowsByteArray.Length - 1            'Loop down the rows
                        Dim w As Integer
                        w = 2
                        ' Only odd entries of each row are filled from the packed data. The
                        ' max search and the slicing below read only odd indices starting at
                        ' 1, so the even entries are never used.
                        For v As Integer = 1 To rowsByteArray(0).Length - 3 Step 2
                            rowsByteArray(u)(v) = rowsPackArray(u)(w)           'Pull in the middle byte
                            w = w + 3                                           'Next pixel group starts 3 bytes later
                        Next
                    Next
                Case 10
                    If Not packedPixels Then
                        Dim rowBytesIntFactored As Integer
                        rowBytesIntFactored = CInt(m_SearchAreaWidth * 1.25)
                        ' Here the arrays are dimensioned with an upper bound of height \ 2,
                        ' which makes them one longer. That is why the checks compare Length -
                        ' 1.
                        If rowsByteArray.Length - 1 <> m_SearchAreaHeight \ 2 Or rowsPackArray.Length - 1 <> m_SearchAreaHeight \ 2 Then
                            ReDim rowsByteArray(m_SearchAreaHeight \ 2)     'Looking at every other line
                            ReDim rowsPackArray(m_SearchAreaHeight \ 2)     'Looking at every other line
                            For u As Integer = 0 To rowsByteArray.Length - 1
                                ReDim rowsByteArray(u)(m_SearchAreaWidth)       'Get memory space for the actual pixels
                                ReDim rowsPackArray(u)(rowBytesIntFactored)     'Get memory space for the packed octets
                            Next
                            ReDim rows16bitArray(1)                         'This has no meaning in 10 bit, so 2 is the minum in case it is set
                        End If
                        If rowsPackArray(0).Length - 1 <> rowBytesIntFactored Then
                            For u As Integer = 0 To rowsPackArray.Length - 1
                                ReDim rowsPackArray(u)(rowBytesIntFactored)
                            Next
                        End If
                        For u As Integer = 0 To rowsByteArray.Length - 1    'Loop down the rows
                            Marshal.Copy(searchAddress, rowsPackArray(u), 0, rowBytesIntFactored)
                            searchAddress = searchAddress + CapSearchAreaRowBytesInt    'Next row in every other bit packed byte line
                        Next
                        For u As Integer = 0 To rowsByteArray.Length - 1            'Loop down the rows
                            Dim w As Integer
                            w = 1
                            For v As Integer = 1 To rowsByteArray(0).Length - 3 Step 4
                                ' Each 5-byte group fills positions v and v+2, both odd. This
                                ' keeps the same odd-index layout that the max search and
                                ' slicing expect.
                                rowsByteArray(u)(v) = ((rowsPackArray(u)(w) >> 2) And &HF) Or (rowsPackArray(u)(w + 1) And &HF0)           'This formats the first two pixels to 8 bit
                                rowsByteArray(u)(v + 2) = rowsPackArray(u)(w + 3)
                                w = w + 5                                           'Next pixel group starts 5 bytes later
                            Next
                        Next
                    Else
                        Dim rowBytesIntFactored As Integer
                        rowBytesIntFactored = CInt(m_SearchAreaWidth * 1.5)
                        If rowsByteArray.Length - 1 <> m_SearchAreaHeight \ 2 Or rowsPackArray.Length - 1 <> m_SearchAreaHeight \ 2 Then
                            ReDim rowsByteArray(m_SearchAreaHeight \ 2)     'Looking at every other line
                            ReDim rowsPackArray(m_SearchAreaHeight \ 2)     'Looking at every other line
                            For u As Integer = 0 To rowsByteArray.Length - 1
                                ReDim rowsByteArray(u)(m_SearchAreaWidth)       'Get memory space for the actual pixels
                                ReDim rowsPackArray(u)(rowBytesIntFactored)       'Get memory space for the packed octets
                            Next
                            ReDim rows16bitArray(1)                         'This has no meaning in 10 bit, so 2 is the minum in case it is set
                        End If
                        If rowsPackArray(0).Length - 1 <> rowBytesIntFactored Then
                            For u As Integer = 0 To rowsPackArray.Length - 1
                                ReDim rowsPackArray(u)(rowBytesIntFactored)
                            Next
                        End If
                        For u As Integer = 0 To rowsByteArray.Length - 1    'Loop down the rows
                            Marshal.Copy(searchAddress, rowsPackArray(u), 0, rowBytesIntFactored)
                            searchAddress = searchAddress + CapSearchAreaRowBytesInt    'Next row in every other bit packed byte line
                        Next
                        For u As Integer = 0 To rowsByteArray.Length - 1            'Loop down the rows
                            Dim w As Integer
                            w = 2
                            For v As Integer = 1 To rowsByteArray(0).Length - 3 Step 2
                                rowsByteArray(u)(v) = rowsPackArray(u)(w)           'Pull in the middle byte
                                w = w + 3                                           'Next pixel group starts 3 bytes later
                            Next
                        Next

                    End If
                ' As with depth 0, returning skips the crop placement below for this frame.
                Case Else '8, 10, 12, or 16 bit formats done.  Anything else just return without processing.
                    Return
            End Select

            'We have an image in the search area.  Find the sprocket hole.  First each row needs to be cleaned of artifacts by eliminating any imperfections in the sprocket hole.
            Dim maxPix As Integer = 0

            'Find the maximun pixel value.  This will be white from the sprocket hole.
            For u As Integer = 0 To rowsByteArray.Length - 1
                ' Only odd indices are scanned, matching the entries the unpacking loops
                ' filled.
                For v As Integer = 1 To rowsByteArray(0).Length - 2 Step 2
                    If rowsByteArray(u)(v) > maxPix Then maxPix = rowsByteArray(u)(v)
                Next
            Next

            'This done, now change the pixels to black and white. The sprocket hole should be off white to pure white.
            'We are going to set it to white at m_PixelSlice counts below the max.

            Dim sliceLevel As Integer = maxPix - m_PixelSlice
            If slicedPixelArray.Length <> rowsByteArray.Length Then
                ReDim slicedPixelArray(rowsByteArray.Length - 1)
                For u As Integer = 0 To slicedPixelArray.Length - 1
                    ReDim slicedPixelArray(u)(m_SearchAreaWidth \ 2 - 1)
                Next
            End If
            If slicedPixelArray(0).Length <> m_SearchAreaWidth \ 2 Then
                For u As Integer = 0 To slicedPixelArray.Length - 1
                    ReDim slicedPixelArray(u)(m_SearchAreaWidth \ 2 - 1)
                Next
            End If
            ' Sliced column v comes from byte index 2v+1, which halves the width. The last two
            ' sliced columns of each row are not written.
            For u As Integer = 0 To rowsByteArray.Length - 1            'Loop down the rows in every other pixel
                Dim n As Integer
                n = 1                                                   'First pixel value
                For v As Integer = 0 To slicedPixelArray(0).Length - 3
                    If rowsByteArray(u)(n) > sliceLevel Then
                        slicedPixelArray(u)(v) = True                   'White pixel
                    Else
                        slicedPixelArray(u)(v) = False                  'Black pixel
                    End If
                    n = n + 2                                           'Increment by 2 to the next pixel in rowsByteArray(0)
                Next
            Next
            If m_showDigitalSprocket Then
                Dim sliceByteArray() As Byte
                ' Format24bppRgb stores each pixel as blue, green, red. Setting only index 1
                ' of each triple draws white pixels as pure green.
                ReDim sliceByteArray(slicedPixelArray.Length * slicedPixelArray(0).Length * 3 - 1)
                Dim ii As Integer = 1
                For i As Integer = 0 To slicedPixelArray.Length - 1
                    For j As Integer = 0 To slicedPixelArray(0).Length - 1
                        If slicedPixelArray(i)(j) Then
                            sliceByteArray(ii) = 255
                        End If
                        ii = ii + 3
                    Next
                Next
                Dim sliced As New Bitmap(slicedPixelArray(0).Length, slicedPixelArray.Length, Imaging.PixelFormat.Format24bppRgb)
                Dim rect As New Rectangle(0, 0, slicedPixelArray(0).Length, slicedPixelArray.Length)
                Dim bmpData As Imaging.BitmapData = sliced.LockBits(rect, Imaging.ImageLockMode.WriteOnly, Imaging.PixelFormat.Format24bppRgb)
                ' The copy writes rows back to back with no padding. The bitmap stride matches
                ' only when width * 3 is a multiple of 4.
                Marshal.Copy(sliceByteArray, 0, bmpData.Scan0, sliceByteArray.Length)
                sliced.UnlockBits(bmpData)
                UpdateTestPic(sliced, sliced.Width, sliced.Height)                'This will show the sprocket search area on the screen just by calling it here.
            End If
            Dim sprocketTop As Integer = 0
            Dim sprocketBottom As Integer = m_SearchAreaHeight \ 2 - 1
            Dim colSearchPoint As Integer = slicedPixelArray(0).Length \ 2
            Dim rowSearchPoint As Integer = slicedPixelArray.Length \ 2
            Dim whitePointsVerify As Integer = 0
            ' This finds the first run of 10 consecutive white rows in the centre column. For
            ' example, white from row 5 reaches 10 at row 14, which gives a top of 4.
            For u As Integer = 0 To m_SearchAreaHeight \ 2 - 11            'Just have a few dozen points to compare, so just take the first ones
                If slicedPixelArray(u)(colSearchPoint) Then     'It is white, see is there is a column of white
                    whitePointsVerify += 1
                Else
                    whitePointsVerify = 0
                End If
                If whitePointsVerify = 10 Then                  'There is at least 10 white points, we see it as the sprocket edge found
                    sprocketTop = u - 10                        'Back up 10 white points
                    Exit For                                    'We have it we can exit
                End If
            Next
            whitePointsVerify = 0
            For u As Integer = m_SearchAreaHeight \ 2 - 1 To 10 Step -1     'Just have a few dozen points to compare, so just take the first ones
                If slicedPixelArray(u)(colSearchPoint) Then     'It is white, see is there is a column of white
                    whitePointsVerify += 1
                Else
                    whitePointsVerify = 0
                End If
                If whitePointsVerify = 10 Then                  'There is at least 10 white points, we see it as the sprocket edge found
                    sprocketBottom = u + 10                        'Back up 10 white points
                    Exit For                                    'We have it we can exit
                End If
            Next
            ' This is half the hole height, not a position. Adding sprocketTop gives the
            ' midpoint row. When it is not positive, the middle of the search area is kept.
            Dim halfHoleHeight As Integer = (sprocketBottom - sprocketTop) \ 2
            If halfHoleHeight > 0 Then
                rowSearchPoint = halfHoleHeight + sprocketTop
            End If
            ' These arrays are indexed by row or column and start at 0. Entries where no edge
            ' was recorded stay 0, and a Mode result of 0 is treated as not found. As a
            ' result, an edge sitting at index 0 cannot be told apart from no edge.
            Dim leftEdgesX(slicedPixelArray.Length) As Integer
            Dim rightEdgesX(slicedPixelArray.Length) As Integer
            Dim TopEdgesY(slicedPixelArray(0).Length) As Integer
            Dim BottomEdgesY(slicedPixelArray(0).Length) As Integer
            Dim arrayWidthMax As Integer = slicedPixelArray(0).Length - 2
            Dim arrayHeightMax As Integer = slicedPixelArray.Length - 2
            TopFound = False
            RightFound = False
            LeftFound = False
            BottomFound = False
            Dim sprocketTopEdge As Integer = 0
            Dim sprocketBottomEdge As Integer = arrayHeightMax

            ' Validity bits: top 64, right 32, bottom 16, left 8, width 4, height 2, aspect 1.
            ' A hole that passes every check gives 127.
            validity = 0

            ' For each column left of centre, scan upward to the first black row. It is
            ' recorded only if it is neither the start row nor row 0.
            For u As Integer = colSearchPoint - 1 To 0 Step -1
                For v As Integer = rowSearchPoint To 0 Step -1
                    If Not slicedPixelArray(v)(u) Then
                        If v <> rowSearchPoint And v <> 0 Then
                            TopEdgesY(u) = v
                        End If
                        Exit For
                    End If
                Next
            Next
            For u As Integer = colSearchPoint To arrayWidthMax
                For v As Integer = rowSearchPoint To 0 Step -1
                    If Not slicedPixelArray(v)(u) Then
                        If v <> rowSearchPoint And v <> arrayHeightMax Then
                            TopEdgesY(u) = v
                        End If
                        Exit For
                    End If
                Next
            Next
            Dim topY As Integer = Mode(TopEdgesY)
            If topY <> 0 Then       'Means a mode was found
                sprocketTopEdge = topY
                ' Rows were decimated by 2, so they are scaled back and offset. For example,
                ' topY 12 with startSearchRow 300 gives 324.
                m_SprocketTopEdge = (topY * 2) + startSearchRow 'Scale the decimated position to the full search area
                TopFound = True
                validity = validity + 64
            Else
                'We know the mode was not found
            End If
            ' Basler has this weird position offset that moves around.  This work around is an attempt to deal with it.  It will not work well with an image with
            ' a lot of artifacts that look like sprockets
            For u As Integer = colSearchPoint To arrayWidthMax
                For v As Integer = rowSearchPoint + 1 To arrayHeightMax
                    If Not slicedPixelArray(v)(u) Then
                        If v <> rowSearchPoint And v <> arrayHeightMax Then
                            BottomEdgesY(u) = v
                        End If
                        Exit For
                    End If
                Next
            Next
            For u As Integer = colSearchPoint - 1 To 0 Step -1
                For v As Integer = rowSearchPoint + 1 To arrayHeightMax
                    If Not slicedPixelArray(v)(u) Then
                        If v <> rowSearchPoint - 1 And v <> 0 Then
                            BottomEdgesY(u) = v
                        End If
                        Exit For
                    End If
                Next
            Next
            Dim bottomY As Integer = Mode(BottomEdgesY)
            If bottomY <> 0 Then       'Means a mode was found
                sprocketBottomEdge = bottomY
                m_SprocketBottomEdge = (bottomY * 2) + startSearchRow 'Scale the decimated position to the full search area
                BottomFound = True
                validity = validity + 16
            Else
                'We know the mode was not found
            End If
            ' The right edge scan is bounded by sprocketTopEdge and sprocketBottomEdge. The
            ' top and bottom passes must therefore run before this one.
            For u As Integer = rowSearchPoint To sprocketTopEdge Step -1
                For v As Integer = colSearchPoint To arrayWidthMax
                    If Not slicedPixelArray(u)(v) Then
                        If v <> colSearchPoint And v <> 0 Then
                            rightEdgesX(u) = v
                        End If
                        Exit For
                    End If
                Next
            Next
            For u As Integer = rowSearchPoint + 1 To sprocketBottomEdge
                For v As Integer = colSearchPoint + 1 To arrayWidthMax
                    If Not slicedPixelArray(u)(v) Then
                        If v <> colSearchPoint + 1 And v <> arrayWidthMax Then
                            rightEdgesX(u) = v
                        End If
                        Exit For
                    End If
                Next
            Next
            Dim rightX As Integer = Mode(rightEdgesX)
            If rightX <> 0 Then

                ' Sliced column v maps to raw byte 2v+1, so doubling and adding
                ' startSearchColumn gives a sensor column.
                m_SprocketRightEdge = (rightX * 2) + startSearchColumn
                RightFound = True
                validity = validity + 32


            Else
                'We know the mode was not found
            End If
            For u As Integer = rowSearchPoint + 1 To sprocketBottomEdge
                For v As Integer = colSearchPoint - 1 To 0 Step -1
                    If Not slicedPixelArray(u)(v) Then
                        If v <> colSearchPoint - 1 And v <> arrayWidthMax Then
                            leftEdgesX(u) = v
                        End If
                        Exit For
                    End If
                Next
            Next
            For u As Integer = rowSearchPoint To sprocketTopEdge Step -1
                For v As Integer = colSearchPoint - 1 To 0 Step -1
                    If Not slicedPixelArray(u)(v) Then
                        If v <> colSearchPoint - 1 And v <> 0 Then
                            leftEdgesX(u) = v
                        End If
                        Exit For
                    End If
                Next
            Next
            Dim leftX As Integer = Mode(leftEdgesX)
            If leftX <> 0 Then
                m_SprocketLeftEdge = (leftX * 2) + startSearchColumn
                LeftFound = True
                validity = validity + 8
            Else
                'We know the mode was not found
            End If
            ' This starts true and is cleared by any edge that is missing or any size or
            ' aspect check that fails.
            m_SprocketHoleFound = True      'Be optimistic
            Dim sprocketHoleHeight As Integer = 0
            If TopFound And BottomFound And LeftFound And RightFound Then
                Dim sprocketHoleWidth As Double
                sprocketHoleWidth = m_SprocketRightEdge - m_SprocketLeftEdge
                sprocketHoleHeight = m_SprocketBottomEdge - m_SprocketTopEdge
                Dim sprocketAspectRatio As Double
                ' For example, a width of 120 and a height of 90 give 1.33, which is compared
                ' against aspectMin and aspectMax.
                sprocketAspectRatio = sprocketHoleWidth / sprocketHoleHeight
                If sprocketHoleWidth < SprocketWidthMin Or sprocketHoleWidth > SprocketWidthMax Then
                    m_SprocketHoleFound = False
                Else
                    validity = validity + 4
                End If
                If sprocketHoleHeight < SprocketHeightMin Or sprocketHoleHeight > SprocketHeightMax Then
                    m_SprocketHoleFound = False
                Else
                    validity = validity + 2
                End If
                If sprocketAspectRatio < aspectMin Or sprocketAspectRatio > aspectMax Then
                    m_SprocketHoleFound = False
                Else
                    validity = validity + 1
                End If
            Else
                m_SprocketHoleFound = False
            End If
            ' at this point sprocketHoleFound is a check on whether quality of sprocket has been met.  If all conditions do not go through, m_Sprocket has been set to
            ' false
            Dim expectedTop As Integer = 0
            If My.Settings.VerticalStab Then                            'Vertical position stabilization
                If m_SprocketHoleFound Then                             'Sprocket found means the edge was detected
                    If m_S8_R8 Then
                        ' This centres the hole vertically. For example, a 1080-row sensor and
                        ' a 100-row hole give an expected top of 490.
                        expectedTop = (SensorHeight - sprocketHoleHeight) \ 2
                    Else
                        If pictorVersion <> "pro" Then
                            expectedTop = 69
                        End If
                    End If
                    ' When no hole is found, the previous frame's difference is kept, so the
                    ' crop holds its last stabilised position.
                    lastStabDiffY = expectedTop - m_SprocketTopEdge     'If lastStabDiffY is positive, the sprocket hole is too high and the crop area needs to be moved up
                End If                                                  'If lastStabDiffY is negative, the sprocket hole is too low and the crop area needs to be moved down
                ' Integer division then doubling rounds to an even row. For example, 301 gives
                ' 300.
                yStart = Int((m_CropTopDefault - lastStabDiffY + My.Settings.Ytrim) \ 2) * 2
            Else
                yStart = m_CropTopDefault + My.Settings.Ytrim
            End If

            If My.Settings.HorizontalStab Then                          'Horizontal position stabilization
                If m_SprocketHoleFound Then                             'Search area already set to the sprocket hole
                    'Can't use the default Basler areas to predict where the sprocket hole should be because each camera is slightly differnt in the field
                    'So we need to find the first sprocket for each Basler camera and work from there.
                    lastStabDiffX = startSearchColumn + m_RefXstartOffset - m_SprocketRightEdge
                End If                                                  'If lastStabDiffX is positive, the sprocket hole is too far to the left and the crop area needs to be moved right
                ' This rounds the start column to a multiple of 4. For example, 643 gives 640.
                xStart = Int((My.Settings.OffsetX + My.Settings.Xtrim - lastStabDiffX) \ 4) * 4 'If lastStabDiffX is negative, the sprocket hole is too far right and the crop area needs to be moved left
            Else
                xStart = My.Settings.OffsetX + My.Settings.Xtrim
            End If
            'Note, if the sprocket hole is not found, the previous crop area, minus any trim is used

        Else                                                        'No sprocket search area needed
            yStart = m_CropTopDefault + My.Settings.Ytrim
            xStart = My.Settings.OffsetX + My.Settings.Xtrim
        End If

        ' The start is clamped to zero first, then pulled back so that the crop fits inside
        ' the sensor.
        If m_Crop Then
            If xStart < 0 Then xStart = 0
            If yStart < 0 Then yStart = 0
            If m_CropXsize + xStart > SensorWidth Then
                xStart = SensorWidth - m_CropXsize
            End If
            If m_CropYsize + yStart > SensorHeight Then
                yStart = SensorHeight - m_CropYsize
            End If

            ' The computed start is replaced. The window starts at column 0, and for S8/R8 it
            ' is centred vertically.
            If m_SprocketSearchAreaSet Then         'Rather than calculate the crop area based on the sprocket hole, just move the fixed window to the sprocket hole
                xStart = 0
                yStart = 0
                Dim fullCropXsize As Integer = 1920
                If pictorVersion = "pro" Then fullCropXsize = 2728
                If (S8_R8) Then
                    yStart = (SensorHeight - m_CropYsize) \ 2 'S8 and R8 need to be centered
                End If
                Try
                    If changeCropX Then
                        ' Acquisition and cropping are switched off while the crop area
                        ' changes, then restored. If SetCropArea throws, changeCropX stays set
                        ' and the change is tried again on the next frame.
                        AxActiveUSB1.Acquire = False
                        AxActiveUSB1.Crop = False
                        AxActiveUSB1.SetCropArea(fullCropXsize, m_CropYsize, xStart, yStart)
                        AxActiveUSB1.Crop = True
                        changeCropX = False
                        AxActiveUSB1.Acquire = True
                    End If
                    If UpdateROI Then
                        ' The flag is cleared before raising, so the event fires once per
                        ' request.
                        UpdateROI = False
                        RaiseEvent Cam_UpdateROIrequest(m_CropXsize)
                    End If
                Catch ex As Exception
                End Try
            Else
                If m_XedgeTrimMode Then
                    ' The scroll value is multiplied by 4, so the start column is always a
                    ' multiple of 4.
                    xStart = HsMiddle.Value * 4
                    If pictorVersion = "pro" Then
                        m_CropXsize = 2728
                    Else
                        m_CropXsize = 1920
                    End If
                    ' The width is trimmed to end at the sensor edge. For example, a 2048-wide
                    ' sensor with xStart 400 gives 1648.
                    If xStart + m_CropXsize > SensorWidth Then
                        m_CropXsize = SensorWidth - xStart
                    End If
                End If
                Try
                    AxActiveUSB1.SetCropArea(m_CropXsize, m_CropYsize, xStart, yStart)
                    If UpdateROI Then
                        UpdateROI = False
                        RaiseEvent Cam_UpdateROIrequest(m_CropXsize)
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
    Private Sub AxActiveUSB1_CameraUnplugged(ByVal sender As Object, ByVal e As _IActiveUSBEvents_CameraUnpluggedEvent) Handles AxActiveUSB1.CameraUnplugged
        ' MsgBox is modal, so the UI thread waits here until the message is dismissed.
        MsgBox("Camera has disconnected", MsgBoxStyle.OkOnly, "Camera error")
    End Sub
    Private Sub AxActiveUSB1_MouseDownEvent(ByVal sender As Object, ByVal e As _IActiveUSBEvents_MouseDownEvent) Handles AxActiveUSB1.MouseDownEvent
        RaiseEvent Cam_MouseDownEvent(e.x, e.y)
    End Sub
    Private Sub AxActiveUSB1_MouseMoveEvent(ByVal sender As Object, ByVal e As _IActiveUSBEvents_MouseMoveEvent) Handles AxActiveUSB1.MouseMoveEvent
        RaiseEvent Cam_MouseMoveEvent(e.x, e.y)
    End Sub
    Private Sub AxActiveUSB1_MouseUpEvent(ByVal sender As Object, ByVal e As _IActiveUSBEvents_MouseUpEvent) Handles AxActiveUSB1.MouseUpEvent
        RaiseEvent Cam_MouseUpEvent()
    End Sub

End Class

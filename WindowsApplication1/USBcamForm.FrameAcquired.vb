' Adds the camera display handling and focus aid to the form: the FrameAcquiredX handler runs for
' every camera frame and drives everything else. When the focus aid is on, it copies part of the
' frame out of the camera control, converts it to 32-bit BGRA, and marks edges with either a 3x3
' Sobel filter or a 2x2 Roberts cross. The result is shown in PicCamDisplay, and the Roberts cross
' also feeds an edge count to the Fab1 meter. Flags shared with the toolbar handlers
' (m_XedgeTrimMode, m_Draw, m_Display, m_ShowROI, m_DoAutoROI) decide what each frame does. UI
' updates are posted to the UI thread with BeginInvoke because the frame event may arrive on
' another thread.
Partial Public Class USBcamForm
    Inherits System.Windows.Forms.Form

#Region " FORM VARIABLES "

#Region "Events"
#End Region


    'image properties

    'Camera properties

#End Region

#Region " FORM EVENTS "

#End Region

#Region " CONTROLS "
#End Region

#Region "image processing"

    ''' <summary>
    ''' Takes a 32bpp buffer sized to PicCamDisplay and returns a new one in which pixels with a
    ''' large gradient are painted yellow. A pixel is an edge if any of its three colour bytes
    ''' exceeds m_FocusThreshold. Only the interior is written, so the first and last rows and
    ''' columns stay zero, which is black with zero alpha.
    ''' </summary>
    Private Function FastSobelFilter(ByVal pixbuf As Byte()) As Byte()
        Dim image_width, image_height As Int32
        Dim widthInPixels, stride, length As Int32
        Dim buffer As Byte()
        Dim v, s, h As Byte
        Dim p1Index, p2Index, p3Index, p4Index, p6Index, p7Index, p8Index, p9Index, pOutIndex As Int32
        Dim xIndex, yIndex As Int32

        ' The size comes from PicCamDisplay, so SetPicSize must already have given it the size of
        ' the buffer passed in.
        image_width = PicCamDisplay.Width
        image_height = PicCamDisplay.Height
        widthInPixels = image_width
        stride = widthInPixels * 4
        length = stride * image_height
        buffer = New Byte(length - 1) {}
        ' p1..p9 address the same byte of the 3x3 neighbourhood in row order (p1 top-left, pOut
        ' centre, p9 bottom-right), 4 bytes apart across and one stride apart down.
        p1Index = 0
        p2Index = p1Index + 4
        p3Index = p2Index + 4
        p4Index = p1Index + stride
        pOutIndex = p2Index + stride
        p6Index = p3Index + stride
        p7Index = p4Index + stride
        p8Index = pOutIndex + stride
        p9Index = p6Index + stride
        Dim xGradient As Double = 0
        Dim yGradient As Double = 0
        Dim xDirection As Double = 0
        Dim yDirection As Double = 0
        ' Squared magnitudes are compared with the squared threshold, which avoids a square root.
        ' For example, a threshold of 40 gives 1600.
        Dim rSq As Int32 = m_FocusThreshold * m_FocusThreshold
        Dim magSq1 As Double = 0
        Dim magSq2 As Double = 0


        Dim magSq0 As Double
        Dim xStep As Integer = 2
        Dim yStep As Integer = 8


        ' Rows 0 to height-3 give height-2 centre rows, because each neighbourhood needs one row
        ' above and one below its centre.
        For yIndex = 0 To image_height - 3
            ' Steps one pixel at a time over width-2 centre columns. For example, width 456 gives
            ' stride 1824 and xIndex 0..1812, which is 454 pixels.
            For xIndex = 0 To stride - 12 Step 4
                v = pixbuf(pOutIndex)

                ' The top row minus the bottom row, weighted 1-2-1; the y value below is the right
                ' column minus the left. CDbl on the first term keeps the sum out of Byte
                ' arithmetic, so negative values do not overflow.
                xGradient = (CDbl(pixbuf(p1Index)) + pixbuf(p2Index) * 2 + pixbuf(p3Index) - pixbuf(p7Index) - pixbuf(p8Index) * 2 - pixbuf(p9Index))
                yGradient = (CDbl(pixbuf(p3Index)) + pixbuf(p6Index) * 2 + pixbuf(p9Index) - pixbuf(p1Index) - pixbuf(p4Index) * 2 - pixbuf(p7Index))
                magSq0 = xGradient * xGradient + yGradient * yGradient

                ' Moving all indices by one byte gives the next colour byte of the same
                ' neighbourhood; the same expressions run three times for bytes 0, 1 and 2.
                p1Index += 1
                p2Index += 1
                p3Index += 1
                p4Index += 1
                p6Index += 1
                p7Index += 1
                p8Index += 1
                p9Index += 1
                pOutIndex += 1

                s = pixbuf(pOutIndex)

                xDirection = (CDbl(pixbuf(p1Index)) + pixbuf(p2Index) * 2 + pixbuf(p3Index) - pixbuf(p7Index) - pixbuf(p8Index) * 2 - pixbuf(p9Index))
                yDirection = (CDbl(pixbuf(p3Index)) + pixbuf(p6Index) * 2 + pixbuf(p9Index) - pixbuf(p1Index) - pixbuf(p4Index) * 2 - pixbuf(p7Index))

                magSq1 = xDirection * xDirection + yDirection * yDirection

                p1Index += 1
                p2Index += 1
                p3Index += 1
                p4Index += 1
                p6Index += 1
                p7Index += 1
                p8Index += 1
                p9Index += 1
                pOutIndex += 1

                h = pixbuf(pOutIndex)

                xGradient = (CDbl(pixbuf(p1Index)) + pixbuf(p2Index) * 2 + pixbuf(p3Index) - pixbuf(p7Index) - pixbuf(p8Index) * 2 - pixbuf(p9Index))
                yGradient = (CDbl(pixbuf(p3Index)) + pixbuf(p6Index) * 2 + pixbuf(p9Index) - pixbuf(p1Index) - pixbuf(p4Index) * 2 - pixbuf(p7Index))

                magSq2 = xGradient * xGradient + yGradient * yGradient

                ' After the third byte, pOut points at byte 2 of the centre pixel. An edge writes
                ' 255 to bytes 1 and 2 and leaves byte 0 at zero, which in Format32bppArgb byte
                ' order (B, G, R, A) is yellow.
                If magSq0 > rSq Or magSq1 > rSq Or magSq2 > rSq Then
                    buffer(pOutIndex - 1) = (CByte(255))
                    buffer(pOutIndex) = (CByte(255))
                Else
                    buffer(pOutIndex - 2) = (v)
                    buffer(pOutIndex - 1) = (s)
                    buffer(pOutIndex) = (h)
                End If
                ' Byte 3 (alpha) is set opaque for every interior pixel, edge or not.
                buffer(pOutIndex + 1) = (CByte(255))
                ' The indices have moved 2 bytes inside this pixel, so 2 more reach byte 0 of the
                ' next pixel, 4 bytes in total.
                xStep = 2
                p1Index += xStep
                p2Index += xStep
                p3Index += xStep
                p4Index += xStep
                p6Index += xStep
                p7Index += xStep
                p8Index += xStep
                p9Index += xStep
                pOutIndex += xStep
            Next
            ' After the row, the indices sit two pixels short of the next row start (the skipped
            ' border columns), so 8 bytes realign them.
            yStep = 8
            p1Index += yStep
            p2Index += yStep
            p3Index += yStep
            p4Index += yStep
            p6Index += yStep
            p7Index += yStep
            p8Index += yStep
            p9Index += yStep
            pOutIndex += yStep
        Next
        Return buffer
    End Function

    ''' <summary>
    ''' Roberts-cross version of the focus filter. Each pixel is compared with its right, lower and
    ''' lower-right neighbours, and yellow is painted where any colour byte's squared diagonal
    ''' gradient exceeds the squared threshold. Edge pixels are counted, and the count is shown on
    ''' the Fab1 meter.
    ''' </summary>
    Private Function RobertsCross(ByVal pixBuf As Byte()) As Byte()
        Dim image_width, image_height As Int32
        Dim widthInPixels, stride, length As Int32
        Dim i00, i01, i10, i11 As Int32
        Dim Buffer As Byte()
        Dim grad1, grad2, grad3, grad10, grad20, grad30 As Double
        Dim red, blue, green As Byte
        Dim rsq As Int32 = m_FocusThreshold * m_FocusThreshold
        ' Starts at 1, so Fab1Value never takes Log10 of zero and reads 0 when no edge is found.
        Dim edgeBlobs As Integer = 1

        'get the buffer for the current frame and calc new buffer applying roberts cross

        image_width = PicCamDisplay.Width
        image_height = PicCamDisplay.Height
        widthInPixels = image_width
        stride = widthInPixels * 4
        length = stride * image_height
        Buffer = New Byte(length - 1) {}

        ' Stops at width-1 columns (x to stride-8) and height-2 rows, so i01, i10 and i11 stay
        ' inside the buffer; skipped pixels stay zero.
        For y As Int32 = 0 To image_height - 3
            For x As Int32 = 0 To stride - 8 Step 4

                ' i00 is the pixel itself, i01 its right neighbour, i10 the one below and i11 the
                ' lower-right diagonal, all at byte 0.
                i00 = x + y * stride
                i01 = i00 + 4
                i10 = i00 + stride
                i11 = i10 + 4

                'retain image
                blue = pixBuf(i00)
                green = pixBuf(i00 + 1)
                red = pixBuf(i00 + 2)

                'R0 = Sqrt((R00 - R11) ^ 2 + (R01 - R10) ^ 2)
                grad1 = CDbl(pixBuf(i00)) - pixBuf(i11)
                grad10 = CDbl(pixBuf(i01)) - pixBuf(i10)

                grad2 = CDbl(pixBuf(i00 + 1)) - pixBuf(i11 + 1)
                grad20 = CDbl(pixBuf(i01 + 1)) - pixBuf(i10 + 1)

                grad3 = CDbl(pixBuf(i00 + 2)) - pixBuf(i11 + 2)
                grad30 = CDbl(pixBuf(i01 + 2)) - pixBuf(i10 + 2)

                ' Sum of squares of the two diagonal differences. For example, B00=100, B11=40,
                ' B01=B10=50 gives 3600, an edge for any threshold below 60.
                Dim edgeB As Double = grad1 * grad1 + grad10 * grad10
                Dim edgeG As Double = grad2 * grad2 + grad20 * grad20
                Dim edgeR As Double = grad3 * grad3 + grad30 * grad30

                ' Edge pixels are written as B=0, G=255, R=255 (yellow) at the top-left position
                ' of their 2x2 block.
                If edgeR > rsq Or edgeG > rsq Or edgeB > rsq Then
                    Buffer(i00) = 0
                    Buffer(i00 + 1) = 255
                    Buffer(i00 + 2) = 255
                    edgeBlobs += 1
                Else
                    Buffer(i00) = blue
                    Buffer(i00 + 1) = green
                    Buffer(i00 + 2) = red
                End If

                Buffer(i00 + 3) = 255

            Next
        Next
        ' The integer 1 converts to True, which shows the meter; its value is set to the edge
        ' count on a log scale.
        Fab1Visible(1)
        Fab1Value(edgeBlobs)
        Return Buffer

    End Function

#Region "noise reduction alogorithms"

    ''' <summary>
    ''' Returns the most frequent non-zero value. Sorting happens in place, so the caller's array
    ''' comes back in descending order. An empty array throws on myArray(0).
    ''' </summary>
    Private Function Mode(ByVal myArray As Integer()) As Integer
        ' Descending order puts equal values next to each other and zeros after all positive
        ' values, so the scan can stop at the first zero. Negative values sort after the zeros and
        ' are never counted.
        System.Array.Sort(myArray)
        System.Array.Reverse(myArray)
        ' The largest value is the start value. If it is 0, or every value occurs once, it is the
        ' result. Ties keep the earlier, larger value because the comparisons use a strict >.
        Dim modeValue As Integer = myArray(0)
        Dim count As Integer = 1
        Dim maxCount As Integer = 1

        For i As Integer = 1 To myArray.Length - 1
            ' Example: {3,1,3,0,2} sorts to {3,3,2,1,0}; the run of 3s reaches count 2, and the
            ' scan ends at the 0, returning 3.
            If myArray(i) = 0 Then Exit For
            If myArray(i - 1) = myArray(i) Then
                count += 1
                ' Compared here as well, so the run last before the zeros or the end counts.
                If count > maxCount Then
                    maxCount = count
                    modeValue = myArray(i)
                End If
            Else
                If count > maxCount Then
                    maxCount = count
                    modeValue = myArray(i - 1)

                End If
                count = 1

            End If

        Next
        Return modeValue

    End Function

#End Region

#End Region


#Region "aForge functionality"


#Region "USB Camera Control"

    ''' <summary>
    ''' Fits the camera control to the form after a resize. The border and title bar sizes are
    ''' derived from the difference between the outer and client sizes.
    ''' </summary>
    Private Sub USBcamForm_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        'use new size of form to adjust the aforge camera view
        'find border width of the window
        Dim bw As Integer = (Me.Width - Me.ClientSize.Width) / 2
        'find the height of title bar
        Dim th As Integer = Me.Height - Me.ClientSize.Height - 2 * bw
        'set window width of aForge Display
        Try
            ' Outer width minus both borders equals the client width. For example, Width 816 with
            ' ClientSize 800 gives bw 8 and a display 800 wide.
            AxActiveUSB1.Width = Me.Width - bw * 2
        Catch ex As System.Exception

        End Try
        'set window height of aForge Display
        Try
            ' Equals the client height minus the toolstrip. Each size is set in its own Try, so a
            ' failure on width still lets height be set.
            AxActiveUSB1.Height = Me.Height - bw * 2 - th - ToolStrip1.Size.Height
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The button's Checked state is toggled in code here, and the choice is saved in My.Settings
    ''' so it persists.
    ''' </summary>
    Private Sub ButKOT_Click(sender As Object, e As EventArgs) Handles ButKOT.Click
        'toggle button state
        ButKOT.Checked = Not ButKOT.Checked

        'show or hide
        If ButKOT.Checked Then
            ' TopMost keeps the viewer above other windows; the same logic is in
            ' cbKOT_CheckedChanged.
            TopMost = True
            My.Settings.CamviewerKOT = True
        Else
            TopMost = False
            My.Settings.CamviewerKOT = False
        End If

    End Sub

    ''' <summary>
    ''' MouseClick fires only for user clicks, not when Checked is set in code. The field and
    ''' listeners follow the user's choice.
    ''' </summary>
    Private Sub cbROI_MouseClick(sender As Object, e As MouseEventArgs) Handles cbROI.MouseClick
        m_ShowROI = cbROI.Checked
        RaiseEvent Cam_ShowROI(cbROI.Checked)

    End Sub

    ''' <summary>
    ''' Enters left/right edge trimming. Acquisition is stopped while the flags change, and it is
    ''' restarted last so that later frames see the new state.
    ''' </summary>
    Private Sub BuFormat_Click(sender As Object, e As EventArgs) Handles BuFormat.Click

        If m_AllowCropAdjust Then

            ' Raised before acquisition stops; what the listeners do is not part of this form.
            RaiseEvent Cam_SetConditionalPreviewFlash()

            AxActiveUSB1.Acquire = False
            m_Display = False

            AxActiveUSB1.Display = False

            paPictorMenuBar.Visible = False

            PaXedgeAdjust.Top = paPictorMenuBar.Top
            PaXedgeAdjust.Left = paPictorMenuBar.Left
            PaXedgeAdjust.Visible = True
            Cursor = Cursors.Default

            m_ShowROI = False

            ' m_XedgeTrimMode makes FrameAcquiredX call ShowXedgeOverlays on every frame, and
            ' m_Draw makes it call Draw.
            m_Draw = True
            m_XedgeTrimMode = True

            changeCropX = True
            AxActiveUSB1.Acquire = True
        End If

    End Sub

    ''' <summary>
    ''' Leaves trim mode and turns the chosen edges into crop settings. Pixel positions are rounded
    ''' down to multiples of 4, and the display and acquisition are restored.
    ''' </summary>
    Private Sub BuFormatSet_Click(sender As Object, e As EventArgs) Handles BuFormatSet.Click

        ' Overlay cleanup is inside a Try, so the settings below are still saved if the control
        ' throws.
        Try
            AxActiveUSB1.Acquire = False
            AxActiveUSB1.DrawAlphaClear()
            AxActiveUSB1.Alpha = False
            AxActiveUSB1.Draw()
        Catch ex As Exception

        End Try
        m_Draw = False
        m_XedgeTrimMode = False

        PaXedgeAdjust.Visible = False
        paPictorMenuBar.Visible = True
        ' Width between the edges, rounded down to a multiple of 4. For example, x0Right 1000 and
        ' x1Left 101 give 899, then 224*4 = 896.
        m_CropXsize = Int((My.Settings.x0Right - My.Settings.x1Left) \ 4) * 4
        ' For example, HsMiddle 10 with x1Left 101 gives 141, which rounds down to 140.
        My.Settings.OffsetX = Int((HsMiddle.Value * 4 + My.Settings.x1Left) \ 4) * 4
        ' Recentres the trim bar. Xtrim becomes 0 for an even Maximum; for Maximum 101, Value 50
        ' gives (101-100)*4 = 4.
        HsXtrim.Value = HsXtrim.Maximum \ 2
        My.Settings.Xtrim = (HsXtrim.Maximum - HsXtrim.Value * 2) * 4

        LastValidStartX = My.Settings.OffsetX

        LastValidStartX = My.Settings.OffsetX
        ' UpdateROI and changeCropX flag the new crop for code outside this file.
        UpdateROI = True

        m_Display = True
        AxActiveUSB1.Display = True

        If cbROI.Checked Then m_ShowROI = True

        changeCropX = True
        AxActiveUSB1.Acquire = True
    End Sub

    Private Sub HsLeftEdge_Scroll(sender As Object, e As ScrollEventArgs) Handles HsLeftEdge.Scroll

    End Sub

    Private Sub HsRightEdge_Scroll(sender As Object, e As ScrollEventArgs) Handles HsRightEdge.Scroll

    End Sub

    Private Sub VsYtrim_Scroll(sender As Object, e As ScrollEventArgs) Handles VsYtrim.Scroll
        ' Maps the bar to a signed trim: 0 at the centre, Maximum at Value 0, and -Maximum at
        ' Value Maximum.
        My.Settings.Ytrim = VsYtrim.Maximum - VsYtrim.Value * 2
    End Sub

    Private Sub HsXtrim_Scroll(sender As Object, e As ScrollEventArgs) Handles HsXtrim.Scroll
        ' Same mapping as Ytrim, scaled by 4, so Xtrim stays a multiple of 4 like the other crop
        ' values.
        My.Settings.Xtrim = (HsXtrim.Maximum - HsXtrim.Value * 2) * 4

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when Checked is set in code, so loading a saved state also applies
    ''' TopMost.
    ''' </summary>
    Private Sub cbKOT_CheckedChanged(sender As Object, e As EventArgs) Handles cbKOT.CheckedChanged
        If cbKOT.Checked Then
            TopMost = True
            My.Settings.CamviewerKOT = True
        Else
            TopMost = False
            My.Settings.CamviewerKOT = False
        End If
    End Sub

    ''' <summary>
    ''' Runs for every acquired frame. Per-frame flags are served first, then the optional focus
    ''' picture is built, and the ROI overlay and display are refreshed last.
    ''' </summary>
    Private Sub AxActiveUSB1_FrameAcquiredX(sender As Object, e As EventArgs) Handles AxActiveUSB1.FrameAcquiredX

        If Not m_ValidDongle Then Scramble()

        If m_XedgeTrimMode Then ShowXedgeOverlays()

        ' One-shot request: the flag is cleared after raising, so auto ROI runs on a single frame.
        If m_DoAutoROI Then
            RaiseEvent Cam_DoAutoROI()
            m_DoAutoROI = False
        End If

        RaiseEvent Cam_FrameAcquired()

        ' Any exception in the focus aid is swallowed, so the Draw and Invalidate steps below
        ' still run for this frame.
        Try


            If m_FocusAid Then

                'display focus picture that is at the centre of the roi

                'determine bits per pixel coded range

                Dim bpc As Int32 = AxActiveUSB1.GetBitsPerChannel
                ' The shift brings samples down to 8 bits. For example, 12 bits per channel gives
                ' a shift of 4, so 4095 >> 4 = 255; it also scales the box colour up to full
                ' scale.
                Dim bpcShift As Int32 = bpc - 8   'sample 8 bits at a time


                Dim px As Integer = 456
                Dim py As Integer = 312
                ' Fixes the focus picture size; the filters read their dimensions back from
                ' PicCamDisplay.
                SetPicSize(px, py)


                Dim x1 As Integer = AxActiveUSB1.SizeX
                Dim y1 As Integer = AxActiveUSB1.SizeY

                Dim ox As Integer = x1 \ 2
                Dim oy As Integer = y1 \ 2

                Dim bpp As Integer = AxActiveUSB1.GetBytesPerPixel
                Dim ts As Integer = px * bpp
                Dim ss As Integer = SensorWidth * bpp
                Dim length As Int32 = px * bpp * py
                Dim buf(length - 1) As Byte

                Dim x, y As Integer
                Dim pImage As Long
                Dim destOffset As Int32
                Dim pt As Long
                Dim pu As Long

                'fast sub sampler 1:1 subsample
                If m_FocusCentre Then
                    ' Top-left corner of a crop centred on the sensor. For example, 1280x960 gives
                    ' x = 640-228 = 412 and y = 480-156 = 324.
                    x = ox - px \ 2
                    y = oy - py \ 2

                    For rowCount As Integer = 0 To py - 1
                        ' Each sensor row is fetched by pointer and copied ts bytes at a time,
                        ' packing the crop rows end to end in buf.
                        pt = AxActiveUSB1.GetImagePointer(x, y + rowCount)
                        pu = pt
                        pImage = pu
                        System.Runtime.InteropServices.Marshal.Copy(pImage, buf, destOffset, ts)
                        destOffset += ts
                    Next

                    If m_ShowFocusBox Then
                        AxActiveUSB1.DrawAlphaClear()
                        ' The overlay rectangle outlines the sampled area; 255 << bpcShift is full
                        ' scale at the sensor's bit depth.
                        AxActiveUSB1.DrawAlphaRectangle(x, y, x + px, y + py, 4, 255 << bpcShift, 255 << bpcShift, 255 << bpcShift)
                        AxActiveUSB1.Alpha = True

                    Else
                        AxActiveUSB1.DrawAlphaClear()
                        AxActiveUSB1.Alpha = False

                    End If

                Else

                    ' In mosaic mode a 3x3 grid is built from px\3-wide strips. col1 centres a
                    ' strip on ox (ox-76 to ox+76 for px 456), and col2 ends one pixel before the
                    ' right edge.
                    Dim col1 As Integer = ox - px \ 6
                    Dim col2 As Integer = x1 - px \ 3 - 1
                    ' ts is exactly divisible by 3 when px is a multiple of 3, which is true for
                    ' 456, so the three strips fill each output row.
                    Dim colstride As Int32 = ts \ 3   'pick up one third line width of data from each third of the roi

                    Dim row1 As Integer = oy - py \ 6
                    ' row1 centres a band of py\3 rows on oy, and row2 ends one row above the
                    ' bottom. Three bands of 104 rows fill all 312 rows of buf.
                    Dim row2 As Integer = y1 - py \ 3 - 1
                    Dim r As Int32

                    'get top region
                    For r = 0 To py \ 3 - 1
                        ' y is still 0 in this branch, so the top band starts at the first sensor
                        ' row.
                        pt = AxActiveUSB1.GetImagePointer(0, y + r)
                        pu = pt
                        pImage = pu
                        System.Runtime.InteropServices.Marshal.Copy(pImage, buf, destOffset, colstride)
                        destOffset += colstride

                        pt = AxActiveUSB1.GetImagePointer(col1, y + r)
                        pu = pt
                        pImage = pu
                        System.Runtime.InteropServices.Marshal.Copy(pImage, buf, destOffset, colstride)
                        destOffset += colstride

                        pt = AxActiveUSB1.GetImagePointer(col2, y + r)
                        pu = pt
                        pImage = pu
                        System.Runtime.InteropServices.Marshal.Copy(pImage, buf, destOffset, colstride)
                        destOffset += colstride
                    Next

                    'get middle region
                    For r = 0 To py \ 3 - 1
                        pt = AxActiveUSB1.GetImagePointer(0, row1 + r)
                        pu = pt
                        pImage = pu
                        System.Runtime.InteropServices.Marshal.Copy(pImage, buf, destOffset, colstride)
                        destOffset += colstride

                        pt = AxActiveUSB1.GetImagePointer(col1, row1 + r)
                        pu = pt
                        pImage = pu
                        System.Runtime.InteropServices.Marshal.Copy(pImage, buf, destOffset, colstride)
                        destOffset += colstride

                        pt = AxActiveUSB1.GetImagePointer(col2, row1 + r)
                        pu = pt
                        pImage = pu
                        System.Runtime.InteropServices.Marshal.Copy(pImage, buf, destOffset, colstride)
                        destOffset += colstride
                    Next

                    'get bottom region
                    For r = 0 To py \ 3 - 1
                        pt = AxActiveUSB1.GetImagePointer(0, row2 + r)
                        pu = pt
                        pImage = pu
                        System.Runtime.InteropServices.Marshal.Copy(pImage, buf, destOffset, colstride)
                        destOffset += colstride

                        pt = AxActiveUSB1.GetImagePointer(col1, row2 + r)
                        pu = pt
                        pImage = pu
                        System.Runtime.InteropServices.Marshal.Copy(pImage, buf, destOffset, colstride)
                        destOffset += colstride

                        pt = AxActiveUSB1.GetImagePointer(col2, row2 + r)
                        pu = pt
                        pImage = pu
                        System.Runtime.InteropServices.Marshal.Copy(pImage, buf, destOffset, colstride)
                        destOffset += colstride
                    Next


                End If
                ' Target is 4 bytes per pixel (B, G, R, A), the layout that the filters and
                ' Format32bppArgb expect.
                Dim image1(px * 4 * py - 1) As Byte

                'convert to 32 bits per pixel
                Dim w As Int32
                Dim i As Int32
                Dim v0, v1, v2 As Byte

                ' Any bytes-per-pixel value without a Case leaves image1 all zeros.
                Select Case bpp
                    ' One grey byte is copied into B, G and R, and alpha is set opaque.
                    Case 1

                        For w = 0 To length - 1
                            image1(i) = buf(w)
                            i += 1
                            image1(i) = buf(w)
                            i += 1
                            image1(i) = buf(w)
                            i += 1
                            image1(i) = &HFF
                            i += 1

                        Next
                    Case 2

                        For w = 0 To length - 3 Step 2
                            ' Two bytes form a little-endian sample, which is shifted down to 8
                            ' bits. For example, 0xF0, 0x0F is 4080, and >> 4 gives 255. A result
                            ' above 255 throws on conversion to Byte, and the Try skips the rest
                            ' of the focus aid.
                            v0 = ((CInt(buf(w)) + CInt(buf(w + 1)) * 256) >> bpcShift)

                            image1(i) = v0
                            i += 1
                            image1(i) = v0
                            i += 1
                            image1(i) = v0
                            i += 1
                            image1(i) = &HFF
                            i += 1

                        Next

                    ' Three bytes are copied in order into the first three channels, and alpha is
                    ' added.
                    Case 3
                        For w = 0 To length - 3 Step 3
                            image1(i) = buf(w)
                            i += 1
                            image1(i) = buf(w + 1)
                            i += 1
                            image1(i) = buf(w + 2)
                            i += 1
                            image1(i) = &HFF
                            i += 1
                        Next

                    ' Three 16-bit samples per pixel, each reduced to 8 bits like the two-byte
                    ' case.
                    Case 6
                        For w = 0 To length - 3 Step 6
                            v0 = ((CInt(buf(w)) + CInt(buf(w + 1)) * 256) >> bpcShift)
                            image1(i) = v0
                            i += 1

                            v1 = ((CInt(buf(w + 2)) + CInt(buf(w + 3)) * 256) >> bpcShift)
                            image1(i) = v1
                            i += 1

                            v2 = ((CInt(buf(w + 4)) + CInt(buf(w + 5)) * 256) >> bpcShift)
                            image1(i) = v2
                            i += 1

                            image1(i) = &HFF
                            i += 1
                        Next

                End Select

                ' Both filters return a new buffer of the same size; only the Roberts cross
                ' updates the edge meter.
                If m_FocusDetectMode Then
                    image1 = FastSobelFilter(image1)
                Else
                    image1 = RobertsCross(image1)
                End If

                If m_ShowFocusPicture Then
                    ShowPicCam(True)
                    ' A new Bitmap of this size is 32bppArgb with a stride of exactly px*4, so the
                    ' flat byte copy lines up row for row.
                    Dim tbmp As New Bitmap(px, py)

                    'define target area
                    Dim rect As New Rectangle(0, 0, px, py)

                    'obtain target access to target bitmap
                    Dim _d As System.Drawing.Imaging.BitmapData = tbmp.LockBits(rect, Imaging.ImageLockMode.WriteOnly, Imaging.PixelFormat.Format32bppArgb)

                    'replace data in target bitmap with data in holding variable
                    System.Runtime.InteropServices.Marshal.Copy(image1, 0, _d.Scan0, image1.Length)

                    'unlock target access to target bitmap
                    tbmp.UnlockBits(_d)
                    ' Ownership passes to PicCamDisplay, which disposes the image it replaces.
                    SetPicCamImage(tbmp)
                Else
                    ShowPicCam(False)
                End If
            Else
                ShowPicCam(False)
                ' The integer 0 converts to False, which hides the meter while the focus aid is
                ' off.
                Fab1Visible(0)
            End If
        Catch ex As Exception

        End Try

        ' Update the ROI display
        If m_Draw Then AxActiveUSB1.Draw()

        ' Update the Display
        If m_ActiveUSB_Invalidate Then
            ' One-shot: the flag is cleared before Invalidate, and Draw runs again so the overlay
            ' is repainted on the refreshed control.
            m_ActiveUSB_Invalidate = False
            AxActiveUSB1.Invalidate()
            If m_Draw Then AxActiveUSB1.Draw()
        End If

    End Sub

    ''' <summary>
    ''' Delegates that let the helpers below re-post themselves to the UI thread.
    ''' </summary>
    Private Delegate Sub PicCamDelegate(ByVal OnOff As Boolean)
    Private Delegate Sub PicCamImageDelegate(ByVal picimage As Image)
    Private Delegate Sub PicCamSize(ByVal pX As Integer, ByVal pY As Integer)

    ''' <summary>
    ''' Shows or hides the focus picture and moves the meter. When the picture is shown, the meter
    ''' sits under it at the same width; otherwise it is 400x26 and centred over the camera view,
    ''' offset by the toolstrip height.
    ''' </summary>
    Private Sub ShowPicCam(ByVal OnOff As Boolean)
        If PicCamDisplay.InvokeRequired Then
            ' BeginInvoke returns at once, so the change is applied later on the UI thread.
            PicCamDisplay.BeginInvoke(New PicCamDelegate(AddressOf ShowPicCam), OnOff)
        Else

            PicCamDisplay.Visible = OnOff
            If PicCamDisplay.Visible Then

                PicCamDisplay.BringToFront()
                Fab1.Left = 0
                Fab1.Top = PicCamDisplay.Top + PicCamDisplay.Height
                Fab1.Width = PicCamDisplay.Width
            Else

                Fab1.Width = 400
                Fab1.Height = 26
                Fab1.LocX = AxActiveUSB1.Width \ 2 - Fab1.Width \ 2
                Fab1.LocY = (AxActiveUSB1.Height \ 2) + ToolStrip1.Height - Fab1.Height \ 2

            End If
        End If

    End Sub
    ''' <summary>
    ''' Replaces the focus picture on the UI thread; calls from the frame thread are posted, not
    ''' waited for.
    ''' </summary>
    Private Sub SetPicCamImage(ByVal picimage As Image)
        If PicCamDisplay.InvokeRequired Then
            PicCamDisplay.BeginInvoke(New PicCamImageDelegate(AddressOf SetPicCamImage), picimage)
        Else
            ' The picture it replaces is released, since a new one comes with every frame.
            Dim oldimage As Image = PicCamDisplay.Image
            PicCamDisplay.Image = picimage
            If oldimage IsNot Nothing Then oldimage.Dispose()
            PicCamDisplay.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Sets the picture box size that FastSobelFilter and RobertsCross use as their image
    ''' dimensions.
    ''' </summary>
    Private Sub SetPicSize(ByVal pX As Integer, ByVal pY As Integer)
        If PicCamDisplay.InvokeRequired Then
            PicCamDisplay.BeginInvoke(New PicCamSize(AddressOf SetPicSize), pX, pY)
        Else

            PicCamDisplay.Width = pX
            PicCamDisplay.Height = pY
        End If
    End Sub

    Private Delegate Sub Fab1SetVisible(ByVal OnOff As Boolean)
    Private Delegate Sub Fab1valueDelegate(ByVal value As Int32)

    ''' <summary>
    ''' Shows or hides the meter and sets its full scale to Log10 of the form's area times the meter
    ''' width. For example, 800x600 and width 400 give about 5.68*400 = 2272.
    ''' </summary>
    Private Sub Fab1Visible(ByVal onOff As Boolean)
        If Fab1.InvokeRequired Then
            Fab1.BeginInvoke(New Fab1SetVisible(AddressOf Fab1Visible), onOff)
        Else
            Fab1.Visible = onOff
            If onOff Then Fab1.BringToFront()
            Fab1.ValueMax = Math.Log10(Width * Height) * Fab1.Width
        End If

    End Sub
    ''' <summary>
    ''' Sets the meter on the same log scale as ValueMax. For example, 1000 edge pixels and width
    ''' 400 give 3*400 = 1200, and a count of 1 gives 0.
    ''' </summary>
    Private Sub Fab1Value(ByVal Value As Integer)
        If Fab1.InvokeRequired Then
            Fab1.BeginInvoke(New Fab1valueDelegate(AddressOf Fab1Value), Value)
        Else

            Fab1.Value = Math.Log10(Value) * Fab1.Width

        End If

    End Sub

    Private Delegate Sub debugLabeldelegate(ByVal value As Int64)
    ''' <summary>
    ''' Shows a value as hexadecimal text, posted to the UI thread when needed.
    ''' </summary>
    Private Sub updateDebugLabel(ByVal value As Int64)
        If laDebug.InvokeRequired Then
            laDebug.BeginInvoke(New debugLabeldelegate(AddressOf updateDebugLabel), value)
        Else
            laDebug.Text = value.ToString("X")
        End If
    End Sub


    Private Sub AxActiveUSB1_CaptureCompleted(sender As Object, e As AxACTIVEUSBLib._IActiveUSBEvents_CaptureCompletedEvent) Handles AxActiveUSB1.CaptureCompleted

    End Sub

    Private Delegate Sub updateTestPicdelegate(ByVal gimg As Image, ByVal gw As Int32, ByVal gh As Int32)
    ''' <summary>
    ''' Resizes the debug picture and sets its background image on the UI thread.
    ''' </summary>
    Private Sub UpdateTestPic(ByVal gimg As Image, ByVal gw As Int32, ByVal gh As Int32)
        If DebugPicture1.InvokeRequired Then
            DebugPicture1.BeginInvoke(New updateTestPicdelegate(AddressOf UpdateTestPic), gimg, gw, gh)
        Else
            DebugPicture1.Width = gw
            DebugPicture1.Height = gh
            DebugPicture1.BackgroundImage = gimg
            DebugPicture1.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Forwards camera events to this form's own events for outside listeners.
    ''' </summary>
    Private Sub AxActiveUSB1_FrameDropped(sender As Object, e As EventArgs) Handles AxActiveUSB1.FrameDropped
        RaiseEvent Cam_FrameDropped()
    End Sub

    Private Sub AxActiveUSB1_FrameRecorded(sender As Object, e As AxACTIVEUSBLib._IActiveUSBEvents_FrameRecordedEvent) Handles AxActiveUSB1.FrameRecorded
        RaiseEvent Cam_FrameRecorded(e.frame)
    End Sub

    ''' <summary>
    ''' Linear search of the installed GDI+ encoders for one whose FormatID matches the format's
    ''' Guid; returns Nothing if none matches.
    ''' </summary>
    Private Shared Function GetEncoderInfo(ByVal format As System.Drawing.Imaging.ImageFormat) As System.Drawing.Imaging.ImageCodecInfo
        Dim j As Integer
        Dim encoders As System.Drawing.Imaging.ImageCodecInfo() = Nothing
        encoders = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()

        For j = 0 To encoders.Length - 1
            If encoders(j).FormatID = format.Guid Then
                Return encoders(j)
            End If
        Next
        Return Nothing
    End Function

#End Region

#End Region
End Class

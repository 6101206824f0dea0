''' <summary>
''' Shows one picture file in a window sized to fit the current screen's working area. On load, the
''' picture is read from the path in strucGnOptObj and its true pixel size is recorded. The form and
''' picture box are then sized, capped at 90% of the working area, and the picture is reloaded and
''' scaled to fit the box. After each resize the picture is again reloaded from the file and
''' rescaled, so every fit starts from the full-size image. Escape closes the form.
''' </summary>
Public Class frmCOV

    ''' <summary>
    ''' Original pixel dimensions, kept so the status bar shows the file's size rather than the
    ''' scaled bitmap's.
    ''' </summary>
    Private intTrueHeight As Integer
    Private intTrueWidth As Integer

    Private Sub frmCOV_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub LoadPictureFromFile()
        Try
            ' The image is released and cleared first so a failed load leaves no stale picture. The
            ' caller then fails when reading Image.Height and reports the error.
            If Me.picCOV.Image IsNot Nothing Then Me.picCOV.Image.Dispose()
            Me.picCOV.Image = Nothing
            picCOV.Image = GetImageCopy(strucGnOptObj.str_pic_CurrentPicFullPath)
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCOV_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim st As Rectangle = Screen.FromControl(Me).WorkingArea
        Try
            Call LoadPictureFromFile()
            ' Read here, before AutosizeImage replaces Image with a scaled copy.
            Me.intTrueHeight = Me.picCOV.Image.Height
            Me.intTrueWidth = Me.picCOV.Image.Width

            If Me.picCOV.Image.Width > st.Width Then
                ' Example: with a working area 1920 wide and an image 2400 wide, the form becomes
                ' 1920/100*90 = 1728 wide.
                Me.Width = CInt(((st.Width / 100) * 90))
                Me.picCOV.Width = Me.Width
            Else
                Me.Width = Me.picCOV.Image.Width
                Me.picCOV.Width = Me.Width
            End If

            If Me.picCOV.Image.Height > st.Height Then
                Me.Height = CInt(((st.Height / 100) * 90))
                ' The status strip height plus 30 is subtracted so the box sits above the strip;
                ' ResizeEnd uses the same formula.
                Me.picCOV.Height = Me.Height - Me.stsCOV.Height - 30
            Else
                ' The box is shorter than the form, so even a fitting image may be scaled down.
                ' Example: an image 600 high with a strip 22 high gives a box 548 high, a ratio of
                ' about 1.095, and a scaled copy.
                Me.Height = Me.picCOV.Image.Height
                Me.picCOV.Height = Me.Height - Me.stsCOV.Height - 30
            End If


            'LoadPictureFromFile
            Call Me.LoadPictureFromFile
            'now AutoSize
            Call Me.AutosizeImage()
            Me.Text = DoRemovePathRetFileName(strucGnOptObj.str_pic_CurrentPicFullPath)
            Me.stat1.Text = CStr(Me.intTrueWidth) & "x" & CStr(Me.intTrueHeight)
            Me.stat2.Text = GetFileSizeFormatted(strucGnOptObj.str_pic_CurrentPicFullPath)
            ' Centres the form in the working area, offset by its Top and Left so it also works on
            ' a monitor not placed at the origin.
            Me.Top = st.Top + CInt((st.Height / 2) - (Me.Height / 2))
            Me.Left = st.Left + CInt((st.Width / 2) - (Me.Width / 2))
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the displayed image with a copy that fits picCOV with the aspect ratio kept,
    ''' dividing both sides by the larger of the two size ratios. Images that already fit are copied
    ''' at full size and centred by CenterImage. It disposes the current image, so it expects Image
    ''' to hold a freshly loaded bitmap.
    ''' </summary>
    Public Sub AutosizeImage()
        Try
            Dim new_bm As Bitmap
            picCOV.SizeMode = PictureBoxSizeMode.CenterImage

            Dim bm As Bitmap = CType(picCOV.Image, Bitmap)
            Dim rat_wid As Double = bm.Width / picCOV.Width
            Dim rat_hgt As Double = bm.Height / picCOV.Height

            Dim scale As Double
            Dim gr As Graphics

            If rat_wid > 1 Or rat_hgt > 1 Then
                ' The image is too big. Scale down.
                If rat_wid > rat_hgt Then
                    ' Example: a 2000x1000 image in a 1000x800 box gives ratios 2 and 1.25, so
                    ' scale is 2 and the copy is 1000x500.
                    scale = rat_wid
                Else
                    scale = rat_hgt
                End If

                'Create a bitmap of the desired size.
                new_bm = New Bitmap(CInt(bm.Width / scale), CInt(bm.Height / scale))
                ' Get a graphics object for the new Bitmap.
                gr = Graphics.FromImage(new_bm)
                gr.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                ' Draw the result onto the bitmap.
                gr.DrawImage(bm, New Rectangle(0, 0, CInt(bm.Width / scale), CInt(bm.Height / scale)), 0, 0, bm.Width, bm.Height, GraphicsUnit.Pixel)
                ' Release the graphics object.
                gr.Dispose()
            Else
                ' The image is small enough. Don't scale.

                'Create a bitmap of the desired size.
                new_bm = New Bitmap(bm.Width, bm.Height)
                ' Get a graphics object for the new Bitmap.
                gr = Graphics.FromImage(new_bm)
                gr.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                ' Draw the result onto the bitmap.
                gr.DrawImage(bm, New Rectangle(0, 0, bm.Width, bm.Height), 0, 0, bm.Width, bm.Height, GraphicsUnit.Pixel)
                ' Release the graphics object.
                gr.Dispose()

            End If
            ' The source is disposed while picCOV still shows it, so the new bitmap has to be
            ' assigned straight after.
            bm.Dispose()
            ' Display the result.
            picCOV.Image = new_bm
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCOV_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Try
            ' The file is reloaded before rescaling so that enlarging the window does not stretch
            ' an already reduced copy.
            Me.picCOV.Width = Me.Width
            Me.picCOV.Height = Me.Height - Me.stsCOV.Height - 30
            Call Me.LoadPictureFromFile
            Call Me.AutosizeImage
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class

' Lets the user open an image, zoom it, optionally mark a rectangular region, run tessnet2 OCR on
' it, and edit the recognized text before accepting it. Loading keeps an unscaled copy in
' imgORIGINAL_LOAD, and every zoom and OCR run starts from that copy or from a crop of the
' displayed image. OCRImage starts recognition and returns at once; progress comes back through
' OCR_ProgressEvent, and the finished word list goes through Done to FillResultMethod, which fills
' txtOCR on the UI thread and re-enables the controls. The selection lives in DragRect and its
' eight handles in Adornments; the mouse handlers update both and picOCR_Paint draws them.
' btnOK_Click accepts the text only when its line count equals the item count of frmMain.lstMAIN,
' and stores it in strucGnOptObj.str_OCR_String.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports tessnet2
''' <summary>
''' This is where the OCR reading of text takes place
''' </summary>
''' <remarks></remarks>
Public Class frmOCR

#Region "Variables, constants, enums, etc."
    'selection adornment variables
    Private DragRect As RectangleF
    ''' <summary>
    ''' The eight 6 x 6 handle rectangles around DragRect, indexed 0 to 7 clockwise from the
    ''' top-left corner.
    ''' </summary>
    Private Adornments(7) As RectangleF
    ''' <summary>
    ''' True while the pointer is over the selection or one of its handles; picOCR_Paint then draws
    ''' the dashed pen and the handles.
    ''' </summary>
    Private MouseInRect As Boolean = False
    ''' <summary>
    ''' Set on a left-button press inside DragRect and cleared on release; MouseMove then moves the
    ''' whole rectangle.
    ''' </summary>
    Private RectDragging As Boolean = False
    ''' <summary>
    ''' Set on a left-button press over a handle and cleared on release; MouseMove then moves the
    ''' edges that belong to ActiveAdornment.
    ''' </summary>
    Private RectResizing As Boolean = False
    ''' <summary>
    ''' Index of the handle under the pointer, or -1 for none; MouseMove sets it only while no drag
    ''' or resize is running.
    ''' </summary>
    Private ActiveAdornment As Integer = -1
    ''' <summary>
    ''' Last pointer position; MouseMove subtracts it from the current position to get the step
    ''' since the previous event.
    ''' </summary>
    Private MousePos As Point
    Private BackBrush As SolidBrush
    ''' <summary>
    ''' Index 0 is the solid blue outline, index 1 the dashed red outline shown while the pointer is
    ''' inside the selection.
    ''' </summary>
    Private LinePen(1) As Pen
    'other variables
    Private imgSelected As Image
    ''' <summary>
    ''' Full path of the last file opened; the next file dialog starts in its folder.
    ''' </summary>
    Private strLastPath As String
    ''' <summary>
    ''' Word list handed from the Done callback to FillResultMethod, which runs later on the UI
    ''' thread.
    ''' </summary>
    Private mWords As List(Of Word)
    Private oOCR As New Tesseract
    ''' <summary>
    ''' Zoom in percent relative to imgORIGINAL_LOAD; set to 100 on load and reset to 100 by the Fit
    ''' button.
    ''' </summary>
    Private intCurrentZoom As Integer
    Private strTitle As String = "Supersede track-list from image file over filename"
    ''' <summary>
    ''' True while ZoomImage or an OCR run is working; ZoomIN and ZoomOut return at once while it is
    ''' set.
    ''' </summary>
    Private blnBUSY As Boolean
    ''' <summary>
    ''' Unscaled image from the file; each zoom level is rebuilt from it so that scaling errors do
    ''' not add up.
    ''' </summary>
    Private imgORIGINAL_LOAD As Image
    ''' <summary>
    ''' True only while the Select button is checked and an image is shown; every mouse handler and
    ''' the paint handler exit early without it.
    ''' </summary>
    Private blnSEL_PRESENT As Boolean = False
#End Region

    Public Sub New()
        InitializeComponent()
        ' These two handlers have no Handles clause, so they are attached here once when the form
        ' is built.
        AddHandler picOCR.MouseMove, AddressOf picOCR_MouseMove
        AddHandler picOCR.MouseDown, AddressOf picOCR_MouseDown
    End Sub

    ''' <summary>
    ''' Drops the references to the OCR engine and images and disposes the image currently shown,
    ''' which may be imgORIGINAL_LOAD itself.
    ''' </summary>
    Private Sub frmOCR_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'be sure to clean house
        If oOCR IsNot Nothing Then
            oOCR = Nothing
        End If
        If imgORIGINAL_LOAD IsNot Nothing Then
            imgORIGINAL_LOAD = Nothing
        End If
        If picOCR.Image IsNot Nothing Then
            picOCR.Image.Dispose()
        End If
        If imgSelected IsNot Nothing Then
            imgSelected = Nothing
        End If
    End Sub
#Region "Mouse event variables and stuff"
    ''' <summary>
    ''' Matches each handle to a resize cursor: corners 0, 2, 4 and 6 get diagonal arrows, edge
    ''' midpoints 1 and 5 vertical and 3 and 7 horizontal.
    ''' </summary>
    Private Sub SetAdornmentCursor()
        If ActiveAdornment <> -1 Then
            Select Case ActiveAdornment
                Case 0
                    Cursor = Cursors.SizeNWSE
                Case 1
                    Cursor = Cursors.SizeNS
                Case 2
                    Cursor = Cursors.SizeNESW
                Case 3
                    Cursor = Cursors.SizeWE
                Case 4
                    Cursor = Cursors.SizeNWSE
                Case 5
                    Cursor = Cursors.SizeNS
                Case 6
                    Cursor = Cursors.SizeNESW
                Case 7
                    Cursor = Cursors.SizeWE
            End Select
        Else
            Cursor = Cursors.Default
        End If
    End Sub
#End Region

#Region "Zoom control"
    Private Sub ZoomIN()
        ' Lets pending window messages run before the busy flag is checked.
        Application.DoEvents()
        If tst_ZIN.Enabled = False OrElse blnBUSY = True Then
            Exit Sub
        End If
        ' Steps of 25 from 100 give 125, 150 and 175; 175 + 25 = 200 fails the test, so 175 is the
        ' largest zoom.
        If intCurrentZoom + 25 < 200 Then
            intCurrentZoom += 25
            ' Scaling always starts from imgORIGINAL_LOAD, so repeated zooms do not compound
            ' resampling. The zoomed copy shown before is released.
            Dim imgShown As Image = picOCR.Image
            picOCR.Image = ZoomImage(imgORIGINAL_LOAD, intCurrentZoom)
            If imgShown IsNot imgORIGINAL_LOAD Then imgShown.Dispose()
            Me.Text = strTitle & " [Zoom: " & intCurrentZoom & "%]"
            ' DragRect is in the old image's pixel coordinates, so any crop and the selection are
            ' cleared after the size changes.
            imgSelected = Nothing
            tst_SEL.Checked = False
            ProcessSelection()
        End If
    End Sub
    Private Sub ZoomOut()
        Application.DoEvents()
        If tst_ZOUT.Enabled = False OrElse blnBUSY = True Then
            Exit Sub
        End If
        ' From 100 the steps are 75, 50 and 25; 25 - 25 = 0 fails the test, so 25 is the smallest
        ' zoom.
        If intCurrentZoom - 25 > 0 Then
            intCurrentZoom -= 25
            Dim imgShown As Image = picOCR.Image
            picOCR.Image = ZoomImage(imgORIGINAL_LOAD, intCurrentZoom)
            If imgShown IsNot imgORIGINAL_LOAD Then imgShown.Dispose()
            Me.Text = strTitle & " [Zoom: " & intCurrentZoom & "%]"
            imgSelected = Nothing
            tst_SEL.Checked = False
            ProcessSelection()
        End If
    End Sub
#End Region

#Region "Form-related stuff"
    ''' <summary>
    ''' Filters out key presses
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmOCR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form, F2 and F4 zoom in and out, as the status text tells the user.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F2 Then
            ZoomIN()
        ElseIf e.KeyCode = Keys.F4 Then
            ZoomOut()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Zooms the image and returns the zoomed image
    ''' </summary>
    ''' <param name="imgIMAGE">The input image</param>
    ''' <param name="ZoomValue">The zoom value in relation to the source image</param>
    ''' <returns>The zoomed image</returns>
    ''' <remarks></remarks>
    Public Function ZoomImage(ByVal imgIMAGE As Image, ByRef ZoomValue As Integer) As Image
        ' Returns a new bitmap whose size is the source size times ZoomValue / 100; on any
        ' exception it shows the error and returns the input image unchanged.
        Try
            blnBUSY = True
            Me.Cursor = Cursors.WaitCursor
            Dim g As Graphics
            ' The Bitmap constructor does the scaling, e.g. a 600 x 400 image at 133 gives 600 *
            ' 133 / 100 = 798 by 400 * 133 / 100 = 532.
            Dim tmpBITMAP As New Bitmap(imgIMAGE, CInt(Convert.ToInt32(imgIMAGE.Width * ZoomValue) / 100), Convert.ToInt32(imgIMAGE.Height * ZoomValue / 100))
            g = Graphics.FromImage(tmpBITMAP)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.Dispose()
            blnBUSY = False
            ' Clears only the local parameter; the caller's image is untouched.
            imgIMAGE = Nothing
            Me.Cursor = Cursors.Default
            Return tmpBITMAP
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnBUSY = False
            Me.Cursor = Cursors.Default
            Return imgIMAGE
        End Try
    End Function

#Region "OCR and related"
    ''' <summary>
    ''' Delegate used to marshal a progress value onto the UI thread.
    ''' </summary>
    Delegate Sub SetPercent(ByVal Percent As Integer)
    Private Sub OCR_ProgressEvent(ByVal Percent As Integer)
        Try
            ' Progress can arrive on a thread other than the one that owns the form, so the update
            ' is sent through Invoke; any exception is ignored so progress never stops the run.
            If Me.InvokeRequired Then
                Me.Invoke(New SetPercent(AddressOf SetPercentMethod), New Object() { _
                   Percent})
            Else
                Me.prgOCR.Value = Percent
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetPercentMethod(ByVal Percent As Integer)
        prgOCR.Value = Percent
    End Sub
    ''' <summary>
    ''' Assigned to oOCR.OcrDone; it stores the words in mWords, then runs FillResultMethod
    ''' synchronously on the UI thread through Invoke.
    ''' </summary>
    Private Sub Done(ByVal Words As List(Of Word))
        mWords = Words
        Try
            Me.Invoke(New FillResult(AddressOf FillResultMethod))
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Delegate Sub FillResult()
    Private Sub FillResultMethod()
        Try
            ' The text is built line by line, e.g. three recognized lines give "a" & vbNewLine &
            ' "b" & vbNewLine & "c", so txtOCR.Lines.Count equals the line count.
            Dim intLineCount = Tesseract.LineCount(mWords)

            Dim strResult As String = ""
            ' Recognized lines are separated by vbNewLine, so the text holds one line per
            ' recognized line.
            For i% = 0 To intLineCount - 1
                strResult = strResult & If(i > 0, vbNewLine, "") & Tesseract.GetLineText(mWords, i)
            Next
            ' CleanTextUp returns its input as is, so the text reaches the box unchanged.
            strResult = CleanTextUp(strResult)
            txtOCR.Enabled = True
            btnCLIPB.Enabled = True
            txtOCR.Clear()
            txtOCR.Text = strResult
            prgOCR.Visible = False
            prgOCR.Value = 0
            blnBUSY = False
            Me.Cursor = Cursors.Default
            ' Shows track and line counts side by side so the user can match them before pressing
            ' OK.
            stat_lbl.Text = "Press F2 to zoom in or F4 to zoom out | Current tracks/lines: " & frmMain.lstMAIN.Items.Count & "/" & txtOCR.Lines.Count
            Me.Text = strTitle & " [Zoom: " & intCurrentZoom & "%]"
            tst_OCR.Enabled = True
            tst_ZIN.Enabled = True
            tst_ZOUT.Enabled = True
            tst_SEL.Enabled = True
            tst_FIT.Enabled = True
            btnOpenFile.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            prgOCR.Visible = False
            stat_lbl.Text = ""
            blnBUSY = False
            tst_OCR.Enabled = True
            tst_ZIN.Enabled = True
            tst_ZOUT.Enabled = True
            tst_SEL.Enabled = True
            tst_FIT.Enabled = True
            btnOpenFile.Enabled = True
        End Try
    End Sub


    ''' <summary>
    ''' Locks the zoom, select, fit, OCR and open controls, shows the progress bar and starts
    ''' recognition; the controls stay locked until FillResultMethod or this method's error path
    ''' unlocks them.
    ''' </summary>
    Private Sub OCRImage(ByVal imgOCR As Image)
        Try
            Me.Cursor = Cursors.WaitCursor
            blnBUSY = True
            tst_OCR.Enabled = False
            txtOCR.Enabled = False
            btnCLIPB.Enabled = False
            tst_ZIN.Enabled = False
            tst_ZOUT.Enabled = False
            tst_SEL.Enabled = False
            tst_FIT.Enabled = False
            btnOpenFile.Enabled = False
            prgOCR.Value = 0
            prgOCR.Visible = True
            Application.DoEvents()
            stat_lbl.Text = "Working, one moment please..."
            ' The language data must sit in a tessdata folder next to the executable; without it
            ' an exception goes to the error path below.
            If Directory.Exists(Application.StartupPath & "\tessdata") Then
                oOCR.Init(Application.StartupPath & "\tessdata", "eng", False)
                ' Removed first, so a later run does not report each step twice.
                RemoveHandler oOCR.ProgressEvent, AddressOf OCR_ProgressEvent
                AddHandler oOCR.ProgressEvent, AddressOf OCR_ProgressEvent
                oOCR.OcrDone = AddressOf Done
                ' Limits recognition to letters and the listed punctuation; digits are absent from
                ' the list and are not recognized.
                oOCR.SetVariable("tessedit_char_whitelist", "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ'()-,.[]&?/")
                ' Rectangle.Empty is passed as the region, with the whole bitmap handed over; the
                ' result arrives later through Done.
                oOCR.DoOCR(CType(imgOCR, Bitmap), Rectangle.Empty)
            Else
                Throw New Exception("OCR tessdata files are missing. Expected at " & Application.StartupPath & "\tessdata")
            End If
            imgOCR = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            blnBUSY = False
            prgOCR.Visible = False
            stat_lbl.Text = ""
            If imgOCR IsNot Nothing Then
                imgOCR = Nothing
            End If
            tst_OCR.Enabled = True
            tst_ZIN.Enabled = True
            tst_ZOUT.Enabled = True
            tst_SEL.Enabled = True
            tst_FIT.Enabled = True
            txtOCR.Enabled = True
            btnCLIPB.Enabled = True
            btnOpenFile.Enabled = True
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Loads the original picture to the picture box
    ''' </summary>
    ''' <param name="strPath">The path of the file</param>
    ''' <returns>True if the file is loaded, False if there is any error. Will also display errormessage if there was any exception</returns>
    ''' <remarks></remarks>
    Private Function LoadPicture(ByVal strPath As String) As Boolean
        ' Replaces the original image, clears any selection or crop and turns on the image tools;
        ' returns False and shows the error if the file cannot be read.
        Try
            imgORIGINAL_LOAD = GetImageCopy(strPath)
            picOCR.Image = imgORIGINAL_LOAD
            tst_SEL.Checked = False
            ProcessSelection()
            tst_ZIN.Enabled = True
            tst_ZOUT.Enabled = True
            tst_FIT.Enabled = True
            tst_SEL.Enabled = True
            imgSelected = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#Region "Resizing related"
    ''' <summary>
    ''' Resizes and repositions all form-related items. This method is called when placement or sizes are changed
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DoResize()
        ' Sizes the split container from the form size and right-aligns OK, Cancel and Open from
        ' the right edge with 5 pixels between them; the clipboard button stays at the left.
        Try
            spltC.Width = Me.Width - 25
            spltC.Height = Me.Height - (statOCR.Height + tst.Height + 80)
            btnOK.Top = Me.Height - (statOCR.Height + 73)
            btnCANCEL.Top = btnOK.Top
            btnOpenFile.Top = btnOK.Top
            btnCLIPB.Top = btnOK.Top
            btnOK.Left = spltC.Width - btnOK.Width
            btnCANCEL.Left = btnOK.Left - (btnCANCEL.Width + 5)
            btnOpenFile.Left = btnCANCEL.Left - (btnOpenFile.Width + 5)
            btnCLIPB.Left = 10
            ' Only in Fit mode does the picture box follow the panel size; otherwise it keeps the
            ' image size and the panel scrolls.
            If picOCR.SizeMode = PictureBoxSizeMode.StretchImage Then
                picOCR.Width = spltC.Panel1.Width
                picOCR.Height = spltC.Panel1.Height
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Function CleanTextUp(ByVal strINPUT As String) As String
        Return strINPUT
    End Function
 
    Private Sub frmOCR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Escape also reaches btnCANCEL through CancelButton, which returns DialogResult.Cancel to
        ' the caller.
        CancelButton = btnCANCEL
        ' btnOK_Click sets DialogResult.OK, which closes the dialog, only when the counts match;
        ' otherwise the dialog stays open with its text.
        btnCANCEL.DialogResult = Windows.Forms.DialogResult.Cancel
        DoResize()
        txtOCR.Enabled = False
        btnCLIPB.Enabled = False
        ' Lets a zoomed image larger than the panel be scrolled.
        spltC.Panel1.AutoScroll = True
        intCurrentZoom = 100
        Me.Text = strTitle
        blnBUSY = False

        stat_lbl.Text = "Please click '" & btnOpenFile.Text & "' to start. Not satisfied with the results? Try http://www.free-ocr.com/"
        btnOK.Enabled = False

        picOCR.Width = spltC.Panel1.Width
        picOCR.Height = spltC.Panel1.Height

        tst_ZIN.Enabled = False
        tst_ZOUT.Enabled = False
        tst_FIT.Enabled = False
        tst_SEL.Enabled = False

        ' The pens are built once here and reused on every paint.
        BackBrush = New SolidBrush(BackColor)

        LinePen(0) = New Pen(ForeColor)
        LinePen(1) = New Pen(ForeColor)
        ' Dashes of 5 units followed by gaps of 3 units.
        LinePen(1).DashPattern = New Single(1) {5, 3}
        LinePen(0).Color = Color.Blue
        LinePen(1).Color = Color.Red

        ' DragRect is still empty here, so all eight handles are placed around the origin.
        CalcAdornments()


        Me.SetStyle(ControlStyles.UserPaint Or _
                ControlStyles.ResizeRedraw Or _
                ControlStyles.AllPaintingInWmPaint Or _
                ControlStyles.DoubleBuffer, True)
    End Sub

    Private Sub picOCR_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOCR.MouseHover
        ' Gives the scrolling panel focus whenever the pointer rests on the picture.
        spltC.Panel1.Select()
    End Sub

    Private Sub btnCLIPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCLIPB.Click
        Try
            ' Skips empty text, since Clipboard.SetText rejects an empty string.
            If txtOCR.Text <> "" Then
                Clipboard.SetText(txtOCR.Text)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim blnOK As Boolean
        ' Each line must be one track name; e.g. 12 tracks need exactly 12 lines, and a trailing
        ' newline adds an empty 13th line and fails the check.
        If frmMain.lstMAIN.Items.Count = txtOCR.Lines.Count Then
            strucGnOptObj.str_OCR_String = txtOCR.Text
            blnOK = True
        Else
            blnOK = False
            MessageBox.Show("The amount of tracks do not match the amount of lines of text. Each line of text should represent one full track-name." & vbNewLine & vbNewLine & _
                            "Current amount of tracks: " & frmMain.lstMAIN.Items.Count & ". Current amount of text lines: " & txtOCR.Lines.Count & ".", "Unable to proceed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        ' Setting DialogResult on a modal form closes it with OK.
        If blnOK Then Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub LoadPictureSelectFile()
        Try
            Dim OPENFiles As New OpenFileDialog
            With OPENFiles
                .Title = "Please select image file"
                If strLastPath <> "" Then
                    ' Prefers the folder of the last file opened, then the stored option path.
                    .InitialDirectory = DoRemoveFilenameRetPath(strLastPath)
                Else
                    .InitialDirectory = strucGnOptObj.str_OCR_CurrentPath
                End If
                .Filter = "Image Files(*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All files (*.*)|*.*"
                .FilterIndex = 1
                .RestoreDirectory = True
                If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    If LoadPicture(.FileName) = True Then
                        'after load has been performed
                        strLastPath = .FileName
                        Application.DoEvents()
                        ' Recognition starts on its own after a successful load, on a 133% copy of
                        ' the original image.
                        OCRImage(ZoomImage(imgORIGINAL_LOAD, 133))
                    End If
                End If
            End With
            OPENFiles = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click
        LoadPictureSelectFile()
    End Sub

    Private Sub txtOCR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOCR.TextChanged
        stat_lbl.Text = "Press F2 to zoom in or F4 to zoom out | Current tracks/lines: " & frmMain.lstMAIN.Items.Count & "/" & txtOCR.Lines.Count
        ' An empty box has no lines, so OK and copy stay disabled until there is text.
        If txtOCR.Lines.Count > 0 Then
            btnOK.Enabled = True
            btnCLIPB.Enabled = True
        Else
            btnOK.Enabled = False
            btnCLIPB.Enabled = False
        End If
    End Sub

    Private Sub frmOCR_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        DoResize()
    End Sub

#Region "Mouse selection"
    ''' <summary>
    ''' Places the eight 6 x 6 handles around DragRect, clockwise from the top-left corner, in the
    ''' order SetAdornmentCursor gives their cursors.
    ''' </summary>
    Private Sub CalcAdornments()
        ' Example: DragRect at (100, 50) of size 200 x 100 puts handle 1 at (200, 50), giving the
        ' rectangle (197, 47, 6, 6).
        Dim sngL As Single = DragRect.Left, sngT As Single = DragRect.Top
        Dim sngR As Single = DragRect.Right, sngB As Single = DragRect.Bottom
        Dim sngX As Single = (sngL + sngR) / 2, sngY As Single = (sngT + sngB) / 2
        Dim arrPoints() As PointF = {New PointF(sngL, sngT), New PointF(sngX, sngT), New PointF(sngR, sngT), New PointF(sngR, sngY), _
                                     New PointF(sngR, sngB), New PointF(sngX, sngB), New PointF(sngL, sngB), New PointF(sngL, sngY)}
        For intCount As Integer = 0 To 7
            Adornments(intCount) = New RectangleF(arrPoints(intCount).X - 3, arrPoints(intCount).Y - 3, 6, 6)
        Next
    End Sub

    ''' <summary>
    ''' Shows a selection over the middle of the image while Select is checked, and clears it
    ''' otherwise.
    ''' </summary>
    Private Sub ProcessSelection()
        ' Starts a centred box of half the image size, e.g. 800 x 600 gives (200, 150, 400, 300);
        ' Math.Max keeps it at least one pixel in size for tiny images.
        If tst_SEL.Checked AndAlso picOCR.Image IsNot Nothing Then
            blnSEL_PRESENT = True
            DragRect = New RectangleF(picOCR.Image.Width \ 4, picOCR.Image.Height \ 4, Math.Max(1, picOCR.Image.Width \ 2), Math.Max(1, picOCR.Image.Height \ 2))
        Else
            blnSEL_PRESENT = False
            DragRect = RectangleF.Empty
        End If
        ' Resetting hover state avoids a stale handle starting a resize on the next click.
        MouseInRect = False
        ActiveAdornment = -1
        CalcAdornments()
        picOCR.Invalidate()
    End Sub

    Private Sub picOCR_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Whether the press starts a resize or a drag depends on ActiveAdornment, which the
        ' previous MouseMove set while hovering.
        If blnSEL_PRESENT = False OrElse e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        MousePos = e.Location
        If ActiveAdornment <> -1 Then
            RectResizing = True
        ElseIf DragRect.Contains(e.Location) Then
            RectDragging = True
        End If
    End Sub

    ''' <summary>
    ''' Drags or resizes the selection while the left button is down, keeping it inside the image
    ''' and at least one pixel in size. Otherwise it finds the handle under the pointer.
    ''' </summary>
    Private Sub picOCR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If blnSEL_PRESENT = False OrElse picOCR.Image Is Nothing Then Exit Sub
        ' Pointer step since the last event, applied to the rectangle edges below.
        Dim sngDX As Single = e.X - MousePos.X, sngDY As Single = e.Y - MousePos.Y
        Dim sngL As Single = DragRect.Left, sngT As Single = DragRect.Top
        Dim sngR As Single = DragRect.Right, sngB As Single = DragRect.Bottom
        Dim intW As Integer = picOCR.Image.Width, intH As Integer = picOCR.Image.Height

        If RectDragging Then
            ' Clamps the box inside the image, e.g. width 800, box width 400, left 350 moved by
            ' 100 gives Min(400, 450) = 400.
            sngL = Math.Max(0, Math.Min(intW - DragRect.Width, sngL + sngDX))
            sngT = Math.Max(0, Math.Min(intH - DragRect.Height, sngT + sngDY))
            DragRect.Location = New PointF(sngL, sngT)
        ElseIf RectResizing Then
            ' Left edge moves for handles 0, 6 and 7, right for 2 to 4, top for 0 to 2 and bottom
            ' for 4 to 6; each stays at least one pixel from its opposite edge.
            If ActiveAdornment = 0 OrElse ActiveAdornment >= 6 Then sngL = Math.Max(0, Math.Min(sngR - 1, sngL + sngDX))
            If ActiveAdornment >= 2 AndAlso ActiveAdornment <= 4 Then sngR = Math.Min(intW, Math.Max(sngL + 1, sngR + sngDX))
            If ActiveAdornment <= 2 Then sngT = Math.Max(0, Math.Min(sngB - 1, sngT + sngDY))
            If ActiveAdornment >= 4 AndAlso ActiveAdornment <= 6 Then sngB = Math.Min(intH, Math.Max(sngT + 1, sngB + sngDY))
            DragRect = RectangleF.FromLTRB(sngL, sngT, sngR, sngB)
        Else
            ' When handles overlap, as on a very small box, the highest index found wins.
            ActiveAdornment = -1
            For intCount As Integer = 0 To 7
                If Adornments(intCount).Contains(e.Location) Then ActiveAdornment = intCount
            Next
            MouseInRect = DragRect.Contains(e.Location) OrElse ActiveAdornment <> -1
            SetAdornmentCursor()
        End If
        ' Storing the position on every move keeps the steps incremental rather than measured from
        ' the press.
        MousePos = e.Location
        CalcAdornments()
        picOCR.Invalidate()
    End Sub

    Private Sub picOCR_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picOCR.MouseUp
        If blnSEL_PRESENT = False OrElse e.Button <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        Else
            RectDragging = False
            RectResizing = False

            sender.invalidate()
            Exit Sub
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Crops the selection from the image currently shown, then runs OCR on a 133% copy of it.
    ''' </summary>
    Private Sub tst_OCR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tst_OCR.Click
        If blnSEL_PRESENT Then
            Dim tmpWIDTH As Integer = CInt(DragRect.Width)
            Dim tmpHEIGHT As Integer = CInt(DragRect.Height)
            Dim tmpBITMAP As New Bitmap(tmpWIDTH, tmpHEIGHT)
            Dim iGr As Graphics = Graphics.FromImage(tmpBITMAP)
            ' Copies the DragRect pixel area of the shown image into a new bitmap of the same
            ' size, starting at its origin.
            iGr.DrawImage(picOCR.Image, CType(New Rectangle(0, 0, tmpWIDTH, tmpHEIGHT), RectangleF), DragRect, GraphicsUnit.Pixel)
            iGr.Dispose()
            imgSelected = tmpBITMAP
            tmpBITMAP = Nothing
        End If

        ' Order of choice: the crop, then the whole original, and with no image at all the file
        ' dialog opens.
        If imgSelected IsNot Nothing Then
            Application.DoEvents()
            OCRImage(ZoomImage(imgSelected, 133))
        ElseIf picOCR.Image IsNot Nothing Then
            Application.DoEvents()
            OCRImage(ZoomImage(imgORIGINAL_LOAD, 133))
        Else
            LoadPictureSelectFile()
        End If
    End Sub

    Private Sub picOCR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picOCR.MouseLeave
        ' Restores the arrow after a resize cursor, unless a wait cursor is showing for work in
        ' progress.
        If blnBUSY = False And picOCR.Image IsNot Nothing Then
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Either mode clears the selection and returns to the original image at 100%; Fit stretches it
    ''' to the panel and disables zoom, since zoom sizes have no effect while stretched.
    ''' </summary>
    Private Sub tst_FIT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tst_FIT.Click
        tst_SEL.Checked = False
        ProcessSelection()
        If tst_FIT.Checked = True Then
            intCurrentZoom = 100
            picOCR.Image = imgORIGINAL_LOAD
            Me.Text = strTitle & " [Zoom: " & intCurrentZoom & "%]"
            picOCR.SizeMode = PictureBoxSizeMode.StretchImage
            DoResize()
            tst_ZIN.Enabled = False
            tst_ZOUT.Enabled = False
        Else
            intCurrentZoom = 100
            picOCR.Image = imgORIGINAL_LOAD
            Me.Text = strTitle & " [Zoom: " & intCurrentZoom & "%]"
            picOCR.SizeMode = PictureBoxSizeMode.AutoSize
            tst_ZIN.Enabled = True
            tst_ZOUT.Enabled = True
        End If
    End Sub

    Private Sub spltC_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles spltC.SplitterMoved
        DoResize()
    End Sub

    Private Sub tst_ZIN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tst_ZIN.Click
        ZoomIN()
    End Sub

    Private Sub tst_ZOUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tst_ZOUT.Click
        ZoomOut()
    End Sub

#Region "Change of cursor and drawing selection"
    ''' <summary>
    ''' Repaints the image over the picture box client area, then the selection outline on top;
    ''' handles are drawn only while the pointer is inside the selection.
    ''' </summary>
    Private Sub picOCR_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picOCR.Paint
        If blnSEL_PRESENT = False Then
            Exit Sub
        End If
        Dim graphObject As Graphics = e.Graphics
        If picOCR.Image Is Nothing Then
            Exit Sub
        Else
            graphObject.DrawImage(picOCR.Image, picOCR.ClientRectangle)
        End If
        If MouseInRect = False Then
            graphObject.DrawRectangle(LinePen(0), DragRect.X, DragRect.Y, DragRect.Width, DragRect.Height)
        Else
            graphObject.DrawRectangle(LinePen(1), DragRect.X, DragRect.Y, DragRect.Width, DragRect.Height)
            graphObject.FillRectangles(Brushes.White, Adornments)
            graphObject.DrawRectangles(Pens.Black, Adornments)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Creates or clears the selection according to the button's checked state.
    ''' </summary>
    Private Sub tst_SEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tst_SEL.Click
        ProcessSelection()
    End Sub
End Class

Imports System.Drawing.Imaging
Imports System.IO
Imports tessnet2

''' <summary>
''' The OCR dialog's own parts: the recognized lines, and the selection over the picture.
''' </summary>
Public Class OcrTests

    <Fact>
    Public Sub Ocr_RecognizedLinesFillTheBoxOneLineEach_OkAccepts()
        Dim objForm As frmMain = LoadMain(MakeAlbum("Artist - Album", "a.mp3", "b.mp3"))
        Dim objDialog As New frmOCR
        Try
            objDialog.Show()
            Dim lstWords As New List(Of Word) From {New Word With {.Text = "Artist", .LineIndex = 0}, New Word With {.Text = "One", .LineIndex = 0}, New Word With {.Text = "Two", .LineIndex = 1}}
            objDialog.GetType.GetField("mWords", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(objDialog, lstWords)
            CallPrivate(objDialog, "FillResultMethod")
            Assert.Equal({"Artist One", "Two"}, objDialog.txtOCR.Lines)
            ' OK itself carries no result, so with counts that differ the dialog stays open (the
            ' warning box that then shows is left to a run by hand); matching counts end it with OK.
            Assert.Equal(DialogResult.None, objDialog.btnOK.DialogResult)
            CallPrivate(objDialog, "btnOK_Click", objDialog, EventArgs.Empty)
            Assert.Equal("Artist One" & vbNewLine & "Two", strucGnOptObj.str_OCR_String)
            Assert.Equal(DialogResult.OK, objDialog.DialogResult)
        Finally
            strucGnOptObj.str_OCR_String = ""
            objDialog.Dispose()
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Ocr_SelectionMovesAndResizesInsideThePicture()
        Dim strFile As String = Path.Combine(MakeAlbum("Pictures"), "list.png")
        ' White, with a black square in the top-left corner.
        Using objBitmap As New Bitmap(200, 100)
            Using objGraphics As Graphics = Graphics.FromImage(objBitmap)
                objGraphics.Clear(Color.White)
                objGraphics.FillRectangle(Brushes.Black, 0, 0, 20, 20)
            End Using
            objBitmap.Save(strFile, ImageFormat.Png)
        End Using
        Dim objDialog As New frmOCR
        Try
            objDialog.Show()
            CallPrivate(objDialog, "LoadPicture", strFile)
            objDialog.tst_SEL.Checked = True
            CallPrivate(objDialog, "ProcessSelection")
            Assert.Equal(New RectangleF(50, 25, 100, 50), GetPrivate(objDialog, "DragRect"))

            ' The bottom-right handle, dragged far outside, stops at the picture's edge.
            CallPrivate(objDialog, "picOCR_MouseMove", objDialog.picOCR, New MouseEventArgs(MouseButtons.None, 0, 150, 75, 0))
            Assert.Equal(4, GetPrivate(objDialog, "ActiveAdornment"))
            CallPrivate(objDialog, "picOCR_MouseDown", objDialog.picOCR, New MouseEventArgs(MouseButtons.Left, 1, 150, 75, 0))
            CallPrivate(objDialog, "picOCR_MouseMove", objDialog.picOCR, New MouseEventArgs(MouseButtons.Left, 0, 400, 300, 0))
            Assert.Equal(New RectangleF(50, 25, 150, 75), GetPrivate(objDialog, "DragRect"))
            CallPrivate(objDialog, "picOCR_MouseUp", objDialog.picOCR, New MouseEventArgs(MouseButtons.Left, 1, 400, 300, 0))

            ' Dragging from inside moves the whole selection, which stays inside the picture.
            CallPrivate(objDialog, "picOCR_MouseMove", objDialog.picOCR, New MouseEventArgs(MouseButtons.None, 0, 100, 50, 0))
            CallPrivate(objDialog, "picOCR_MouseDown", objDialog.picOCR, New MouseEventArgs(MouseButtons.Left, 1, 100, 50, 0))
            CallPrivate(objDialog, "picOCR_MouseMove", objDialog.picOCR, New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))
            Assert.Equal(New RectangleF(0, 0, 150, 75), GetPrivate(objDialog, "DragRect"))

            ' A selection over the zoomed picture shows the picture once, with no copy of it
            ' beside the original's size.
            CallPrivate(objDialog, "ZoomIN")
            objDialog.tst_SEL.Checked = True
            CallPrivate(objDialog, "ProcessSelection")
            Using objShown As New Bitmap(250, 125)
                objDialog.picOCR.DrawToBitmap(objShown, New Rectangle(0, 0, 250, 125))
                Assert.Equal(Color.Black.ToArgb, objShown.GetPixel(5, 5).ToArgb)
                Assert.Equal(Color.White.ToArgb, objShown.GetPixel(205, 105).ToArgb)
            End Using
        Finally
            objDialog.Dispose()
        End Try
    End Sub

End Class

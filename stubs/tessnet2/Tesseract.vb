' Stand-in for the tessnet2 library, a Windows-only wrapper of the Tesseract engine that no registry
' serves. It holds only the members that frmOCR calls and hands the recognition to the tesseract
' command (Debian's tesseract-ocr), with the data path and the variables it was given.
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Threading

''' <summary>
''' One recognized word and the index of the line it stands on.
''' </summary>
Public Class Word
    Public Text As String
    Public LineIndex As Integer
End Class

Public Class Tesseract

    Public Delegate Sub OcrDoneHandler(ByVal Words As List(Of Word))
    Public Event ProgressEvent(ByVal Percent As Integer)
    Public OcrDone As OcrDoneHandler

    Private strDataPath As String
    Private strLanguage As String
    Private lstVariables As New List(Of String)

    ''' <summary>
    ''' The data path may be written with "\"; the tesseract command gets it with this system's
    ''' separator.
    ''' </summary>
    Public Sub Init(ByVal strDataPath As String, ByVal strLanguage As String, ByVal blnNumericMode As Boolean)
        Me.strDataPath = strDataPath.Replace("\"c, Path.DirectorySeparatorChar)
        Me.strLanguage = strLanguage
        If blnNumericMode Then SetVariable("tessedit_char_whitelist", "0123456789")
    End Sub

    ''' <summary>
    ''' A character whitelist also keeps the space: Tesseract's LSTM engine would otherwise run the
    ''' words of a line together, which the engine tessnet2 wrapped did not.
    ''' </summary>
    Public Sub SetVariable(ByVal strName As String, ByVal strValue As String)
        If strName = "tessedit_char_whitelist" Then strValue &= " "
        lstVariables.Add(strName & "=" & strValue)
    End Sub

    ''' <summary>
    ''' Recognizes the area of imgIN (all of it when the area is empty) in the background, then
    ''' hands the words to OcrDone.
    ''' </summary>
    Public Sub DoOCR(ByVal imgIN As Bitmap, ByVal rctArea As Rectangle)
        Dim strTemp As String = Path.GetTempFileName()
        Dim strImage As String = strTemp & ".png"
        File.Delete(strTemp)
        If rctArea.IsEmpty Then
            imgIN.Save(strImage, ImageFormat.Png)
        Else
            imgIN.Clone(rctArea, imgIN.PixelFormat).Save(strImage, ImageFormat.Png)
        End If
        Dim objThread As New Thread(Sub() Recognize(strImage))
        objThread.IsBackground = True
        objThread.Start()
    End Sub

    Private Sub Recognize(ByVal strImage As String)
        Dim lstWords As New List(Of Word)
        Dim objInfo As New ProcessStartInfo("tesseract")
        objInfo.Arguments = """" & strImage & """ stdout --tessdata-dir """ & strDataPath & """ -l " & strLanguage
        For Each strVariable As String In lstVariables
            objInfo.Arguments &= " -c """ & strVariable & """"
        Next
        objInfo.Arguments &= " -c tessedit_create_tsv=1"
        objInfo.UseShellExecute = False
        objInfo.RedirectStandardOutput = True
        objInfo.RedirectStandardError = True
        RaiseEvent ProgressEvent(10)
        Using objProcess As Process = Process.Start(objInfo)
            objProcess.StandardError.ReadToEndAsync()
            Dim strLastLine As String = ""
            Dim intLine As Integer = -1
            ' TSV columns: level, page, block, paragraph, line, word, left, top, width, height,
            ' confidence, text. Level 5 rows are words.
            For Each strRow As String In objProcess.StandardOutput.ReadToEnd().Split(ControlChars.Lf)
                Dim arrCols() As String = strRow.TrimEnd(ControlChars.Cr).Split(ControlChars.Tab)
                If arrCols.Length = 12 AndAlso arrCols(0) = "5" AndAlso arrCols(11).Trim <> "" Then
                    Dim strLine As String = arrCols(2) & "." & arrCols(3) & "." & arrCols(4)
                    If strLine <> strLastLine Then intLine += 1 : strLastLine = strLine
                    lstWords.Add(New Word With {.Text = arrCols(11), .LineIndex = intLine})
                End If
            Next
            objProcess.WaitForExit()
        End Using
        File.Delete(strImage)
        RaiseEvent ProgressEvent(100)
        If OcrDone IsNot Nothing Then OcrDone(lstWords)
    End Sub

    Public Shared Function LineCount(ByVal lstWords As List(Of Word)) As Integer
        If lstWords.Count = 0 Then Return 0
        Return lstWords(lstWords.Count - 1).LineIndex + 1
    End Function

    Public Shared Function GetLineText(ByVal lstWords As List(Of Word), ByVal intLine As Integer) As String
        Dim lstLine As New List(Of String)
        For Each objWord As Word In lstWords
            If objWord.LineIndex = intLine Then lstLine.Add(objWord.Text)
        Next
        Return String.Join(" ", lstLine)
    End Function

End Class

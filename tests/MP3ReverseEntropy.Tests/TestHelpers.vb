Imports System.IO
Imports System.Reflection

''' <summary>
''' Runs the program's own forms the way the program starts them, and makes the folders of sound
''' files the tests work on.
''' </summary>
Public Module TestHelpers

    ''' <summary>
    ''' Calls a private member of a form or module, as its menu, key or button handler does.
    ''' </summary>
    Public Function CallPrivate(ByVal objTarget As Object, ByVal strName As String, ByVal ParamArray arrArgs() As Object) As Object
        Dim objType As Type = If(TypeOf objTarget Is Type, CType(objTarget, Type), objTarget.GetType)
        Dim objMethod As MethodInfo = objType.GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static)
        Return objMethod.Invoke(If(TypeOf objTarget Is Type, Nothing, objTarget), arrArgs)
    End Function

    Public Function GetPrivate(ByVal objTarget As Object, ByVal strName As String) As Object
        Dim objProperty As PropertyInfo = objTarget.GetType.GetProperty(strName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        If objProperty IsNot Nothing Then Return objProperty.GetValue(objTarget)
        Return objTarget.GetType.GetField(strName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(objTarget)
    End Function

    ''' <summary>
    ''' A new folder under the temp folder holding a copy of a small MP3 file under each name.
    ''' </summary>
    Public Function MakeAlbum(ByVal strFolder As String, ByVal ParamArray arrNames() As String) As String
        Dim strPath As String = Path.Combine(Path.GetTempPath, "mp3re-tests", Guid.NewGuid.ToString("N"), strFolder)
        Directory.CreateDirectory(strPath)
        For Each strName As String In arrNames
            File.WriteAllBytes(Path.Combine(strPath, strName), SilentMp3())
        Next
        Return strPath
    End Function

    ''' <summary>
    ''' One second of MPEG-1 layer III frames (128 kbps, 44.1 kHz) of silence.
    ''' </summary>
    Public Function SilentMp3() As Byte()
        Dim arrFrame(417) As Byte
        arrFrame(0) = &HFF : arrFrame(1) = &HFB : arrFrame(2) = &H90 : arrFrame(3) = &H64
        Dim objStream As New MemoryStream
        For intCount As Integer = 1 To 38
            objStream.Write(arrFrame, 0, arrFrame.Length)
        Next
        Return objStream.ToArray
    End Function

    ''' <summary>
    ''' The main window, started as the program starts it: its default instance, whose Load runs
    ''' when it is shown.
    ''' </summary>
    Public Function StartMain(ByVal strStartPath As String) As frmMain
        Global.MP3_Reverse_Entropy.My.MySettings.Default.StartPath = strStartPath
        Dim objForm As frmMain = Global.MP3_Reverse_Entropy.My.MyProject.Forms.frmMain
        objForm.Show()
        Application.DoEvents()
        Return objForm
    End Function

    ''' <summary>
    ''' The main window started on a folder: the tree reopens it and the list is loaded.
    ''' </summary>
    Public Function LoadMain(ByVal strPath As String) As frmMain
        Return StartMain(WinPath(strPath))
    End Function

    ''' <summary>
    ''' The cells of one row: Track, Artist and Title joined by " | ".
    ''' </summary>
    Public Function RowText(ByVal objForm As frmMain, ByVal intRow As Integer) As String
        With objForm.lstMAIN.Items(intRow).SubItems
            Return .Item("Track").Text & " | " & .Item("Artist").Text & " | " & .Item("Title").Text
        End With
    End Function

    ''' <summary>
    ''' Lets the form's thread handle what a background worker posted, until the check holds.
    ''' </summary>
    Public Sub WaitFor(ByVal objCheck As Func(Of Boolean))
        Dim datEnd As Date = Date.Now.AddSeconds(60)
        While Not objCheck() AndAlso Date.Now < datEnd
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>
    ''' The program's path form of a system path, as the folder tree hands it on.
    ''' </summary>
    Public Function WinPath(ByVal strPath As String) As String
        Return DoRetWinPath(strPath)
    End Function

End Module

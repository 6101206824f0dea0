''' <summary>
''' Gives the icon shown for a file type in the folder tree: the icon file at ProgramsPath when it
''' exists, else the system's default application icon. Never Nothing.
''' </summary>
Public Class DefaultIcon

    Public ProgramsPath As String

    Public Function GetIcon(ByVal strExtension As String) As Icon
        If ProgramsPath <> "" AndAlso IO.File.Exists(ProgramsPath) Then
            Return New Icon(ProgramsPath)
        End If
        Return SystemIcons.Application
    End Function

End Class

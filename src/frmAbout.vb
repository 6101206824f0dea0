''' <summary>
''' Shows the program's title, version, copyright and description from the assembly information.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.AcceptButton = btnOK
        Me.Text = "About " & My.Application.Info.Title
        lblInfo.Text = My.Application.Info.Title & vbNewLine & _
                       "Version " & My.Application.Info.Version.ToString & vbNewLine & _
                       My.Application.Info.Copyright & vbNewLine & vbNewLine & _
                       My.Application.Info.Description
    End Sub

End Class

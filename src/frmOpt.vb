''' <summary>
''' Options dialog that shows six boolean fields of the shared strucGnOptObj as checkboxes when
''' loaded and, only when OK is clicked, copies the checkbox states back into both strucGnOptObj and
''' My.Settings. Cancel or Escape closes the form without writing anything, so the shared object
''' keeps its earlier values. Errors in either copy are shown in a message box titled with the form
''' and method name instead of being raised.
''' </summary>
Public Class frmOpt

    Private Sub frmOpt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Closing here skips SaveAppOptions, so Escape discards any checkbox changes.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmOpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel

        ' With these set, a modal ShowDialog closes itself after the button's Click handler and
        ' returns OK or Cancel to the caller.
        btnOK.DialogResult = DialogResult.OK
        btnCancel.DialogResult = DialogResult.Cancel

        'Load application options from last run
        LoadAppOptions()
    End Sub

    ' Load previous settings
    Private Sub LoadAppOptions()
        Try
            With Me
                ' The checkboxes are filled from the in-memory object, not read from My.Settings.
                .chkCleanTag.Checked = strucGnOptObj.blnCleanTags
                .chkGenre.Checked = strucGnOptObj.blnRemGenre
                .chkRemReadOnly.Checked = strucGnOptObj.blnRemReadOnly
                .chkSaveLast.Checked = strucGnOptObj.blnSaveLastOptions
                .chkPIC.Checked = strucGnOptObj.blnProcessCover
                .chkLOCK.Checked = strucGnOptObj.blnCheckFolderLock
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Save last options to used
    Private Sub SaveAppOptions()
        Try
            strucGnOptObj.blnCleanTags = Me.chkCleanTag.Checked
            strucGnOptObj.blnRemGenre = Me.chkGenre.Checked
            strucGnOptObj.blnRemReadOnly = Me.chkRemReadOnly.Checked
            strucGnOptObj.blnSaveLastOptions = Me.chkSaveLast.Checked
            strucGnOptObj.blnProcessCover = Me.chkPIC.Checked
            strucGnOptObj.blnCheckFolderLock = Me.chkLOCK.Checked

            ' These assignments change My.Settings only in memory; this form never calls
            ' My.Settings.Save.
            My.Settings.CleanTag = Me.chkCleanTag.Checked
            My.Settings.RememberGenre = Me.chkGenre.Checked
            My.Settings.RemoveReadOnly = Me.chkRemReadOnly.Checked
            My.Settings.SaveLastOptions = Me.chkSaveLast.Checked
            My.Settings.ProcessCover = Me.chkPIC.Checked
            My.Settings.CheckFolderLock = Me.chkLOCK.Checked
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Save last used settings
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SaveAppOptions()
    End Sub
End Class

Imports System.IO

''' <summary>
''' Shows the selected file's name, folder, size and bitrate with its ID3-tag fields. OK writes
''' the edited fields into the tag, Cancel changes nothing.
''' </summary>
Public Class frmProp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One tag object is shared by both handlers: frmProp_Load reads the file into it, and
    ''' btnOK_Click sets its fields and calls Write on that same object.
    ''' </summary>
    Private objID3 As New clsID3_EXT
    Private lblInfo As New Label
    Private txtTrack As New TextBox, txtArtist As New TextBox, txtTitle As New TextBox
    Private txtAlbum As New TextBox, txtAlbumArtist As New TextBox, txtYear As New TextBox, txtGenre As New TextBox
    Private WithEvents btnOK As New Button
    Private btnCancel As New Button

    Public Sub New()
        ' Rows start below the info label, which ends at 12 + 80 = 92. Each row adds 26 px, so
        ' after seven rows intTop is 100 + 7 * 26 = 282 and the buttons sit at 292, inside the 340
        ' px client height.
        Dim intTop As Integer = 100
        Dim arrLabels() As String = {"Track", "Artist", "Title", "Album", "Album artist", "Year", "Genre"}
        ' Labels and boxes are paired by index, so both arrays must keep the same length and
        ' order.
        Dim arrBoxes() As TextBox = {txtTrack, txtArtist, txtTitle, txtAlbum, txtAlbumArtist, txtYear, txtGenre}

        Me.Text = "File properties"
        Me.ClientSize = New Size(420, 340)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        lblInfo.SetBounds(12, 12, 396, 80)
        Me.Controls.Add(lblInfo)
        For intCount As Integer = 0 To arrLabels.GetUpperBound(0)
            Me.Controls.Add(New Label With {.Text = arrLabels(intCount), .Left = 12, .Top = intTop + 3, .Width = 90})
            arrBoxes(intCount).SetBounds(105, intTop, 303, 20)
            Me.Controls.Add(arrBoxes(intCount))
            intTop += 26
        Next
        btnOK.Text = "OK"
        ' With DialogResult set, each button closes the modal dialog after its Click handler
        ' returns. AcceptButton and CancelButton also bind them to Enter and Escape.
        btnOK.DialogResult = DialogResult.OK
        btnOK.SetBounds(285, intTop + 10, 123, 29)
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.SetBounds(156, intTop + 10, 123, 29)
        Me.Controls.Add(btnOK)
        Me.Controls.Add(btnCancel)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Private ReadOnly Property strFullPath As String
        Get
            ' The path is built from strucManuEditObj, so the caller must fill strFilePathOnly and
            ' strCurrentFileName before showing the form. For example, "D:\Music" and "a.mp3" give
            ' "D:\Music\a.mp3".
            Return strucManuEditObj.strFilePathOnly & "\" & strucManuEditObj.strCurrentFileName
        End Get
    End Property

    Private Sub frmProp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim strucReadRet As strucRet = objID3.Read(strFullPath)

            lblInfo.Text = "File: " & strucManuEditObj.strCurrentFileName & vbNewLine & _
                           "Folder: " & strucManuEditObj.strFilePathOnly & vbNewLine & _
                           "Size: " & New FileInfo(strFullPath).Length & " bytes" & vbNewLine & _
                           "Bitrate: " & objID3.UltraID3.FirstMPEGFrameInfo.Bitrate & " kbps"
            ' A failed read is reported through blnERROR, not an exception. OK is disabled so
            ' nothing is written back, but the boxes below are still filled from objID3.
            If strucReadRet.blnERROR Then
                lblInfo.Text &= vbNewLine & "ID3-tag: " & strucReadRet.strErr_msg
                btnOK.Enabled = False
            End If

            ' The track and year boxes stay empty when the tag holds no track or a year of 0.
            If objID3.TrackNum.HasValue Then txtTrack.Text = CStr(objID3.TrackNum)
            txtArtist.Text = objID3.Artist
            txtTitle.Text = objID3.Title
            txtAlbum.Text = objID3.Album
            txtAlbumArtist.Text = objID3.AlbumArtist
            If objID3.Year > 0 Then txtYear.Text = CStr(objID3.Year)
            txtGenre.Text = objID3.Genre
        Catch ex As Exception
            ' An exception here, for example from FileInfo on a missing file, leaves the boxes
            ' filled only up to the failing step.
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            objID3.SetTrack(txtTrack.Text)
            objID3.Artist = txtArtist.Text
            objID3.Title = txtTitle.Text
            objID3.Album = txtAlbum.Text
            objID3.AlbumArtist = txtAlbumArtist.Text
            ' Val reads only the leading number, so "1999a" gives 1999 and an empty box gives 0.
            objID3.Year = CInt(Val(txtYear.Text))
            objID3.Genre = txtGenre.Text
            objID3.Write()
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class

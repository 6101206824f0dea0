Imports System.IO

''' <summary>
''' The folder tree's own menu: rename and delete a folder, on disk and in the tree.
''' </summary>
Public Class TreeTests

    <Fact>
    Public Sub Tree_RenameThenDeleteFolder()
        Dim strPath As String = MakeAlbum("Old Name", "01 - Artist - One.mp3")
        Dim strNewPath As String = Path.Combine(Path.GetDirectoryName(strPath), "New Name")
        Dim objForm As frmMain = LoadMain(strPath)
        Try
            Dim objTree As clsCtrlDirTrView = GetPrivate(objForm, "dirTrView")
            CallPrivate(objForm, "dirTrView_miRename_Click", objTree, EventArgs.Empty)
            CallPrivate(objForm, "dirTrView_AfterLabelEdit", objTree, New NodeLabelEditEventArgs(objTree.SelectedNode, "New Name"))
            Assert.True(Directory.Exists(strNewPath))
            Assert.False(Directory.Exists(strPath))
            Assert.Equal(WinPath(strNewPath), objTree.SelectedPath)
            Assert.NotNull(objTree.FindNode(WinPath(strNewPath)))

            CallPrivate(objForm, "dirTrView_miDelete_Click", objTree, EventArgs.Empty)
            Assert.False(Directory.Exists(strNewPath))
            Assert.DoesNotContain(objTree.FindNode(WinPath(Path.GetDirectoryName(strPath))).Nodes.Cast(Of TreeNode), Function(n) n.Text = "New Name")
        Finally
            objForm.Dispose()
        End Try
    End Sub

End Class

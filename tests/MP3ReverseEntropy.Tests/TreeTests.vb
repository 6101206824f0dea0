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
            ' With files shown, the folder above holds a file node, which has no Tag.
            File.WriteAllText(Path.Combine(Path.GetDirectoryName(strPath), "notes.txt"), "")
            objTree.ShowFiles = True
            objTree.LoadDrives()
            objTree.FindNode(WinPath(strPath))
            CallPrivate(objForm, "dirTrView_miRename_Click", objTree, EventArgs.Empty)
            ' The label is typed into the tree's edit box and the edit ends, as Enter ends it.
            objTree.Controls.OfType(Of TextBox).First.Text = "New Name"
            objTree.SelectedNode.EndEdit(False)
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

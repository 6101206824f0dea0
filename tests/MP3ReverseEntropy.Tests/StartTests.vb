Imports System.IO

Public Class StartTests

    <Fact>
    Public Sub Start_LoadRunsToTheEnd_ListAndTreeReady()
        ' An empty start path means no folder is reopened when Load runs.
        Dim objForm As frmMain = StartMain("")
        Try
            Assert.Equal(6, objForm.lstMAIN.Columns.Count)
            ' The replace list is filled from the lists XML during Load.
            Assert.True(strucListsRef.lstReplaceObj.Count > 400)
            Assert.True(File.Exists(strucListsRef.strListsXmlFullPath))
            Assert.Equal(16, strucListsRef.arrSupportedExtensions.Length)
            ' The tree is a private field of the form, reached by reflection.
            Dim objTree As clsCtrlDirTrView = GetPrivate(objForm, "dirTrView")
            Assert.Equal("Desktop", objTree.Nodes(0).Text)
            Assert.Equal("My Computer", objTree.Nodes(0).Nodes(0).Text)
            Assert.True(objTree.Nodes(0).Nodes(0).Nodes.Count > 0)

            ' No folder is reopened, so the commands that need sound files wait for one.
            Assert.False(objForm.btnRename.Enabled)
            Assert.False(objForm.btnToggleAT.Enabled)
            Assert.False(objForm.btnFeat.Enabled)
            ' Selecting a folder holding an MP3 enables the commands that need sound files.
            objTree.FindNode(WinPath(MakeAlbum("Artist - Album", "01 - Artist - One.mp3")))
            Assert.True(objForm.btnRename.Enabled)
            Assert.True(objForm.btnFeat.Enabled)
        Finally
            ' Disposing in Finally closes the window even when an assert fails.
            objForm.Dispose()
        End Try
    End Sub

End Class

Public Class MainFormTests

    <Fact>
    Public Sub MainWindowConnectsAndListsNewFiles()
        TestEnv.Reset()
        DatabaseInterface.dbDisconnect() ' frmMain_Load makes the first connection, as at the start
        Dim frm As New frmMain
        frm.Show()
        Try
            Assert.True(WaitFor(Function() frm.lstboxImport.Items.Contains("Connected to the database"), 10))
            Assert.Equal(ImportDir, frm.lblPath.Text)
            File.WriteAllText(Path.Combine(ImportDir, "new.txt"), "x")
            Assert.True(WaitFor(Function() frm.lstboxResults.Items.Contains("new.txt"), 10))
            ' The watcher stops while the folder is gone and starts again when it is back.
            Directory.Delete(ImportDir, True)
            WaitFor(Function() False, 7)
            Directory.CreateDirectory(ImportDir)
            WaitFor(Function() False, 7)
            File.WriteAllText(Path.Combine(ImportDir, "back.txt"), "x")
            Assert.True(WaitFor(Function() frm.lstboxResults.Items.Contains("back.txt"), 2))
        Finally
            frm.Close()
        End Try
    End Sub

End Class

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

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub UnknownFileIsDeletedOnlyWhenSet(ByVal delete As Boolean)
        TestEnv.Reset()
        My.Settings.DeleteUnknownFileTypes = delete
        Dim file As String = Path.Combine(ImportDir, "junk.txt")
        IO.File.WriteAllText(file, "x")
        DatabaseInterface.dbDisconnect()
        Dim frm As New frmMain
        frm.Show()
        Try
            Assert.True(WaitFor(Function() frm.lstboxImport.Items.Cast(Of String).Any(Function(s) s.EndsWith("left to import")), 10))
            Assert.Equal(Not delete, IO.File.Exists(file))
            Assert.Equal(If(delete, "There are 0 file(s) left to import", "There are 1 file(s) left to import"), frm.lstboxImport.Items(frm.lstboxImport.Items.Count - 1))
            Assert.True(WaitFor(Function() frm.lstboxResults.Items.Contains("junk.txt") = Not delete, 5))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DroppedConnectionIsRenewedAndClosingDisconnects()
        TestEnv.Reset()
        IO.File.WriteAllText(Path.Combine(AudioDir, "SyncConfig.ID"), Guid.NewGuid.ToString)
        DatabaseInterface.dbDisconnect()
        Dim frm As New frmMain
        frm.Show()
        Assert.True(WaitFor(Function() DatabaseInterface.checkIfConnected(), 10))
        ' Drop the connection from the server side, then let tmrTryAgain tick.
        Dim killer As New MySql.Data.MySqlClient.MySqlConnection("server=127.0.0.1;database=importengine;uid=importengine;pwd=importengine")
        killer.Open()
        Call New MySql.Data.MySqlClient.MySqlCommand("KILL " & DatabaseInterface._db_MySql.ServerThread, killer).ExecuteNonQuery()
        killer.Close()
        GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.tmrTryAgain, {EventArgs.Empty})
        Assert.True(DatabaseInterface._db_MySql.Ping())
        IO.File.WriteAllText(Path.Combine(AudioDir, "SyncConfig.ID"), Guid.NewGuid.ToString)
        frm.Close()
        Assert.False(DatabaseInterface.checkIfConnected())
        Assert.False(IO.File.Exists(Path.Combine(AudioDir, "SyncConfig.ID")))
    End Sub

End Class

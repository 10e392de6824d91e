''' <summary>
''' Drives frmMain on screen: each case disconnects the database so that the form's load makes the
''' connection, shows the form and then polls its list boxes with WaitFor until the expected message
''' appears or the time runs out. Two of the cases run the form's timers and schedule handler at
''' once through reflection instead of waiting for them, and the last checks that closing the form
''' disconnects and removes SyncConfig.ID from the audio folder.
''' </summary>
Public Class MainFormTests

    <Fact>
    Public Sub MainWindowConnectsAndListsNewFiles()
        TestEnv.Reset()
        DatabaseInterface.dbDisconnect() ' frmMain_Load makes the first connection, as at the start
        Dim frm As New frmMain
        frm.Show()
        Try
            ' WaitFor polls the condition for at most the given time and tells whether it became
            ' true.
            Assert.True(WaitFor(Function() frm.lstboxImport.Items.Contains("Connected to the database"), 10))
            Assert.Equal(ImportDir, frm.lblPath.Text)
            File.WriteAllText(Path.Combine(ImportDir, "new.txt"), "x")
            Assert.True(WaitFor(Function() frm.lstboxResults.Items.Contains("new.txt"), 10))
            ' The watcher stops while the folder is gone and starts again when it is back.
            Directory.Delete(ImportDir, True)
            ' A condition that is never true makes WaitFor a plain wait, giving the form time to
            ' notice that the folder is gone.
            WaitFor(Function() False, 7)
            Directory.CreateDirectory(ImportDir)
            ' This wait gives the form time to see the folder again and restart the watcher before
            ' a file is written.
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
            ' The start-up scan deletes the unknown file only when DeleteUnknownFileTypes is set.
            Assert.Equal(Not delete, IO.File.Exists(file))
            Dim left As String = If(delete, "There are 0 file(s) left to import", "There are 1 file(s) left to import")
            Assert.Equal(left, frm.lstboxImport.Items(frm.lstboxImport.Items.Count - 1))
            ' The watcher lists the file in lstboxResults only when it was not deleted.
            Assert.True(WaitFor(Function() frm.lstboxResults.Items.Contains("junk.txt") = Not delete, 5))
            ' The watcher reporting a path that the scan has queued does not queue it twice.
            frm.OnCreated(Nothing, New FileSystemEventArgs(WatcherChangeTypes.Created, ImportDir, "junk.txt"))
            ' Timer.OnTick is protected, so it is called through reflection to run the tmrImport
            ' handler at once rather than after its interval.
            GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.tmrImport, {EventArgs.Empty})
            ' A second scan report must appear, and it must give the same count as the first.
            Assert.True(WaitFor(Function() frm.lstboxImport.Items.Cast(Of String).Count(Function(s) s.EndsWith("left to import")) = 2, 10))
            Assert.Equal(left, frm.lstboxImport.Items(frm.lstboxImport.Items.Count - 1))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ScanWhileImportingStartsNoSecondImport()
        TestEnv.Reset()
        ' Conversion makes each five-second file take longer, so the scan below arrives while the
        ' first import is still running.
        My.Settings.Converter_Active = True
        For i As Integer = 1 To 3
            MakeWav(Path.Combine(ImportDir, i & ".wav"), 5, 0, 5)
        Next
        DatabaseInterface.dbDisconnect()
        Dim frm As New frmMain
        frm.Show()
        Try
            ' The minute scan comes while the import that the first scan started is still running.
            GetType(frmMain).GetMethod("_ScheduleService2_OnTrigger", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {"ImportTry"})
            Assert.True(WaitFor(Function() Directory.GetFiles(AudioDir).Length = 3 AndAlso frm.lstboxImport.Items.Contains("There are 0 file(s) left to import"), 30))
            ' Two more seconds give a second import, if one had been started, time to report.
            WaitFor(Function() False, 2)
            ' Exactly one "left to import" message shows that the extra scan started no import.
            Assert.Equal(1, frm.lstboxImport.Items.Cast(Of String).Count(Function(s) s.EndsWith("left to import")))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DroppedConnectionIsRenewedAndClosingDisconnects()
        TestEnv.Reset()
        ' SyncConfig.ID is written before the form loads.
        IO.File.WriteAllText(Path.Combine(AudioDir, "SyncConfig.ID"), Guid.NewGuid.ToString)
        DatabaseInterface.dbDisconnect()
        Dim frm As New frmMain
        frm.Show()
        Assert.True(WaitFor(Function() DatabaseInterface.checkIfConnected(), 10))
        ' Drop the connection from the server side, then let tmrTryAgain tick.
        Dim killer As New MySql.Data.MySqlClient.MySqlConnection("server=127.0.0.1;database=importengine;uid=importengine;pwd=importengine")
        killer.Open()
        ' KILL ends the server thread of the program's own connection, so its next use fails.
        Call New MySql.Data.MySqlClient.MySqlCommand("KILL " & DatabaseInterface._db_MySql.ServerThread, killer).ExecuteNonQuery()
        killer.Close()
        ' Running the tmrTryAgain handler at once must renew the connection before the Ping below.
        GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.tmrTryAgain, {EventArgs.Empty})
        Assert.True(DatabaseInterface._db_MySql.Ping())
        ' The file is written again so that the removal checked below comes from closing the form.
        IO.File.WriteAllText(Path.Combine(AudioDir, "SyncConfig.ID"), Guid.NewGuid.ToString)
        frm.Close()
        ' Closing the form disconnects from the database.
        Assert.False(DatabaseInterface.checkIfConnected())
        Assert.False(IO.File.Exists(Path.Combine(AudioDir, "SyncConfig.ID")))
    End Sub

End Class

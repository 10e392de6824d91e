''' <summary>
''' Drives frmSettings on screen: values typed into one dialog and saved with btnSave must be shown
''' by a new dialog, the delete button must remove the selected sync folder before saving, and
''' cancelling the sync-folder browser must leave the folder list as it was.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub SettingsDialogSavesAndShowsAgain()
        TestEnv.Reset()
        Dim dlg As New frmSettings
        dlg.Show()
        dlg.txtAudioDirectory.Text = "/tmp/saved-audio"
        dlg.txtCartNumber.Text = "4321"
        dlg.chkDetectMarkers.Checked = True
        dlg.RadioMono.Checked = True
        dlg.ListBoxFolders.Items.Add("/tmp/sync-a")
        dlg.ListBoxFolders.Items.Add("/tmp/sync-b")
        ' The sync folder list is on TabPage3, which is selected before its entry is chosen and
        ' deleted.
        dlg.TabControl1.SelectedTab = dlg.TabPage3
        dlg.ListBoxFolders.SelectedIndex = 1
        ' Index 1 is "/tmp/sync-b", so only "/tmp/sync-a" must be saved.
        dlg.ButtonDelete.PerformClick()
        dlg.btnSave.PerformClick()
        Assert.Equal("/tmp/saved-audio", My.Settings.audioDirectory)
        ' A new dialog shows what was saved, not what the first dialog still holds.
        Dim again As New frmSettings
        again.Show()
        Assert.Equal("/tmp/saved-audio", again.txtAudioDirectory.Text)
        Assert.Equal("4321", again.txtCartNumber.Text)
        Assert.True(again.chkDetectMarkers.Checked)
        Assert.True(again.RadioMono.Checked)
        Assert.Equal({"/tmp/sync-a"}, again.ListBoxFolders.Items.Cast(Of String).ToArray())
        ' A cancelled folder browser adds nothing, not even the folder it was started in.
        My.Settings.SyncFolder1 = Root
        Dim cancel As New Timer With {.Interval = 500}
        ' After 500 ms the timer closes every open form other than the settings dialogs, ending
        ' the folder browser without a choice.
        AddHandler cancel.Tick, Sub()
                                    cancel.Stop()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) Not TypeOf o Is frmSettings).ToArray()
                                        f.Close()
                                    Next
                                End Sub
        cancel.Start()
        again.TabControl1.SelectedTab = again.TabPage3
        ' This click returns only after the folder browser has been closed by the timer.
        again.btnSyncFolder1.PerformClick()
        Assert.Equal({"/tmp/sync-a"}, again.ListBoxFolders.Items.Cast(Of String).ToArray())
        again.Close()
    End Sub

End Class

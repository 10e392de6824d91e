''' <summary>
''' Copies the application's stored settings into this form's controls and writes them back when the
''' user saves. The Load event calls LoadSettings, which fills the text boxes, check boxes, combo
''' boxes, radio buttons and value controls from My.Settings. SaveSettings does the reverse, then
''' persists with My.Settings.Save and closes the form. The browse buttons share
''' FolderBrowserDialog1 and OpenFileDialog1 and only change control contents, so nothing is stored
''' until Save is clicked. Sync folders are kept in one setting as a pipe-joined string and shown as
''' separate entries in ListBoxFolders.
''' </summary>
Public Class frmSettings
    ''' <summary>
    ''' Runs only from the Load handler. Assigning a stored SelectedIndex to a combo box throws
    ''' ArgumentOutOfRangeException if the value is outside that combo's item range, so the stored
    ''' indexes must match the designer's item lists.
    ''' </summary>
    Private Sub LoadSettings()
        txtImportDirectory.Text = My.Settings.importDirectory
        txtAudioDirectory.Text = My.Settings.audioDirectory
        txtStart.Text = My.Settings.audioDBStart
        txtOutro.Text = My.Settings.audioDBOutro
        txtDatabase.Text = My.Settings.mySQLDatabase
        txtHostname.Text = My.Settings.mySQLHost
        txtPortNumber.Text = My.Settings.mySQLPort
        txtUsername.Text = My.Settings.mySQLUsername
        txtPassword.Text = My.Settings.mySQLPassword
        ' Setting this text raises txtCartNumber_TextChanged during load, so a stored non-numeric
        ' cart number shows a message box and is replaced with "0" before the form appears.
        txtCartNumber.Text = My.Settings.audioCartNumber
        txtCategory.Text = My.Settings.audioCategory
        txtSubCategory.Text = My.Settings.audioSubCategory
        chkUseFilename.Checked = My.Settings.useFileNameForCart
        chkDetectMarkers.Checked = My.Settings.audioTryToDetect
        chkOverwrite.Checked = My.Settings.audioOverwrite
        chkRefreshMeta.Checked = My.Settings.audioRefreshMetaDataOnOverwrite
        chkRefreshMarkers.Checked = My.Settings.audioRefreshMarkersOnOverwrite
        txtMSSQL_host.Text = My.Settings.MSSQLServer
        txtMSSQL_database.Text = My.Settings.MSSQLDatabase
        chkMSSQL_trusted.Checked = My.Settings.MSSQLTrusted
        txtMSSQL_username.Text = My.Settings.MSSQLUsername
        txtMSSQL_password.Text = My.Settings.MSSQLPassword
        txtAccessDatabasePath.Text = My.Settings.accessDatabasePath
        comboDatabaseType.SelectedIndex = My.Settings.DatabaseType
        txtTMDbPath.Text = My.Settings.TMCent_DBPath
        chkConvertAudio.Checked = My.Settings.Converter_Active
        comboFormat.SelectedIndex = My.Settings.Converter_OutputType
        BitrateText.Text = My.Settings.Converter_Bitrate
        TextFrequency.Text = My.Settings.Converter_SampleRate
        NormalizeDB.Text = My.Settings.Converter_NormalizeLevel
        ' Only the values 1 and 2 select a radio button; any other stored value leaves both
        ' buttons in their designer state. SaveSettings writes 2 whenever mono is unchecked, so
        ' after one save the stored value is always 1 or 2.
        If My.Settings.Converter_Channels = 1 Then
            RadioMono.Checked = True
        End If
        If My.Settings.Converter_Channels = 2 Then
            RadioStereo.Checked = True
        End If
        CheckDeleteUnknowns.Checked = My.Settings.DeleteUnknownFileTypes
        comboFilenameOrder.SelectedIndex = My.Settings.TitleArtistOrder
        chkID3Tag.Checked = My.Settings.TryID3
        chkCartChunk.Checked = My.Settings.TryCARTChunk
        txtExcel.Text = My.Settings.RMExcelFile
        PlaylistPath.Text = My.Settings.PlaylistPath
        StartTimeStart.Text = My.Settings.StartTimeS
        StartTimeLength.Text = My.Settings.StartTimeL
        CartStart.Text = My.Settings.CartS
        CartLength.Text = My.Settings.CartL
        TitleStart.Text = My.Settings.DescriptionS
        TitleLength.Text = My.Settings.DescriptionL
        ArtistStart.Text = My.Settings.ArtistS
        ArtistLength.Text = My.Settings.ArtistL
        DirectiveStart.Text = My.Settings.DirectiveS
        DirectiveLength.Text = My.Settings.DirectiveL
        UseArtist.Checked = My.Settings.UseArtist
        UseTitle.Checked = My.Settings.UseDescription
        UseDirective.Checked = My.Settings.UseDirective
        ' Clearing first keeps the list from doubling if LoadSettings is ever called again on the
        ' same form instance.
        ListBoxFolders.Items.Clear()
        ' Split keeps empty pieces, which come from an empty setting or from leading, trailing or
        ' doubled pipes, so the length test drops them. For example "C:\A||C:\B" splits into three
        ' pieces and adds two folders.
        For Each item As String In My.Settings.SyncFolderList.Split("|"c)
            If Not item.Length = 0 Then ListBoxFolders.Items.Add(item)
        Next
        CheckBoxPurge.Checked = My.Settings.PurgeAudits
        DaysToKeep.Value = My.Settings.PurgeKeepDays
        UtilityMinutes.Value = My.Settings.UtilityMinutes
        chkAPTV.Checked = My.Settings.IsTVDb
        chkInsertExact.Checked = My.Settings.ShouldInsertExactTimeMarker
    End Sub

    ''' <summary>
    ''' Does nothing and keeps the form open when the cart number box is empty; no setting is
    ''' changed before that check. Numeric content is already enforced by the TextChanged handler.
    ''' All assignments go to the in-memory settings, and only the Save call near the end persists
    ''' them.
    ''' </summary>
    Private Sub SaveSettings()
        If txtCartNumber.Text.Length = 0 Then
            MsgBox("You must enter a cart number (numeric value")
            Exit Sub
        End If
        My.Settings.importDirectory = txtImportDirectory.Text
        My.Settings.audioDirectory = txtAudioDirectory.Text
        My.Settings.audioDBStart = txtStart.Text
        My.Settings.audioDBOutro = txtOutro.Text
        My.Settings.mySQLDatabase = txtDatabase.Text
        My.Settings.mySQLHost = txtHostname.Text
        My.Settings.mySQLPort = txtPortNumber.Text
        My.Settings.mySQLUsername = txtUsername.Text
        My.Settings.mySQLPassword = txtPassword.Text
        My.Settings.audioCategory = txtCategory.Text
        My.Settings.audioSubCategory = txtSubCategory.Text
        My.Settings.audioCartNumber = txtCartNumber.Text
        My.Settings.useFileNameForCart = chkUseFilename.Checked
        My.Settings.audioTryToDetect = chkDetectMarkers.Checked
        My.Settings.audioOverwrite = chkOverwrite.Checked
        My.Settings.audioRefreshMetaDataOnOverwrite = chkRefreshMeta.Checked
        My.Settings.audioRefreshMarkersOnOverwrite = chkRefreshMarkers.Checked
        My.Settings.DeleteUnknownFileTypes = CheckDeleteUnknowns.Checked
        My.Settings.RMExcelFile = txtExcel.Text
        My.Settings.MSSQLServer = txtMSSQL_host.Text
        My.Settings.MSSQLDatabase = txtMSSQL_database.Text
        My.Settings.MSSQLTrusted = chkMSSQL_trusted.Checked
        My.Settings.MSSQLUsername = txtMSSQL_username.Text
        My.Settings.MSSQLPassword = txtMSSQL_password.Text
        My.Settings.accessDatabasePath = txtAccessDatabasePath.Text
        My.Settings.DatabaseType = comboDatabaseType.SelectedIndex
        My.Settings.Converter_Active = chkConvertAudio.Checked
        My.Settings.Converter_OutputType = comboFormat.SelectedIndex
        My.Settings.Converter_Bitrate = BitrateText.Text
        My.Settings.Converter_SampleRate = TextFrequency.Text
        My.Settings.Converter_NormalizeLevel = NormalizeDB.Text
        ' Any state other than mono checked, including neither button checked, is stored as
        ' stereo.
        If RadioMono.Checked = True Then
            My.Settings.Converter_Channels = 1
        Else
            My.Settings.Converter_Channels = 2
        End If
        My.Settings.TMCent_DBPath = txtTMDbPath.Text
        My.Settings.TitleArtistOrder = comboFilenameOrder.SelectedIndex
        My.Settings.TryID3 = chkID3Tag.Checked
        My.Settings.TryCARTChunk = chkCartChunk.Checked
        My.Settings.PlaylistPath = PlaylistPath.Text
        My.Settings.StartTimeS = StartTimeStart.Text
        My.Settings.StartTimeL = StartTimeLength.Text
        My.Settings.CartS = CartStart.Text
        My.Settings.CartL = CartLength.Text
        My.Settings.DescriptionS = TitleStart.Text
        My.Settings.DescriptionL = TitleLength.Text
        My.Settings.ArtistS = ArtistStart.Text
        My.Settings.ArtistL = ArtistLength.Text
        My.Settings.DirectiveS = DirectiveStart.Text
        My.Settings.DirectiveL = DirectiveLength.Text
        My.Settings.UseArtist = UseArtist.Checked
        My.Settings.UseDescription = UseTitle.Checked
        My.Settings.UseDirective = UseDirective.Checked

        ' Rebuilds the pipe-joined string that LoadSettings splits. Windows paths cannot contain
        ' '|', so the format round-trips. For example, two entries become "C:\A|C:\B", and an
        ' empty list becomes an empty string.
        Dim collection As New ArrayList()
        For Each item As String In ListBoxFolders.Items
            collection.Add(item)
        Next
        My.Settings.SyncFolderList = String.Join("|", collection.ToArray())
        My.Settings.PurgeAudits = CheckBoxPurge.Checked
        My.Settings.PurgeKeepDays = DaysToKeep.Value
        My.Settings.UtilityMinutes = UtilityMinutes.Value
        My.Settings.IsTVDb = chkAPTV.Checked
        My.Settings.ShouldInsertExactTimeMarker = chkInsertExact.Checked
        ' Persists the settings to their store; the form closes only after saving.
        My.Settings.Save()
        Me.Close()
    End Sub


    ''' <summary>
    ''' Filling the controls here, before the form is shown, means TextChanged validation on the
    ''' cart number runs once on the stored value.
    ''' </summary>
    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadSettings()
    End Sub

    ''' <summary>
    ''' The dialog is seeded from the saved setting, not from the text box, so a folder picked
    ''' earlier but not yet saved is not the starting point.
    ''' </summary>
    Private Sub btnBrowseImportFolder_Click(sender As Object, e As EventArgs) Handles btnBrowseImportFolder.Click
        FolderBrowserDialog1.Description = "Select import folder"
        If My.Settings.importDirectory.Length > 0 Then
            FolderBrowserDialog1.SelectedPath = My.Settings.importDirectory
        End If
        ' The shared dialog keeps the seeded or previously chosen path, so only OK copies it.
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso FolderBrowserDialog1.SelectedPath.Length > 0 Then
            txtImportDirectory.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnBrowseAudioFolder_Click(sender As Object, e As EventArgs) Handles btnBrowseAudioFolder.Click
        FolderBrowserDialog1.Description = "Select audio folder"
        ' Len returns 0 for Nothing, so an unset setting skips seeding instead of throwing.
        If Len(My.Settings.audioDirectory) > 0 Then
            FolderBrowserDialog1.SelectedPath = My.Settings.audioDirectory
        End If
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso FolderBrowserDialog1.SelectedPath.Length > 0 Then
            txtAudioDirectory.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Fires on every change, including typing and the assignment in LoadSettings. IsNumeric is
    ''' False for an empty string, so clearing the box also resets it to "0". Writing "0" raises
    ''' this event again, but "0" passes, so it does not loop.
    ''' </summary>
    Private Sub txtCartNumber_TextChanged(sender As Object, e As EventArgs) Handles txtCartNumber.TextChanged
        If Not IsNumeric(txtCartNumber.Text) Then
            MsgBox("Cart number MUST be numeric!")
            txtCartNumber.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Seeds the dialog from the SyncFolder1 setting, not from the list entries. Duplicate
    ''' detection compares the exact path string, so the same folder in different letter case is
    ''' treated as a new entry.
    ''' </summary>
    Private Sub btnSyncFolder1_Click(sender As Object, e As EventArgs) Handles btnSyncFolder1.Click
        FolderBrowserDialog1.Description = "Select audio folder"
        If My.Settings.SyncFolder1.Length > 0 Then
            FolderBrowserDialog1.SelectedPath = My.Settings.SyncFolder1
        End If
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso FolderBrowserDialog1.SelectedPath.Length > 0 Then
            If Not ListBoxFolders.Items.Contains(FolderBrowserDialog1.SelectedPath) Then
                ListBoxFolders.Items.Add(FolderBrowserDialog1.SelectedPath)
            Else
                MsgBox("This folder already exists in the list")
            End If

        End If
    End Sub

    Private Sub ButtonOpenAccess_Click(sender As Object, e As EventArgs) Handles ButtonOpenAccess.Click
        ' OpenFileDialog1 is shared with the other file buttons, so each handler sets its own
        ' Filter before showing it.
        OpenFileDialog1.Filter = "Access (*.mdb)|*.mdb|All Files(*.*)|*.*"
        OpenFileDialog1.Title = "Select Access database file"
        ' With multiselect off, FileName holds exactly the one chosen file.
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtAccessDatabasePath.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub ButtonPlaylistPath_Click(sender As Object, e As EventArgs) Handles ButtonPlaylistPath.Click
        ' Seeded from the saved playlist path, so the text box value is not the starting folder.
        FolderBrowserDialog1.Description = "Select playlisy export folder"
        If My.Settings.PlaylistPath.Length > 0 Then
            FolderBrowserDialog1.SelectedPath = My.Settings.PlaylistPath
        End If
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso FolderBrowserDialog1.SelectedPath.Length > 0 Then
            PlaylistPath.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnTMImport_Click(sender As Object, e As EventArgs) Handles btnTMImport.Click
        ' Title is not set here, so the dialog keeps whatever title an earlier button in this form
        ' gave it.
        OpenFileDialog1.Filter = "TM Database File|*.dbf"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtTMDbPath.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub btnEVLEDEXExcel_Click(sender As Object, e As EventArgs) Handles btnEVLEDEXExcel.Click
        ' Only the .xls pattern is offered, so files with other extensions are hidden unless typed
        ' by name.
        OpenFileDialog1.Filter = "Excel File|*.xls"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtExcel.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub ButtonDelete_Click(sender As Object, e As EventArgs) Handles ButtonDelete.Click
        ' Checking SelectedItem guarantees SelectedIndex is not -1 before RemoveAt. The removal
        ' only affects the list until SaveSettings rewrites the setting.
        If ListBoxFolders.SelectedItem IsNot Nothing Then
            ListBoxFolders.Items.RemoveAt(ListBoxFolders.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Shows the LicenseKey form modally. Any result other than OK, such as closing it, runs End,
    ''' which stops the whole application at once without saving settings or closing this form
    ''' normally.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim lickeysscreen As New LicenseKey
        If lickeysscreen.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            End
        End If
    End Sub
End Class

' Watches an import folder, queues the files it finds, imports them on a background thread, and
' regularly synchronises the audio folder with each folder in a pipe-separated list. Paths enter
' the shared FileImportList in two ways: from watcher Created events through ImportFile, and from
' recursive scans in LoadAlreadyExistingFilesToArray, which run at load, from the "ImportTry"
' schedule and from tmrImport. Only a scan starts RunThroughImports, which works on a copy of the
' queue and removes each path once it is handled. The flags bIsImporting and bSyncing are shared
' with the timers and schedules, which check them before starting work, and UpdateList/UpdateList2
' carry status text from any thread onto the UI thread. Load runs in a fixed order: audio library,
' database, settings, sync ID flush, schedules, watcher, first scan, then the retry timer.
Imports EventScheduler
Imports Un4seen.Bass

Public Class frmMain

#Region "Private Variables"
    Dim SyncThread As Threading.Thread
    Dim importThread As Threading.Thread
    ''' <summary>
    ''' Queue of full paths waiting to import, wrapped as synchronized so the watcher, scheduler and
    ''' import threads can each add or remove entries; a path stays queued until it imports, is
    ''' deleted as an unknown type, or is found missing from disk.
    ''' </summary>
    Dim FileImportList As ArrayList = ArrayList.Synchronized(New ArrayList)
    ''' <summary>
    ''' True only while RunThroughImports is running; tmrImport and tmrTryAgain read it to skip a
    ''' scan or a database ping during an import.
    ''' </summary>
    Dim bIsImporting As Boolean = False
    Dim bIsWatching As Boolean
    ''' <summary>
    ''' Set and cleared by DoTheSync itself; the "Interval" handler and tmrTryAgain both check it
    ''' before starting a new sync thread.
    ''' </summary>
    Dim bSyncing As Boolean = False
    ''' <summary>
    ''' Declared WithEvents so the NetworkPathAvailable/Unavailable handlers below attach; Created
    ''' and Deleted are wired with AddHandler in StartFileSystemWatcher instead.
    ''' </summary>
    Private WithEvents myfswFileWatcher As AdvancedFileSystemWatcher
    Private WithEvents _ScheduleService As IntervalSchedule
    Private WithEvents _ScheduleService2 As IntervalSchedule
    Private Logger As NLog.Logger = NLog.LogManager.GetLogger("Import Engine")
#End Region

    ''' <summary>
    ''' Numeric BASS error codes with their meanings; BASS_GetErrorDescription turns them into
    ''' display text.
    ''' </summary>
    Enum Bass_ErrorCodes
        Bass_Error_Unknown = -1
        Bass_Error_Ok = 0   '  all is OK
        Bass_Error_Mem = 1   '  memory error
        Bass_Error_Fileopen = 2   '  can Not open the file
        Bass_Error_Driver = 3   '  can't find a free/valid driver
        Bass_Error_Buflost = 4   '  The sample buffer was lost
        Bass_Error_Handle = 5   '  invalid handle
        Bass_Error_Format = 6   '  unsupported format
        Bass_Error_Position = 7   '  invalid position
        Bass_Error_Init = 8   '  BASS_Init has Not been successfully called
        Bass_Error_Start = 9   '  BASS_Start has Not been successfully called
        Bass_Error_Already = 14  '  already initialized
        Bass_Error_Nopause = 16  '  Not paused
        Bass_Error_Notaudio = 17  '  Not an audio track
        Bass_Error_Nochan = 18  '  can't get a free channel
        Bass_Error_Illtype = 19  '  an illegal type was specified
        Bass_Error_Illparam = 20  '  an illegal parameter was specified
        Bass_Error_No3D = 21  '  no 3D support
        Bass_Error_Noeax = 22  '  no EAX support
        Bass_Error_Device = 23  '  illegal device number
        Bass_Error_Noplay = 24  '  Not playing
        Bass_Error_Freq = 25  '  illegal sample rate
        Bass_Error_Notfile = 27  '  the stream is Not a file stream
        Bass_Error_Nohw = 29  '  no hardware voices available
        Bass_Error_Empty = 31  '  the MOD music has no sequence data
        Bass_Error_Nonet = 32  '  no Internet connection could be opened
        Bass_Error_Create = 33  '  couldn't create the file
        Bass_Error_Nofx = 34  '  effects are Not enabled
        Bass_Error_Playing = 35  '  the channel is playing
        Bass_Error_Notavail = 37  '  requested data is Not available
        Bass_Error_Decode = 38  '  the channel is a "decoding channel"
        Bass_Error_Dx = 39  '  a sufficient DirectX version is Not installed
        Bass_Error_Timeout = 40  '  connection timedout
        Bass_Error_Fileform = 41  '  unsupported file format
        Bass_Error_Speaker = 42  '  unavailable speaker
    End Enum

#Region "Form"

    ''' <summary>
    ''' The name strings given here must match the checks in the two OnTrigger handlers. The period
    ''' for "Interval" is UtilityMinutes * 60, so a setting of 5 gives 300, and its first run is one
    ''' minute after setup; both time windows run from the current ticks to ticks one hundred years
    ''' ahead.
    ''' </summary>
    Private Sub SetupEventScheduler()
        'load schedule
        Me._ScheduleService = New IntervalSchedule("Interval", Date.Now.AddMinutes(1), My.Settings.UtilityMinutes * 60, New TimeSpan(Now.Ticks), New TimeSpan(Now.AddYears(100).Ticks))
        ' Rescan schedule: first run ten seconds after setup, then a period of 60.
        Me._ScheduleService2 = New IntervalSchedule("ImportTry", Date.Now.AddSeconds(10), 60, New TimeSpan(Now.Ticks), New TimeSpan(Now.AddYears(100).Ticks))
        'add schedule
        Scheduler.AddSchedule(Me._ScheduleService)
        Scheduler.AddSchedule(Me._ScheduleService2)
    End Sub
    ''' <summary>
    ''' On each "Interval" trigger a low-priority sync thread starts only if no sync is flagged as
    ''' running, but the audit purge runs inline every time, whether or not a sync started.
    ''' </summary>
    Private Sub _ScheduleService_OnTrigger(ByVal scheduleName As String) Handles _ScheduleService.OnTrigger
        If scheduleName = "Interval" Then
            If bSyncing = False Then
                Logger.Debug("Starting the folder sync thread")
                SyncThread = New Threading.Thread(AddressOf DoTheSync)
                SyncThread.Priority = Threading.ThreadPriority.Lowest
                SyncThread.Start()
            End If
            If My.Settings.PurgeAudits = True Then
                UpdateList2("Purging audit records")
                ' Keeps the records from the last PurgeKeepDays days and purges the rest.
                Dim apPurger As New AuditPurge
                apPurger.DaysToKeep = My.Settings.PurgeKeepDays
                apPurger.Purge()
                apPurger = Nothing
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only queues and displays files; the scan itself decides whether a new import thread is
    ''' needed.
    ''' </summary>
    Private Sub _ScheduleService2_OnTrigger(ByVal scheduleName As String) Handles _ScheduleService2.OnTrigger
        If scheduleName = "ImportTry" Then
            UpdateList2("Checking files to import")
            LoadAlreadyExistingFilesToArray()
        End If

    End Sub

    ''' <summary>
    ''' Called from worker threads, it re-invokes itself through a ListCallback2 delegate on the UI
    ''' thread; Control.Invoke waits until the item is added. Every message is appended, repeats
    ''' included.
    ''' </summary>
    Private Sub UpdateList2(sString As String)
        If lstboxImport.InvokeRequired Then
            Dim d As New ListCallback2(AddressOf UpdateList2)
            lstboxImport.Invoke(d, New Object() {sString})
        Else
            lstboxImport.Items.Add(sString)
        End If
    End Sub
    ''' <summary>
    ''' Uses the same marshalling as UpdateList2. With DeleteFlag False a name is added only if
    ''' absent; with True the matching entry is removed. Entries are bare file names, so a.wav in
    ''' two subfolders shows as a single line, and deleting either file removes that line.
    ''' </summary>
    Private Sub UpdateList(sString As String, DeleteFlag As Boolean)
        If lstboxResults.InvokeRequired Then
            Dim d As New ListCallback1(AddressOf UpdateList)
            lstboxResults.Invoke(d, New Object() {sString, DeleteFlag})
        Else
            If DeleteFlag = False Then
                If Not lstboxResults.Items.Contains(sString) Then
                    lstboxResults.Items.Add(sString)
                End If
            Else
                lstboxResults.Items.Remove(sString)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Signatures match UpdateList and UpdateList2 so Invoke can pass the argument array straight
    ''' through.
    ''' </summary>
    Delegate Sub ListCallback1(value As String, DeleteFlag As Boolean)
    Delegate Sub ListCallback2(value As String)
#End Region

#Region "File watching functions"
    ''' <summary>
    ''' Builds a new watcher on each call, including from NetworkPathAvailable.
    ''' IncludeSubdirectories makes files in nested folders raise Created too. bIsWatching is set
    ''' only after events are enabled, so an exception before that leaves it unchanged. An empty
    ''' folder setting gets a message box and no watcher.
    ''' </summary>
    Private Sub StartFileSystemWatcher()
        Logger.Info("Starting System File Watcher")
        Logger.Info("Monitoring import directory " & My.Settings.importDirectory)
        Try
            If My.Settings.importDirectory.Length > 0 Then
                myfswFileWatcher = New AdvancedFileSystemWatcher(5000)
                AddHandler myfswFileWatcher.Created, AddressOf OnCreated
                AddHandler myfswFileWatcher.Deleted, AddressOf Ondeleted
                myfswFileWatcher.Path = My.Settings.importDirectory
                myfswFileWatcher.IncludeSubdirectories = True
                myfswFileWatcher.EnableRaisingEvents = True
                bIsWatching = True
            Else
                Logger.Info("No import directory has been set, unable to monitor directory")
                MessageBox.Show("Folder to watch is not Set", "No Folder Set", MessageBoxButtons.OK)
            End If
        Catch ex As Exception
            Logger.DebugException(ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Turns event raising off but keeps the watcher object; callers dispose it themselves when
    ''' they need to.
    ''' </summary>
    Private Sub StopFileSystemWatcher()
        Logger.Info("Stop File System Watcher")
        Try
            myfswFileWatcher.EnableRaisingEvents = False
            bIsWatching = False
        Catch ex As Exception
            Logger.DebugException(ex.Message, ex)
        End Try
    End Sub
    Public Sub OnChanged(source As Object, e As System.IO.FileSystemEventArgs)
        Logger.Trace("File changed, " & e.FullPath & ", change type " & e.ChangeType.ToString)
    End Sub
    ''' <summary>
    ''' Shows the name and queues the full path; no import thread starts here, so the file waits for
    ''' the next scan.
    ''' </summary>
    Public Sub OnCreated(source As Object, e As System.IO.FileSystemEventArgs)
        Logger.Trace("File created, " & e.FullPath)
        UpdateList(e.Name, False)
        ImportFile(e.FullPath)

    End Sub
    ''' <summary>
    ''' Only the displayed name is removed; the queued path is dropped later, when RunThroughImports
    ''' finds the file gone.
    ''' </summary>
    Public Sub Ondeleted(source As Object, e As System.IO.FileSystemEventArgs)
        Logger.Trace("File deleted, " & e.FullPath)
        UpdateList(e.Name, True)
    End Sub
    Public Sub OnRenamed(source As Object, e As System.IO.RenamedEventArgs)
        Logger.Trace("File renamed, " & e.OldFullPath & "  >  " & e.FullPath)
    End Sub
#End Region

#Region "File Synchronisation"
    ''' <summary>
    ''' SyncFolderList is split on "|", so "C:\A|D:\B" yields two folders; entries that don't exist
    ''' are skipped, and the audio directory's ID file is always deleted as well. Called at load and
    ''' again on closing.
    ''' </summary>
    Private Sub FlushSyncIDFiles()
        Logger.Info("Flush Sync ID Files")
        Dim mArray() As String = My.Settings.SyncFolderList.Split("|"c)
        For Each s As String In mArray
            If (IO.Directory.Exists(s)) Then
                Brasatec.Sync.FolderSync.DeleteIDFile(s)
            End If
        Next
        Brasatec.Sync.FolderSync.DeleteIDFile(My.Settings.audioDirectory)
    End Sub
    ''' <summary>
    ''' Runs on SyncThread and syncs audioDirectory with each existing folder in turn, one after
    ''' another. Status goes through UpdateList2 because this is not the UI thread.
    ''' </summary>
    Private Sub DoTheSync()
        Logger.Info("Do file sync")
        bSyncing = True
        Dim mArray() As String = My.Settings.SyncFolderList.Split("|"c)
        For Each s As String In mArray
            If (IO.Directory.Exists(s)) Then
                Logger.Info("Start syncing audio directory with " & s)
                UpdateList2("Starting sync of folder: " & s)
                Brasatec.Sync.FolderSync.SyncronizeFolder(My.Settings.audioDirectory, s)
                Logger.Info("Finished sync of audio folder " & s)
                UpdateList2("Finished sync of folder: " & s)
            End If
        Next
        ' Clearing the reference after the run means FormClosing finds Nothing and doesn't abort a
        ' finished sync.
        If Not SyncThread Is Nothing Then
            SyncThread = Nothing
        End If
        bSyncing = False 'set flag to false which signifies that we have finished sync
    End Sub


#End Region

#Region "Import Functions"
    ''' <summary>
    ''' Scans the import folder recursively and dedupes by full path against the queue, so paths
    ''' that are already queued, including ones that failed earlier, are neither added nor displayed
    ''' a second time.
    ''' </summary>
    Private Sub LoadAlreadyExistingFilesToArray()
        Logger.Info("LoadAlreadyExistingFilesToArray")
        Try
            For Each s As String In FileHelper.GetFilesRecursive(My.Settings.importDirectory)
                Logger.Info("File found " & s)
                If Not FileImportList.Contains(s) Then
                    FileImportList.Add(s)
                    UpdateList(IO.Path.GetFileName(s), False)
                End If
            Next

            ' A new import thread is started on each scan that leaves anything queued, including
            ' files that failed before, unless the last one is still running.
            If FileImportList.Count > 0 AndAlso (importThread Is Nothing OrElse Not importThread.IsAlive) Then
                importThread = New Threading.Thread(AddressOf RunThroughImports)
                importThread.Priority = Threading.ThreadPriority.BelowNormal
                importThread.Start()
            End If
        Catch ex As Exception
            Logger.Debug(ex.Message, ex.StackTrace, "LoadAlreadyExistingFilesToArray")
        End Try
    End Sub
    ''' <summary>
    ''' Called from the watcher's Created event.
    ''' </summary>
    Private Sub ImportFile(sFilename As String)
        Logger.Info("ImportFile " & sFilename)
        ' Like the scan, this adds only a path that is not queued yet.
        If Not FileImportList.Contains(sFilename) Then FileImportList.Add(sFilename)

    End Sub
    Private Sub RunThroughImports()
        Logger.Info("RunThroughImports")
        ' Iterating a snapshot lets the loop remove entries from FileImportList, and lets other
        ' threads add entries, without breaking the enumeration; paths added during a run wait for
        ' the next scan.
        Dim DirList As ArrayList = FileImportList.Clone
        bIsImporting = True

        Try
            For Each sFilename As String In DirList
                ' Uppercasing makes the extension tests case-insensitive, e.g. "song.mp3" gives
                ' ".MP3".
                Dim fileExtension As String = IO.Path.GetExtension(sFilename).ToUpper
                If IO.File.Exists(sFilename) Then
                    Logger.Info("Importing file " & sFilename & "   (" & fileExtension & ")")
                    UpdateList2("Importing file: " & sFilename)
                    ' Five audio extensions go to the audio importer.
                    If (fileExtension = ".WAV" Or fileExtension = ".MP3" Or fileExtension = ".WMA" Or fileExtension = ".S48" Or fileExtension = ".M4A") Then
                        Logger.Info("This is an audio file, starting the audio importer process")
                        Dim audioProcess As New Brasatec.Importers.AudioImporter
                        If audioProcess.ImportFile(sFilename) Then
                            Logger.Info(sFilename & " imported OK")
                            ' Only a successful import dequeues the path; a failed one stays
                            ' queued and is retried by the next run a scan starts.
                            FileImportList.Remove(sFilename)
                        Else
                            Logger.Info("File import failed")

                        End If
                    ElseIf (fileExtension = ".LOG" Or fileExtension = ".ASC") Then
                        Logger.Info("This is a playlist, starting the playlist importer")
                        UpdateList2("File is recongnised as a playlist file, starting the playlist importer")
                        Dim playlistProcess As New Brasatec.Importers.PlaylistImporter
                        If playlistProcess.importPlaylistFile(sFilename) Then
                            Logger.Info(sFilename & " imported OK")
                            FileImportList.Remove(sFilename)
                        Else
                            Logger.Info("File import failed")
                        End If
                    Else
                        ' An unknown type is dequeued and deleted only when DeleteUnknownFileTypes
                        ' is on; otherwise it stays queued and is visited on every run. Because
                        ' Remove comes before Delete, a failed delete still dequeues the path, and
                        ' the next scan re-adds the file.
                        Try
                            If My.Settings.DeleteUnknownFileTypes = True Then
                                Logger.Info("This is an unrecognised file, deleting file")
                                UpdateList2("File is an unknown type, deleting it")
                                FileImportList.Remove(sFilename)
                                IO.File.Delete(sFilename)
                            End If
                        Catch ex As Exception
                            Logger.DebugException(ex.Message, ex)
                        End Try
                    End If
                Else
                    ' A queued path whose file is gone, for example after the Deleted event, is
                    ' dropped here.
                    FileImportList.Remove(sFilename)
                End If

            Next
        Catch ex As Exception
            Logger.DebugException(ex.Message, ex)
        End Try
        ' The count includes failed imports and paths queued during this run.
        Logger.Info("There are " & FileImportList.Count & " file(s) left to import")
        UpdateList2("There are " & FileImportList.Count & " file(s) left to import")

        ' Reached after the outer catch too, so an exception doesn't leave the flag stuck at True.
        bIsImporting = False
    End Sub
#End Region

#Region "Form Loading"
    ''' <summary>
    ''' Prompts for a folder only when the setting is empty and saves only a non-empty choice, so
    ''' cancelling leaves it empty. The path label is set only if the directory exists.
    ''' </summary>
    Private Sub loadSettings()
        Logger.Info("loadSettings")
        If My.Settings.importDirectory.Length = 0 Then
            'prompt to choose an import folder
            FolderBrowserDialog1.Description = "Select import folder"
            FolderBrowserDialog1.ShowDialog()
            If FolderBrowserDialog1.SelectedPath.Length > 0 Then
                My.Settings.importDirectory = FolderBrowserDialog1.SelectedPath
                My.Settings.Save()
            End If
        End If

        If IO.Directory.Exists(My.Settings.importDirectory) Then
            lblPath.Text = My.Settings.importDirectory
        Else
            Logger.Info("Import directory does not exist")
            UpdateList2("Import directory does not exist")
        End If
    End Sub
    ''' <summary>
    ''' Shutdown order: stop and dispose the watcher, abort a sync still referenced, delete sync ID
    ''' files, disconnect the database, then free BASS.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If bIsWatching = True Then
                StopFileSystemWatcher()
                myfswFileWatcher.Dispose()
            End If
            If Not SyncThread Is Nothing Then
                Try
                    SyncThread.Abort()
                Catch ex As Exception
                End Try
            End If

            Call FlushSyncIDFiles()
            Call DatabaseInterface.dbDisconnect()
            Bass.BASS_Free()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Brasatec Import Engine - " & GetLicenseText()
        ' bass.dll must sit in the startup folder; without it the app exits before any other
        ' setup.
        If IO.File.Exists(Application.StartupPath & "\bass.dll") = False Then
            MsgBox("Could not find bass.dll, quitting application")
            Application.Exit()
            Return
        End If
        BassNet.Registration("registration@mail.example", "BASS-REGISTRATION-KEY")
        Try
            ' Initialises BASS with the configured sample rate and loads plugins from the startup
            ' folder; a failure is shown but loading carries on.
            Bass.BASS_Init(0, My.Settings.Converter_SampleRate, BASSInit.BASS_DEVICE_DEFAULT, Me.Handle)
            Bass.BASS_PluginLoadDirectory(Application.StartupPath)
        Catch ex As Exception
            MsgBox("Could not initialise the audio interface")
        End Try

        ' Settings are shown first when no import folder is set; loadSettings below prompts again
        ' with a folder dialog if it is still empty.
        If My.Settings.importDirectory.Length = 0 Then
            frmSettings.ShowDialog()
        End If


        Try
            DatabaseInterface.dbConnect()
            UpdateList2("Connected to the database")
        Catch ex As Exception
            UpdateList2("Unable to connect to database")
            UpdateList2(ex.Message)
        End Try

        Try
            loadSettings()
        Catch ex As Exception
            UpdateList2("Unable to load settings")
        End Try


        ' Schedules, watcher and the first scan come after the ID flush, and the retry timer is
        ' enabled last.
        FlushSyncIDFiles()
        SetupEventScheduler()
        StartFileSystemWatcher()
        LoadAlreadyExistingFilesToArray()
        tmrTryAgain.Enabled = True
    End Sub
#End Region

    ''' <summary>
    ''' Builds and starts a fresh watcher once the network path returns.
    ''' </summary>
    Private Sub myfswFileWatcher_NetworkPathAvailable(Message As String) Handles myfswFileWatcher.NetworkPathAvailable
        Try
            StartFileSystemWatcher()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Stops and disposes the watcher while the network path is unavailable; the Available handler
    ''' creates a new one.
    ''' </summary>
    Private Sub myfswFileWatcher_NetworkPathUnavailable(Message As String) Handles myfswFileWatcher.NetworkPathUnavailable
        Try
            StopFileSystemWatcher()
            myfswFileWatcher.Dispose()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The ping is done only for the MySQL database type. A sync is also started here
    ''' whenever none is running, in addition to the "Interval" schedule.
    ''' </summary>
    Private Sub tmrTryAgain_Tick(sender As Object, e As EventArgs) Handles tmrTryAgain.Tick
        ' The database ping is skipped while an import is running.
        If bIsImporting = False Then
            If My.Settings.DatabaseType = DBType.MySQL Then
                If DatabaseInterface._db_MySql.Ping = False Then
                    Logger.Debug("Lost connection to MySQL database (ping failed), reconnecting")
                    DatabaseInterface.dbConnect()
                End If
            End If
        End If
        If bSyncing = False Then
            SyncThread = New Threading.Thread(AddressOf DoTheSync)
            SyncThread.Priority = Threading.ThreadPriority.Lowest
            SyncThread.Start()
        End If

        ' The title is refreshed on every tick, so license text changes show without a restart.
        Me.Text = "Brasatec Import Engine - " & GetLicenseText()
    End Sub
    Private Sub btnSettings_Click(sender As Object, e As EventArgs) Handles btnSettings.Click
        Dim myNewForm = New frmSettings
        myNewForm.ShowDialog()
        ' Re-reads the import folder so the path label matches the new setting.
        loadSettings()
        Me.Text = "Brasatec Import Engine - " & GetLicenseText()

    End Sub
    ''' <summary>
    ''' ErrorCode is passed ByRef but never changed. Codes from Dx (39) to Speaker (42) have no case
    ''' of their own, so 40 returns "Unknown Error", while -1 returns the mystery-error text.
    ''' </summary>
    Public Function BASS_GetErrorDescription(ByRef ErrorCode As Integer) As String
        Select Case ErrorCode
            Case Bass_ErrorCodes.Bass_Error_Unknown : Return "Some Other Mystery Error"
            Case Bass_ErrorCodes.Bass_Error_Ok : Return "All is OK"
            Case Bass_ErrorCodes.Bass_Error_Mem : Return "Memory Error"
            Case Bass_ErrorCodes.Bass_Error_Fileopen : Return "Can't Open the File"
            Case Bass_ErrorCodes.Bass_Error_Driver : Return "Can't Find a Free Sound Driver"
            Case Bass_ErrorCodes.Bass_Error_Buflost : Return "The Sample Buffer Was Lost - Please Report This!"
            Case Bass_ErrorCodes.Bass_Error_Handle : Return "Invalid Handle"
            Case Bass_ErrorCodes.Bass_Error_Format : Return "Unsupported Format"
            Case Bass_ErrorCodes.Bass_Error_Position : Return "Invalid Playback Position"
            Case Bass_ErrorCodes.Bass_Error_Init : Return "BASS_Init Has Not Been Successfully Called"
            Case Bass_ErrorCodes.Bass_Error_Start : Return "BASS_Start Has Not Been Successfully Called"
            Case Bass_ErrorCodes.Bass_Error_Already : Return "Already Initialized"
            Case Bass_ErrorCodes.Bass_Error_Nopause : Return "Not Paused"
            Case Bass_ErrorCodes.Bass_Error_Notaudio : Return "Not An Audio Track"
            Case Bass_ErrorCodes.Bass_Error_Nochan : Return "Can't Get a Free Channel"
            Case Bass_ErrorCodes.Bass_Error_Illtype : Return "An Illegal Type Was Specified"
            Case Bass_ErrorCodes.Bass_Error_Illparam : Return "An Illegal Parameter Was Specified"
            Case Bass_ErrorCodes.Bass_Error_No3D : Return "No 3D Support"
            Case Bass_ErrorCodes.Bass_Error_Noeax : Return "No EAX Support"
            Case Bass_ErrorCodes.Bass_Error_Device : Return "Illegal Device Number"
            Case Bass_ErrorCodes.Bass_Error_Noplay : Return "Not Playing"
            Case Bass_ErrorCodes.Bass_Error_Freq : Return "Illegal Sample Rate"
            Case Bass_ErrorCodes.Bass_Error_Notfile : Return "The Stream is Not a File Stream (WAV/MP3)"
            Case Bass_ErrorCodes.Bass_Error_Nohw : Return "No Hardware Voices Available"
            Case Bass_ErrorCodes.Bass_Error_Empty : Return "The MOD music has no sequence data"
            Case Bass_ErrorCodes.Bass_Error_Nonet : Return "No Internet connection could be opened"
            Case Bass_ErrorCodes.Bass_Error_Create : Return "Couldn't create the file"
            Case Bass_ErrorCodes.Bass_Error_Nofx : Return "Effects are not enabled"
            Case Bass_ErrorCodes.Bass_Error_Playing : Return "The channel is playing"
            Case Bass_ErrorCodes.Bass_Error_Notavail : Return "The requested data is not available"
            Case Bass_ErrorCodes.Bass_Error_Decode : Return "The channel is a 'decoding channel'"
            Case Else : Return "Unknown Error"
        End Select
    End Function

    ''' <summary>
    ''' Scans only while no import is flagged; the scan also checks that the previous import thread
    ''' has finished before starting another.
    ''' </summary>
    Private Sub tmrImport_Tick(sender As Object, e As EventArgs) Handles tmrImport.Tick
        If bIsImporting = False Then
            Call LoadAlreadyExistingFilesToArray()
        End If
    End Sub

End Class

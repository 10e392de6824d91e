' Synchronises one folder into another in one direction using the Microsoft Sync Framework file
' provider. Each folder keeps a SyncConfig.ID file holding the GUID that identifies it as a
' replica. GetSyncID creates or reads that file, and DeleteIDFile removes it so that the next sync
' generates a fresh GUID for the folder. SyncronizeFolder detects changes in the master and then
' the slave before running the orchestrator. Failures in the providers or the sync are logged and
' end the run rather than being thrown.
Imports NLog

Namespace Brasatec.Sync

Module FolderSync

    Private Logger As NLog.Logger = LogManager.GetLogger("Sync")

    Private Function GetSyncID(ByVal syncFilePath As String) As Guid

        Logger.Info("GetSyncID")

        Dim sp_ID As Guid = Nothing

        ' The first sync of a folder writes a new GUID, and later calls read the first line back,
        ' so a folder keeps presenting the same replica ID. A first line that is not a GUID makes
        ' the Guid constructor throw.
        If IO.File.Exists(syncFilePath) = False Then
            sp_ID = Guid.NewGuid()
            Dim fs As IO.FileStream = IO.File.Open(syncFilePath, IO.FileMode.Create)
            Dim sw As New IO.StreamWriter(fs)
            sw.WriteLine(sp_ID.ToString())
            sw.Close()
            fs.Close()
        Else
            Dim fs As IO.FileStream = IO.File.Open(syncFilePath, IO.FileMode.Open)
            Dim str As String
            Dim sr As New IO.StreamReader(fs)
            str = sr.ReadLine()
            sr.Close()
            fs.Close()
            sp_ID = New Guid(str)
        End If

        Return sp_ID

    End Function

    Public Sub DeleteIDFile(ByVal Folder As String)

        Logger.Info("DeleteIDFile")

        If IO.File.Exists(Folder + "\SyncConfig.ID") Then
            IO.File.Delete(Folder + "\SyncConfig.ID")
        End If

    End Sub

    Public Sub SyncronizeFolder(ByVal MasterFolder As String, ByVal SlaveFolder As String)
        Logger.Info("Starting file sync")
        Logger.Info("Master = " & MasterFolder)
        Logger.Info("Slave = " & SlaveFolder)

        Dim masterGuid = GetSyncID(MasterFolder + "\SyncConfig.ID")
        Dim slaveGuid = GetSyncID(SlaveFolder + "\SyncConfig.ID")

        Dim sp_Master As Microsoft.Synchronization.Files.FileSyncProvider = Nothing
        Dim sp_slave As Microsoft.Synchronization.Files.FileSyncProvider = Nothing

        Dim fs As New Microsoft.Synchronization.Files.FileSyncScopeFilter
        ' Excluding the ID file stops each folder's own replica GUID from being copied over the
        ' other folder's.
        fs.FileNameExcludes.Add("SyncConfig.ID")

        'setup the master file provider

        Try
            sp_Master = New Microsoft.Synchronization.Files.FileSyncProvider(masterGuid, MasterFolder, fs, Microsoft.Synchronization.Files.FileSyncOptions.RecycleDeletedFiles)
            Logger.Info("Detecting changes in the master folder")
            sp_Master.DetectChanges()
        Catch ex As Exception
            Logger.Info(ex.Message)
            If sp_Master IsNot Nothing Then sp_Master.Dispose()
            Exit Sub
        End Try

        'setup the slave file provider
        Try
            ' Only the slave recycles files that are overwritten or that lose a conflict, so
            ' content replaced by the master's version can still be recovered from the Recycle
            ' Bin.
            sp_slave = New Microsoft.Synchronization.Files.FileSyncProvider(slaveGuid, SlaveFolder, fs, Microsoft.Synchronization.Files.FileSyncOptions.RecycleDeletedFiles Or Microsoft.Synchronization.Files.FileSyncOptions.RecyclePreviousFileOnUpdates Or Microsoft.Synchronization.Files.FileSyncOptions.RecycleConflictLoserFiles)
            Logger.Info("Detecting changes in the slave folder")
            sp_slave.DetectChanges()
        Catch ex As Exception
            Logger.Info(ex.Message)
            sp_Master.Dispose()
            If sp_slave IsNot Nothing Then sp_slave.Dispose()
            Exit Sub
        End Try

        Dim sync As Microsoft.Synchronization.SyncOrchestrator = New Microsoft.Synchronization.SyncOrchestrator()
        sync.LocalProvider = sp_Master
        sync.RemoteProvider = sp_slave
        ' Upload sends changes from the local provider, the master, to the remote provider, the
        ' slave, only, so edits made in the slave are not copied back.
        sync.Direction = Microsoft.Synchronization.SyncDirectionOrder.Upload

        Try
            Dim stat As Microsoft.Synchronization.SyncOperationStatistics = sync.Synchronize()
            Logger.Info("Completed")
            Logger.Info("... " & stat.DownloadChangesApplied & " files downloaded OK")
            Logger.Info("... " & stat.DownloadChangesFailed & " files downloaded FAILED")
            Logger.Info("... " & stat.UploadChangesApplied & " files uploaded OK")
            Logger.Info("... " & stat.UploadChangesFailed & " files uploaded FAILED")
        Catch ex As Exception
            Logger.Info(ex.Message)
        Finally
            sp_Master.Dispose()
            sp_Master = Nothing
            sp_slave.Dispose()
            sp_slave = Nothing
            sync = Nothing
        End Try
    End Sub

End Module
End Namespace

' Stand-in for Microsoft Sync Framework (Microsoft.Synchronization and .Files), which no registry
' serves: a one-way copy of every file of the local folder that the remote lacks or holds in
' another version, leaving out excluded names.
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.IO

Namespace Microsoft.Synchronization.Files

    <Flags>
    Public Enum FileSyncOptions
        None = 0
        RecycleDeletedFiles = 2
        RecyclePreviousFileOnUpdates = 4
        RecycleConflictLoserFiles = 8
    End Enum

    Public Class FileSyncScopeFilter
        Public ReadOnly Property FileNameExcludes As New Collection(Of String)
    End Class

    Public Class FileSyncProvider
        Implements IDisposable

        Private ReadOnly _Folder As String
        Private ReadOnly _Filter As FileSyncScopeFilter
        ''' <summary>Relative path of each file in scope, found by DetectChanges.</summary>
        Friend Files As New List(Of String)

        ''' <summary>
        ''' replicaId and options are ignored: Sync Framework keys its metadata by the replica ID
        ''' and honours the recycle options, while this stub keeps no metadata and recycles nothing.
        ''' </summary>
        Public Sub New(ByVal replicaId As Guid, ByVal rootDirectoryPath As String, ByVal scopeFilter As FileSyncScopeFilter, ByVal options As FileSyncOptions)
            _Folder = Path.GetFullPath(rootDirectoryPath)
            _Filter = scopeFilter
        End Sub

        Friend ReadOnly Property Folder As String
            Get
                Return _Folder
            End Get
        End Property

        Friend Function IsExcluded(ByVal relativePath As String) As Boolean
            Dim name As String = Path.GetFileName(relativePath)
            For Each exclude As String In _Filter.FileNameExcludes
                ' Names match here only whole and ignoring case, while Sync Framework's
                ' FileNameExcludes also takes wildcards such as *.tmp.
                If String.Equals(exclude, name, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        ''' <summary>Throws when the folder cannot be read.</summary>
        Public Sub DetectChanges()
            Files.Clear()
            For Each f As String In Directory.GetFiles(_Folder, "*", SearchOption.AllDirectories)
                Dim relativePath As String = f.Substring(_Folder.Length).TrimStart(Path.DirectorySeparatorChar)
                If Not IsExcluded(relativePath) Then Files.Add(relativePath)
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Files.Clear()
        End Sub
    End Class

End Namespace

Namespace Microsoft.Synchronization

    Public Enum SyncDirectionOrder
        Upload
    End Enum

    Public Class SyncOperationStatistics
        Public Property UploadChangesApplied As Integer
        Public Property UploadChangesFailed As Integer
        Public Property DownloadChangesApplied As Integer
        Public Property DownloadChangesFailed As Integer
    End Class

    Public Class SyncOrchestrator
        Public Property LocalProvider As Files.FileSyncProvider
        Public Property RemoteProvider As Files.FileSyncProvider
        Public Property Direction As SyncDirectionOrder

        ''' <summary>
        ''' Upload copies from the local to the remote folder; a file counts as another version when
        ''' its size or last write time differ.
        ''' </summary>
        Public Function Synchronize() As SyncOperationStatistics
            Dim stats As New SyncOperationStatistics
            ' Files deleted locally are never removed from the remote folder here, unlike Sync
            ' Framework, which uploads deletions.
            For Each relativePath As String In LocalProvider.Files
                If RemoteProvider.IsExcluded(relativePath) Then Continue For
                Dim source As New FileInfo(Path.Combine(LocalProvider.Folder, relativePath))
                Dim target As New FileInfo(Path.Combine(RemoteProvider.Folder, relativePath))
                If target.Exists AndAlso target.Length = source.Length AndAlso target.LastWriteTimeUtc = source.LastWriteTimeUtc Then Continue For
                Try
                    Directory.CreateDirectory(target.DirectoryName)
                    source.CopyTo(target.FullName, True)
                    File.SetLastWriteTimeUtc(target.FullName, source.LastWriteTimeUtc)
                    stats.UploadChangesApplied += 1
                Catch ex As IOException
                    stats.UploadChangesFailed += 1
                Catch ex As UnauthorizedAccessException
                    stats.UploadChangesFailed += 1
                End Try
            Next
            Return stats
        End Function
    End Class

End Namespace

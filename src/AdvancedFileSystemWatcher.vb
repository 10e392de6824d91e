''' <summary>
''' A FileSystemWatcher that checks every Interval ms whether its Path can be reached, and raises
''' NetworkPathUnavailable or NetworkPathAvailable when that changes. The check goes on after
''' Dispose until the path is back, so that the owner can start a new watcher then.
''' </summary>
Public Class AdvancedFileSystemWatcher
    Inherits IO.FileSystemWatcher

    Public Event NetworkPathUnavailable(ByVal Message As String)
    Public Event NetworkPathAvailable(ByVal Message As String)

    Private ReadOnly tmrCheck As Threading.Timer
    Private bPathAvailable As Boolean = True
    Private bDisposed As Boolean = False

    Public Sub New(ByVal Interval As Integer)
        tmrCheck = New Threading.Timer(AddressOf CheckPath, Nothing, Interval, Interval)
    End Sub

    Private Sub CheckPath(ByVal state As Object)
        If Path.Length = 0 Then Exit Sub
        Dim bNow As Boolean = IO.Directory.Exists(Path)
        If bNow = bPathAvailable Then Exit Sub
        bPathAvailable = bNow
        If bNow Then
            If bDisposed Then tmrCheck.Dispose()
            RaiseEvent NetworkPathAvailable("Path " & Path & " is available")
        Else
            RaiseEvent NetworkPathUnavailable("Path " & Path & " is unavailable")
        End If
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        bDisposed = True
        MyBase.Dispose(disposing)
    End Sub

End Class

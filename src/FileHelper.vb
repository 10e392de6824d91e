Imports System.Collections.Generic
Imports System.IO

Public Class FileHelper

    ''' <summary>
    ''' A file that does not exist is reported as not in use.
    ''' </summary>
    Public Shared Function FileInUse(ByVal sFile As String) As Boolean
        If File.Exists(sFile) Then
            Try
                Dim F As Integer = FreeFile()
                ' Asking for an exclusive read-write lock fails if any other handle has the file
                ' open, and that failure is the in-use signal.
                FileOpen(F, sFile, OpenMode.Binary, OpenAccess.ReadWrite, _
                OpenShare.LockReadWrite)
                FileClose(F)
                Return False
            Catch
                Return True
            End Try
        Else
            Return False
        End If
    End Function

    Public Shared Function FolderFromFileName(ByVal FileFullPath As String) As String
        ' The result keeps the trailing backslash. With no backslash it is empty.
        Dim i As Integer = FileFullPath.LastIndexOfAny("\".ToCharArray)
        i = i + 1
        Return FileFullPath.Substring(0, i)
    End Function


    Public Shared Function FileFromFileName(ByVal FileFullPath As String) As String
        Dim i As Integer = FileFullPath.LastIndexOf("\")
        i = i + 1
        Return FileFullPath.Substring(i)
    End Function

    Public Shared Function ExtensionFromFileName(ByVal FileFullPath As String) As String
        ' With no dot the whole input is returned.
        Dim i As Integer = FileFullPath.LastIndexOf(".")
        i = i + 1
        Return FileFullPath.Substring(i)
    End Function

    Public Shared Function FileWithoutExtension(ByVal FileFullPath As String) As String
        Dim i As Integer = FileFullPath.LastIndexOfAny(".".ToCharArray)
        ' With no dot in the file name the whole input is returned.
        If i <= FileFullPath.LastIndexOf("\") Then Return FileFullPath
        Return FileFullPath.Substring(0, i)
    End Function

    ''' <summary>
    ''' Walks folders with an explicit stack rather than recursion, so results come back depth-first
    ''' and unsorted.
    ''' </summary>
    Public Shared Function GetFilesRecursive(ByVal initial As String) As List(Of String)
        ' This list stores the results.
        Dim result As New List(Of String)

        ' This stack stores the directories to process.
        Dim stack As New Stack(Of String)

        Dim token As String

        ' Add the initial directory
        stack.Push(initial)

        ' Continue processing for each stacked directory
        Do While (stack.Count > 0)
            ' Get top directory string
            Dim dir As String = stack.Pop
            ' If a folder cannot be read, none of its subfolders are visited either.
            Try
                ' Add all immediate file paths
                result.AddRange(Directory.GetFiles(dir, "*.*"))

                ' Loop through all subdirectories and add them to the stack.
                For Each token In Directory.GetDirectories(dir)
                    stack.Push(token)
                Next
            Catch e As Exception
                ' skip folders that cannot be accessed
            End Try
        Loop

        ' Return the list
        Return result
    End Function

End Class

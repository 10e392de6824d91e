Imports ImportEnginev4.Brasatec.Sync

''' <summary>
''' Each test first calls TestEnv.Reset, which creates new temp folders, so the "sync1" slave under
''' Root starts empty every time.
''' </summary>
Public Class SyncTests

    <Fact>
    Public Sub AudioFolderIsMirroredAndChangesFollow()
        TestEnv.Reset()
        Dim slave As String = Path.Combine(Root, "sync1")
        Directory.CreateDirectory(slave)
        Directory.CreateDirectory(Path.Combine(AudioDir, "sub"))
        File.WriteAllText(Path.Combine(AudioDir, "1000.WAV"), "first")
        ' The nested subfolder checks that the sync descends into subdirectories, not only the top
        ' level.
        File.WriteAllText(Path.Combine(AudioDir, "sub", "1001.MP3"), "second")
        FolderSync.SyncronizeFolder(AudioDir, slave)
        Assert.Equal("first", File.ReadAllText(Path.Combine(slave, "1000.WAV")))
        Assert.Equal("second", File.ReadAllText(Path.Combine(slave, "sub", "1001.MP3")))
        ' New content under the same name makes the second sync overwrite a copy that already
        ' exists in the slave.
        File.WriteAllText(Path.Combine(AudioDir, "1000.WAV"), "changed")
        FolderSync.SyncronizeFolder(AudioDir, slave)
        Assert.Equal("changed", File.ReadAllText(Path.Combine(slave, "1000.WAV")))
    End Sub

    <Fact>
    Public Sub IdFilesStayOwnAndNothingFlowsBack()
        TestEnv.Reset()
        Dim slave As String = Path.Combine(Root, "sync1")
        Directory.CreateDirectory(slave)
        ' This file exists only in the slave, so the assertion below shows that sync runs one way.
        File.WriteAllText(Path.Combine(slave, "only-here.WAV"), "slave")
        File.WriteAllText(Path.Combine(AudioDir, "1000.WAV"), "master")
        FolderSync.SyncronizeFolder(AudioDir, slave)
        ' ReadAllText throws if the file is missing, so this requires a SyncConfig.ID in both
        ' folders, and the two must hold different contents.
        Assert.NotEqual(File.ReadAllText(Path.Combine(AudioDir, "SyncConfig.ID")), File.ReadAllText(Path.Combine(slave, "SyncConfig.ID")))
        Assert.False(File.Exists(Path.Combine(AudioDir, "only-here.WAV")))
        Assert.True(File.Exists(Path.Combine(slave, "1000.WAV")))
    End Sub

End Class

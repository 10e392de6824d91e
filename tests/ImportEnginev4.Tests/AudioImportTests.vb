''' <summary>
''' Exercises the audio import end to end: each case calls TestEnv.Reset, sets My.Settings switches,
''' writes a generated WAV (or an MP3 made from one with lame) into ImportDir, calls Import and then
''' checks the audio row read with Cart and the files in ImportDir and AudioDir. Import gives True
''' when the file was stored and a row written, and False when the source stays or an existing row
''' is kept. After Reset the counter My.Settings.audioCartNumber reads 1000, so the first
''' counter-numbered cart is "1000".
''' </summary>
Public Class AudioImportTests

    <Fact>
    Public Sub CartChunkWavBecomesCutIdCart()
        TestEnv.Reset()
        My.Settings.TryCARTChunk = True
        Dim file As String = Path.Combine(ImportDir, "anything.wav")
        ' Two AUDs timers: the higher-numbered one wins. SEC1 is kept as a position in the file.
        MakeWav(file, 3, 0.5, 2.5, cart:=CartChunk("777123", "Cart Artist", "Cart Title", "AUDs", 4410, "SEC1", 110250, "INT", 44100, "AUDs", 22050))
        Assert.True(Import(file))
        ' A successful import moves the source out of ImportDir.
        Assert.False(IO.File.Exists(file))
        ' The stored file is named after the cart number from the chunk, not after the source
        ' name, with an upper-case extension.
        Assert.True(IO.File.Exists(Path.Combine(AudioDir, "777123.WAV")))
        Dim r As DataRow = Cart("777123")
        Assert.Equal("Cart Title", r("Description"))
        Assert.Equal("Cart Artist", r("Artist"))
        ' The expected markers are the chunk's sample positions at 44100 samples a second: the
        ' second AUDs timer, 22050, gives 500 ms, INT 44100 gives 1000 ms and SEC1 110250 gives
        ' 2500 ms.
        Assert.Equal(500, r("marker_Start"))
        Assert.Equal(1000, r("marker_Intro"))
        Assert.Equal(2500, r("marker_Outro"))
        ' The displayed duration runs from start to outro, 2500 − 500 = 2000 ms, shown as "00:02".
        Assert.Equal("00:02", r("Display_Duration"))
        Assert.Equal("777123.WAV", r("Audio_FileName"))
        ' pkArtistID must be the key of the artists row holding the chunk's artist.
        Assert.Equal(Row("SELECT artistID FROM artists WHERE Artist = 'Cart Artist'")("artistID"), r("pkArtistID"))
    End Sub

    <Fact>
    Public Sub Mp3TagsAndCounterGiveTheCart()
        TestEnv.Reset()
        My.Settings.TryID3 = True
        Dim wav As String = Path.Combine(Root, "tone.wav")
        Dim mp3 As String = Path.Combine(ImportDir, "Wrong Artist - Wrong Title.mp3")
        MakeWav(wav, 2, 0, 2)
        ' The file name carries a wrong artist and title, so the expected values can only come
        ' from the ID3 tags that lame writes.
        Process.Start("lame", String.Format("--quiet --ta ""Tag Artist"" --tt ""Tag Title"" ""{0}"" ""{1}""", wav, mp3)).WaitForExit()
        Assert.True(Import(mp3))
        Dim r As DataRow = Cart("1000")
        Assert.Equal("Tag Title", r("Description"))
        Assert.Equal("Tag Artist", r("Artist"))
        Assert.True(IO.File.Exists(Path.Combine(AudioDir, "1000.MP3")))
        ' Taking cart 1000 from the counter leaves it one higher.
        Assert.Equal(1001, My.Settings.audioCartNumber)
    End Sub

    <Theory>
    <InlineData(0, "The Band", "Good Song")>
    <InlineData(1, "Good Song", "The Band")>
    Public Sub FileNameGivesArtistAndTitleInTheSetOrder(ByVal order As Integer, ByVal artist As String, ByVal title As String)
        TestEnv.Reset()
        ' Order 0 reads "The Band - Good Song" as artist then title; order 1 reads it the other
        ' way round.
        My.Settings.TitleArtistOrder = order
        Dim file As String = Path.Combine(ImportDir, "The Band - Good Song.wav")
        MakeWav(file, 1, 0, 1)
        Assert.True(Import(file))
        Assert.Equal(artist, Cart("1000")("Artist"))
        Assert.Equal(title, Cart("1000")("Description"))
    End Sub

    <Fact>
    Public Sub ShortNumericFileNameIsTheCartAndOverwriteFollowsTheSetting()
        TestEnv.Reset()
        My.Settings.useFileNameForCart = True
        Dim file As String = Path.Combine(ImportDir, "0042.wav")
        MakeWav(file, 1, 0, 1)
        Assert.True(Import(file))
        Assert.Equal("0042", Cart("0042")("Description"))
        ' The cart came from the file name, so the counter is not used.
        Assert.Equal(1000, My.Settings.audioCartNumber)
        ' A name longer than cartNumberLength takes the counter.
        file = Path.Combine(ImportDir, "1234567.wav")
        MakeWav(file, 1, 0, 1)
        Assert.True(Import(file))
        Assert.NotNull(Cart("1000"))
        ' An existing cart keeps its row unless audioRefreshMetaDataOnOverwrite is set.
        file = Path.Combine(ImportDir, "0042.wav")
        Sql("UPDATE audio SET Description = 'Old' WHERE Cart_Number = '0042'")
        ' The first import moved the file away, so it is written again for the second import of
        ' the same name.
        MakeWav(file, 1, 0, 1)
        ' Cart 0042 exists and refresh is off, so the import gives False and the row keeps the
        ' description set above.
        Assert.False(Import(file))
        Assert.Equal("Old", Cart("0042")("Description"))
        My.Settings.audioRefreshMetaDataOnOverwrite = True
        MakeWav(file, 1, 0, 1)
        Assert.True(Import(file))
        Assert.Equal("0042", Cart("0042")("Description"))
    End Sub

    <Fact>
    Public Sub FailedMoveEndsTheImportWithoutACart()
        TestEnv.Reset()
        ' The audio folder does not exist, so moving the file there fails.
        My.Settings.audioDirectory = Path.Combine(Root, "missing")
        Dim file As String = Path.Combine(ImportDir, "song.wav")
        MakeWav(file, 1, 0, 1)
        Assert.False(Import(file))
        ' A failed move leaves the source in ImportDir and writes no row.
        Assert.True(IO.File.Exists(file))
        Assert.Null(Cart("1000"))
    End Sub

    <Fact>
    Public Sub DetectedMarkersFollowTheDbThresholds()
        TestEnv.Reset()
        My.Settings.audioTryToDetect = True
        My.Settings.audioDBStart = -20
        My.Settings.audioDBOutro = -40
        ' Loud (-6 dB) from 1 s to 3 s, quiet (-26 dB) elsewhere, silent never.
        Dim file As String = Path.Combine(ImportDir, "levels.wav")
        MakeWav(file, 4, 1, 3, quiet:=0.05)
        Assert.True(Import(file))
        ' Start is placed where the level first rises over -20 dB, at 1 s.
        Assert.Equal(1000, Cart("1000")("marker_Start"))
        ' The quiet -26 dB part stays above the -40 dB outro level, so the outro falls at the end
        ' of the 4 s file.
        Assert.Equal(4000, Cart("1000")("marker_Outro"))
        ' 4000 − 1000 = 3000 ms, shown as "00:03".
        Assert.Equal("00:03", Cart("1000")("Display_Duration"))
    End Sub

End Class

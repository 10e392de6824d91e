Imports System.Xml.Linq
Imports ImportEnginev4.Brasatec.Importers

Public Class PlaylistTests

    ' Fixed-width log: time 0-7, directive 9, cart 11-16, artist 18-29, description 30-49.
    Private Shared Sub SetLayout()
        Dim s = My.Settings
        s.StartTimeS = 0 : s.StartTimeL = 8
        s.DirectiveS = 9 : s.DirectiveL = 1
        s.CartS = 11 : s.CartL = 6
        s.ArtistS = 18 : s.ArtistL = 12
        s.DescriptionS = 30 : s.DescriptionL = 20
    End Sub

    ''' <summary>
    ''' xUnit makes a new instance for each test, so one importer serves all imports of a single
    ''' test.
    ''' </summary>
    Private ReadOnly Importer As New PlaylistImporter

    ''' <summary>
    ''' Writes the lines as day.log, imports it, checks that the log was removed and returns the
    ''' Event elements of day.xml in PlaylistDir.
    ''' </summary>
    Private Function ImportLog(ByVal ParamArray lines As String()) As List(Of XElement)
        Dim file As String = Path.Combine(ImportDir, "day.log")
        IO.File.WriteAllLines(file, lines)
        Assert.True(Importer.importPlaylistFile(file))
        Assert.False(IO.File.Exists(file))
        Return XDocument.Load(Path.Combine(PlaylistDir, "day.xml")).Root.Elements("Event").ToList()
    End Function

    <Fact>
    Public Sub LogBecomesXmlPlaylistWithCartsFromTheDatabase()
        TestEnv.Reset()
        SetLayout()
        My.Settings.UseDirective = True
        My.Settings.ShouldInsertExactTimeMarker = True
        Sql("INSERT INTO audio (Cart_Number, Description, Artist, marker_Start, marker_Outro) VALUES ('001000', 'Db Title', 'Db Artist', 2500, 182500)")
        ' The first line has a blank directive column, so it is audio; the others carry the
        ' directives T, +, ~, | and E.
        Dim events = ImportLog("09:58:00   001000",
                               "10:02:00 T",
                               "10:03:00 +",
                               "10:04:00 ~",
                               "10:05:00 |",
                               "11:00:00 E")
        ' With ShouldInsertExactTimeMarker an exact time marker opens each hour that the log
        ' reaches, 09:00 before the 09:58 line and 10:00 before the 10:02 line, and the 11:00 line
        ' yields two.
        Assert.Equal({"Exact Time Marker", "Audio", "Exact Time Marker", "Log Text", "Command Cut", "Timed Command Cut", "Time Marker", "Exact Time Marker", "Exact Time Marker"},
                     events.Select(Function(e) e.Element("EventType").Value).ToArray())
        ' Status 6 marks exactly the four exact time markers, and their start times are whole
        ' hours.
        Assert.Equal({"09:00:00", "10:00:00", "11:00:00", "11:00:00"},
                     events.Where(Function(e) e.Element("Status").Value = "6").Select(Function(e) e.Element("EventStartTime").Value).ToArray())
        Dim audio As XElement = events(1)
        Assert.Equal("001000", audio.Element("AudioCartNumber").Value)
        Assert.Equal("Db Title", audio.Element("Description").Value)
        Assert.Equal("Db Artist", audio.Element("Artist").Value)
        ' Air time is outro minus start in seconds: (182500 − 2500) / 1000 = 180.
        Assert.Equal(180.0, CDbl(audio.Element("EventAirTime").Value))
        ' The start offset is marker_Start in seconds, 2500 ms giving 2.5.
        Assert.Equal(2.5, CDbl(audio.Element("EventStartOffset").Value))
    End Sub

    <Fact>
    Public Sub LogFieldsWinWhenTheirSwitchesAreOnAndDirectivesAreOff()
        TestEnv.Reset()
        SetLayout()
        My.Settings.UseArtist = True
        My.Settings.UseDescription = True
        Sql("INSERT INTO audio (Cart_Number, Description, Artist, marker_Start, marker_Outro) VALUES ('001000', 'Db Title', 'Db Artist', 0, 1000)")
        ' In the fixed layout "Log Artist" fills the artist field at 18 and "Log Title" starts the
        ' description at 30.
        Dim events = ImportLog("09:58:00 + 001000 Log Artist  Log Title",
                               "10:02:00 + 001000")
        ' Without UseDirective "+" is not read, so both lines are audio, and no exact time marker is added.
        Assert.Equal({"Audio", "Audio"}, events.Select(Function(e) e.Element("EventType").Value).ToArray())
        Assert.Equal("Log Artist", events(0).Element("Artist").Value)
        Assert.Equal("Log Title", events(0).Element("Description").Value)
        ' The second line has no artist field, and with UseArtist on that empty field wins over
        ' the database artist.
        Assert.Equal("", events(1).Element("Artist").Value)
        ' Air time from the database markers: (1000 − 0) / 1000 = 1 second.
        Assert.Equal(1.0, CDbl(events(1).Element("EventAirTime").Value))
        ' The same importer again writes only the new file's events, and tells when it has finished.
        Dim finished As String = Nothing
        AddHandler Importer.LogImportFinished, Sub(name) finished = name
        events = ImportLog("11:00:00 + 001000")
        ' A single event shows that the first file's events were not kept in the importer.
        Assert.Single(events)
        ' LogImportFinished gives the full path of the log that was imported.
        Assert.Equal(Path.Combine(ImportDir, "day.log"), finished)
    End Sub

End Class

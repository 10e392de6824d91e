Imports MySql.Data.MySqlClient

' Tests share My.Settings, the database connection and the import folders: run them one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Points every setting at the test database (MariaDB on 127.0.0.1, see .ci/mariadb.sh) and at new
''' folders under the temp folder.
''' </summary>
Module TestEnv
    Public Root As String
    Public ImportDir As String
    Public AudioDir As String
    Public PlaylistDir As String

    Public Sub Reset()
        Root = Path.Combine(Path.GetTempPath(), "ie4-" & Guid.NewGuid.ToString("N"))
        ImportDir = Path.Combine(Root, "import")
        AudioDir = Path.Combine(Root, "audio")
        PlaylistDir = Path.Combine(Root, "playlists")
        For Each d As String In {ImportDir, AudioDir, PlaylistDir}
            Directory.CreateDirectory(d)
        Next
        Dim s = My.Settings
        For Each p As Configuration.SettingsProperty In s.Properties
            s(p.Name) = Convert.ChangeType(p.DefaultValue, p.PropertyType)
        Next
        s.importDirectory = ImportDir
        s.audioDirectory = AudioDir
        s.PlaylistPath = PlaylistDir
        s.mySQLHost = "127.0.0.1"
        s.mySQLDatabase = "importengine"
        s.mySQLUsername = "importengine"
        s.mySQLPassword = "importengine"
        s.audioCartNumber = 1000
        DatabaseInterface.dbDisconnect()
        DatabaseInterface.dbConnect()
        For Each table As String In {"audio", "artists", "import", "audit"}
            Sql("DELETE FROM " & table)
        Next
    End Sub

    Public Sub Sql(ByVal text As String, ParamArray values As Object())
        Dim cmd As New MySqlCommand(text, DatabaseInterface._db_MySql)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>The first row that the query gives, or Nothing.</summary>
    Public Function Row(ByVal text As String, ParamArray values As Object()) As DataRow
        Dim cmd As New MySqlCommand(text, DatabaseInterface._db_MySql)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
        Dim table As New DataTable
        Call New MySqlDataAdapter(cmd).Fill(table)
        Return If(table.Rows.Count > 0, table.Rows(0), Nothing)
    End Function

    ''' <summary>Runs the UI's messages until the condition holds or the seconds have passed.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        While Date.Now < deadline
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(50)
        End While
        Return condition()
    End Function
End Module

' Runs the program's database work against MySQL, SQL Server or an Access file, whichever the
' DatabaseType setting chooses. dbConnect calls getConnectionString, which records the chosen
' backend in _DatabaseType and builds its connection string, then opens the matching shared
' connection. Every other method branches on _DatabaseType and uses that same connection, so
' dbConnect must run before any query. The lookups each send a one-parameter query to the import,
' audio or artists table and fill a DataSet. Writes go through executeSQLScript for raw text or
' executeSQLCommand for a prepared command.
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Imports System.Data.OleDb

Module DatabaseInterface

    ''' <summary>
    ''' Members take the default underlying values 0, 1 and 2 in this order; every method tests only
    ''' these three and does nothing for any other value.
    ''' </summary>
    Enum DBType
        MySQL
        MSSQL
        Access
    End Enum

    ''' <summary>
    ''' Holds one audio row's values, with Start and Mix in seconds as Double: a marker_Start of
    ''' 2500 gives Start 2.5, since Visual Basic "/" is floating-point division.
    ''' </summary>
    Structure CartData
        Public Description As String
        Public Artist As String
        Public Start As Double
        Public Mix As Double
    End Structure

    ''' <summary>
    ''' Filled from one import row; Cue, Intro and Segue are copied as stored, with none of the
    ''' division applied to CartData.
    ''' </summary>
    Structure Importdata
        Public Title As String
        Public Artist As String
        Public Cue As Long
        Public Intro As Long
        Public Segue As Long
        Public CartNumber As Integer
    End Structure

    ''' <summary>
    ''' Takes the debug output of the Access connection string and the exceptions caught by the
    ''' lookup and command methods.
    ''' </summary>
    Private Logger As NLog.Logger = NLog.LogManager.GetLogger("Database")

    Private bConnectedOK As Boolean
    ''' <summary>
    ''' Changed only inside getConnectionString, so until dbConnect runs every method takes the
    ''' MySQL branch, and afterwards the backend stays fixed until the next dbConnect even if the
    ''' setting changes.
    ''' </summary>
    Private _DatabaseType As DBType = DBType.MySQL ' set to MySQL as this is the default
    ''' <summary>
    ''' The MySQL and MSSQL connection objects exist from start-up; the Access one is made by
    ''' dbConnect, as OLE DB cannot be created where it is missing (Mono). Only the one matching
    ''' _DatabaseType is ever opened or used by the methods below.
    ''' </summary>
    Public _db_MySql As New MySqlConnection
    Public _db_MSSQL As New SqlConnection
    Public _db_Access As OleDbConnection

    ''' <summary>
    ''' Uses each provider's connection string builder, which quotes values such as passwords
    ''' containing semicolons. Reading the setting also sets _DatabaseType, so dbConnect must call
    ''' this before it tests that field.
    ''' </summary>
    Private Function getConnectionString() As String

        _DatabaseType = My.Settings.DatabaseType

        If _DatabaseType = DBType.MySQL Then
            Dim Settings As New MySqlConnectionStringBuilder

            Settings.Server = My.Settings.mySQLHost
            Settings.Port = My.Settings.mySQLPort
            Settings.Database = My.Settings.mySQLDatabase
            Settings.UserID = My.Settings.mySQLUsername
            Settings.Password = My.Settings.mySQLPassword

            Return Settings.ConnectionString
        ElseIf _DatabaseType = DBType.MSSQL Then
            ' make MSSQL connection string here
            Dim Settings As New SqlConnectionStringBuilder

            Settings.DataSource = My.Settings.MSSQLServer
            Settings.InitialCatalog = My.Settings.MSSQLDatabase
            ' With trusted set, Windows credentials are used and UserID and Password stay out of
            ' the string; otherwise both are added.
            Settings.IntegratedSecurity = My.Settings.MSSQLTrusted
            If My.Settings.MSSQLTrusted = False Then
                Settings.Password = My.Settings.MSSQLPassword
                Settings.UserID = My.Settings.MSSQLUsername
            End If

            Return Settings.ConnectionString
        ElseIf _DatabaseType = DBType.Access Then
            ' make Access connection string here
            Dim Settings As New OleDbConnectionStringBuilder

            ' The Jet 4.0 provider is available only to 32-bit processes and opens the file named
            ' in accessDatabasePath.
            Settings.Provider = "Microsoft.Jet.OLEDB.4.0"
            Settings.DataSource = My.Settings.accessDatabasePath
            ' Only the Access string is logged; it carries just the provider and the file path.
            Logger.Debug("Database connection string = " & Settings.ConnectionString)

            Return Settings.ConnectionString


        Else
            ' Reached only when the setting matches no DBType member; dbConnect then opens
            ' nothing, as it tests the same three values.
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Closes the connection for the backend chosen at the last dbConnect. Every exception is
    ''' ignored, including when Access is selected but _db_Access was never created, so it can be
    ''' called whether or not a connection was made.
    ''' </summary>
    Public Sub dbDisconnect()
        Try
            If _DatabaseType = DBType.MySQL Then
                _db_MySql.Close()
            ElseIf _DatabaseType = DBType.MSSQL Then
                _db_MSSQL.Close()
            ElseIf _DatabaseType = DBType.Access Then
                _db_Access.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only the Open state counts as connected; Closed, Connecting or Broken give False, as does a
    ''' backend outside the three, through the Boolean default. With Access selected, _db_Access
    ''' exists only after dbConnect, so a call before then raises a NullReferenceException.
    ''' </summary>
    Public Function checkIfConnected() As Boolean

        If _DatabaseType = DBType.MySQL Then
            If _db_MySql.State <> ConnectionState.Open Then
                Return False
            Else
                Return True
            End If

        ElseIf _DatabaseType = DBType.MSSQL Then
            If _db_MSSQL.State <> ConnectionState.Open Then
                Return False
            Else
                Return True
            End If

        ElseIf _DatabaseType = DBType.Access Then
            If _db_Access.State <> ConnectionState.Open Then
                Return False
            Else
                Return True
            End If
        Else
            ' neither - woops - should never fire

        End If

    End Function

    ''' <summary>
    ''' A failed open shows a message box and returns normally, leaving the connection closed;
    ''' callers learn of the failure only through checkIfConnected.
    ''' </summary>
    Public Sub dbConnect()

        Dim connectionString As String = getConnectionString()

        If _DatabaseType = DBType.MySQL Then
            ' The same MySqlConnection object is reused on each call, and ADO.NET connections
            ' refuse a new ConnectionString while open; this line is outside the Try, so
            ' dbDisconnect should run before reconnecting.
            _db_MySql.ConnectionString = connectionString

            Try
                _db_MySql.Open()
            Catch ex As Exception
                MsgBox("Unable to connect to MySQL database")
            End Try

        ElseIf _DatabaseType = DBType.MSSQL Then
            _db_MSSQL.ConnectionString = connectionString

            Try
                _db_MSSQL.Open()
            Catch ex As Exception
                MsgBox("Unable to connect to MSSQL database")
            End Try

        ElseIf _DatabaseType = DBType.Access Then
            ' Each call builds a fresh OleDbConnection from the current string and stores it in
            ' _db_Access.
            _db_Access = New OleDbConnection(connectionString)
            Try
                _db_Access.Open()
            Catch ex As Exception
                ' Only this message adds the exception text.
                MsgBox("Unable to connect to Access database" & vbNewLine & ex.Message)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Returns a filled record only when exactly one import row matches the bare file name.
    ''' Otherwise execution reaches End Function, and Visual Basic returns the default Importdata:
    ''' Nothing strings and zero numbers. There is no Try, so connection and query errors reach the
    ''' caller.
    ''' </summary>
    Public Function GetImportRecord(Filename As String) As Importdata
        Dim Data As New DataSet

        ' Drops any directory, so "C:\in\song.mp3" is looked up as "song.mp3".
        Filename = IO.Path.GetFileName(Filename)

        ' No wildcards are added, so a plain name matches as a text comparison under the
        ' database's collation, while a % or _ inside the name acts as a pattern character.
        Dim SQL As String = "SELECT * FROM import WHERE Filename LIKE @Filename"

        If _DatabaseType = DBType.MySQL Then

            Dim command As New MySqlCommand(SQL, _db_MySql)
            command.Parameters.Add(New MySqlParameter("@Filename", Filename))
            Dim SQLAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter(command)
            Dim i As Importdata
            ' Fill adds a single table to the new DataSet, so Tables(0) is this query's result.
            SQLAdapter.Fill(Data)

            ' Zero rows and two or more rows for the same name both skip the copy and give the
            ' default record.
            If Data.Tables(0).Rows.Count = 1 Then
                i.Artist = Data.Tables(0).Rows(0).Item("Artist").ToString
                i.Title = Data.Tables(0).Rows(0).Item("Title").ToString
                ' CartNo, Cue, Intro and Segue are converted implicitly, so a NULL in any of them
                ' raises InvalidCastException, while Artist and Title go through ToString, which
                ' turns a NULL into an empty string.
                i.CartNumber = Data.Tables(0).Rows(0).Item("CartNo")

                i.Cue = Data.Tables(0).Rows(0).Item("Cue")
                i.Intro = Data.Tables(0).Rows(0).Item("Intro")
                i.Segue = Data.Tables(0).Rows(0).Item("Segue")

                Return i
            Else
            End If

        ElseIf _DatabaseType = DBType.MSSQL Then

            Dim command As New System.Data.SqlClient.SqlCommand(SQL, _db_MSSQL)
            command.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Filename", Filename))
            Dim SQLAdapter As New System.Data.SqlClient.SqlDataAdapter(command)
            Dim i As Importdata
            SQLAdapter.Fill(Data)

            If Data.Tables(0).Rows.Count = 1 Then

                i.Artist = Data.Tables(0).Rows(0).Item("Artist").ToString
                i.Title = Data.Tables(0).Rows(0).Item("Title").ToString
                i.CartNumber = Data.Tables(0).Rows(0).Item("CartNo")

                i.Cue = Data.Tables(0).Rows(0).Item("Cue")
                i.Intro = Data.Tables(0).Rows(0).Item("Intro")
                i.Segue = Data.Tables(0).Rows(0).Item("Segue")

                Return i
            Else
            End If

        ElseIf _DatabaseType = DBType.Access Then

            ' OLE DB binds parameters by position rather than by name, which is enough here
            ' because the query has a single parameter.
            Dim command As New OleDbCommand(SQL, _db_Access)
            command.Parameters.Add(New OleDbParameter("@Filename", Filename))
            Dim SQLAdapter As New OleDbDataAdapter(command)
            Dim i As Importdata
            SQLAdapter.Fill(Data)

            If Data.Tables(0).Rows.Count = 1 Then
                i.Artist = Data.Tables(0).Rows(0).Item("Artist").ToString
                i.Title = Data.Tables(0).Rows(0).Item("Title").ToString
                i.CartNumber = Data.Tables(0).Rows(0).Item("CartNo")

                i.Cue = Data.Tables(0).Rows(0).Item("Cue")
                i.Intro = Data.Tables(0).Rows(0).Item("Intro")
                i.Segue = Data.Tables(0).Rows(0).Item("Segue")

                Return i
            Else
            End If

        Else
            ' ERROR
        End If

    End Function


    ''' <summary>
    ''' Follows the GetImportRecord pattern against the audio table: exactly one row with the given
    ''' Cart_Number gives filled data, and any other count gives the default CartData, with Nothing
    ''' strings and Start and Mix at 0. Errors are not caught here.
    ''' </summary>
    Public Function GetCartRecord(CartNumber As String) As CartData

        Dim Data As New DataSet


        Dim sqlCode As String
        sqlCode = "SELECT * FROM audio WHERE Cart_Number = @Cart"

        If _DatabaseType = DBType.MySQL Then
            Dim command As New MySqlCommand(sqlCode, _db_MySql)
            command.Parameters.Add(New MySqlParameter("@Cart", CartNumber))

            Dim SQLAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter(command)
            SQLAdapter.Fill(Data)
            Dim a As CartData
            If Data.Tables(0).Rows.Count = 1 Then

                a.Description = Data.Tables(0).Rows(0).Item("Description").ToString
                a.Artist = Data.Tables(0).Rows(0).Item("Artist").ToString
                ' A NULL marker cannot be divided and raises an exception, which reaches the
                ' caller.
                a.Start = Data.Tables(0).Rows(0).Item("marker_Start") / 1000 ' convert milliseconds to seconds
                a.Mix = Data.Tables(0).Rows(0).Item("marker_Outro") / 1000 ' convert milliseconds to seconds
                Data.Dispose()
                Data = Nothing
                command.Dispose()
                command = Nothing

                Return a
            End If

        ElseIf _DatabaseType = DBType.MSSQL Then
            Dim command As New System.Data.SqlClient.SqlCommand(sqlCode, _db_MSSQL)
            command.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Cart", CartNumber))
            Dim SQLAdapter As New System.Data.SqlClient.SqlDataAdapter(command)
            SQLAdapter.Fill(Data)
            Dim a As CartData
            If Data.Tables(0).Rows.Count = 1 Then
                a.Description = Data.Tables(0).Rows(0).Item("Description").ToString
                a.Artist = Data.Tables(0).Rows(0).Item("Artist").ToString
                a.Start = Data.Tables(0).Rows(0).Item("marker_Start") / 1000 ' convert milliseconds to seconds
                a.Mix = Data.Tables(0).Rows(0).Item("marker_Outro") / 1000 ' convert milliseconds to seconds
                Data.Dispose()
                Data = Nothing
                command.Dispose()
                command = Nothing

                Return a
            End If

        ElseIf _DatabaseType = DBType.Access Then
            Dim command As New OleDbCommand(sqlCode, _db_Access)
            command.Parameters.Add(New OleDbParameter("@Cart", CartNumber))

            Dim SQLAdapter As New OleDbDataAdapter(command)
            SQLAdapter.Fill(Data)
            Dim a As CartData
            If Data.Tables(0).Rows.Count = 1 Then

                a.Description = Data.Tables(0).Rows(0).Item("Description").ToString
                a.Artist = Data.Tables(0).Rows(0).Item("Artist").ToString
                a.Start = Data.Tables(0).Rows(0).Item("marker_Start") / 1000 ' convert milliseconds to seconds
                a.Mix = Data.Tables(0).Rows(0).Item("marker_Outro") / 1000 ' convert milliseconds to seconds
                Data.Dispose()
                Data = Nothing
                command.Dispose()
                command = Nothing

                Return a
            End If
        Else
            ' NOOP
        End If

    End Function

    ''' <summary>
    ''' Runs the same query as GetImportRecord but only counts rows. True needs exactly one match,
    ''' so two rows named "song.mp3" give False, as does any query error, and errors are not logged
    ''' here.
    ''' </summary>
    Public Function LookupFileInImportTable(Filename As String) As Boolean
        Dim data As New DataSet
        Filename = IO.Path.GetFileName(Filename)
        Dim SQL As String = "SELECT * FROM import WHERE Filename LIKE @Filename"

        If _DatabaseType = DBType.MySQL Then

            Dim command As New MySqlCommand(SQL, _db_MySql)
            command.Parameters.Add(New MySqlParameter("@Filename", Filename))
            Dim SQLAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter(command)
            Try
                ' Data and data name the same local, as Visual Basic identifiers ignore case.
                SQLAdapter.Fill(Data)
                If Data.Tables(0).Rows.Count = 1 Then
                    Return True ' exists in db - don't import
                Else
                    Return False ' not in db - import
                End If
            Catch ex As Exception
                Return False
            End Try

        ElseIf _DatabaseType = DBType.MSSQL Then

            Dim command As New System.Data.SqlClient.SqlCommand(SQL, _db_MSSQL)
            command.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Filename", Filename))
            Dim SQLAdapter As New System.Data.SqlClient.SqlDataAdapter(command)
            Try
                SQLAdapter.Fill(Data)
                If Data.Tables(0).Rows.Count = 1 Then
                    Return True ' exists in db - don't import
                Else
                    Return False ' not in db - import
                End If
            Catch ex As Exception
                Return False
            End Try

        ElseIf _DatabaseType = DBType.Access Then
            Dim command As New OleDbCommand(SQL, _db_Access)
            command.Parameters.Add(New OleDbParameter("@Filename", Filename))
            Dim SQLAdapter As New OleDbDataAdapter(command)
            Try
                SQLAdapter.Fill(Data)
                If Data.Tables(0).Rows.Count = 1 Then
                    Return True ' exists in db - don't import
                Else
                    Return False ' not in db - import
                End If
            Catch ex As Exception
                Return False
            End Try

        Else
            ' ERROR
        End If

    End Function

    ''' <summary>
    ''' Checks to see if a cart number exists in the audio table
    ''' </summary>
    ''' <param name="sCartNumber">Cart number to check</param>
    ''' <returns>Boolean true if the cart number record was found, else returns false</returns>
    ''' <remarks></remarks>
    Public Function doesCartNumberExist(sCartNumber As String) As Boolean

        ' This code section checks for the cart number to see if it exists.
        ' If the result is true (search returns single record) then the pre-existing cart number is updated.
        ' Otherwise a new record is added.
        Dim data As New DataSet
        ' This is the same query and row test that GetCartRecord uses, so True here matches its
        ' condition for returning filled data.
        Dim SQL As String = "SELECT * FROM audio WHERE Cart_Number = @Cart"

        If _DatabaseType = DBType.MySQL Then

            Dim command As New MySqlCommand(SQL, _db_MySql)
            command.Parameters.Add(New MySqlParameter("@Cart", sCartNumber))
            Dim SQLAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter(command)
            Try
                SQLAdapter.Fill(data)
                If data.Tables(0).Rows.Count = 1 Then
                    Return True ' exists in db - don't import
                Else
                    Return False ' not in db - import
                End If
            Catch ex As Exception
                ' A failed query is logged and reported as False, so the caller cannot tell it
                ' apart from a missing cart.
                Logger.ErrorException(ex.Message, ex)
                Return False
            End Try

        ElseIf _DatabaseType = DBType.MSSQL Then

            Dim command As New System.Data.SqlClient.SqlCommand(SQL, _db_MSSQL)
            command.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Cart", sCartNumber))
            Dim SQLAdapter As New System.Data.SqlClient.SqlDataAdapter(command)
            Try
                SQLAdapter.Fill(data)
                If data.Tables(0).Rows.Count = 1 Then
                    Return True ' exists in db - don't import
                Else
                    Return False ' not in db - import
                End If
            Catch ex As Exception
                Logger.ErrorException(ex.Message, ex)
                Return False
            End Try

        ElseIf _DatabaseType = DBType.Access Then
            Dim command As New OleDbCommand(SQL, _db_Access)
            command.Parameters.Add(New OleDbParameter("@Cart", sCartNumber))
            Dim SQLAdapter As New OleDbDataAdapter(command)
            Try
                SQLAdapter.Fill(data)
                If data.Tables(0).Rows.Count = 1 Then
                    Return True ' exists in db - don't import
                Else
                    Return False ' not in db - import
                End If
            Catch ex As Exception
                Logger.ErrorException(ex.Message, ex)
                Return False
            End Try

        Else
            ' ERROR
        End If


    End Function



    ''' <summary>
    ''' Selects only the Artist column and accepts one or more rows, so duplicate artist rows still
    ''' count as existing, unlike the exactly-one checks elsewhere. Errors raised inside the Try are
    ''' logged and give False.
    ''' </summary>
    Public Function doesArtistExist(sArtist As String) As Boolean

        ' This code section checks for the artist to see if it exists.
        ' If the result is true (search returns single record) then the pre-existing artist is skipped
        ' Otherwise a new record is added.
        Dim data As New DataSet

        Dim sqlCode As String
        sqlCode = "SELECT Artist FROM artists WHERE Artist = @Artist"

        If _DatabaseType = DBType.MySQL Then
            Dim Command As New MySqlCommand(sqlCode, _db_MySql)
            Command.Parameters.Add(New MySqlParameter("@Artist", sArtist))

            Dim SQLAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter(Command)
            SQLAdapter.Fill(data)
            Try
                SQLAdapter.Fill(data)
                If data.Tables(0).Rows.Count >= 1 Then
                    Return True ' exists in db - don't import
                Else
                    Return False ' not in db - import
                End If
            Catch ex As Exception
                Logger.ErrorException(ex.Message, ex)
                Return False
            End Try

        ElseIf _DatabaseType = DBType.MSSQL Then
            Dim Command As New System.Data.SqlClient.SqlCommand(sqlCode, _db_MSSQL)
            Command.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Artist", sArtist))
            Dim SQLAdapter As New System.Data.SqlClient.SqlDataAdapter(Command)
            SQLAdapter.Fill(data)
            Try
                SQLAdapter.Fill(data)
                If data.Tables(0).Rows.Count >= 1 Then
                    Return True ' exists in db - don't import
                Else
                    Return False ' not in db - import
                End If
            Catch ex As Exception
                Logger.ErrorException(ex.Message, ex)
                Return False
            End Try
        ElseIf _DatabaseType = DBType.Access Then
            Dim command As New OleDbCommand(sqlCode, _db_Access)
            command.Parameters.Add(New OleDbParameter("@Artist", sArtist))

            Dim SQLAdapter As New OleDbDataAdapter(command)
            SQLAdapter.Fill(data)
            Try
                SQLAdapter.Fill(data)
                If data.Tables(0).Rows.Count >= 1 Then
                    Return True ' exists in db - don't import
                Else
                    Return False ' not in db - import
                End If
            Catch ex As Exception
                Logger.ErrorException(ex.Message, ex)
                Return False
            End Try
        Else
            ' NOOP
        End If
    End Function

    ''' <summary>
    ''' Returns the ID of the artist in the artist index, or 0 / -1 if it is not found
    ''' </summary>
    ''' <param name="sArtist"></param>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    Public Function getArtistID(sArtist As String) As Integer

        Dim data As New DataSet

        Dim sqlCode As String
        ' Exactly one matching row returns its artistID; no row or several rows give the not-found
        ' value, and any error gives -1.
        sqlCode = "SELECT artistID FROM artists WHERE Artist = @Artist"
        If _DatabaseType = DBType.MySQL Then
            Dim Command As New MySqlCommand(sqlCode, _db_MySql)

            Command.Parameters.Add(New MySqlParameter("@Artist", sArtist))

            Dim SQLAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter(Command)

            Try
                SQLAdapter.Fill(data)

                If data.Tables(0).Rows.Count = 1 Then

                    ' The Object is converted implicitly to Integer; a NULL artistID throws inside
                    ' the Try and therefore comes back as -1.
                    Return data.Tables(0).Rows(0).Item("artistID")
                Else
                    ' Only this MySQL branch uses 0 for not found; the MSSQL and Access branches
                    ' return -1, so callers testing for a missing artist must allow for both
                    ' values.
                    Return 0 ' not in db - does not exist
                End If
            Catch ex As Exception
                Logger.ErrorException(ex.Message, ex)
                Return -1

            End Try

        ElseIf _DatabaseType = DBType.MSSQL Then
            Dim Command As New System.Data.SqlClient.SqlCommand(sqlCode, _db_MSSQL)
            Command.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Artist", sArtist))

            Dim SQLAdapter As New System.Data.SqlClient.SqlDataAdapter(Command)

            Try
                SQLAdapter.Fill(data)

                If data.Tables(0).Rows.Count = 1 Then

                    Return data.Tables(0).Rows(0).Item("artistID")
                Else
                    Logger.Debug("No artist records returned")
                    Return -1 ' not in db - does not exist returns error code "-1"
                End If
            Catch ex As Exception
                Logger.ErrorException(ex.Message, ex)
                Return -1

            End Try

        ElseIf _DatabaseType = DBType.Access Then
            Dim Command As New OleDbCommand(sqlCode, _db_Access)
            Command.Parameters.Add(New OleDbParameter("@Artist", sArtist))
            Dim SQLAdapter As New OleDbDataAdapter(Command)

            Try
                SQLAdapter.Fill(data)

                If data.Tables(0).Rows.Count = 1 Then

                    Return data.Tables(0).Rows(0).Item("artistID")
                Else
                    Return -1 ' not in db - does not exist
                End If
            Catch ex As Exception
                Logger.ErrorException(ex.Message, ex)
                Return -1

            End Try

        End If

    End Function


    ''' <summary>
    ''' The command comes from the current shared connection and runs the text unchanged with no
    ''' parameters, so any values must already be written in the chosen database's SQL dialect.
    ''' There is no Try: a closed connection or a failing statement raises to the caller, and the
    ''' affected-row count is discarded.
    ''' </summary>
    Public Sub executeSQLScript(sSQL As String)
        ' executes an SQLscript
        If _DatabaseType = DBType.MySQL Then
            Dim _mySQL As MySqlCommand = _db_MySql.CreateCommand
            _mySQL.CommandType = CommandType.Text
            _mySQL.CommandText = sSQL
            _mySQL.ExecuteNonQuery()
        ElseIf _DatabaseType = DBType.MSSQL Then
            Dim _mySQL As SqlCommand = _db_MSSQL.CreateCommand

            _mySQL.CommandType = CommandType.Text
            _mySQL.CommandText = sSQL
            _mySQL.ExecuteNonQuery()
        ElseIf _DatabaseType = DBType.Access Then
            Dim _dataCommand As OleDbCommand = _db_Access.CreateCommand
            _dataCommand.CommandType = CommandType.Text
            _dataCommand.CommandText = sSQL
            _dataCommand.ExecuteNonQuery()
        End If
    End Sub
    ''' <summary>
    ''' The caller must pass the provider command type that matches _DatabaseType; the CType casts
    ''' are outside the Try, so a mismatch raises InvalidCastException to the caller. Execution
    ''' errors are logged and swallowed, and the row count is discarded, so the caller gets no sign
    ''' of failure.
    ''' </summary>
    Public Sub executeSQLCommand(Command As IDbCommand)
        ' executes the command
        If _DatabaseType = DBType.MySQL Then
            Dim cmd As MySqlCommand = CType(Command, MySqlCommand)
            ' Replacing Connection means the caller can build the command without any connection;
            ' any connection it had set is ignored.
            cmd.Connection = _db_MySql
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                Logger.ErrorException(ex.Message, ex)
            End Try
        ElseIf _DatabaseType = DBType.MSSQL Then
            Dim cmd As SqlCommand = CType(Command, SqlCommand)
            cmd.Connection = _db_MSSQL
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                Logger.ErrorException(ex.Message, ex)
            End Try
        ElseIf _DatabaseType = DBType.Access Then
            Dim cmd As OleDbCommand = CType(Command, OleDbCommand)
            cmd.Connection = _db_Access
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                Logger.ErrorException(ex.Message, ex)
            End Try
        End If
    End Sub


End Module

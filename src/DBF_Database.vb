' Reads per-file metadata (artist, title, intro length) from a dBASE table through the ODBC dBASE
' driver. ConnectToDB must run first: it opens the module-level connection on the table's folder
' and stores the table name, which every lookup then reuses. Each lookup builds a SELECT filtered
' on FILENAME with SmartSQL, fills a DataSet and answers only when exactly one row matches.
' CloseTheDatabaseConnection ends the session.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.Odbc

Module DBF_Database

    Dim sDBTableName As String
    Dim conn As OdbcConnection

    ''' <summary>
    ''' If there is no dot after the last backslash, the whole input comes back. For example,
    ''' "C:\a.b\song" has its dot at 4 and its backslash at 6, so it is returned unchanged.
    ''' </summary>
    Private Function FileWithoutExtension(ByVal FileFullPath As String) As String
        Dim i As Integer = FileFullPath.LastIndexOfAny(".".ToCharArray)
        If i <= FileFullPath.LastIndexOf("\") Then Return FileFullPath
        Return FileFullPath.Substring(0, i)
    End Function

    ''' <summary>
    ''' With no backslash, LastIndexOf gives -1, so the substring starts at 0 and the whole input is
    ''' returned.
    ''' </summary>
    Private Function FileFromFileName(ByVal FileFullPath As String) As String
        Dim i As Integer = FileFullPath.LastIndexOf("\")
        i = i + 1
        Return FileFullPath.Substring(i)
    End Function


    Public Function ConnectToDB(sDBPath As String) As Boolean
        Dim sDBFolder As String = IO.Path.GetDirectoryName(sDBPath)
        ' The driver treats the folder as the database and each .dbf file in it as a table, so
        ' only the directory goes into the connection string.
        Dim sConnStr As String = "Driver={Microsoft dBASE Driver (*.dbf)};DriverID=277;Dbq=" & sDBFolder
        conn = New OdbcConnection(sConnStr)
        Try
            conn.Open()
            ' The table name is only set once the connection has opened. After a False return, the
            ' lookups have no table to query.
            sDBTableName = FileFromFileName(sDBPath)
            sDBTableName = FileWithoutExtension(sDBTableName)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub CloseTheDatabaseConnection()
        ' This needs conn to have been created by ConnectToDB.
        conn.Close()
        conn.Dispose()
    End Sub

    Public Function doesMetadataExist(sFilename As String) As Boolean
        Dim ds As New DataSet
        Dim smartSQL As New SmartSQL
        smartSQL.AddTable(sDBTableName)
        smartSQL.AddSimpleWhereClause("FILENAME", sFilename, "", SmartSQL.CLAUSE_OPERATOR.CLAUSE_EQUALS, SmartSQL.WHERE_CLAUSE_LOGIC.LOGIC_AND)
        Dim sSQL As String = smartSQL.SQL
        Dim odAdp As New Odbc.OdbcDataAdapter(sSQL, conn)
        odAdp.Fill(ds)
        ' Zero matches or duplicate FILENAME rows both count as missing.
        If ds.Tables(0).Rows.Count = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function returnArtistName(sFilename As String) As String
        Dim ds As New DataSet
        Dim smartSQL As New SmartSQL
        smartSQL.AddTable(sDBTableName)
        smartSQL.AddSimpleWhereClause("FILENAME", sFilename, "", SmartSQL.CLAUSE_OPERATOR.CLAUSE_EQUALS, SmartSQL.WHERE_CLAUSE_LOGIC.LOGIC_AND)
        Dim sSQL As String = smartSQL.SQL
        Dim odAdp As New Odbc.OdbcDataAdapter(sSQL, conn)
        odAdp.Fill(ds)
        If ds.Tables(0).Rows.Count = 1 Then
            Return ds.Tables(0).Rows(0).Item("ARTIST").ToString
        Else
            Return ""
        End If
    End Function

    Public Function returnTitle(sFilename As String) As String
        Dim ds As New DataSet
        Dim smartSQL As New SmartSQL
        smartSQL.AddTable(sDBTableName)
        smartSQL.AddSimpleWhereClause("FILENAME", sFilename, "", SmartSQL.CLAUSE_OPERATOR.CLAUSE_EQUALS, SmartSQL.WHERE_CLAUSE_LOGIC.LOGIC_AND)
        Dim sSQL As String = smartSQL.SQL
        Dim odAdp As New Odbc.OdbcDataAdapter(sSQL, conn)
        odAdp.Fill(ds)
        If ds.Tables(0).Rows.Count = 1 Then
            Return ds.Tables(0).Rows(0).Item("TITLE").ToString
        Else
            Return ""
        End If
    End Function

    Public Function returnIntroDuration(sFilename As String) As Double
        Dim ds As New DataSet
        Dim smartSQL As New SmartSQL
        smartSQL.AddTable(sDBTableName)
        smartSQL.AddSimpleWhereClause("FILENAME", sFilename, "", SmartSQL.CLAUSE_OPERATOR.CLAUSE_EQUALS, SmartSQL.WHERE_CLAUSE_LOGIC.LOGIC_AND)
        Dim sSQL As String = smartSQL.SQL
        Dim odAdp As New Odbc.OdbcDataAdapter(sSQL, conn)
        odAdp.Fill(ds)
        If ds.Tables(0).Rows.Count = 1 Then
            Dim sIntro As String = ds.Tables(0).Rows(0).Item("INTRO").ToString
            ' "IN:12" becomes "00:12", then "0012", which gives 12. A value such as "1:05" gives
            ' 105. CDbl throws if anything non-numeric remains.
            sIntro = sIntro.Replace("IN", "00")
            sIntro = sIntro.Replace(":", "")
            Return CDbl(sIntro)
        Else
            Return 0
        End If
    End Function

End Module

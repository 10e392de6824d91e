' Deletes audit rows whose Play_DateTime lies more than a set number of days in the past, on
' whichever of MySQL, SQL Server or Access the settings select. The caller sets DaysToKeep, which
' is 7 if never set, and then calls Purge. Purge builds one parameterised DELETE and runs it on
' the connection for the configured engine. Database errors are logged and not rethrown.
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports NLog

Public Class AuditPurge

    Private Logger As NLog.Logger = LogManager.GetLogger("Audit Log Purge")

    Sub New()
    End Sub

    Private _DaysToKeep As Integer = 7

    Public WriteOnly Property DaysToKeep() As Integer
        Set(ByVal value As Integer)
            _DaysToKeep = value
        End Set
    End Property

    Public Sub Purge()

        Logger.Info("Purging audit logs that are older than " & _DaysToKeep & " days")

        'Remove any entries from the audit table that are older than the days to keep

        Dim dt As DateTime
        ' Now.AddDays keeps the time of day, so with 7 days kept and a run at 14:30 the cutoff is
        ' 14:30 seven days earlier, not midnight; a negative DaysToKeep pushes the cutoff into the
        ' future and so removes every current row.
        dt = Now.AddDays(-_DaysToKeep)

        Logger.Info("Purging audit logs older than " & dt.ToShortDateString())


        Dim SQL_DELETE As String = "DELETE FROM audit WHERE Play_DateTime < @Now"

        If My.Settings.DatabaseType = DBType.MySQL Then

            Dim CMD_MySQL_Delete As MySqlCommand = New MySqlCommand(SQL_DELETE, _db_MySql)
            CMD_MySQL_Delete.Parameters.Add(New MySqlParameter("@Now", dt))
            Try
                CMD_MySQL_Delete.ExecuteNonQuery()
            Catch Excp As MySql.Data.MySqlClient.MySqlException
                Logger.DebugException(Excp.Message, Excp)
            End Try

        End If

        If My.Settings.DatabaseType = DBType.MSSQL Then

            Dim CMD_MSSQL_Delete As SqlCommand = New SqlCommand(SQL_DELETE, _db_MSSQL)
            CMD_MSSQL_Delete.Parameters.Add(New SqlParameter("@Now", dt))
            Try
                CMD_MSSQL_Delete.ExecuteNonQuery()
            Catch Excp As System.Data.SqlClient.SqlException
                Logger.DebugException(Excp.Message, Excp)
            End Try

        End If

        If My.Settings.DatabaseType = DBType.Access Then

            Dim CMD_Details_DeleteAudit As OleDbCommand = New OleDbCommand(SQL_DELETE, _db_Access)
            ' OleDb binds parameters by position rather than by name, so this single value fills
            ' the one placeholder whatever it is called.
            CMD_Details_DeleteAudit.Parameters.Add(New OleDbParameter("@Now", dt))
            Try
                CMD_Details_DeleteAudit.ExecuteNonQuery()
            Catch Excp As OleDbException
                Logger.Info(Excp.Message, Excp)
            End Try

        End If

    End Sub

End Class

''' <summary>
''' Checks that AuditPurge with DaysToKeep 3 deletes only audit rows older than three days: of rows
''' 10, 2.9 and 1 day old, two remain.
''' </summary>
Public Class AuditPurgeTests

    <Fact>
    Public Sub RowsOlderThanTheDaysToKeepAreDeleted()
        TestEnv.Reset()
        Sql("INSERT INTO audit (Play_DateTime) VALUES (@p0), (@p1), (@p2)", Date.Now.AddDays(-10), Date.Now.AddDays(-2.9), Date.Now.AddDays(-1))
        Dim purger As New AuditPurge
        purger.DaysToKeep = 3
        purger.Purge()
        Assert.Equal(2L, Row("SELECT COUNT(*) AS n FROM audit")("n"))
        Assert.Equal(0L, Row("SELECT COUNT(*) AS n FROM audit WHERE Play_DateTime < @p0", Date.Now.AddDays(-3))("n"))
    End Sub

End Class

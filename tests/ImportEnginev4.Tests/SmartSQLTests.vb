''' <summary>
''' Checks that SmartSQL builds a SELECT whose WHERE value is quoted, with the apostrophe inside it
''' doubled.
''' </summary>
Public Class SmartSQLTests

    <Fact>
    Public Sub WhereValueIsAQuotedLiteral()
        Dim query As New SmartSQL
        query.AddTable("TRACKS")
        query.AddSimpleWhereClause("FILENAME", "it's.wav", "", SmartSQL.CLAUSE_OPERATOR.CLAUSE_EQUALS, SmartSQL.WHERE_CLAUSE_LOGIC.LOGIC_AND)
        Assert.Equal("SELECT * FROM TRACKS WHERE FILENAME = 'it''s.wav'", query.SQL)
    End Sub

End Class

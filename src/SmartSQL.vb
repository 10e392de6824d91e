''' <summary>
''' Builds a SELECT over one table with simple WHERE clauses. Values are written as SQL string
''' literals with their quotes doubled, since the text goes straight to the database.
''' </summary>
Public Class SmartSQL

    Enum CLAUSE_OPERATOR
        CLAUSE_EQUALS
    End Enum

    Enum WHERE_CLAUSE_LOGIC
        LOGIC_AND
    End Enum

    Private sTable As String = ""
    Private sWhere As String = ""

    Public Sub AddTable(ByVal TableName As String)
        sTable = TableName
    End Sub

    ''' <summary>
    ''' FieldTable, when given, qualifies the field. The first clause takes no logic word.
    ''' </summary>
    Public Sub AddSimpleWhereClause(ByVal FieldName As String, ByVal Value As String, ByVal FieldTable As String, ByVal ClauseOperator As CLAUSE_OPERATOR, ByVal Logic As WHERE_CLAUSE_LOGIC)
        If FieldTable.Length > 0 Then FieldName = FieldTable & "." & FieldName
        If sWhere.Length > 0 Then sWhere &= " AND "
        sWhere &= FieldName & " = '" & Value.Replace("'", "''") & "'"
    End Sub

    Public ReadOnly Property SQL As String
        Get
            If sWhere.Length = 0 Then Return "SELECT * FROM " & sTable
            Return "SELECT * FROM " & sTable & " WHERE " & sWhere
        End Get
    End Property

End Class

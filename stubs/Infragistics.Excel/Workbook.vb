' Stand-in for Infragistics.Excel, which no registry serves: reads the sheets of an .xls or .xlsx
' workbook through ExcelDataReader.
Imports System.Collections.Generic
Imports System.IO
Imports ExcelDataReader

Namespace Infragistics.Excel

    Public Class Workbook
        Public ReadOnly Property Worksheets As New List(Of Worksheet)

        Public Shared Function Load(ByVal fileName As String) As Workbook
            Dim book As New Workbook
            Using stream As FileStream = File.Open(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                    Do
                        Dim sheet As New Worksheet
                        While reader.Read()
                            Dim row As New WorksheetRow
                            For i As Integer = 0 To reader.FieldCount - 1
                                row.Cells.Add(New WorksheetCell With {.Value = reader.GetValue(i)})
                            Next
                            ' A row's cells end at its last non-empty one.
                            While row.Cells.Count > 0 AndAlso IsEmpty(row.Cells(row.Cells.Count - 1).Value)
                                row.Cells.RemoveAt(row.Cells.Count - 1)
                            End While
                            sheet.Rows.Add(row)
                        End While
                        book.Worksheets.Add(sheet)
                    Loop While reader.NextResult()
                End Using
            End Using
            Return book
        End Function

        Private Shared Function IsEmpty(ByVal value As Object) As Boolean
            Return value Is Nothing OrElse value.ToString.Length = 0
        End Function
    End Class

    Public Class Worksheet
        Public ReadOnly Property Rows As New List(Of WorksheetRow)
    End Class

    Public Class WorksheetRow
        Public ReadOnly Property Cells As New List(Of WorksheetCell)
    End Class

    Public Class WorksheetCell
        Public Property Value As Object
    End Class

End Namespace

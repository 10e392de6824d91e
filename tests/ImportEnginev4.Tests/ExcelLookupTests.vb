''' <summary>
''' Checks the lookup of artist, title and intro in the workbook named by My.Settings.RMExcelFile: a
''' sheet row whose sixth cell equals the imported file's name supplies the cart's metadata, with
''' the text cased as in the expected values, and a file without such a row, or an import when the
''' workbook is missing, falls back to the file name. MakeXls writes the workbook record by record
''' so the test needs no spreadsheet program.
''' </summary>
Public Class ExcelLookupTests

    ''' <summary>A one-sheet .xls (a plain BIFF2 stream) with the given rows of texts and numbers.</summary>
    Private Shared Sub MakeXls(ByVal file As String, ByVal ParamArray rows As Object()())
        Using w As New BinaryWriter(IO.File.Create(file))
            w.Write(CShort(&H9)) : w.Write(CShort(4)) : w.Write(CShort(2)) : w.Write(CShort(&H10))
            For r As Integer = 0 To rows.Length - 1
                For c As Integer = 0 To rows(r).Length - 1
                    ' Numbers are converted to text here too, but only string cells use these
                    ' bytes.
                    Dim text As Byte() = System.Text.Encoding.ASCII.GetBytes(rows(r)(c).ToString)
                    If TypeOf rows(r)(c) Is String Then
                        ' A text record's length is row (2) + column (2) + three zero bytes + one
                        ' length byte + the text, so 8 + text length, and texts longer than 255
                        ' bytes do not fit the length byte.
                        w.Write(CShort(&H4)) : w.Write(CShort(8 + text.Length)) : w.Write(CShort(r)) : w.Write(CShort(c))
                        w.Write(New Byte(2) {}) : w.Write(CByte(text.Length)) : w.Write(text)
                    Else
                        ' A number record's length is 2 + 2 + 3 + the 8-byte double = 15.
                        w.Write(CShort(&H3)) : w.Write(CShort(15)) : w.Write(CShort(r)) : w.Write(CShort(c))
                        w.Write(New Byte(2) {}) : w.Write(CDbl(rows(r)(c)))
                    End If
                Next
            Next
            w.Write(CShort(&HA)) : w.Write(CShort(0))
        End Using
    End Sub

    <Fact>
    Public Sub MatchingSheetRowGivesArtistTitleAndIntro()
        TestEnv.Reset()
        My.Settings.RMExcelFile = Path.Combine(Root, "radioman.xls")
        MakeXls(My.Settings.RMExcelFile,
                {"short row"},
                {"THE TITLE", "THE ARTIST", 7.5, "x", "y", "song.wav"},
                {"Other Title", "Other Artist", 1.0, "x", "y", "other.wav"})
        MakeWav(Path.Combine(ImportDir, "song.wav"), 1, 0, 1)
        MakeWav(Path.Combine(ImportDir, "Name Artist - Name Title.wav"), 1, 0, 1)
        Assert.True(Import(Path.Combine(ImportDir, "song.wav")))
        Assert.True(Import(Path.Combine(ImportDir, "Name Artist - Name Title.wav")))
        Dim found As DataRow = Cart("1000")
        ' The sheet's upper-case texts are stored in title case.
        Assert.Equal("The Artist", found("Artist"))
        Assert.Equal("The Title", found("Description"))
        ' The intro cell, 7.5 seconds, is stored as 7500 ms.
        Assert.Equal(7500, found("marker_Intro"))
        ' This file has no matching sheet row, so its artist comes from the file name.
        Assert.Equal("Name Artist", Cart("1001")("Artist"))
        ' A missing workbook is skipped.
        My.Settings.RMExcelFile = Path.Combine(Root, "missing.xls")
        MakeWav(Path.Combine(ImportDir, "song.wav"), 1, 0, 1)
        Assert.True(Import(Path.Combine(ImportDir, "song.wav")))
        ' Without a workbook the description is the file name without its extension.
        Assert.Equal("song", Cart("1002")("Description"))
    End Sub

End Class

Imports ImportEnginev4.Brasatec.Importers

''' <summary>Writes 16-bit PCM WAV files of a 440 Hz tone for the import tests, and imports them.</summary>
Module TestAudio
    ''' <summary>Imports the file as frmMain does.</summary>
    Public Function Import(ByVal file As String) As Boolean
        Return New AudioImporter().ImportFile(file)
    End Function

    ''' <summary>The audio row of a cart number, or Nothing.</summary>
    Public Function Cart(ByVal number As String) As DataRow
        Return Row("SELECT * FROM audio WHERE Cart_Number = @p0", number)
    End Function

    ''' <summary>A tone at loud amplitude from loudFrom to loudTo seconds, at quiet amplitude elsewhere.</summary>
    Public Sub MakeWav(ByVal file As String, ByVal seconds As Double, ByVal loudFrom As Double, ByVal loudTo As Double,
                       Optional ByVal loud As Double = 0.5, Optional ByVal quiet As Double = 0,
                       Optional ByVal cart As Byte() = Nothing, Optional ByVal rate As Integer = 44100)
        Dim frames As Integer = CInt(seconds * rate)
        Using w As New BinaryWriter(IO.File.Create(file))
            w.Write("RIFF".ToCharArray) : w.Write(36 + frames * 4 + If(cart Is Nothing, 0, 8 + cart.Length)) : w.Write("WAVE".ToCharArray)
            w.Write("fmt ".ToCharArray) : w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(2)) : w.Write(rate) : w.Write(rate * 4) : w.Write(CShort(4)) : w.Write(CShort(16))
            If cart IsNot Nothing Then w.Write("cart".ToCharArray) : w.Write(cart.Length) : w.Write(cart)
            w.Write("data".ToCharArray) : w.Write(frames * 4)
            For i As Integer = 0 To frames - 1
                Dim t As Double = i / rate
                Dim amp As Double = If(t >= loudFrom AndAlso t < loudTo, loud, quiet)
                Dim v As Short = CShort(amp * 32767 * Math.Sin(2 * Math.PI * 440 * t))
                w.Write(v) : w.Write(v)
            Next
        End Using
    End Sub

    ''' <summary>An AES46 cart chunk with the given texts and post timers (usage, sample position).</summary>
    Public Function CartChunk(ByVal cutID As String, ByVal artist As String, ByVal title As String, ParamArray timers As Object()) As Byte()
        Dim c(2047) As Byte
        Dim put = Sub(offset As Integer, s As String) System.Text.Encoding.ASCII.GetBytes(s).CopyTo(c, offset)
        put(0, "0101") : put(4, title) : put(68, artist) : put(132, cutID)
        For i As Integer = 0 To timers.Length \ 2 - 1
            put(684 + i * 8, timers(i * 2))
            BitConverter.GetBytes(CInt(timers(i * 2 + 1))).CopyTo(c, 688 + i * 8)
        Next
        Return c
    End Function
End Module

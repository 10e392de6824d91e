Imports NAudio.Wave

Public Class ConversionTests

    <Fact>
    Public Sub ConvertedWavIsImportedAtStationFormat()
        TestEnv.Reset()
        ' The converter resamples to 22050 Hz mono and normalises to -6 dB.
        My.Settings.Converter_Active = True
        My.Settings.Converter_SampleRate = 22050
        My.Settings.Converter_Channels = 1
        My.Settings.Converter_NormalizeLevel = -6
        Dim file As String = Path.Combine(ImportDir, "Conv Artist - Conv Title.wav")
        ' The source is at 48000 Hz and a quarter of full scale, so both the rate change and the
        ' gain must be applied for the checks below to pass.
        MakeWav(file, 1, 0, 1, loud:=0.25, rate:=48000)
        Assert.True(Import(file))
        Assert.False(IO.File.Exists(file))
        Assert.Equal("Conv Title", Cart("1000")("Description"))
        Using reader As New WaveFileReader(Path.Combine(AudioDir, "1000.WAV"))
            Assert.Equal(22050, reader.WaveFormat.SampleRate)
            Assert.Equal(1, reader.WaveFormat.Channels)
            Dim samples = reader.ToSampleProvider()
            ' 22050 samples are one second of the mono output, the whole one-second tone.
            Dim buffer(22049) As Single
            Dim n As Integer = samples.Read(buffer, 0, buffer.Length)
            Dim peak As Single = 0
            For i As Integer = 0 To n - 1
                peak = Math.Max(peak, Math.Abs(buffer(i)))
            Next
            ' Normalised to full scale, then -6 dB.
            Assert.InRange(peak, 0.48F, 0.52F)
        End Using
    End Sub

    <Fact>
    Public Sub ConvertedMp3IsWrittenAtTheBitrate()
        TestEnv.Reset()
        My.Settings.Converter_Active = True
        ' Output type 1 gives an MP3, stored as 1000.MP3.
        My.Settings.Converter_OutputType = 1
        My.Settings.Converter_Bitrate = 192
        Dim file As String = Path.Combine(ImportDir, "tone.wav")
        MakeWav(file, 1, 0, 1)
        Assert.True(Import(file))
        Dim mp3 As Byte() = IO.File.ReadAllBytes(Path.Combine(AudioDir, "1000.MP3"))
        ' MPEG-1 layer III frame header; bitrate index 11 is 192 kbit/s.
        Assert.Equal(&HFF, mp3(0))
        Assert.Equal(&HFB, mp3(1))
        ' The upper four bits of the third header byte hold the bitrate index.
        Assert.Equal(11, mp3(2) >> 4)
        Assert.Equal("1000.MP3", Cart("1000")("Audio_FileName"))
    End Sub

    <Fact>
    Public Sub EncoderThatCannotStartKeepsTheSource()
        TestEnv.Reset()
        My.Settings.Converter_Active = True
        Dim file As String = Path.Combine(ImportDir, "blocked.wav")
        MakeWav(file, 1, 0, 1, rate:=48000)
        ' A folder where the converted file would be written keeps the encoder from starting.
        Dim output As String = Path.Combine(Application.CommonAppDataPath, "blocked.wav")
        Directory.CreateDirectory(output)
        Try
            ' The import still succeeds when conversion cannot run.
            Assert.True(Import(file))
        Finally
            ' The blocking folder is removed even when the assert fails, so later tests can
            ' convert again.
            Directory.Delete(output)
        End Try
        Using reader As New WaveFileReader(Path.Combine(AudioDir, "1000.WAV"))
            ' The stored file keeps the source's 48000 Hz, so the unconverted source was imported.
            Assert.Equal(48000, reader.WaveFormat.SampleRate)
        End Using
    End Sub

End Class

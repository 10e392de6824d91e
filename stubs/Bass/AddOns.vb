' Stand-in for the BASSmix, BASSenc and Misc parts of Bass.Net, which no registry serves: a
' resampling mixer (NAudio), a gain DSP, and encoders that write WAV (NAudio) or MP3 (Debian's lame).
Imports System.Diagnostics
Imports System.IO
Imports NAudio.Wave
Imports NAudio.Wave.SampleProviders

Namespace Un4seen.Bass.AddOn.Mix

    Public NotInheritable Class BassMix
        ''' <summary>A decoding mixer at its own rate and channel count; it ends with its source.</summary>
        Public Shared Function BASS_Mixer_StreamCreate(ByVal freq As Integer, ByVal chans As Integer, ByVal flags As BASSFlag) As Integer
            If freq <= 0 OrElse chans < 1 OrElse chans > 2 Then Return Bass.Fail(BASSError.BASS_ERROR_FORMAT)
            Return Bass.Register(New Channel With {.Format = WaveFormat.CreateIeeeFloatWaveFormat(freq, chans)})
        End Function

        ''' <summary>Resamples and remixes the source to the mixer's rate and channels.</summary>
        Public Shared Function BASS_Mixer_StreamAddChannel(ByVal handle As Integer, ByVal channel As Integer, ByVal flags As BASSFlag) As Boolean
            Dim mixer As Channel = Bass.GetChannel(handle)
            Dim source As Channel = Bass.GetChannel(channel)
            If mixer Is Nothing OrElse source Is Nothing Then Return False
            Dim provider As ISampleProvider = source
            If source.Format.Channels = 1 AndAlso mixer.Format.Channels = 2 Then
                provider = New MonoToStereoSampleProvider(provider)
            ElseIf source.Format.Channels = 2 AndAlso mixer.Format.Channels = 1 Then
                provider = New StereoToMonoSampleProvider(provider)
            ElseIf source.Format.Channels <> mixer.Format.Channels Then
                Bass.Fail(BASSError.BASS_ERROR_FORMAT)
                Return False
            End If
            If provider.WaveFormat.SampleRate <> mixer.Format.SampleRate Then
                provider = New WdlResamplingSampleProvider(provider, mixer.Format.SampleRate)
            End If
            mixer.Source = provider
            If (flags And BASSFlag.BASS_STREAM_AUTOFREE) <> 0 Then mixer.AutoFreeSource = channel
            Return True
        End Function
    End Class

End Namespace

Namespace Un4seen.Bass.Misc

    ''' <summary>Multiplies a channel's data by Gain once started.</summary>
    Public Class DSP_Gain
        Implements IChannelProcessor

        Private ReadOnly _Handle As Integer

        Public Sub New(ByVal channel As Integer, ByVal priority As Integer)
            _Handle = channel
        End Sub

        Public Property Gain As Double = 1.0

        Public Property Gain_dBV As Double
            Get
                Return 20 * Math.Log10(Gain)
            End Get
            Set(ByVal value As Double)
                Gain = Math.Pow(10, value / 20)
            End Set
        End Property

        Public Function Start() As Boolean
            Dim chan As Channel = Bass.GetChannel(_Handle)
            If chan Is Nothing Then Return False
            chan.Processors.Add(Me)
            Return True
        End Function

        Private Sub Process(ByVal buffer As Single(), ByVal offset As Integer, ByVal count As Integer) Implements IChannelProcessor.Process
            For i As Integer = offset To offset + count - 1
                buffer(i) = CSng(buffer(i) * Gain)
            Next
        End Sub
    End Class

End Namespace

Namespace Un4seen.Bass.AddOn.Enc

    ''' <summary>
    ''' Writes a channel's data, as it is decoded, to 16-bit PCM at the channel's rate and channels.
    ''' Only InputFile Nothing (take the channel's data) is wired by the callers.
    ''' </summary>
    Public MustInherit Class BaseEncoder
        Implements IChannelProcessor

        Private ReadOnly _Handle As Integer
        Private _Writer As WaveFileWriter

        Protected Sub New(ByVal channel As Integer)
            _Handle = channel
        End Sub

        Public Property InputFile As String
        Public Property OutputFile As String

        Protected Overridable ReadOnly Property WavePath As String
            Get
                Return OutputFile
            End Get
        End Property

        Public Function Start(ByVal proc As Object, ByVal user As IntPtr, ByVal paused As Boolean) As Boolean
            Dim chan As Channel = Bass.GetChannel(_Handle)
            If chan Is Nothing Then Return False
            ' As the library does, a file that cannot be created is reported by returning False.
            Try
                _Writer = New WaveFileWriter(WavePath, New WaveFormat(chan.Format.SampleRate, 16, chan.Format.Channels))
            Catch ex As Exception
                Return False
            End Try
            chan.Processors.Add(Me)
            Return True
        End Function

        Public Overridable Function [Stop]() As Boolean
            Dim chan As Channel = Bass.GetChannel(_Handle)
            If chan IsNot Nothing Then chan.Processors.Remove(Me)
            If _Writer Is Nothing Then Return False
            _Writer.Dispose()
            _Writer = Nothing
            Return True
        End Function

        Private Sub Process(ByVal buffer As Single(), ByVal offset As Integer, ByVal count As Integer) Implements IChannelProcessor.Process
            Dim clipped(count - 1) As Single
            For i As Integer = 0 To count - 1
                clipped(i) = Math.Max(-1.0F, Math.Min(1.0F, buffer(offset + i)))
            Next
            _Writer.WriteSamples(clipped, 0, count)
        End Sub
    End Class

    Public Class EncoderWAV
        Inherits BaseEncoder

        Public Sub New(ByVal channel As Integer)
            MyBase.New(channel)
        End Sub

        Public Property WAV_DefaultOutputExtension As String
        Public Property WAV_EncoderType As BASSChannelType
    End Class

    ''' <summary>Hands the PCM to the lame program, at LAME_Bitrate kbit/s, when stopped.</summary>
    Public Class EncoderLAME
        Inherits BaseEncoder

        Public Enum LAMEMode
            [Default]
        End Enum

        Public Enum LAMEQuality
            Quality = 2
        End Enum

        Public Sub New(ByVal channel As Integer)
            MyBase.New(channel)
        End Sub

        Public Property LAME_Bitrate As Integer = 128
        Public Property LAME_Mode As LAMEMode
        Public Property LAME_Quality As LAMEQuality = LAMEQuality.Quality

        Protected Overrides ReadOnly Property WavePath As String
            Get
                Return OutputFile & ".pcm.wav"
            End Get
        End Property

        Public Overrides Function [Stop]() As Boolean
            If Not MyBase.Stop() Then Return False
            ' lame gets native paths: callers join them with "\", which Mono maps only for its own IO.
            Dim info As New ProcessStartInfo("lame", String.Format("--quiet -q {0} -b {1} ""{2}"" ""{3}""", CInt(LAME_Quality), LAME_Bitrate, WavePath, OutputFile).Replace("\"c, Path.DirectorySeparatorChar))
            info.UseShellExecute = False
            Using lame As Process = Process.Start(info)
                lame.WaitForExit()
                File.Delete(WavePath)
                Return lame.ExitCode = 0
            End Using
        End Function
    End Class

End Namespace

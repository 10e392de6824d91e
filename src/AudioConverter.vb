Imports Un4seen.Bass
Imports Un4seen.Bass.AddOn.Mix
Imports Un4seen.Bass.AddOn.Enc
Imports Un4seen.Bass.Misc

Imports System.IO
Imports NLog

Module AudioConverter

    Private Logger As NLog.Logger = LogManager.GetLogger("Audio Converter")

''' <summary>
''' Mirrors the BASS numeric error codes so a value from BASS_ErrorGetCode can be turned into text.
''' Gaps in the numbering are codes not listed here.
''' </summary>
Public Enum Bass_ErrorCodes

    Bass_Error_Ok = 0             ' All is OK

    Bass_Error_Mem = 1            ' Memory Error
    Bass_Error_Fileopen = 2       ' Can't Open the File
    Bass_Error_Driver = 3         ' Can't Find a Free Sound Driver
    Bass_Error_Buflost = 4        ' The Sample Buffer Was Lost - Please Report This!
    Bass_Error_Handle = 5         ' Invalid Handle
    Bass_Error_Format = 6         ' Unsupported Format
    Bass_Error_Position = 7      ' Invalid Playback Position
    Bass_Error_Init = 8           ' BASS_Init Has Not Been Successfully Called
    Bass_Error_Start = 9          ' BASS_Start Has Not Been Successfully Called

    Bass_Error_Already = 14        ' Already Initialized

    Bass_Error_Nopause = 16        ' Not Paused
    Bass_Error_Notaudio = 17       ' Not An Audio Track
    Bass_Error_Nochan = 18         ' Can't Get a Free Channel
    Bass_Error_Illtype = 19        ' An Illegal Type Was Specified
    Bass_Error_Illparam = 20       ' An Illegal Parameter Was Specified
    Bass_Error_No3D = 21           ' No 3D Support
    Bass_Error_Noeax = 22          ' No EAX Support
    Bass_Error_Device = 23         ' Illegal Device Number
    Bass_Error_Noplay = 24         ' Not Playing
    Bass_Error_Freq = 25           ' Illegal Sample Rate
    Bass_Error_Notfile = 27        ' The Stream is Not a File Stream (WAV/MP3)
    Bass_Error_Nohw = 29           ' No Hardware Voices Available
    Bass_Error_Empty = 31          ' The MOD music has no sequence data
    Bass_Error_Nonet = 32          ' No Internet connection could be opened
    Bass_Error_Create = 33         ' Couldn't create the file
    Bass_Error_Nofx = 34           ' Effects are not enabled
    Bass_Error_Playing = 35        ' The channel is playing
    Bass_Error_Notavail = 37       ' The requested data is not available
    Bass_Error_Decode = 38         ' The channel is a 'decoding channel'
    Bass_Error_Dx = 39             ' A sufficient DirectX version is not installed
    Bass_Error_Timeout = 40        ' Connection timedout
    Bass_Error_Fileform = 41       ' Unsupported file format
    Bass_Error_Speaker = 42        ' Unavailable speaker
    Bass_Error_Unknown = -1        ' Some Other Mystery Error

End Enum
    ''' <summary>
    ''' Converts Audio Presented to it into a new format. If no conversion takes place the
    ''' original filename is passed back
    ''' </summary>
    ''' <remarks>Will delete the original file once convert has taken place</remarks>
    Public Function ConvertFile(ByVal Filename As String) As String

        Logger.Info("Convert file " & Filename)

        ' A decode-only stream is read by the mixer rather than played on a device. If it fails,
        ' the original name is returned and the file is not deleted.
        Dim STREAM_FILE As Integer = Bass.BASS_StreamCreateFile(Filename, 0, 0, BASSFlag.BASS_STREAM_DECODE)

        If STREAM_FILE = 0 Then
            Logger.Info("Unvalid file handle returned " & BASS_GetErrorDescription(Bass.BASS_ErrorGetCode()))
            Return Filename
        End If

        ' The mixer resamples to the configured rate and channel count. MIXER_END makes it end
        ' when its source ends, so decoding below finishes.
        Dim STREAM_MIXER As Integer = BassMix.BASS_Mixer_StreamCreate(My.Settings.Converter_SampleRate, My.Settings.Converter_Channels, BASSFlag.BASS_MIXER_END Or BASSFlag.BASS_STREAM_DECODE)

        If STREAM_MIXER = 0 Then
            Logger.Info("Unvalid file handle returned " & BASS_GetErrorDescription(Bass.BASS_ErrorGetCode()))
            Bass.BASS_StreamFree(STREAM_FILE)
            Return Filename
        End If

        Dim normalizationLevel As Single = 1.0F
        Dim replayGain As Single = 0.0F

        ' Scans the whole file for the gain factor that brings its peak to full scale, e.g. a peak
        ' of 0.5 gives 2.0. The -1 end position means up to the end of the file.
        normalizationLevel = Utils.GetNormalizationGain(Filename, 0.1F, 0, -1, replayGain)

        ' First gain stage is applied to the source before mixing.
        Dim DSP_GAIN_1 As New DSP_Gain(STREAM_FILE, 1)
        DSP_GAIN_1.Gain = normalizationLevel
        DSP_GAIN_1.Start()

        ' AUTOFREE frees the source stream when the mixer is done with it, so only the mixer is
        ' freed explicitly below.
        BassMix.BASS_Mixer_StreamAddChannel(STREAM_MIXER, STREAM_FILE, BASSFlag.BASS_STREAM_AUTOFREE)

        ' Second stage sets the final level on the mixer output in dBV, e.g. -3 scales by about
        ' 0.708 after peak normalisation.
        Dim DSP_GAIN_2 As New DSP_Gain(STREAM_MIXER, 1)
        DSP_GAIN_2.Gain_dBV = My.Settings.Converter_NormalizeLevel
        DSP_GAIN_2.Start()

        ' Both encoders are built on the mixer, but only the one matching Converter_OutputType is
        ' started and stopped; only 0 (WAV) and 1 (MP3) are handled.
        Dim ENC_LAME As New EncoderLAME(STREAM_MIXER)

        Dim ENC_WAV As New EncoderWAV(STREAM_MIXER)
        Dim OutputFile As String = ""
        Dim bEncoding As Boolean = False

        If My.Settings.Converter_OutputType = 0 Then
            Logger.Info("Writing output file as WAV")
            ' Output goes to the common application data folder under the source's base name, e.g.
            ' Song.mp3 becomes Song.wav there.
            OutputFile = Application.CommonAppDataPath & "\" & Path.GetFileNameWithoutExtension(Filename) & ".wav"
            Logger.Info(OutputFile)
            ' No input file, so the encoder takes its data from the mixer channel.
            ENC_WAV.InputFile = Nothing
            ENC_WAV.OutputFile = OutputFile
            ENC_WAV.WAV_DefaultOutputExtension = ".WAV"
            ENC_WAV.WAV_EncoderType = BASSChannelType.BASS_CTYPE_STREAM_WAV
            ' No notify callback and not paused, so encoding begins as soon as data is decoded.
            bEncoding = ENC_WAV.Start(Nothing, IntPtr.Zero, False)
        ElseIf My.Settings.Converter_OutputType = 1 Then
            Logger.Info("Writing output file as MP3")
            OutputFile = Application.CommonAppDataPath & "\" & Path.GetFileNameWithoutExtension(Filename) & ".mp3"
            Logger.Info(OutputFile)
            ENC_LAME.InputFile = Nothing
            ENC_LAME.OutputFile = OutputFile
            ENC_LAME.LAME_Bitrate = My.Settings.Converter_Bitrate
            ENC_LAME.LAME_Mode = EncoderLAME.LAMEMode.Default
            ENC_LAME.LAME_Quality = EncoderLAME.LAMEQuality.Quality
            bEncoding = ENC_LAME.Start(Nothing, IntPtr.Zero, False)
        End If

        ' With no encoder running the original is kept and imported as it is.
        If bEncoding = False Then
            Logger.Info("Unable to start the audio encoder " & BASS_GetErrorDescription(Bass.BASS_ErrorGetCode()))
            Bass.BASS_StreamFree(STREAM_MIXER)
            Return Filename
        End If

        Logger.Info("Decoding all of the audio data")
        ' Pulls all data through the mixer; the encoder writes it as it passes. False leaves the
        ' mixer to be freed below.
        Utils.DecodeAllData(STREAM_MIXER, False)

        Logger.Info("Stopping the audio encoder")

        ' The encoder must be stopped before the mixer is freed so the output file is finished and
        ' closed.
        If My.Settings.Converter_OutputType = 0 Then
            ENC_WAV.Stop()
        ElseIf My.Settings.Converter_OutputType = 1 Then
            ENC_LAME.Stop()
        End If

        Logger.Info("File conversion complete")

        Bass.BASS_StreamFree(STREAM_MIXER)

        ' The original is deleted only once encoding has stopped.
        File.Delete(Filename)

        Return OutputFile

    End Function

    ''' <summary>
    ''' Maps a BASS error code to text; any code without a case below returns "Unknown Error".
    ''' </summary>
    Public Function BASS_GetErrorDescription(ByRef ErrorCode As Integer) As String

        Dim strBassError As String
        Select Case ErrorCode
            Case Is = Bass_ErrorCodes.Bass_Error_Ok
                strBassError = "All is OK"
            Case Is = Bass_ErrorCodes.Bass_Error_Mem
                strBassError = "Memory Error"
            Case Is = Bass_ErrorCodes.Bass_Error_Fileopen
                strBassError = "Can't Open the File"
            Case Is = Bass_ErrorCodes.Bass_Error_Driver
                strBassError = "Can't Find a Free Sound Driver"
            Case Is = Bass_ErrorCodes.Bass_Error_Buflost
                strBassError = "The Sample Buffer Was Lost - Please Report This!"
            Case Is = Bass_ErrorCodes.Bass_Error_Handle
                strBassError = "Invalid Handle"
            Case Is = Bass_ErrorCodes.Bass_Error_Format
                strBassError = "Unsupported Format"
            Case Is = Bass_ErrorCodes.Bass_Error_Position
                strBassError = "Invalid Playback Position"
            Case Is = Bass_ErrorCodes.Bass_Error_Init
                strBassError = "BASS_Init Has Not Been Successfully Called"
            Case Is = Bass_ErrorCodes.Bass_Error_Start
                strBassError = "BASS_Start Has Not Been Successfully Called"
            Case Is = Bass_ErrorCodes.Bass_Error_Already
                strBassError = "Already Initialized"
            Case Is = Bass_ErrorCodes.Bass_Error_Nopause
                strBassError = "Not Paused"
            Case Is = Bass_ErrorCodes.Bass_Error_Notaudio
                strBassError = "Not An Audio Track"
            Case Is = Bass_ErrorCodes.Bass_Error_Nochan
                strBassError = "Can't Get a Free Channel"
            Case Is = Bass_ErrorCodes.Bass_Error_Illtype
                strBassError = "An Illegal Type Was Specified"
            Case Is = Bass_ErrorCodes.Bass_Error_Illparam
                strBassError = "An Illegal Parameter Was Specified"
            Case Is = Bass_ErrorCodes.Bass_Error_No3D
                strBassError = "No 3D Support"
            Case Is = Bass_ErrorCodes.Bass_Error_Noeax
                strBassError = "No EAX Support"
            Case Is = Bass_ErrorCodes.Bass_Error_Device
                strBassError = "Illegal Device Number"
            Case Is = Bass_ErrorCodes.Bass_Error_Noplay
                strBassError = "Not Playing"
            Case Is = Bass_ErrorCodes.Bass_Error_Freq
                strBassError = "Illegal Sample Rate"
            Case Is = Bass_ErrorCodes.Bass_Error_Notfile
                strBassError = "The Stream is Not a File Stream (WAV/MP3)"
            Case Is = Bass_ErrorCodes.Bass_Error_Nohw
                strBassError = "No Hardware Voices Available"
            Case Is = Bass_ErrorCodes.Bass_Error_Empty
                strBassError = "The MOD music has no sequence data"
            Case Is = Bass_ErrorCodes.Bass_Error_Nonet
                strBassError = "No Internet connection could be opened"
            Case Is = Bass_ErrorCodes.Bass_Error_Create
                strBassError = "Couldn't create the file"
            Case Is = Bass_ErrorCodes.Bass_Error_Nofx
                strBassError = "Effects are not enabled"
            Case Is = Bass_ErrorCodes.Bass_Error_Playing
                strBassError = "The channel is playing"
            Case Is = Bass_ErrorCodes.Bass_Error_Notavail
                strBassError = "The requested data is not available"
            Case Is = Bass_ErrorCodes.Bass_Error_Decode
                strBassError = "The channel is a 'decoding channel'"
            Case Is = Bass_ErrorCodes.Bass_Error_Unknown
                strBassError = "Some Other Mystery Error"
            Case Else
                strBassError = "Unknown Error"
        End Select
        Return strBassError

    End Function

End Module

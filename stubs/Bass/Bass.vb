' Stand-in for Un4seen.Bass (Bass.Net and the native BASS library), which no registry serves. It
' opens no sound device: decoding channels read WAV through NAudio and MPEG layers 1-3 (.MP3, .S48)
' through NLayer; other formats give handle 0 and BASS_ERROR_FILEFORM.
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports NAudio.Wave

Namespace Un4seen.Bass

    <Flags>
    Public Enum BASSFlag
        BASS_DEFAULT = 0
        BASS_MIXER_END = &H10000
        BASS_STREAM_AUTOFREE = &H40000
        BASS_STREAM_DECODE = &H200000
    End Enum

    Public Enum BASSInit
        BASS_DEVICE_DEFAULT = 0
    End Enum

    Public Enum BASSTag
        BASS_TAG_RIFF_CART = &H104
    End Enum

    Public Enum BASSChannelType
        BASS_CTYPE_STREAM_WAV = &H40000
    End Enum

    Public Enum BASSError
        BASS_OK = 0
        BASS_ERROR_FILEOPEN = 2
        BASS_ERROR_HANDLE = 5
        BASS_ERROR_FORMAT = 6
        BASS_ERROR_NOTAVAIL = 37
        BASS_ERROR_FILEFORM = 41
    End Enum

    Public Class BASS_CHANNELINFO
        Public freq As Integer
        Public chans As Integer
        Public origres As Integer
    End Class

    ''' <summary>
    ''' The broadcast cart chunk (AES46) as it lies in the file, read up to the eight post timers.
    ''' Texts are ASCII, padded with nulls; timer values are sample positions.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Class BASS_TAG_CART
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> Private _Version As Byte()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=64)> Private _Title As Byte()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=64)> Private _Artist As Byte()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=64)> Private _CutID As Byte()
        ' ClientID, Category, Classification, OutCue, dates and times, producer, UserDef, LevelReference.
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=488)> Private _Other As Byte()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=64)> Private _PostTimers As Byte()

        Private Shared Function Text(ByVal bytes As Byte(), ByVal index As Integer, ByVal count As Integer) As String
            Dim s As String = Encoding.ASCII.GetString(bytes, index, count)
            Dim nul As Integer = s.IndexOf(ChrW(0))
            If nul >= 0 Then s = s.Substring(0, nul)
            Return s.Trim()
        End Function

        Public ReadOnly Property Title As String
            Get
                Return Text(_Title, 0, 64)
            End Get
        End Property
        Public ReadOnly Property Artist As String
            Get
                Return Text(_Artist, 0, 64)
            End Get
        End Property
        Public ReadOnly Property CutID As String
            Get
                Return Text(_CutID, 0, 64)
            End Get
        End Property

        Private Function Usage(ByVal timer As Integer) As String
            Return Text(_PostTimers, timer * 8, 4)
        End Function
        Private Function Value(ByVal timer As Integer) As Integer
            Return BitConverter.ToInt32(_PostTimers, timer * 8 + 4)
        End Function

        Public ReadOnly Property Timer1Usage As String
            Get
                Return Usage(0)
            End Get
        End Property
        Public ReadOnly Property Timer2Usage As String
            Get
                Return Usage(1)
            End Get
        End Property
        Public ReadOnly Property Timer3Usage As String
            Get
                Return Usage(2)
            End Get
        End Property
        Public ReadOnly Property Timer4Usage As String
            Get
                Return Usage(3)
            End Get
        End Property
        Public ReadOnly Property Timer5Usage As String
            Get
                Return Usage(4)
            End Get
        End Property
        Public ReadOnly Property Timer6Usage As String
            Get
                Return Usage(5)
            End Get
        End Property
        Public ReadOnly Property Timer7Usage As String
            Get
                Return Usage(6)
            End Get
        End Property
        Public ReadOnly Property Timer8Usage As String
            Get
                Return Usage(7)
            End Get
        End Property
        Public ReadOnly Property Timer1Value As Integer
            Get
                Return Value(0)
            End Get
        End Property
        Public ReadOnly Property Timer2Value As Integer
            Get
                Return Value(1)
            End Get
        End Property
        Public ReadOnly Property Timer3Value As Integer
            Get
                Return Value(2)
            End Get
        End Property
        Public ReadOnly Property Timer4Value As Integer
            Get
                Return Value(3)
            End Get
        End Property
        Public ReadOnly Property Timer5Value As Integer
            Get
                Return Value(4)
            End Get
        End Property
        Public ReadOnly Property Timer6Value As Integer
            Get
                Return Value(5)
            End Get
        End Property
        Public ReadOnly Property Timer7Value As Integer
            Get
                Return Value(6)
            End Get
        End Property
        Public ReadOnly Property Timer8Value As Integer
            Get
                Return Value(7)
            End Get
        End Property
    End Class

    Public NotInheritable Class BassNet
        ''' <summary>
        ''' The body is empty, so this call does nothing here; in Bass.Net, registering with a valid
        ''' email and key suppresses the library's splash screen.
        ''' </summary>
        Public Shared Sub Registration(ByVal email As String, ByVal registrationKey As String)
        End Sub
    End Class

    ''' <summary>
    ''' Something that sees a channel's data as it is decoded: a DSP changes it, an encoder writes it.
    ''' </summary>
    Friend Interface IChannelProcessor
        Sub Process(ByVal buffer As Single(), ByVal offset As Integer, ByVal count As Integer)
    End Interface

    ''' <summary>
    ''' A decoding channel: float samples from its source, through its processors in the order they
    ''' were started.
    ''' </summary>
    Friend Class Channel
        Implements ISampleProvider

        Public Source As ISampleProvider
        Public Format As WaveFormat
        Public OrigRes As Integer
        Public CartChunk As IntPtr = IntPtr.Zero
        Public Reader As IDisposable
        Public ReadOnly Processors As New List(Of IChannelProcessor)
        ''' <summary>A mixer's source channel with AUTOFREE, freed when it ends.</summary>
        Public AutoFreeSource As Integer

        Public ReadOnly Property WaveFormat As WaveFormat Implements ISampleProvider.WaveFormat
            Get
                Return Format
            End Get
        End Property

        Public Function Read(ByVal buffer As Single(), ByVal offset As Integer, ByVal count As Integer) As Integer Implements ISampleProvider.Read
            If Source Is Nothing Then Return 0
            Dim n As Integer = Source.Read(buffer, offset, count)
            If n = 0 AndAlso AutoFreeSource <> 0 Then
                Bass.BASS_StreamFree(AutoFreeSource)
                AutoFreeSource = 0
            End If
            For Each p As IChannelProcessor In Processors.ToArray()
                p.Process(buffer, offset, n)
            Next
            Return n
        End Function

        Public Sub Free()
            If Reader IsNot Nothing Then Reader.Dispose()
            If CartChunk <> IntPtr.Zero Then Marshal.FreeHGlobal(CartChunk)
            CartChunk = IntPtr.Zero
        End Sub
    End Class

    ''' <summary>NLayer's MPEG decoder as a sample source.</summary>
    Friend Class MpegSource
        Implements ISampleProvider, IDisposable

        Private ReadOnly _File As NLayer.MpegFile
        Private ReadOnly _Format As WaveFormat

        Public Sub New(ByVal path As String)
            _File = New NLayer.MpegFile(path)
            _Format = WaveFormat.CreateIeeeFloatWaveFormat(_File.SampleRate, _File.Channels)
        End Sub

        Public ReadOnly Property WaveFormat As WaveFormat Implements ISampleProvider.WaveFormat
            Get
                Return _Format
            End Get
        End Property

        Public Function Read(ByVal buffer As Single(), ByVal offset As Integer, ByVal count As Integer) As Integer Implements ISampleProvider.Read
            Return _File.ReadSamples(buffer, offset, count)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _File.Dispose()
        End Sub
    End Class

    Public NotInheritable Class Bass
        Private Shared ReadOnly Channels As New Dictionary(Of Integer, Channel)
        Private Shared _NextHandle As Integer = &H10000
        <ThreadStatic> Private Shared _LastError As BASSError

        Friend Shared Function Fail(ByVal code As BASSError) As Integer
            _LastError = code
            Return 0
        End Function

        Friend Shared Function Register(ByVal chan As Channel) As Integer
            SyncLock Channels
                _NextHandle += 1
                Channels(_NextHandle) = chan
                _LastError = BASSError.BASS_OK
                Return _NextHandle
            End SyncLock
        End Function

        Friend Shared Function GetChannel(ByVal handle As Integer) As Channel
            SyncLock Channels
                Dim chan As Channel = Nothing
                If Channels.TryGetValue(handle, chan) Then Return chan
            End SyncLock
            _LastError = BASSError.BASS_ERROR_HANDLE
            Return Nothing
        End Function

        ''' <summary>
        ''' Opens a file as a decoding channel, or gives Nothing with the error code set.
        ''' </summary>
        Friend Shared Function OpenFile(ByVal file As String) As Channel
            If Not IO.File.Exists(file) Then
                Fail(BASSError.BASS_ERROR_FILEOPEN)
                Return Nothing
            End If
            Dim head(3) As Byte
            Using fs As FileStream = IO.File.OpenRead(file)
                fs.Read(head, 0, 4)
            End Using
            Dim chan As New Channel
            Try
                If Encoding.ASCII.GetString(head) = "RIFF" Then
                    Dim reader As New WaveFileReader(file)
                    chan.Reader = reader
                    chan.Source = reader.ToSampleProvider()
                    chan.OrigRes = reader.WaveFormat.BitsPerSample
                    For Each chunk As RiffChunk In reader.ExtraChunks
                        If chunk.IdentifierAsString = "cart" Then
                            ' Padded with nulls to the chunk's full 2048-byte fixed part.
                            Dim data As Byte() = reader.GetChunkData(chunk)
                            Dim padded(Math.Max(data.Length, 2048) - 1) As Byte
                            data.CopyTo(padded, 0)
                            chan.CartChunk = Marshal.AllocHGlobal(padded.Length)
                            Marshal.Copy(padded, 0, chan.CartChunk, padded.Length)
                        End If
                    Next
                ElseIf Encoding.ASCII.GetString(head, 0, 3) = "ID3" OrElse (head(0) = &HFF AndAlso (head(1) And &HE0) = &HE0) Then
                    Dim mpeg As New MpegSource(file)
                    chan.Reader = mpeg
                    chan.Source = mpeg
                Else
                    Fail(BASSError.BASS_ERROR_FILEFORM)
                    Return Nothing
                End If
            Catch ex As Exception
                chan.Free()
                Fail(BASSError.BASS_ERROR_FILEFORM)
                Return Nothing
            End Try
            chan.Format = chan.Source.WaveFormat
            Return chan
        End Function

        ''' <summary>
        ''' Every argument is ignored and no output device is opened, so this always returns True,
        ''' unlike BASS, which initialises the chosen device and can fail.
        ''' </summary>
        Public Shared Function BASS_Init(ByVal device As Integer, ByVal freq As Integer, ByVal flags As BASSInit, ByVal win As IntPtr) As Boolean
            _LastError = BASSError.BASS_OK
            Return True
        End Function

        Public Shared Function BASS_Free() As Boolean
            SyncLock Channels
                For Each chan As Channel In Channels.Values
                    chan.Free()
                Next
                Channels.Clear()
            End SyncLock
            Return True
        End Function

        ''' <summary>No plug-ins exist here.</summary>
        Public Shared Function BASS_PluginLoadDirectory(ByVal dir As String) As Dictionary(Of Integer, String)
            Return Nothing
        End Function

        ''' <summary>
        ''' The offset, length and flags arguments are ignored: the whole file is always opened as a
        ''' decoding channel, whereas BASS starts and stops at the given offset and length and makes
        ''' a playable stream unless BASS_STREAM_DECODE is set.
        ''' </summary>
        Public Shared Function BASS_StreamCreateFile(ByVal file As String, ByVal offset As Long, ByVal length As Long, ByVal flags As BASSFlag) As Integer
            Dim chan As Channel = OpenFile(file)
            If chan Is Nothing Then Return 0
            Return Register(chan)
        End Function

        Public Shared Function BASS_StreamFree(ByVal handle As Integer) As Boolean
            Dim chan As Channel = GetChannel(handle)
            If chan Is Nothing Then Return False
            SyncLock Channels
                Channels.Remove(handle)
            End SyncLock
            chan.Free()
            Return True
        End Function

        Public Shared Function BASS_ErrorGetCode() As BASSError
            Return _LastError
        End Function

        ''' <summary>
        ''' The tags argument is ignored: any request returns the cart chunk, or IntPtr.Zero with
        ''' BASS_ERROR_NOTAVAIL. BASS returns the tag type that was asked for.
        ''' </summary>
        Public Shared Function BASS_ChannelGetTags(ByVal handle As Integer, ByVal tags As BASSTag) As IntPtr
            Dim chan As Channel = GetChannel(handle)
            If chan Is Nothing Then Return IntPtr.Zero
            If chan.CartChunk = IntPtr.Zero Then Fail(BASSError.BASS_ERROR_NOTAVAIL)
            Return chan.CartChunk
        End Function

        Public Shared Function BASS_ChannelGetInfo(ByVal handle As Integer, ByVal info As BASS_CHANNELINFO) As Boolean
            Dim chan As Channel = GetChannel(handle)
            If chan Is Nothing Then Return False
            info.freq = chan.Format.SampleRate
            info.chans = chan.Format.Channels
            info.origres = chan.OrigRes
            Return True
        End Function
    End Class

    Public NotInheritable Class Utils
        ''' <summary>Pulls all data through the channel; gives the bytes decoded.</summary>
        Public Shared Function DecodeAllData(ByVal handle As Integer, ByVal autoFree As Boolean) As Long
            Dim chan As Channel = Bass.GetChannel(handle)
            If chan Is Nothing Then Return -1
            Dim buffer(16383) As Single
            Dim total As Long = 0
            Dim n As Integer = chan.Read(buffer, 0, buffer.Length)
            While n > 0
                total += n * 4L
                n = chan.Read(buffer, 0, buffer.Length)
            End While
            If autoFree Then Bass.BASS_StreamFree(handle)
            Return total
        End Function

        ''' <summary>
        ''' Peak levels of the file's blocks of blockSeconds, each the largest absolute sample.
        ''' Gives Nothing when the file cannot be decoded.
        ''' </summary>
        Private Shared Function BlockPeaks(ByVal file As String, ByVal blockSeconds As Single, ByRef duration As Double) As List(Of Single)
            Dim chan As Channel = Bass.OpenFile(file)
            If chan Is Nothing Then Return Nothing
            Try
                Dim blockSamples As Integer = Math.Max(1, CInt(blockSeconds * chan.Format.SampleRate)) * chan.Format.Channels
                Dim peaks As New List(Of Single)
                Dim buffer(blockSamples - 1) As Single
                Dim samples As Long = 0
                Dim n As Integer = ReadFull(chan, buffer)
                While n > 0
                    Dim peak As Single = 0
                    For i As Integer = 0 To n - 1
                        peak = Math.Max(peak, Math.Abs(buffer(i)))
                    Next
                    peaks.Add(peak)
                    samples += n
                    n = ReadFull(chan, buffer)
                End While
                duration = samples / chan.Format.Channels / chan.Format.SampleRate
                Return peaks
            Finally
                chan.Free()
            End Try
        End Function

        Private Shared Function ReadFull(ByVal chan As Channel, ByVal buffer As Single()) As Integer
            Dim total As Integer = 0
            Dim n As Integer = chan.Read(buffer, 0, buffer.Length)
            While n > 0
                total += n
                If total = buffer.Length Then Exit While
                n = chan.Read(buffer, total, buffer.Length - total)
            End While
            Return total
        End Function

        ''' <summary>
        ''' The factor that brings the file's peak to full scale; gainDB gives it in dB. Gives 1 when
        ''' the file is silent or cannot be decoded.
        ''' </summary>
        Public Shared Function GetNormalizationGain(ByVal file As String, ByVal blockSize As Single, ByVal startPos As Double, ByVal endPos As Double, ByRef gainDB As Single) As Single
            ' startPos and endPos are ignored, so the peak is always taken over the whole file,
            ' whereas Bass.Net measures only between those positions.
            Dim duration As Double
            Dim peaks As List(Of Single) = BlockPeaks(file, blockSize, duration)
            Dim peak As Single = 0
            If peaks IsNot Nothing Then
                For Each p As Single In peaks
                    peak = Math.Max(peak, p)
                Next
            End If
            Dim gain As Single = If(peak > 0, 1.0F / peak, 1.0F)
            gainDB = CSng(20 * Math.Log10(gain))
            Return gain
        End Function

        ''' <summary>
        ''' cueIn becomes the start of the first block louder than dBIn and cueOut the end of the last
        ''' block louder than dBOut, in seconds. Where no block is louder, the file's start and end
        ''' stand.
        ''' </summary>
        Public Shared Function DetectCuePoints(ByVal file As String, ByVal blockSize As Single, ByRef cueIn As Double, ByRef cueOut As Double, ByVal dBIn As Double, ByVal dBOut As Double, ByVal findZeroCrossing As Integer) As Boolean
            ' findZeroCrossing is ignored, so the cue points always stay on block boundaries and
            ' are never moved to a nearby zero crossing as Bass.Net can do.
            Dim duration As Double
            Dim peaks As List(Of Single) = BlockPeaks(file, blockSize, duration)
            If peaks Is Nothing Then Return False
            cueIn = 0
            cueOut = duration
            For i As Integer = 0 To peaks.Count - 1
                If 20 * Math.Log10(peaks(i)) > dBIn Then
                    cueIn = i * CDbl(blockSize)
                    Exit For
                End If
            Next
            For i As Integer = peaks.Count - 1 To 0 Step -1
                If 20 * Math.Log10(peaks(i)) > dBOut Then
                    cueOut = Math.Min(duration, (i + 1) * CDbl(blockSize))
                    Exit For
                End If
            Next
            Return True
        End Function

        ''' <summary>Seconds as text; "MMSS" gives whole minutes and seconds, e.g. 185.4 gives "03:05".</summary>
        Public Shared Function FixTimespan(ByVal seconds As Double, ByVal format As String) As String
            ' The format argument is ignored, so every format gives minutes and seconds, and
            ' minutes are not wrapped into hours (3725 s gives "62:05"). Bass.Net builds the text
            ' from the format it is given.
            Dim whole As Integer = CInt(Math.Floor(Math.Max(0, seconds)))
            Return String.Format("{0:00}:{1:00}", whole \ 60, whole Mod 60)
        End Function
    End Class

End Namespace

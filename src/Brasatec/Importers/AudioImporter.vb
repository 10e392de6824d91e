' Imports one audio file into a cart database. ImportFile checks the connection and the file, and
' optionally converts it. It then passes the same ByRef locals through readCartChunk,
' readTMDatabase, readID3Tag and readRMDatabaseEntry in that order, so a later source that finds
' data replaces what an earlier one set. Next it settles a cart number, moves the file into the
' audio directory under that number, optionally detects cue points, makes sure the artist row
' exists and writes an Audio row by INSERT or UPDATE. Settings choose which steps run and which
' connection (MySQL, MSSQL or Access) gets the SQL, and getNewCartNumber keeps a running counter
' in the saved settings.
Imports System.IO
Imports ImportEnginev4.DatabaseInterface
Imports TagLib
Imports Infragistics.Excel
Imports NLog
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports Un4seen.Bass
Namespace Brasatec.Importers
    ''' <summary>
    ''' Holds no import state of its own beyond the logger. Everything gathered for one file lives
    ''' in ImportFile's locals, so one instance can import files one after another.
    ''' </summary>
    Public Class AudioImporter
        ''' <summary>
        ''' Named "Audio Importer" in the constructor, so every message from this class can be
        ''' filtered under that logger name.
        ''' </summary>
        Private Logger As Logger
        Public Sub New()
            Logger = LogManager.GetLogger("Audio Importer")
        End Sub
        ''' <summary>
        ''' Numeric BASS error codes given names so BASS_GetErrorDescription can match on them.
        ''' Values here that the Select does not list (Fileform, Dx, Timeout, Speaker) still fall
        ''' through to its Case Else.
        ''' </summary>
        Private Enum Bass_ErrorCodes As Integer
            Bass_Error_Already = 14 ' // already initialized/paused/whatever
            Bass_Error_Buflost = 4 ' // buffer lost
            Bass_Error_Create = 33 ' // couldn't create the file
            Bass_Error_Decode = 38 ' // the channel is a "decoding channel"
            Bass_Error_Device = 23 ' // illegal device number
            Bass_Error_Driver = 3 ' // can't find a free/valid driver
            Bass_Error_Dx = 39 ' // DirectX (DirectSound/DirectX 8 or higher) not installed
            Bass_Error_Empty = 31 ' // the MOD music has no sequence data
            Bass_Error_Fileform = 41 ' // file/stream is not in a supported format
            Bass_Error_Fileopen = 2 ' // can't open the file
            Bass_Error_Format = 6 ' // unsupported sample format
            Bass_Error_Freq = 25 ' // illegal sample rate
            Bass_Error_Handle = 5 ' // invalid handle 
            Bass_Error_Illparam = 20 ' // illegal parameter
            Bass_Error_Illtype = 19 ' // illegal type was specified
            Bass_Error_Init = 8 ' // BASS_Init has not been successfully called
            Bass_Error_Mem = 1 ' // memory error
            Bass_Error_No3D = 21 ' // no 3D support
            Bass_Error_Nochan = 18 ' // can't get a free channel
            Bass_Error_Noeax = 22 ' // no EAX support
            Bass_Error_Nofx = 34 ' // effects are not available
            Bass_Error_Nohw = 29 ' // no hardware voices available
            Bass_Error_Nonet = 32 ' // no internet connection could be opened
            Bass_Error_Nopause = 16 ' // not paused
            Bass_Error_Noplay = 24 ' // not playing
            Bass_Error_Notaudio = 17 ' // not an audio track
            Bass_Error_Notavail = 37 ' // requested data is not available
            Bass_Error_Notfile = 27 ' // stream is not a file stream
            Bass_Error_Ok = 0 ' // all is OK
            Bass_Error_Playing = 35 ' // the channel is playing
            Bass_Error_Position = 7 ' // invalid playback position
            Bass_Error_Speaker = 42 ' //  (MAC only) unable to set device output to mono
            Bass_Error_Start = 9 ' // BASS_Start has not been successfully called
            Bass_Error_Timeout = 40 ' // connection timedout
            Bass_Error_Unknown = -1
        End Enum
        ''' <summary>
        ''' Maps a BASS error code to readable text for the debug log. readCartChunk calls it with
        ''' Bass.BASS_ErrorGetCode, which reports the last error raised on the current thread, so it
        ''' must be called straight after the failing BASS call.
        ''' </summary>
        Private Function BASS_GetErrorDescription(ByRef ErrorCode As Int32) As String
            Select Case ErrorCode
                Case Bass_ErrorCodes.Bass_Error_Unknown
                    Return "Some Other Mystery Error"
                Case Bass_ErrorCodes.Bass_Error_Ok
                    Return "All is OK"
                Case Bass_ErrorCodes.Bass_Error_Mem
                    Return "Memory Error"
                Case Bass_ErrorCodes.Bass_Error_Fileopen
                    Return "Can't Open the File"
                Case Bass_ErrorCodes.Bass_Error_Driver
                    Return "Can't Find a Free Sound Driver"
                Case Bass_ErrorCodes.Bass_Error_Buflost
                    Return "The Sample Buffer Was Lost - Please Report This!"
                Case Bass_ErrorCodes.Bass_Error_Handle
                    Return "Invalid Handle"
                Case Bass_ErrorCodes.Bass_Error_Format
                    Return "Unsupported Format"
                Case Bass_ErrorCodes.Bass_Error_Position
                    Return "Invalid Playback Position"
                Case Bass_ErrorCodes.Bass_Error_Init
                    Return "BASS_Init Has Not Been Successfully Called"
                Case Bass_ErrorCodes.Bass_Error_Start
                    Return "BASS_Start Has Not Been Successfully Called"
                Case Bass_ErrorCodes.Bass_Error_Already
                    Return "Already Initialized"
                Case Bass_ErrorCodes.Bass_Error_Nopause
                    Return "Not Paused"
                Case Bass_ErrorCodes.Bass_Error_Notaudio
                    Return "Not An Audio Track"
                Case Bass_ErrorCodes.Bass_Error_Nochan
                    Return "Can't Get a Free Channel"
                Case Bass_ErrorCodes.Bass_Error_Illtype
                    Return "An Illegal Type Was Specified"
                Case Bass_ErrorCodes.Bass_Error_Illparam
                    Return "An Illegal Parameter Was Specified"
                Case Bass_ErrorCodes.Bass_Error_No3D
                    Return "No 3D Support"
                Case Bass_ErrorCodes.Bass_Error_Noeax
                    Return "No EAX Support"
                Case Bass_ErrorCodes.Bass_Error_Device
                    Return "Illegal Device Number"
                Case Bass_ErrorCodes.Bass_Error_Noplay
                    Return "Not Playing"
                Case Bass_ErrorCodes.Bass_Error_Freq
                    Return "Illegal Sample Rate"
                Case Bass_ErrorCodes.Bass_Error_Notfile
                    Return "The Stream is Not a File Stream (WAV/MP3)"
                Case Bass_ErrorCodes.Bass_Error_Nohw
                    Return "No Hardware Voices Available"
                Case Bass_ErrorCodes.Bass_Error_Empty
                    Return "The MOD music has no sequence data"
                Case Bass_ErrorCodes.Bass_Error_Nonet
                    Return "No Internet connection could be opened"
                Case Bass_ErrorCodes.Bass_Error_Create
                    Return "Couldn't create the file"
                Case Bass_ErrorCodes.Bass_Error_Nofx
                    Return "Effects are not enabled"
                Case Bass_ErrorCodes.Bass_Error_Playing
                    Return "The channel is playing"
                Case Bass_ErrorCodes.Bass_Error_Notavail
                    Return "The requested data is not available"
                Case Bass_ErrorCodes.Bass_Error_Decode
                    Return "The channel is a 'decoding channel'"
                ' Any code without its own Case, including enum members not listed above, is
                ' reported as "Unknown Error" rather than throwing.
                Case Else
                    Return "Unknown Error"
            End Select
        End Function
        ''' <summary>
        ''' Title-cases text with the current thread's culture. TextInfo.ToTitleCase leaves words
        ''' that are entirely upper case unchanged, which is why readRMDatabaseEntry lower-cases
        ''' first: "THE BEATLES" becomes "the beatles", then "The Beatles".
        ''' </summary>
        Private Function ToProperCase(Value As String) As String
            Dim cultureInfo As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Dim txtInfo As Globalization.TextInfo = cultureInfo.TextInfo
            Return txtInfo.ToTitleCase(Value)
        End Function
        ''' <summary>
        ''' Returns True once the Audio row is written, and False when the file is missing or in
        ''' use, the move fails, the cart exists and overwrite refresh is off, or the cart SQL
        ''' fails. Artist-row failures are only logged and do not stop the import.
        ''' </summary>
        Public Function ImportFile(ByVal AudioFile As String) As Boolean
            Logger.Info("Import Audio File " & AudioFile)
            Dim sFile As String = AudioFile
            Dim sCartNumber As String = ""

            Logger.Info("Checking if database connection is active")
            ' Reconnects before any query so that the cart lookups and inserts further down run on
            ' an open connection.
            If checkIfConnected() = False Then
                Logger.Info("Database was disconnected, reconnecting now")
                dbConnect()
            End If
            If System.IO.File.Exists(sFile) = False Then
                Logger.Info("Audio file not found")
                Return False
            End If
            ' A file still being copied into the watch location is left untouched, so the caller
            ' can offer it again later.
            If FileHelper.FileInUse(sFile) = True Then
                Logger.Info("Audio file is currently in use (being written or copied)")
                Return False
            End If
            Dim sFileName As String = Path.GetFileName(sFile)
            ' Upper-casing makes the ".WAV" test case-insensitive. The upper-cased extension is
            ' also reused for the new file name and Audio_FileName, so "song.wav" is stored as,
            ' for example, "1234.WAV".
            Dim sExtension As String = Path.GetExtension(sFile).ToUpper

            ' The converter may return a different path or extension, so the name and extension
            ' are read again. From here on sFile refers to the converted file, and that file is
            ' the one moved and tagged.
            If My.Settings.Converter_Active = True Then
                Logger.Info("Converting audio file to correct format")
                sFile = AudioConverter.ConvertFile(sFile)
                sFileName = Path.GetFileName(sFile)
                sExtension = Path.GetExtension(sFile).ToUpper
            End If
            Dim sArtistName As String = String.Empty
            Dim sTitleName As String = String.Empty
            ' dDuration is used as the cue-in position and dMixPoint as the mix/outro position,
            ' both in seconds from the start of the file. The displayed length is derived later as
            ' dMixPoint minus dDuration.
            Dim dDuration As Double = 0.0
            Dim dMixPoint As Double = 0.0
            Dim dIntroPoint As Double = 0.0

            ' The RIFF cart chunk exists only in WAV files, so other formats skip it even when
            ' TryCARTChunk is on.
            If sExtension = ".WAV" Then

                If My.Settings.TryCARTChunk = True Then
                    Logger.Info("Audio file is WAV file, check for cartchunk")
                    ' Can set the cart number, artist, title and all three cue positions. The
                    ' sources read after it may overwrite artist, title and intro, but only the
                    ' cue detection below touches cue-in and mix again.
                    readCartChunk(sFile, sCartNumber, sArtistName, sTitleName, dDuration, dIntroPoint, dMixPoint)
                End If
            End If
            
            If My.Settings.TMCent_DBPath.Length > 0 Then
                Logger.Info("Checking if TMCentury database entry for track exists")
                ' Looked up by the file name including its extension, whereas the spreadsheet
                ' lookup below uses the name without extension.
                readTMDatabase(sFileName, sArtistName, sTitleName, dIntroPoint)
            End If
            If My.Settings.TryID3 = True Then
                Logger.Info("Checking for other file metadata chunks")
                readID3Tag(sFile, sArtistName, sTitleName)
            End If
            ' Runs last of the metadata sources, so a matching spreadsheet row wins over the tag
            ' and TM database values for artist, title and intro.
            If My.Settings.RMExcelFile.Length > 0 Then
                Logger.Info("Checking for BBC RadioMan metadata")
                readRMDatabaseEntry(System.IO.Path.GetFileNameWithoutExtension(sFile), sArtistName, sTitleName, dIntroPoint)
            End If

            If My.Settings.useFileNameForCart = True Then
                Logger.Info("Trying to see if filename can be used as a cart number")
                ' A short enough file name replaces any cut ID read from the cart chunk. For
                ' example, with cartNumberLength 5, "01234.wav" gives cart "01234", while "My
                ' Song.wav" (7 characters) keeps the earlier value.
                If System.IO.Path.GetFileNameWithoutExtension(sFile).Length <= My.Settings.cartNumberLength Then
                    Logger.Info("Filename can be used as a cart number")
                    sCartNumber = System.IO.Path.GetFileNameWithoutExtension(sFile)
                End If
            End If

            ' The cart number becomes the stored file name. A cut ID or name containing characters
            ' invalid in file names, or equal to "." or "..", is cleared so that a fresh number is
            ' allocated instead.
            If sCartNumber.Length > 0 AndAlso IsPlainFileName(sCartNumber) = False Then
                Logger.Info("Cart number " & sCartNumber & " cannot be used as a file name, assigning a new cart number")
                sCartNumber = ""
            End If

            If sCartNumber.Length = 0 Then
                sCartNumber = getNewCartNumber()
            End If
            Logger.Info("Cart number for import is " & sCartNumber)

            ' The file is stored flat in audioDirectory as cart number plus extension. Two imports
            ' with the same cart number therefore target the same path.
            Dim sNewFile As String = My.Settings.audioDirectory & "\" & sCartNumber & sExtension
            Logger.Info("Filename for imported audio file is " & sNewFile)
            ' File.Move throws when the destination exists, so any older audio under this cart
            ' number is removed first.
            If System.IO.File.Exists(sNewFile) = True Then
                Logger.Info("There is already an audio filename with this name, deleting this now")
                System.IO.File.Delete(sNewFile)
            Else
                Logger.Info("Existing file check has passed (no existing file with that name exists")
            End If
            Logger.Info("Trying to move the file to the correct location")
            ' A failed move ends the import with False, before any cart record is written.
            Try
                System.IO.File.Move(sFile, sNewFile)
                Logger.Info("File moved to import location")
            Catch myDirException As System.IO.DirectoryNotFoundException
                Logger.Info("Directory not found or drive is unmapped" & vbNewLine & myDirException.Message)
                Return False
            Catch myDirException As System.UnauthorizedAccessException
                Logger.Info("Unauthorized to access the storage path" & vbNewLine & myDirException.Message)
                Return False
            Catch myDirException As System.IO.IOException
                Logger.Info("IO exception" & myDirException.Message)
                Return False
            End Try
            
            If My.Settings.audioTryToDetect = True Then
                Logger.Info("Beginning detection of cue markers")
                ' dDuration and dMixPoint go in as the cue-in and cue-out outputs, so detected
                ' positions replace any cart chunk values. The arguments are a 0.5 second block
                ' size, the dB thresholds from settings, and 0, which disables the zero-crossing
                ' search. Detection reads the moved file.
                Un4seen.Bass.Utils.DetectCuePoints(sNewFile, 0.5F, dDuration, dMixPoint, My.Settings.audioDBStart, My.Settings.audioDBOutro, 0)
                Logger.Info("Finished detecting cue markers")

            End If

            ' Only a still-empty title triggers file-name parsing, and that parsing may also
            ' replace the artist. TitleArtistOrder 0 reads names as "Artist - Title"; any other
            ' value swaps the ByRef targets, so the first part becomes the title.
            If sTitleName.Length = 0 Then
                If My.Settings.TitleArtistOrder = 0 Then
                    ReturnArtistTitleFromFileName(sFile, sArtistName, sTitleName)
                Else
                    ReturnArtistTitleFromFileName(sFile, sTitleName, sArtistName)
                End If
            End If
            ' Last fallback, so Description gets the bare file name when no source or pattern gave
            ' a title.
            If sTitleName.Length = 0 Then
                sTitleName = System.IO.Path.GetFileNameWithoutExtension(sFile)
                
            End If
            Logger.Info("Cart title is " & sTitleName)

            ' With IsTVDb set, no artist row is created and iArtistID stays -1.
            If My.Settings.IsTVDb = False Then
                If sArtistName.Length > 0 Then
                    If doesArtistExist(sArtistName) = False Then
                        ' Create and artist, using the default informatio
                        Logger.Debug("Creating new artist (" & sArtistName & ")")
                        ' A new artist gets placeholder defaults: image "none.bmp", separation 0,
                        ' type 1, and last play set to now. The same SQL text is bound per
                        ' provider below.
                        Dim myArtistCMD As String = "INSERT INTO Artists (Artist, LastPlay_Date, LastPlay_Time, Image_Filename, Artist_Seperation, ArtistType) VALUES(@Artist, @LastPlayDate, @LastPlayTime, @Image, @Seperation, @Type)"
                        ' DatabaseType selects the connection: MySQL uses _db_MySql, MSSQL uses _db_MSSQL
                        ' and Access uses _db_Access. Any other value writes nothing, and ImportFile
                        ' then returns True.
                        If My.Settings.DatabaseType = DBType.MySQL Then

                            Dim myArtistDataCommand As MySqlCommand = New MySqlCommand(myArtistCMD, _db_MySql)
                            myArtistDataCommand.Parameters.Add(New MySqlParameter("@Artist", sArtistName))
                            myArtistDataCommand.Parameters.Add(New MySqlParameter("@LastPlayDate", Now))
                            myArtistDataCommand.Parameters.Add(New MySqlParameter("@LastPlayTime", Now))
                            myArtistDataCommand.Parameters.Add(New MySqlParameter("@Image", "none.bmp"))
                            myArtistDataCommand.Parameters.Add(New MySqlParameter("@Seperation", 0))
                            myArtistDataCommand.Parameters.Add(New MySqlParameter("@Type", 1))
                            Try
                                myArtistDataCommand.ExecuteNonQuery()
                            Catch msqlexception As MySqlException
                                ' A failed artist insert is logged at debug level only; the cart
                                ' is still written, using whatever getArtistID then finds.
                                Logger.DebugException(msqlexception.Message, msqlexception)
                            End Try
                        End If
                        If My.Settings.DatabaseType = DBType.MSSQL Then

                            Dim myArtistDataCommand As SqlCommand = New SqlCommand(myArtistCMD, _db_MSSQL)
                            myArtistDataCommand.Parameters.Add(New SqlParameter("@Artist", sArtistName))
                            myArtistDataCommand.Parameters.Add(New SqlParameter("@LastPlayDate", Now))
                            myArtistDataCommand.Parameters.Add(New SqlParameter("@LastPlayTime", Now))
                            myArtistDataCommand.Parameters.Add(New SqlParameter("@Image", "none.bmp"))
                            myArtistDataCommand.Parameters.Add(New SqlParameter("@Seperation", 0))
                            myArtistDataCommand.Parameters.Add(New SqlParameter("@Type", 1))
                            Try
                                myArtistDataCommand.ExecuteNonQuery()
                            Catch sqlException As SqlException
                                Logger.DebugException(sqlException.Message, sqlException)
                            End Try
                        End If
                        If My.Settings.DatabaseType = DBType.Access Then

                            Dim myArtistDataCommand As OleDbCommand = New OleDbCommand(myArtistCMD, _db_Access)
                            myArtistDataCommand.Parameters.Add(New OleDbParameter("@Artist", sArtistName))
                            ' Access gets the dates as text in a fixed month/day/year form,
                            ' whereas MySQL and MSSQL receive DateTime values directly.
                            myArtistDataCommand.Parameters.Add(New OleDbParameter("@LastPlayDate", Now.ToString("MM/dd/yyyy HH:mm:ss")))
                            myArtistDataCommand.Parameters.Add(New OleDbParameter("@LastPlayTime", Now.ToString("MM/dd/yyyy HH:mm:ss")))
                            myArtistDataCommand.Parameters.Add(New OleDbParameter("@Image", "none.bmp"))
                            myArtistDataCommand.Parameters.Add(New OleDbParameter("@Seperation", 0))
                            myArtistDataCommand.Parameters.Add(New OleDbParameter("@Type", 1))

                            Try
                                myArtistDataCommand.ExecuteNonQuery()
                            Catch oException As OleDbException
                                Logger.Info(oException.Message, oException)
                            End Try
                        End If
                    End If
                End If
            End If


            Dim iArtistID As Int32 = -1
            If My.Settings.IsTVDb = False Then
                ' Called even with an empty artist name. The value it returns is written as
                ' pkArtistID unchanged.
                iArtistID = getArtistID(sArtistName)
            End If
            Dim sCartData As String = String.Empty
            ' An existing cart number decides between UPDATE and INSERT, so re-importing a file
            ' named after a cart replaces that cart's metadata in place.
            If doesCartNumberExist(sCartNumber) = True Then
                Logger.Info("Creating UPDATE SQL command")
                If My.Settings.audioRefreshMetaDataOnOverwrite = True Then
                    sCartData = "UPDATE Audio SET Description=@Description, pkArtistID=@pkArtistID, Artist=@Artist, Display_Duration=@Display_Duration, Category=@Category, Sub_Category=@Sub_Category, Start_Date=@Start_Date, Kill_Date=@Kill_Date, LastUpdate=@LastUpdate, LastPlay=@LastPlay, Volume=@Volume, Copyright=@Copyright, Audio_FileName=@Audio_Filename, Image_Filename=@Image_Filename, Text_Filename=@Text_Filename, cart_Text=@Cart_Text, cart_Colour=@cart_Colour, cart_EditStatus=@cart_EditStatus, cart_Status=@cart_Status, cart_LoopMode=@Cart_LoopMode, cart_Ending=@cart_Ending, marker_Start=@marker_Start, marker_Intro=@marker_Intro, marker_Outro=@marker_Outro, marker_Hook4=@marker_Hook4, marker_Hook5=@marker_Hook5 WHERE Cart_Number=@Cart"
                Else
                    ' By this point the new audio has already replaced the old file at the cart's
                    ' path; only the database row is left as it was.
                    Return False
                End If
            Else
                Logger.Info("Creating INSERT SQL command")
                ' The INSERT lists 29 parameters, ending with Marker4CC and Marker5CC. The UPDATE
                ' omits both markers and binds Cart_Number last in its WHERE clause.
                sCartData = "INSERT INTO Audio (Cart_Number, Description, pkArtistID, Artist, Display_Duration, Category, Sub_Category, Start_Date, Kill_Date, LastUpdate, LastPlay, Volume, Copyright, Audio_FileName, Image_Filename, Text_Filename, cart_Text, cart_Colour, cart_EditStatus, cart_Status, cart_LoopMode, cart_Ending, marker_Start, marker_Intro, marker_Outro, marker_Hook4, marker_Hook5, Marker4CC, Marker5CC) VALUES (@Cart, @Description, @pkArtistID, @Artist, @Display_Duration, @Category, @Sub_Category, @Start_Date, @Kill_Date, @LastUpdate, @LastPlay, @Volume, @Copyright, @Audio_FileName, @Image_Filename, @Text_Filename, @cart_Text, @cart_Colour, @cart_EditStatus, @cart_Status, @cart_LoopMode, @cart_Ending, @marker_Start, @marker_Intro, @marker_Outro, @marker_Hook4, @marker_Hook5, @Marker4CC, @Marker5CC)"

            End If
            If My.Settings.DatabaseType = DBType.MySQL Then

                Dim myCartCmd As MySqlCommand = New MySqlCommand(sCartData, _db_MySql)
                myCartCmd.Parameters.Add(New MySqlParameter("@Cart", sCartNumber))
                myCartCmd.Parameters.Add(New MySqlParameter("@Description", sTitleName))
                myCartCmd.Parameters.Add(New MySqlParameter("@pkArtistID", iArtistID))
                myCartCmd.Parameters.Add(New MySqlParameter("@Artist", sArtistName))
                ' Length shown for the cart, in minutes and seconds, is the distance between
                ' cue-in and mix point. For example, cue-in 1.5 s and mix 181.5 s give 180 s. With
                ' both positions still 0.0 it is zero.
                myCartCmd.Parameters.Add(New MySqlParameter("@Display_Duration", Un4seen.Bass.Utils.FixTimespan(dMixPoint - dDuration, "MMSS")))
                myCartCmd.Parameters.Add(New MySqlParameter("@Category", My.Settings.audioCategory))
                myCartCmd.Parameters.Add(New MySqlParameter("@Sub_Category", My.Settings.audioSubCategory))
                myCartCmd.Parameters.Add(New MySqlParameter("@Start_Date", Now))
                ' The start date is now and the kill date a hundred years on, so an imported cart
                ' does not reach its kill date in practice.
                myCartCmd.Parameters.Add(New MySqlParameter("@Kill_Date", DateAdd(DateInterval.Year, 100, Now)))
                myCartCmd.Parameters.Add(New MySqlParameter("@LastUpdate", Now))
                myCartCmd.Parameters.Add(New MySqlParameter("@LastPlay", 0))
                myCartCmd.Parameters.Add(New MySqlParameter("@Volume", 100))
                myCartCmd.Parameters.Add(New MySqlParameter("@Copyright", sFileName))
                ' Stored without the directory, matching the name the file was moved to under
                ' audioDirectory.
                myCartCmd.Parameters.Add(New MySqlParameter("@Audio_FileName", sCartNumber & sExtension))
                myCartCmd.Parameters.Add(New MySqlParameter("@Image_Filename", ""))
                myCartCmd.Parameters.Add(New MySqlParameter("@Text_Filename", ""))
                myCartCmd.Parameters.Add(New MySqlParameter("@cart_Text", "Imported on " & Now.ToString))
                myCartCmd.Parameters.Add(New MySqlParameter("@cart_Colour", 16777215))
                myCartCmd.Parameters.Add(New MySqlParameter("@cart_EditStatus", 0))
                myCartCmd.Parameters.Add(New MySqlParameter("@cart_Status", 0))
                myCartCmd.Parameters.Add(New MySqlParameter("@cart_LoopMode", 0))
                myCartCmd.Parameters.Add(New MySqlParameter("@cart_Ending", 0))
                ' Markers are whole milliseconds. CInt rounds to the nearest integer, with halves
                ' going to the even neighbour, so 2.3456 s becomes 2346.
                myCartCmd.Parameters.Add(New MySqlParameter("@marker_Start", CInt(dDuration * 1000)))
                myCartCmd.Parameters.Add(New MySqlParameter("@marker_Intro", CInt(dIntroPoint * 1000)))
                myCartCmd.Parameters.Add(New MySqlParameter("@marker_Outro", CInt(dMixPoint * 1000)))
                myCartCmd.Parameters.Add(New MySqlParameter("@marker_Hook4", 0))
                myCartCmd.Parameters.Add(New MySqlParameter("@marker_Hook5", 0))
                myCartCmd.Parameters.Add(New MySqlParameter("@Marker4CC", String.Empty))
                myCartCmd.Parameters.Add(New MySqlParameter("@Marker5CC", String.Empty))

                Try
                    myCartCmd.ExecuteNonQuery()
                Catch mse As Exception
                    ' Any exception from the MySQL write, not only MySqlException, ends the import
                    ' with False and a debug-level log entry.
                    Logger.DebugException(mse.Message, mse)
                    Return False
                End Try
            End If
            If My.Settings.DatabaseType = DBType.MSSQL Then

                Dim myCartCmd As SqlCommand = New SqlCommand(sCartData, _db_MSSQL)
                myCartCmd.Parameters.Add(New SqlParameter("@Cart", sCartNumber))
                myCartCmd.Parameters.Add(New SqlParameter("@Description", sTitleName))
                myCartCmd.Parameters.Add(New SqlParameter("@pkArtistID", iArtistID))
                myCartCmd.Parameters.Add(New SqlParameter("@Artist", sArtistName))
                myCartCmd.Parameters.Add(New SqlParameter("@Display_Duration", Un4seen.Bass.Utils.FixTimespan(dMixPoint - dDuration, "MMSS")))
                myCartCmd.Parameters.Add(New SqlParameter("@Category", My.Settings.audioCategory))
                myCartCmd.Parameters.Add(New SqlParameter("@Sub_Category", My.Settings.audioSubCategory))
                myCartCmd.Parameters.Add(New SqlParameter("@Start_Date", Now))
                myCartCmd.Parameters.Add(New SqlParameter("@Kill_Date", DateAdd(DateInterval.Year, 100, Now)))
                myCartCmd.Parameters.Add(New SqlParameter("@LastUpdate", Now))
                myCartCmd.Parameters.Add(New SqlParameter("@LastPlay", 0))
                myCartCmd.Parameters.Add(New SqlParameter("@Volume", 100))
                myCartCmd.Parameters.Add(New SqlParameter("@Copyright", sFileName))
                myCartCmd.Parameters.Add(New SqlParameter("@Audio_FileName", sCartNumber & sExtension))
                myCartCmd.Parameters.Add(New SqlParameter("@Image_Filename", ""))
                myCartCmd.Parameters.Add(New SqlParameter("@Text_Filename", ""))
                myCartCmd.Parameters.Add(New SqlParameter("@cart_Text", "Imported on " & Now.ToString))
                myCartCmd.Parameters.Add(New SqlParameter("@cart_Colour", 16777215))
                myCartCmd.Parameters.Add(New SqlParameter("@cart_EditStatus", 0))
                myCartCmd.Parameters.Add(New SqlParameter("@cart_Status", 0))
                myCartCmd.Parameters.Add(New SqlParameter("@cart_LoopMode", 0))
                myCartCmd.Parameters.Add(New SqlParameter("@cart_Ending", 0))
                myCartCmd.Parameters.Add(New SqlParameter("@marker_Start", CInt(dDuration * 1000)))
                myCartCmd.Parameters.Add(New SqlParameter("@marker_Intro", CInt(dIntroPoint * 1000)))
                myCartCmd.Parameters.Add(New SqlParameter("@marker_Outro", CInt(dMixPoint * 1000)))
                myCartCmd.Parameters.Add(New SqlParameter("@marker_Hook4", 0))
                myCartCmd.Parameters.Add(New SqlParameter("@marker_Hook5", 0))
                myCartCmd.Parameters.Add(New SqlParameter("@Marker4CC", String.Empty))
                myCartCmd.Parameters.Add(New SqlParameter("@Marker5CC", String.Empty))

                Try
                    myCartCmd.ExecuteNonQuery()
                Catch sqle As Exception
                    Logger.DebugException(sqle.Message, sqle)
                    Return False
                End Try
            End If
            If My.Settings.DatabaseType = DBType.Access Then
                ' OleDb binds parameters by position, not by name, so the order of the Add calls
                ' must follow the order of the placeholders in sCartData.
                Dim myCartCmd As OleDbCommand = New OleDbCommand(sCartData, _db_Access)
                myCartCmd.Parameters.Add(New OleDbParameter("@Cart", sCartNumber))
                myCartCmd.Parameters.Add(New OleDbParameter("@Description", sTitleName))
                myCartCmd.Parameters.Add(New OleDbParameter("@pkArtistID", iArtistID))
                myCartCmd.Parameters.Add(New OleDbParameter("@Artist", sArtistName))
                myCartCmd.Parameters.Add(New OleDbParameter("@Display_Duration", Un4seen.Bass.Utils.FixTimespan(dMixPoint - dDuration, "MMSS")))
                myCartCmd.Parameters.Add(New OleDbParameter("@Category", My.Settings.audioCategory))
                myCartCmd.Parameters.Add(New OleDbParameter("@Sub_Category", My.Settings.audioSubCategory))
                myCartCmd.Parameters.Add(New OleDbParameter("@Start_Date", Now.ToString("MM/dd/yyyy HH:mm:ss")))
                myCartCmd.Parameters.Add(New OleDbParameter("@Kill_Date", DateAdd(DateInterval.Year, 100, Now).ToString("MM/dd/yyyy HH:mm:ss")))
                myCartCmd.Parameters.Add(New OleDbParameter("@LastUpdate", Now.ToString("MM/dd/yyyy HH:mm:ss")))
                myCartCmd.Parameters.Add(New OleDbParameter("@LastPlay", 0))
                myCartCmd.Parameters.Add(New OleDbParameter("@Volume", 100))
                myCartCmd.Parameters.Add(New OleDbParameter("@Copyright", sFileName))
                myCartCmd.Parameters.Add(New OleDbParameter("@Audio_FileName", sCartNumber & sExtension))
                myCartCmd.Parameters.Add(New OleDbParameter("@Image_Filename", "None"))
                myCartCmd.Parameters.Add(New OleDbParameter("@Text_Filename", "None"))
                myCartCmd.Parameters.Add(New OleDbParameter("@cart_Text", "Imported on " & Now.ToString))
                myCartCmd.Parameters.Add(New OleDbParameter("@cart_Colour", 16777215))
                myCartCmd.Parameters.Add(New OleDbParameter("@cart_EditStatus", 0))
                myCartCmd.Parameters.Add(New OleDbParameter("@cart_Status", 0))
                myCartCmd.Parameters.Add(New OleDbParameter("@cart_LoopMode", 0))
                myCartCmd.Parameters.Add(New OleDbParameter("@cart_Ending", 0))
                myCartCmd.Parameters.Add(New OleDbParameter("@marker_Start", CInt(dDuration * 1000)))
                myCartCmd.Parameters.Add(New OleDbParameter("@marker_Intro", CInt(dIntroPoint * 1000)))
                myCartCmd.Parameters.Add(New OleDbParameter("@marker_Outro", CInt(dMixPoint * 1000)))
                myCartCmd.Parameters.Add(New OleDbParameter("@marker_Hook4", 0))
                myCartCmd.Parameters.Add(New OleDbParameter("@marker_Hook5", 0))
                myCartCmd.Parameters.Add(New OleDbParameter("@Marker4CC", String.Empty))
                myCartCmd.Parameters.Add(New OleDbParameter("@Marker5CC", String.Empty))
                ' The UPDATE has @Cart last and no Marker4CC or Marker5CC placeholders.
                If sCartData.StartsWith("UPDATE") Then
                    ' Because binding is positional, the two marker parameters the UPDATE lacks
                    ' are dropped, and @Cart is removed and re-added so that it sits last,
                    ' matching the WHERE placeholder.
                    myCartCmd.Parameters.RemoveAt("@Marker5CC")
                    myCartCmd.Parameters.RemoveAt("@Marker4CC")
                    myCartCmd.Parameters.RemoveAt("@Cart")
                    myCartCmd.Parameters.Add(New OleDbParameter("@Cart", sCartNumber))
                End If
                Try
                    myCartCmd.ExecuteNonQuery()
                Catch oex As OleDbException
                    Logger.DebugException(oex.Message, oex)
                    Return False
                End Try
            End If
            Return True
        End Function
        ''' <summary>
        ''' Rejects any character from Path.GetInvalidFileNameChars, which includes the path
        ''' separators, so "12\34" returns False. An empty string passes this test, which is why
        ''' ImportFile checks the length first.
        ''' </summary>
        Private Function IsPlainFileName(ByVal Value As String) As Boolean
            If Value.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then Return False
            Return Value <> "." AndAlso Value <> ".."
        End Function
        ''' <summary>
        ''' Probes the saved counter upward until doesCartNumberExist reports a free number. Every
        ''' probe advances and saves the counter, so it ends one past the number returned. Example:
        ''' counter 1000 with carts 1000 and 1001 taken returns "1002" and leaves the counter at
        ''' 1003. There is no upper bound.
        ''' </summary>
        Private Function getNewCartNumber() As String
            Logger.Info("getNewCartNumber")
            While True
                ' The numeric setting is converted to text here, so allocated cart numbers are
                ' plain decimal digits with no padding.
                Dim sNewCart As String = My.Settings.audioCartNumber
                If doesCartNumberExist(sNewCart) = False Then
                    My.Settings.audioCartNumber = My.Settings.audioCartNumber + 1
                    ' Saving on every step keeps the advanced counter even if the application
                    ' stops before the import finishes.
                    My.Settings.Save()
                    Logger.Info("Using cart number " & sNewCart)
                    Return sNewCart
                Else
                    My.Settings.audioCartNumber = My.Settings.audioCartNumber + 1
                    My.Settings.Save()
                End If
            End While
        End Function



        ''' <summary>
        ''' Opens the WAV as a decode-only BASS stream, so nothing is played, and reads its RIFF
        ''' cart chunk. ByRef outputs change only when a chunk is found, so the caller's defaults
        ''' otherwise survive.
        ''' </summary>
        Private Function readCartChunk(ByVal AudioFile As String, ByRef CartNumber As String, ByRef Artist As String, ByRef Title As String, ByRef CueIn As Double, ByRef Intro As Double, ByRef Mix As Double) As Boolean
            Dim iStream As Integer
            iStream = Bass.BASS_StreamCreateFile(AudioFile, 0, 0, BASSFlag.BASS_STREAM_DECODE)
            If iStream <> 0 Then
                Logger.Debug("Checking for cartchunk")
                Dim CartChunk As IntPtr = Bass.BASS_ChannelGetTags(iStream, BASSTag.BASS_TAG_RIFF_CART)
                If CartChunk = IntPtr.Zero Then
                    ' A missing chunk is only logged, for an invalid handle or data not available;
                    ' any other error code logs nothing here.
                    If Bass.BASS_ErrorGetCode() = BASSError.BASS_ERROR_HANDLE Then

                        Logger.Debug(BASS_GetErrorDescription(Bass.BASS_ErrorGetCode))

                    ElseIf Bass.BASS_ErrorGetCode() = BASSError.BASS_ERROR_NOTAVAIL Then

                        Logger.Debug(BASS_GetErrorDescription(Bass.BASS_ErrorGetCode))
                    End If
                End If
                If CartChunk <> IntPtr.Zero Then

                    ' Copies the unmanaged tag block into the managed BASS_TAG_CART structure, so
                    ' its fields can be read after the stream is freed.
                    Dim newCart As BASS_TAG_CART = DirectCast(System.Runtime.InteropServices.Marshal.PtrToStructure(CartChunk, GetType(BASS_TAG_CART)), BASS_TAG_CART)
                    
                    Dim chaninfo As BASS_CHANNELINFO = New BASS_CHANNELINFO()
                    ' The sample rate is needed because cart timer values count samples, not
                    ' seconds.
                    Bass.BASS_ChannelGetInfo(iStream, chaninfo)
                    Dim bits As Integer = chaninfo.origres
                    Dim chan As Integer = chaninfo.chans
                    Dim freq As Integer = chaninfo.freq

                    ' The cut ID becomes the cart number as read. ImportFile may later replace or
                    ' discard it through its file-name and validity checks.
                    CartNumber = newCart.CutID
                    Artist = newCart.Artist
                    Title = newCart.Title

                    Logger.Debug("Cartchunk found")
                    Logger.Debug("Channels = " & chan)
                    Logger.Debug("Bits = " & bits)
                    Logger.Debug("Artist = " & Artist)
                    Logger.Debug("Title = " & Title)
                    ' Timers with usage "AUDs" set cue-in. VB's "/" gives a Double even for
                    ' integer operands, so 44100 samples at 44100 Hz is 1.0 s. Timers are checked
                    ' from 1 to 8, so the last matching timer wins.
                    If newCart.Timer1Usage = "AUDs" Then CueIn = newCart.Timer1Value / freq
                    If newCart.Timer2Usage = "AUDs" Then CueIn = newCart.Timer2Value / freq
                    If newCart.Timer3Usage = "AUDs" Then CueIn = newCart.Timer3Value / freq
                    If newCart.Timer4Usage = "AUDs" Then CueIn = newCart.Timer4Value / freq
                    If newCart.Timer5Usage = "AUDs" Then CueIn = newCart.Timer5Value / freq
                    If newCart.Timer6Usage = "AUDs" Then CueIn = newCart.Timer6Value / freq
                    If newCart.Timer7Usage = "AUDs" Then CueIn = newCart.Timer7Value / freq
                    If newCart.Timer8Usage = "AUDs" Then CueIn = newCart.Timer8Value / freq

                    ' "SEC1" timers set the mix point in the same way, again with the
                    ' highest-numbered match taking effect.
                    If newCart.Timer1Usage = "SEC1" Then Mix = newCart.Timer1Value / freq
                    If newCart.Timer2Usage = "SEC1" Then Mix = newCart.Timer2Value / freq
                    If newCart.Timer3Usage = "SEC1" Then Mix = newCart.Timer3Value / freq
                    If newCart.Timer4Usage = "SEC1" Then Mix = newCart.Timer4Value / freq
                    If newCart.Timer5Usage = "SEC1" Then Mix = newCart.Timer5Value / freq
                    If newCart.Timer6Usage = "SEC1" Then Mix = newCart.Timer6Value / freq
                    If newCart.Timer7Usage = "SEC1" Then Mix = newCart.Timer7Value / freq
                    If newCart.Timer8Usage = "SEC1" Then Mix = newCart.Timer8Value / freq
                    ' Mix stays a position from the start of the file, like CueIn. With no SEC1
                    ' timer, Mix keeps the value passed in (0.0 from ImportFile).
                    If newCart.Timer1Usage = "INT" Then Intro = newCart.Timer1Value / freq
                    ' "INT" timers give the intro end, overwriting dIntroPoint unless a later
                    ' source replaces it.
                    If newCart.Timer2Usage = "INT" Then Intro = newCart.Timer2Value / freq
                    If newCart.Timer3Usage = "INT" Then Intro = newCart.Timer3Value / freq
                    If newCart.Timer4Usage = "INT" Then Intro = newCart.Timer4Value / freq
                    If newCart.Timer5Usage = "INT" Then Intro = newCart.Timer5Value / freq
                    If newCart.Timer6Usage = "INT" Then Intro = newCart.Timer6Value / freq
                    If newCart.Timer7Usage = "INT" Then Intro = newCart.Timer7Value / freq
                    If newCart.Timer8Usage = "INT" Then Intro = newCart.Timer8Value / freq
                End If


                ' Frees the stream only when one was created. The else branch logs why
                ' BASS_StreamCreateFile failed, for example an unreadable or unsupported file.
                Bass.BASS_StreamFree(iStream)
            Else
                Logger.Debug(BASS_GetErrorDescription(Bass.BASS_ErrorGetCode))
            End If
        End Function
        ''' <summary>
        ''' Opens the TM database, reads artist, title and intro for the file name if a record
        ''' exists, and closes it again. The outputs change only on a match.
        ''' </summary>
        Private Function readTMDatabase(ByVal FileTitle As String, ByRef Artist As String, ByRef Title As String, ByRef Intro As Double) As Boolean
            DBF_Database.ConnectToDB(My.Settings.TMCent_DBPath)
            If DBF_Database.doesMetadataExist(FileTitle) = True Then
                Artist = DBF_Database.returnArtistName(FileTitle)
                Title = DBF_Database.returnTitle(FileTitle)
                Intro = DBF_Database.returnIntroDuration(FileTitle)
            End If
            DBF_Database.CloseTheDatabaseConnection()
        End Function
        ''' <summary>
        ''' TagLib reads tags from many formats, not only MP3. A tag with a title overwrites the
        ''' title, and the artist when it names a performer. Exceptions are logged and not rethrown.
        ''' </summary>
        Private Function readID3Tag(FileName As String, ByRef Artist As String, ByRef Title As String)
            Try
                Dim MP3File As TagLib.File = TagLib.File.Create(FileName)
                If MP3File.Tag.IsEmpty = False Then
                    ' If() keeps the incoming artist when the tag names no performer. This
                    ' assignment happens before the title is read, so it stands even if reading
                    ' the title then throws.
                    Artist = If(MP3File.Tag.FirstPerformer, Artist)
                    ' Calling ToString on a missing title raises an exception that the general
                    ' handler below logs, leaving the title from earlier sources in place.
                    Title = MP3File.Tag.Title.ToString
                End If
            Catch ex As TagLib.CorruptFileException
                ' File is corrupted
                Debug.WriteLine("Corrupt file")
                Logger.DebugException(ex.Message, ex)
            Catch ex As TagLib.UnsupportedFormatException
                ' Unsupported format
                Debug.WriteLine("Unsupported file")
                Logger.DebugException(ex.Message, ex)
            Catch ex As Exception
                Debug.WriteLine("Exception")
                Logger.DebugException(ex.Message, ex)
            End Try
            Return False
        End Function


        ''' <summary>
        ''' Splits the bare file name on hyphens and takes the first two parts, trimmed. "Queen -
        ''' Bohemian Rhapsody" gives "Queen" and "Bohemian Rhapsody", but "Jay-Z - Song" gives "Jay"
        ''' and "Z", and any parts after the second are dropped.
        ''' </summary>
        Private Sub ReturnArtistTitleFromFileName(ByVal sFilename As String, ByRef sArtist As String, ByRef sTitle As String)
            sFilename = System.IO.Path.GetFileNameWithoutExtension(sFilename)
            Dim saFilename() As String = sFilename.Split("-"c)

            ' A name with no hyphen leaves both outputs unchanged, so ImportFile falls back to the
            ' whole file name as title.
            If saFilename.Count < 2 Then
                Exit Sub
            Else
                sArtist = saFilename(0).Trim
                sTitle = saFilename(1).Trim
            End If
        End Sub

        ''' <summary>
        ''' Intro is a String here while ImportFile passes a Double. Visual Basic converts the
        ''' argument in and copies the assigned value back out to the Double after the call.
        ''' </summary>
        Private Function readRMDatabaseEntry(ByVal FileTitle As String, ByRef Artist As String, ByRef Title As String, ByRef Intro As String) As Boolean
            Dim xlBook As Workbook
            Try
                ' The workbook is loaded again on every call. An unreadable file only logs and
                ' returns False, so the import continues without spreadsheet data.
                xlBook = Workbook.Load(My.Settings.RMExcelFile)
            Catch ex As Exception
                Logger.Info("Unable to open excel file")
                Return False
            End Try
            ' Scans only the first worksheet and returns on the first matching row, so duplicate
            ' entries after it are ignored.
            For Each row As WorksheetRow In xlBook.Worksheets(0).Rows
                ' Only rows whose Cells collection counts exactly six are examined. The sixth cell
                ' holds a file path, compared by name without extension to the imported file's
                ' name.
                If row.Cells.Count = 6 Then
                    If IO.Path.GetFileNameWithoutExtension(row.Cells(5).Value.ToString) = FileTitle Then
                        Logger.Info("Excel record found")
                        ' Column 1 is the artist and column 0 the title. Both are lower-cased
                        ' first so that ToProperCase also capitalises text stored all upper case.
                        Artist = ToProperCase(row.Cells(1).Value.ToString.ToLower)
                        Title = ToProperCase(row.Cells(0).Value.ToString.ToLower)
                        Intro = Convert.ToDouble(row.Cells(2).Value)
                        Return True
                    End If
                End If

            Next
            Logger.Info("No excel record found")
            Return False

        End Function
    End Class
End Namespace

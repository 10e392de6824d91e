Imports NLog
Imports System.IO
Imports System.Xml
Namespace Brasatec.Importers

    ''' <summary>
    ''' Builds one XML playlist from a fixed-width schedule file. Items and the last seen hour live
    ''' on the instance and are cleared at the start of each import.
    ''' </summary>
    Public Class PlaylistImporter
        'Create new logger
        Private Logger As NLog.Logger = LogManager.GetLogger("Playlist Importer")

        'Define events so we can show the Information/status forms
        Public Event LogImportStarted()
        Public Event LogImportFinished(ByVal Filename As String)

        'Define Structure For Playlist Event
        Private Structure PlayListItem
            Dim Guid As String
            Dim Directive As String 'N,T,|,+,~
            Dim StartTime As String
            Dim Type As String 'Audio, Time Marker, Log Text, Voice
            Dim AirTime As Double
            Dim OffSet As Double
            Dim CartNumber As String
            Dim Description As String
            Dim Artist As String
            Dim Status As Integer

        End Structure

        ''' <summary>
        ''' Starts at -1 so the first parsed line always gets an exact time marker before it.
        ''' </summary>
        Dim LastHour As Integer = -1

        Dim ThePlaylist As New List(Of PlayListItem)


        Public Function importPlaylistFile(ByVal Filename As String) As Boolean
            Logger.Info("Import playlist file " & Filename)

            'Check file exists
            If (Not File.Exists(Filename)) Then
                Logger.Info("The file could not be found")
                Return False
            End If

            Logger.Info("Raise event to show import has started")
            'Raise event to inform import has started
            RaiseEvent LogImportStarted()

            ThePlaylist.Clear()
            LastHour = -1

            'Read in playlist file
            Logger.Info("Reading every line of the playlist file into an array")
            ' An empty file yields an empty Playlist element, and the source is still deleted.
            Dim PlaylistLines = File.ReadAllLines(Filename)

            'For Each line in the playlist file, create a playlist object and add it to the global list

            Logger.Info("Padding each line to 150 characters")
            For Each Line In PlaylistLines
                ' Padding lets the configured Substring offsets read past the end of short lines.
                ' This holds only while each start plus length stays within 150, or Substring
                ' throws.
                Line = Line.PadRight(150)
                ProcessPlaylistLine(Line)
            Next

            Logger.Info("Saving playlist file to disc")
            'Once the import is finished, we need to save the XML file to disk and delete the original
            WritePlaylistFile(Filename)

            ' The delete runs only after the XML has been written, so an exception in parsing or
            ' writing leaves the source file in place.
            Logger.Info("Deleting the original file")
            'Delete original file
            File.Delete(Filename)

            RaiseEvent LogImportFinished(Filename)
            Return True

        End Function

        Private Sub ProcessPlaylistLine(ByVal Line As String)
            ' A structure, so the fields start at their defaults. With UseDirective off, Directive
            ' stays Nothing, matches none of the codes and every line is treated as audio.
            Dim PlaylistItem As PlayListItem
            Logger.Info("Process Playlist Line")
            Logger.Info(Line)
            'Check if we need to insert an exact time marker
            If (My.Settings.ShouldInsertExactTimeMarker = True) Then
                Dim StartTime = Line.Substring(My.Settings.StartTimeS, My.Settings.StartTimeL)

                ' The first two characters of the start time must be digits, or Convert.ToInt16
                ' throws and the import stops.
                Dim Hour = Convert.ToInt16(StartTime.Substring(0, 2))

                ' Any change of hour adds a marker, including going backwards. For example, lines
                ' at 09:58 then 10:02 get a "10:00:00" marker between them.
                If (Hour <> LastHour) Then
                    'Create a new playlist item and use it as the exact time marker
                    Dim TimeMarker As New PlayListItem
                    TimeMarker.Guid = Guid.NewGuid.ToString()
                    ' For example, hour 7 gives "07:00:00".
                    TimeMarker.StartTime = Format(Hour, "00") & ":00:00"
                    TimeMarker.CartNumber = ""
                    ' Status 6 marks exact time markers, both inserted and "E" lines. All other
                    ' items keep -1.
                    TimeMarker.Status = 6
                    TimeMarker.Description = "Exact Time Marker"
                    TimeMarker.Type = "Exact Time Marker"
                    TimeMarker.AirTime = 0
                    TimeMarker.OffSet = 0

                    ThePlaylist.Add(TimeMarker)
                    LastHour = Hour
                End If

            End If

            'Parse the line for the different elements
            PlaylistItem.Guid = Guid.NewGuid.ToString()
            PlaylistItem.StartTime = Line.Substring(My.Settings.StartTimeS, My.Settings.StartTimeL)
            PlaylistItem.CartNumber = Line.Substring(My.Settings.CartS, My.Settings.CartL)
            PlaylistItem.CartNumber = PlaylistItem.CartNumber.Trim
            PlaylistItem.Status = -1
            Logger.Info("Created GUID for playlist item - " & PlaylistItem.Guid)
            Logger.Info("Cart number for playlist item - " & PlaylistItem.CartNumber)
            If (My.Settings.UseArtist = True) Then
                PlaylistItem.Artist = Line.Substring(My.Settings.ArtistS, My.Settings.ArtistL)
                PlaylistItem.Artist = PlaylistItem.Artist.Trim
                Logger.Info("Artist from LOG file is " & PlaylistItem.Artist)
            End If
            If (My.Settings.UseDescription = True) Then
                PlaylistItem.Description = Line.Substring(My.Settings.DescriptionS, My.Settings.DescriptionL)
                PlaylistItem.Description = PlaylistItem.Description.Trim
                Logger.Info("Description/Title from LOG file is " & PlaylistItem.Description)
            End If
            If (My.Settings.UseDirective = True) Then
                ' Not trimmed, so the field must be exactly the single code character. Anything
                ' else falls through to audio.
                PlaylistItem.Directive = Line.Substring(My.Settings.DirectiveS, My.Settings.DirectiveL)
                Logger.Info("Directive from LOG file is " & PlaylistItem.Directive)
            End If

            'We can now use the directive to determine what kind of playlist item we are working with

            'Plus sign (+) = Command Cut
            'Tilde (~) = Timed Command Cut (Overlay taking place)
            'Letter T = Log Text
            'Pipe (|) = Time Marker
            'E = Elevonix - Exact Time Marker (start of hour)

            If (PlaylistItem.Directive = "+") Then
                'Command cut
                PlaylistItem.Type = "Command Cut"
                PlaylistItem.Description = PlaylistItem.Description
                PlaylistItem.AirTime = 0
                PlaylistItem.OffSet = 0
                Logger.Info("Item is a command cut - command set as " & PlaylistItem.Description)
            ElseIf (PlaylistItem.Directive = "~") Then
                'Timed Command cut
                PlaylistItem.Type = "Timed Command Cut"
                PlaylistItem.Description = PlaylistItem.Description
                PlaylistItem.AirTime = 0
                PlaylistItem.OffSet = 0
                Logger.Info("Item is a timed command cut - command set as " & PlaylistItem.Description)
            ElseIf (PlaylistItem.Directive = "T") Then
                'Log text
                PlaylistItem.Type = "Log Text"
                PlaylistItem.OffSet = 0
                PlaylistItem.AirTime = 0
                Logger.Info("Item is log text")
            ElseIf (PlaylistItem.Directive = "|") Then
                'Time marker
                PlaylistItem.Type = "Time Marker"
                PlaylistItem.AirTime = 0
                PlaylistItem.OffSet = 0
                Logger.Info("Item is a time marker - time is " & PlaylistItem.StartTime)
            ElseIf (PlaylistItem.Directive = "E") Then
                'Elevonix - change to exact time marker

                'Set variables
                PlaylistItem.Type = "Exact Time Marker"
                PlaylistItem.Description = "Exact Time Marker"
                PlaylistItem.Status = 6
                PlaylistItem.AirTime = 0
                PlaylistItem.OffSet = 0
                Logger.Info("Item is an exact time marker - time is " & PlaylistItem.StartTime)
            Else
                'Audio
                Logger.Info("Item is audio")
                PlaylistItem.Type = "Audio"

                'Lookup cart data in cartfile matching cart id            
                Dim FoundCart As DatabaseInterface.CartData
                FoundCart = DatabaseInterface.GetCartRecord(PlaylistItem.CartNumber)
                'CartFile is used to look-up more detail not found in the log file, because of this, 
                'we must look up artist, description and hard times.

                'If use description isn't set, use what's in the database
                If (My.Settings.UseDescription = False) Then
                    PlaylistItem.Description = FoundCart.Description
                End If
                'If use artist isn't set, use what's in the database
                If (My.Settings.UseArtist = False) Then
                    PlaylistItem.Artist = FoundCart.Artist
                End If

                'Airtime
                PlaylistItem.AirTime = FoundCart.Mix - FoundCart.Start

                'Start Offset
                PlaylistItem.OffSet = FoundCart.Start
                FoundCart = Nothing

            End If

            'Add the playlist item to the list
            ThePlaylist.Add(PlaylistItem)

        End Sub

        Private Sub WritePlaylistFile(ByVal Filename As String)

            Logger.Info("Writing playlist file to disc - " & Filename)
            Dim BaseLogfile = System.IO.Path.GetFileNameWithoutExtension(Filename)

            ' For example, source "0412.log" becomes "0412.xml" under PlaylistPath. An existing
            ' file of that name is overwritten.
            Dim PlaylistFilename = My.Settings.PlaylistPath & "\" & BaseLogfile & ".xml"

            'Create a new XML file
            Dim writer As New XmlTextWriter(PlaylistFilename, Nothing)

            'Add header to file so it is processed correctly
            writer.WriteStartDocument()
            writer.WriteComment("Comment: Created by Brasatec Enterprise Import Engine")

            'Write a singleinstruction
            writer.WriteProcessingInstruction("Instruction", "Sequential Playlist Record")
            writer.WriteStartElement("Playlist") 'Start "Playlist"

            'Loop accross our global list and write values
            For Each PlaylistItem In ThePlaylist
                writer.WriteStartElement("Event") 'Start "Event"
                writer.WriteElementString("EventID", PlaylistItem.Guid)
                writer.WriteElementString("EventStartTime", PlaylistItem.StartTime)
                writer.WriteElementString("EventType", PlaylistItem.Type)
                ' Double.ToString uses the current culture, so the decimal separator follows the
                ' machine's regional settings.
                writer.WriteElementString("EventAirTime", PlaylistItem.AirTime.ToString)
                writer.WriteElementString("EventStartOffset", PlaylistItem.OffSet.ToString)
                writer.WriteElementString("AudioCartNumber", PlaylistItem.CartNumber)
                writer.WriteElementString("Description", PlaylistItem.Description)
                writer.WriteElementString("Artist", PlaylistItem.Artist)
                writer.WriteElementString("Status", PlaylistItem.Status.ToString)
                writer.WriteEndElement() 'End "Event"
            Next

            writer.WriteEndElement() 'End "Playlist"
            writer.WriteEndDocument()
            writer.Close()

        End Sub

    End Class

End Namespace

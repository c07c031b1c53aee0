' Writes a plain-text log file named after the time of creation, recording each distinct track
' once and then lists of the numbers assigned to those tracks. The constructor opens the file and
' writes the header. ResolveSequence then gives each new track key the next number from a running
' counter and writes that track's block. WriteTrackList writes lists of the returned numbers, and
' the public wrapper methods add fixed framing lines in whatever order the caller invokes them.
' FinishWriting or CloseWriter must come last, because every method writes through the one
' StreamWriter.
Imports iDump
Imports System.IO
Imports System.Web
Imports PodLib.Parsers.iTunesDB
Imports StringTable

Namespace Global.PlaybackSync
    Partial Friend Class PlayCountLogger

#Region " Constructor/Destructor "

        Sub New(ByVal folderPath As String)

            ' Numbering starts at the tick count at construction, so numbers from loggers created
            ' at different moments start from different values.
            Me.currentId = DateTime.Now.Ticks

            Me.dateSuffix = String.Format(StringLookup.GetString(48686), DateTime.Now) & StringLookup.GetString(48720) & String.Format(StringLookup.GetString(48726), DateTime.Now)

            ' The path is joined by plain concatenation, so any directory separator must already
            ' be part of folderPath or the looked-up text.
            Me.logPath = folderPath & StringLookup.GetString(48756) & Me.dateSuffix & StringLookup.GetString(48788)

            ' File.CreateText overwrites an existing file of the same name. The writer stays open
            ' until CloseWriter or FinishWriting.
            Me.writer = File.CreateText(Me.logPath)

            ' Maps each track key to its assigned number, so a repeated key reuses its number
            ' without writing a second block.
            Me.dict = New Dictionary(Of String, Long)

            Me.WriteHeader()

        End Sub

#End Region


#Region " Methods (Private) "

        Private Sub WriteHeader()

            Me.writer.WriteLine(StringLookup.GetString(48800))
            Me.writer.WriteLine(StringLookup.GetString(48880))

        End Sub

        Private Sub WriteSeparator()

            Me.writer.WriteLine(StringLookup.GetString(48926))

        End Sub

        Private Sub WriteSessionFooter()

            Me.writer.WriteLine(StringLookup.GetString(48946))
            Me.writer.WriteLine(StringLookup.GetString(48962))
            Me.writer.WriteLine(StringLookup.GetString(49042))
            Me.writer.WriteLine(StringLookup.GetString(48946))

        End Sub

        Private Sub WriteDivider()

            Me.writer.WriteLine(StringLookup.GetString(49080))

        End Sub

        Private Sub WriteDetailsLines()

            Me.writer.WriteLine(StringLookup.GetString(49098))
            Me.writer.WriteLine(StringLookup.GetString(49142))

        End Sub

        Private Sub WriteBlockEnd()

            Me.writer.WriteLine(StringLookup.GetString(49160))
            Me.writer.WriteLine(StringLookup.GetString(49080))

        End Sub

        ''' <summary>
        ''' The first replacement runs before URL encoding, so its output is encoded too; the last
        ''' three act on the encoded text, so their order against UrlEncode matters.
        ''' </summary>
        Private Function SanitizeName(ByVal name As String) As String

            Dim encoded As String = ""

            name = name.Replace(StringLookup.GetString(462), StringLookup.GetString(24722))
            encoded = HttpUtility.UrlEncode(name)
            encoded = encoded.Replace(StringLookup.GetString(49976), StringLookup.GetString(24722))
            encoded = encoded.Replace(StringLookup.GetString(49986), StringLookup.GetString(49992))
            encoded = encoded.Replace(StringLookup.GetString(50002), StringLookup.GetString(43510))

            SanitizeName = encoded

        End Function

#End Region

#Region " Methods (Public) "

        ''' <summary>
        ''' These public methods only forward to private writers; lines appear in the file in the
        ''' order the caller invokes them.
        ''' </summary>
        Public Sub EndSession()
            Me.WriteSessionFooter()
        End Sub

        Public Sub WriteClosingDivider()
            Me.WriteDivider()
        End Sub

        Public Sub WriteDetailsHeader()
            Me.WriteDetailsLines()
        End Sub

        Public Sub EndBlock()
            Me.WriteBlockEnd()
        End Sub

        Public Sub CloseWriter()
            Me.writer.Close()
        End Sub

        ''' <summary>
        ''' Example: with currentId 1000, a new key "A" gets a block written for 1000, is stored as
        ''' A→1000, and 1000 is returned while the counter moves to 1001. A later "A" returns 1000
        ''' and writes nothing, and a new "B" gets 1001. Keys match with the dictionary's default
        ''' case-sensitive string comparison.
        ''' </summary>
        Public Function ResolveSequence(ByVal trackKey As String, ByVal track As PodLib.Parsers.iTunesDB.Track) As Long

            Dim id As Long
            Dim found As Boolean
            Dim encodedName As String

            found = Me.dict.ContainsKey(trackKey)

            If found Then

                id = Me.dict.Item(trackKey)

            Else

                encodedName = StringLookup.GetString(49180) & Me.SanitizeName(trackKey)

                ' The block is written before the counter advances, so it carries the same number
                ' that is stored and returned.
                Me.writer.WriteLine(String.Format(StringLookup.GetString(49218), Me.currentId))
                Me.writer.WriteLine(StringLookup.GetString(48946))
                Me.writer.WriteLine(String.Format(StringLookup.GetString(49250), Me.currentId))
                Me.writer.WriteLine(String.Format(StringLookup.GetString(49336), track.Rating.StarRating))
                Me.writer.WriteLine(String.Format(StringLookup.GetString(49418), encodedName))
                Me.writer.WriteLine(String.Format(StringLookup.GetString(49500), track.PlayCount))
                Me.writer.WriteLine(String.Format(StringLookup.GetString(49590), track.DateLastPlayed.TimeStamp))
                Me.writer.WriteLine(StringLookup.GetString(49080))

                Me.trackWritten = True

                Me.dict.Add(trackKey, Me.currentId)

                Me.currentId += 1

                ' The counter has just been incremented, so subtracting one gives the number this
                ' track was given.
                id = Me.currentId - 1

            End If
            ResolveSequence = id

        End Function

        ''' <summary>
        ''' A Nothing list writes nothing at all, while an empty list still writes the heading and
        ''' closing lines with no entries between them.
        ''' </summary>
        Public Sub WriteTrackList(ByVal title As String, ByVal trackIds As List(Of Long))

            Dim trackId As Long

            Dim noTracks As Boolean = trackIds Is Nothing
            If noTracks Then
                Return
            End If

            Me.writer.WriteLine(StringLookup.GetString(48946))
            Me.writer.WriteLine(String.Format(StringLookup.GetString(49678), title))
            Me.writer.WriteLine(StringLookup.GetString(49752))
            Me.writer.WriteLine(StringLookup.GetString(49810))
            Me.writer.WriteLine(StringLookup.GetString(49142))

            For Each trackId In trackIds

                Me.writer.WriteLine(String.Format(StringLookup.GetString(49864), trackId))

            Next

            Me.writer.WriteLine(StringLookup.GetString(49160))
            Me.writer.WriteLine(StringLookup.GetString(49080))

        End Sub

        ''' <summary>
        ''' Writes the final separator, then closes. Unlike CloseWriter, it adds that line, and any
        ''' write after either call fails on the closed writer.
        ''' </summary>
        Public Sub FinishWriting()

            Me.WriteSeparator()
            Me.writer.Close()

        End Sub

#End Region

#Region " Variables (Private) "

        Private writer As StreamWriter

        Private trackWritten As Boolean

        Private logPath As String

        Private dict As Dictionary(Of String, Long)

        Private currentId As Long

        Private dateSuffix As String

#End Region

    End Class

End Namespace

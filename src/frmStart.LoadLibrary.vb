' Finds connected devices and loads the first one's library into the song list, repeating the
' search until at least one device loads or the user declines another try. Each pass first tries a
' connected phone and may import rows from a local SQLite track table into it. It then scans every
' ready removable drive that holds any of three marker files. Loaded devices go into the shared
' PodSyncHelper lists, which then fill the device and playlist boxes, the song list binding and
' the sync target, while SaveSetting records the stage reached and PodSyncHelper.IsLoading and
' _isBusy stay set until the end.
Imports System.IO
Imports System.Threading
Imports System.Data.SQLite
Imports System.Web
Imports PodLib
Imports PodLib.Exceptions
Imports PodLib.Parsers.iTunesDB
Imports PodTools
Imports StringTable

Partial Public Class frmStart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls Application.DoEvents many times, so other queued form events can run in the middle of
    ''' this method; _isBusy and PodSyncHelper.IsLoading mark that window. The search sits in a Do
    ''' loop that is left either through Exit Do after a find or through End, and the display code
    ''' after the loop relies on PodSyncHelper.Devices holding at least one device.
    ''' </summary>
    Private Sub LoadIPodsAndLibrary()

        Dim deviceFound As Boolean
        Dim databasePath As String
        ' logCounter numbers the stage writes. A write happens only while it is below 100. It is
        ' set once before the loop and is not reset on a retry, so a second pass continues
        ' counting from where the first stopped.
        Dim logCounter As Long

        logCounter = 0
        ' Every SaveSetting call with this same application, section and key replaces the previous
        ' value, so the key holds only the latest stage written.
        SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(40802))

        If PodSyncHelper.VerboseLogging Then
            DebugLogger.LogUnhandledException(StringLookup.GetString(40852))
        End If

        ' Each pass starts from a blank state, so nothing found in a failed pass carries into the
        ' next one.
        Do

            ' Both flags are set again on every pass and are cleared only after the display code
            ' that follows the loop.
            PodSyncHelper.IsLoading = True
            Me._isBusy = True

            'Stop the background worker and give it time to finish
            Try
                DebugLogger.LogUnhandledException(StringLookup.GetString(40890))
                ' The second key is emptied here and set again later, both in the retry branch and
                ' at the end of the load.
                SaveSetting(StringLookup.GetString(988), StringLookup.GetString(4220), StringLookup.GetString(27560), "")
                Me.GetScanWorker().CancelAsync()

                ' A fixed wait of 100 steps of 15 ms, about 1.5 seconds in all, pumping messages
                ' between steps. It does not check whether the worker has actually stopped.
                For waitStep As Long = 1 To 100
                    Thread.Sleep(15)
                    Application.DoEvents()
                Next

            Catch ex As Exception
                DebugLogger.LogUnhandledException(ex.ToString)
            End Try

            ' Set defaults
            Me.cboiDevices.Items.Clear()
            ' The phone and drive steps below fill these lists together, so they are cleared
            ' together here.
            PodSyncHelper.Devices.Clear()
            PodSyncHelper.WritableDevices.Clear()
            PodSyncHelper.FirewireIds.Clear()
            PodSyncHelper.CachedItems.Clear()

            ' The data source is unbound before the items are cleared. The song list is bound
            ' again only after the search loop ends.
            Me.olvSongs.DataSource = Nothing
            Me.olvSongs.Items.Clear()

            Me.txtSearch.Text = ""
            Me.cboiDevices.Text = ""
            Me.cboPlaylists.Text = ""
            Me.sBarStatus2.Text = StringLookup.GetString(40934)

            deviceFound = False
            Me.cboiDevices.Items.Clear()

            DebugLogger.LogUnhandledException(StringLookup.GetString(41008))
            DebugLogger.LogUnhandledException(StringLookup.GetString(41100))
            DebugLogger.LogUnhandledException(StringLookup.GetString(41008))

            deviceFound = False

            DebugLogger.LogUnhandledException(StringLookup.GetString(41008))
            DebugLogger.LogUnhandledException(StringLookup.GetString(41192))

            ' The database path lies under the application's startup folder. A delete that fails,
            ' for example on a locked file, is ignored, and File.Delete does not throw when the
            ' file is absent.
            databasePath = Application.StartupPath & StringLookup.GetString(41278)

            Try
                File.Delete(databasePath)
            Catch ex As Exception

            End Try

            SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(41324))

            ' Check if a phone is connected
            Try
                ' Any failure of the phone step, such as a phone with no playlists, leaves it
                ' unfound and the drive search goes on. The phone is opened read-only,
                ' unlike the drives below.
                PodSyncHelper.CurrentDevice = IPod.GetConnectedIPhone(IPodLoadAction.ReadOnly)

                'Disable artwork load
                DirectCast(PodSyncHelper.CurrentDevice, IPod).LoadArtworkToAlbum = False

                PodSyncHelper.Devices.Add(DirectCast(PodSyncHelper.CurrentDevice, IPod))
                SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(41376))

                ' The phone becomes a write target on IsWritable alone, while a drive below also
                ' needs a known DeviceInfo.Family.
                If DirectCast(PodSyncHelper.CurrentDevice, IPod).IsWritable Then
                    PodSyncHelper.WritableDevices.Add(DirectCast(PodSyncHelper.CurrentDevice, IPod))
                End If

                ' The first playlist's name stands for the phone in the device box until that box
                ' is rebuilt from master playlists after the search. Because Devices.Add has
                ' already run, a failure from here on leaves the phone in Devices even though
                ' deviceFound stays False.
                Me.cboiDevices.Items.Add(DirectCast(PodSyncHelper.CurrentDevice, IPod).Playlists(0).Name)
                deviceFound = True
                PodSyncHelper.FirewireIds.Add(DirectCast(PodSyncHelper.CurrentDevice, IPod).DeviceInfo.FirewireId)

                DebugLogger.LogUnhandledException("ipod.Playlists[0].Name " & DirectCast(PodSyncHelper.CurrentDevice, IPod).Playlists(0).Name)
                DebugLogger.LogUnhandledException(StringLookup.GetString(41446))
                DebugLogger.LogUnhandledException("ipod.FileSystem.IPodControlPath " & UCase(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.IPodControlPath))
                DebugLogger.LogUnhandledException("ipod.FileSystem.ITunesFolderPath " & UCase(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.ITunesFolderPath))
                DebugLogger.LogUnhandledException("ipod.FileSystem.ITunesLockPath " & UCase(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.ITunesLockPath))
                DebugLogger.LogUnhandledException("ipod.FileSystem.ITunesSDPath " & UCase(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.ITunesSDPath))
                DebugLogger.LogUnhandledException("ipod.FileSystem.PhotoDBPath " & UCase(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.PhotoDBPath))
                DebugLogger.LogUnhandledException("ipod.FileSystem.PhotoFolderPath " & UCase(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.PhotoFolderPath))
                DebugLogger.LogUnhandledException("ipod.FileSystem.PlayCountsPath " & UCase(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.PlayCountsPath))
                DebugLogger.LogUnhandledException("ipod.FileSystem.TotalSize " & DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.TotalSize.ToString)
                DebugLogger.LogUnhandledException("ipod.Playlists.Count " & CStr(DirectCast(PodSyncHelper.CurrentDevice, IPod).Playlists.Count))
                DebugLogger.LogUnhandledException("ipod.Tracks.Count " & CStr(DirectCast(PodSyncHelper.CurrentDevice, IPod).Tracks.Count))

                ' The import runs only when the phone reports a media library SQLite and a
                ' database file exists at databasePath by this point. Otherwise the phone keeps
                ' just the tracks it loaded itself.
                If DirectCast(PodSyncHelper.CurrentDevice, IPod).HasMediaLibrarySqlite Then

                    SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(41868))

                    Me.sBarStatus2.Text = "Indexing Music for Sqlite iTunesDB"

                    Application.DoEvents()

                    If File.Exists(databasePath) Then

                        Dim con As SQLiteConnection = Nothing
                        Try

                            ' Load and connect Sqlite database
                            Dim sqlCmd As String = "SELECT * FROM tempTrackInfo"
                            ' The connection opens the local file. The Finally below closes it
                            ' whether the reader finished, threw or never started.
                            con = New SQLiteConnection("Data Source=" & databasePath)
                            con.Open()

                            Dim cmd As SQLiteCommand = New SQLiteCommand(con)

                            cmd.CommandText = sqlCmd

                            ' A missing tempTrackInfo table or a failed open throws into the empty
                            ' Catch. That ends the import without any message, and the phone stays
                            ' loaded.
                            Dim dr As SQLiteDataReader = cmd.ExecuteReader()
                            Dim iCounter As Integer = 0

                            ' FieldCount counts the result's columns, not its rows. A result with
                            ' columns but no rows still creates the playlist and then leaves the
                            ' row loop at once.
                            If dr.FieldCount > 0 Then

                                ' fcount is used only as the divisor of the progress ratio below.
                                Dim fcount As Long = dr.FieldCount

                                Me.sBarStatus2.Text = "Found SQlite Database with Track Information"

                                Application.DoEvents()

                                Debug.WriteLine(CStr(dr.VisibleFieldCount))

                                Dim tempPlaylist As Playlist = Nothing

                                Try
                                    ' Any failure to add is ignored. The lookup by name just below
                                    ' decides whether a target playlist exists.
                                    DirectCast(PodSyncHelper.CurrentDevice, IPod).Playlists.Add("Recently Imported")
                                Catch ex As Exception

                                End Try

                                tempPlaylist = DirectCast(PodSyncHelper.CurrentDevice, IPod).Playlists.GetPlaylistByName("Recently Imported")

                                If Not tempPlaylist Is Nothing Then
                                    ' Only the name goes into the playlist box, and that box is
                                    ' cleared and refilled from the first device's playlists after
                                    ' the search.
                                    Me.cboPlaylists.Items.Add(tempPlaylist.Name)
                                End If

                                Me.sBarProgress2.Value = 0

                                ' Each row becomes one NewTrack. Its values pass through
                                ' NormalizeValue, GetBoolean or GetUInt32 before the casts. A cast
                                ' that still fails sits outside the per-track Try, so it ends the
                                ' whole import at that row through the empty Catch.
                                Do While dr.Read()

                                    Dim sFile As String = CStr(Me.NormalizeValue(dr(StringLookup.GetString(43150))))

                                    ' Rows whose file value has 8 characters or fewer are skipped,
                                    ' but they still count toward the progress below.
                                    If Len(sFile) > 8 Then

                                        Dim pTrack As New NewTrack
                                        pTrack.IsVideo = CBool(Me.GetBoolean(dr(StringLookup.GetString(43170))).ToString())
                                        pTrack.Album = CStr(Me.NormalizeValue(dr(StringLookup.GetString(43190))))
                                        pTrack.AlbumArtist = CStr(Me.NormalizeValue(dr(StringLookup.GetString(43204))))
                                        pTrack.AlbumTrackCount = CInt(Me.NormalizeValue(dr(StringLookup.GetString(43230))))
                                        pTrack.Artist = CStr(Me.NormalizeValue(dr(StringLookup.GetString(43204))))
                                        pTrack.Comments = CStr(Me.NormalizeValue(dr(StringLookup.GetString(43256))))
                                        pTrack.Composer = CStr(Me.NormalizeValue(dr(StringLookup.GetString(43274))))
                                        pTrack.DescriptionText = CStr(Me.NormalizeValue(dr(StringLookup.GetString(43294))))
                                        pTrack.DiscNumber = CInt(Me.NormalizeValue(dr(StringLookup.GetString(43320))))
                                        pTrack.Genre = CStr(Me.NormalizeValue(dr(StringLookup.GetString(43346))))
                                        pTrack.Title = CStr(Me.NormalizeValue(dr(StringLookup.GetString(552))))
                                        pTrack.TrackNumber = CInt(Me.NormalizeValue(dr(StringLookup.GetString(43360))))
                                        pTrack.Year = CInt(Me.NormalizeValue(dr(StringLookup.GetString(43388))))
                                        pTrack.Length = Me.GetUInt32(dr(StringLookup.GetString(43400)))
                                        pTrack.Bitrate = Me.GetUInt32(dr(StringLookup.GetString(43430)))
                                        pTrack.AlbumTrackCount = CInt(Me.NormalizeValue(dr(StringLookup.GetString(43230))))
                                        pTrack.TotalDiscCount = CInt(Me.NormalizeValue(dr(StringLookup.GetString(43440))))
                                        pTrack.Manual_file_size = Me.GetUInt32(dr(StringLookup.GetString(43464)))

                                        Dim track As Track = Nothing

                                        ' The stored file value becomes a device path. A fixed
                                        ' prefix is prepended, one substring is replaced, and the
                                        ' result is URL-decoded, so "%20" and "+" both turn into a
                                        ' space.
                                        Dim sFilePath As String = StringLookup.GetString(43486) & sFile
                                        sFilePath = Replace(sFilePath, StringLookup.GetString(462), StringLookup.GetString(43510))
                                        sFilePath = HttpUtility.UrlDecode(sFilePath)
                                        ' A trailing character matching the lookup value is
                                        ' trimmed, but only once, even if several follow.
                                        If Strings.Right(sFilePath, 1) = StringLookup.GetString(24722) Then sFilePath = Strings.Left(sFilePath, Len(sFilePath) - 1)

                                        pTrack.FilePath = sFilePath

                                        Try

                                            ' If the track add throws, the row is written to debug
                                            ' output and skipped. If the playlist lookup returned
                                            ' Nothing, AddTrack throws here after the track is
                                            ' already in the device's list, so that track stays
                                            ' without playlist membership.
                                            track = DirectCast(PodSyncHelper.CurrentDevice, IPod).Tracks.Add(pTrack)
                                            tempPlaylist.AddTrack(track)

                                        Catch ex As Exception
                                            Debug.WriteLine(ex.ToString)
                                        End Try

                                    End If

                                    iCounter += 1

                                    Me.sBarStatus2.Text = "Found SQlite Database with Track Information"

                                    If Me.sBarProgress2.Value < 100 Then

                                        ' The ratio divides the row count by fcount, the column
                                        ' count. With 20 columns each row moves the bar by 5
                                        ' (1/20*100 = 5), and the check above stops updates once
                                        ' the bar reaches 100, after the 20th row.
                                        Me.sBarProgress2.Value = CInt(iCounter / fcount * 100)

                                    End If

                                    Application.DoEvents()

                                Loop

                                ' The reader is closed before its connection.
                                dr.Close()
                                con.Close()

                                Me.sBarStatus2.Text = "Music Collection for Sqlite Database indexed"

                                Me.sBarProgress2.Value = 0

                            End If

                        Catch ex As Exception

                        Finally
                            ' Closes the database on every path, also when no row was read.
                            If con IsNot Nothing Then con.Close()
                        End Try

                    End If

                End If

                ' The flag is cleared on the loaded phone after the import attempt, whether rows
                ' were imported, none were found or the file was absent.
                DirectCast(PodSyncHelper.CurrentDevice, IPod).HasMediaLibrarySqlite = False

            Catch ex As Exception

                ' A failure anywhere in the phone step is logged, and the search goes on to the
                ' drives.
                DebugLogger.LogUnhandledException(ex.ToString)

            End Try

            ' The file is removed again after the phone step, so an import reads it at most once
            ' per pass.
            Try
                File.Delete(databasePath)
            Catch ex As Exception

            End Try

            DebugLogger.LogUnhandledException(StringLookup.GetString(41008))
            DebugLogger.LogUnhandledException(StringLookup.GetString(43610))
            SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(43720))

            'Loop through each partition
            For Each w As DriveInfo In DriveInfo.GetDrives()

                ' Each drive has its own Try, so an error from one drive, such as reading
                ' TotalSize, skips only that drive.
                Try

                    ' only removable drives that are ready
                    If w.IsReady And w.DriveType = DriveType.Removable Then

                        DebugLogger.LogUnhandledException(StringLookup.GetString(43798) & UCase(w.Name) & StringLookup.GetString(43834) & CStr(w.IsReady))
                        DebugLogger.LogUnhandledException(StringLookup.GetString(43876) & CStr(w.TotalSize))

                        ' A drive qualifies when any of three marker paths exists at its root. Or
                        ' evaluates all three File.Exists calls, with no short-circuit.
                        If File.Exists(UCase(w.Name) & StringLookup.GetString(43904)) Or File.Exists(UCase(w.Name) & StringLookup.GetString(44012)) Or File.Exists(UCase(w.Name) & StringLookup.GetString(44076)) Then

                            Try
                                ' The file at this path is deleted and created fresh, then closed
                                ' at once, so it ends up empty. If creation fails and the
                                ' exception text contains the lookup value, the user sees a
                                ' message box, and the drive is still processed afterwards.
                                File.Delete(UCase(w.Name) & StringLookup.GetString(44140))
                            Catch ex As Exception

                            End Try

                            Try
                                File.Create(UCase(w.Name) & StringLookup.GetString(44140)).Close()
                            Catch ex As Exception
                                If InStr(ex.ToString, StringLookup.GetString(44204), CompareMethod.Text) > 0 Then
                                    MsgBox(StringLookup.GetString(44276), MsgBoxStyle.OkOnly)
                                End If
                            End Try

                            Try

                                DebugLogger.LogUnhandledException(StringLookup.GetString(44422))

                                Try
                                    ' Patch errors are ignored, so loading is attempted whether or
                                    ' not the patch worked.
                                    Me.PatchDriveDatabase(w)
                                Catch ex As Exception

                                End Try

                                Try

                                    ' Drives are opened with NoSync, while the phone above used
                                    ' ReadOnly.
                                    PodSyncHelper.CurrentDevice = IPod.GetiPodByDrive(w.Name, IPodLoadAction.NoSync, "")

                                    PodSyncHelper.Devices.Add(DirectCast(PodSyncHelper.CurrentDevice, IPod))
                                    PodSyncHelper.FirewireIds.Add(DirectCast(PodSyncHelper.CurrentDevice, IPod).DeviceInfo.FirewireId)

                                    ' Unlike the phone, a drive needs a known family as well as
                                    ' IsWritable to become a write target.
                                    If DirectCast(PodSyncHelper.CurrentDevice, IPod).IsWritable Then

                                        If DirectCast(PodSyncHelper.CurrentDevice, IPod).DeviceInfo.Family <> IPodFamily.Unknown Then
                                            PodSyncHelper.WritableDevices.Add(DirectCast(PodSyncHelper.CurrentDevice, IPod))
                                        End If

                                    End If

                                    ' A failure in the log lines below, such as an empty playlist
                                    ' list, lands in the Catch after deviceFound is already True,
                                    ' and the drive stays in Devices.
                                    deviceFound = True

                                    DebugLogger.LogUnhandledException("ipod.Playlists[0].Name " & DirectCast(PodSyncHelper.CurrentDevice, IPod).Playlists(0).Name)
                                    DebugLogger.LogUnhandledException(StringLookup.GetString(41446))
                                    DebugLogger.LogUnhandledException("ipod.FileSystem.IPodControlPath " & UCase(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.IPodControlPath))
                                    DebugLogger.LogUnhandledException("ipod.FileSystem.ITunesFolderPath " & UCase(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.ITunesFolderPath))
                                    DebugLogger.LogUnhandledException("ipod.FileSystem.ITunesLockPath " & UCase(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.ITunesLockPath))
                                    DebugLogger.LogUnhandledException("ipod.FileSystem.ITunesSDPath " & UCase(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.ITunesSDPath))
                                    DebugLogger.LogUnhandledException("ipod.FileSystem.PhotoDBPath " & UCase(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.PhotoDBPath))
                                    DebugLogger.LogUnhandledException("ipod.FileSystem.PhotoFolderPath " & UCase(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.PhotoFolderPath))
                                    DebugLogger.LogUnhandledException("ipod.FileSystem.PlayCountsPath " & UCase(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.PlayCountsPath))
                                    DebugLogger.LogUnhandledException("ipod.FileSystem.TotalSize " & DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.TotalSize.ToString)
                                    DebugLogger.LogUnhandledException("ipod.Playlists.Count " & CStr(DirectCast(PodSyncHelper.CurrentDevice, IPod).Playlists.Count))
                                    DebugLogger.LogUnhandledException("ipod.Tracks.Count " & CStr(DirectCast(PodSyncHelper.CurrentDevice, IPod).Tracks.Count))

                                Catch ex As Exception
                                    Debug.WriteLine(ex.ToString)
                                    ' Load errors go both to debug output and to the log, wrapped
                                    ' between two lookup strings.
                                    DebugLogger.LogUnhandledException(StringLookup.GetString(44494) & ex.ToString & StringLookup.GetString(44610))
                                End Try

                                DebugLogger.LogUnhandledException(StringLookup.GetString(44616))

                            Catch ex As Exception
                                ' This handler sees only failures outside the two inner Try
                                ' blocks, such as in the log calls around them.
                                DebugLogger.LogUnhandledException(StringLookup.GetString(44724))
                            End Try

                        End If

                    End If

                Catch ex As Exception
                    Debug.WriteLine(ex.ToString)
                End Try

            Next

            DebugLogger.LogUnhandledException(StringLookup.GetString(44800))

            ' A worked example of the counter: on a first pass with one device holding 3
            ' playlists, this write uses 0, the device loop uses 1 and the playlist loop uses 2 to
            ' 4, each write replacing the last.
            If logCounter < 100 Then
                SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(44880) & CStr(logCounter) & StringLookup.GetString(26814))
            End If
            logCounter += 1

            'Load First Device iPod
            If PodSyncHelper.Devices.Count > 0 Then

                ' CurrentDevice is reset to the first device, because the phone and drive steps
                ' left it on whichever device loaded last.
                PodSyncHelper.CurrentDevice = PodSyncHelper.Devices(0)

                ' The box is emptied first, which drops the phone name added earlier. It is then
                ' refilled with each device's master playlist name in Devices order, and a device
                ' without a master playlist adds no entry.
                Me.cboiDevices.Items.Clear()

                For Each device As IPod In PodSyncHelper.Devices

                    If logCounter < 100 Then
                        SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(44880) & CStr(logCounter) & StringLookup.GetString(26814))
                    End If
                    logCounter += 1

                    For Each p As Playlist In device.Playlists

                        If logCounter < 100 Then
                            SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(44880) & CStr(logCounter) & StringLookup.GetString(26814))
                        End If
                        logCounter += 1

                        If p.IsMaster Then
                            Me.cboiDevices.Items.Add(p.Name)
                        End If

                    Next

                Next

                Me.cboPlaylists.Items.Clear()
                ' The first entry is a fixed lookup value. The names of the first device's
                ' non-master playlists follow in their stored order.
                Me.cboPlaylists.Items.Add(StringLookup.GetString(44940))

                For Each p As Playlist In DirectCast(PodSyncHelper.CurrentDevice, IPod).Playlists

                    If logCounter < 100 Then
                        SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(44880) & CStr(logCounter) & StringLookup.GetString(26814))
                    End If
                    logCounter += 1

                    If Not p.IsMaster Then

                        Me.cboPlaylists.Items.Add(p.Name)

                        If logCounter < 100 Then
                            SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(44880) & CStr(logCounter) & StringLookup.GetString(26814))
                        End If
                        logCounter += 1

                    End If

                Next

                ' Selects the first device's master name in the device box and the fixed first
                ' entry in the playlist box. If that device has no master playlist, both texts
                ' stay empty, as they were cleared at the start of the pass.
                For Each p As Playlist In DirectCast(PodSyncHelper.CurrentDevice, IPod).Playlists

                    If logCounter < 100 Then
                        SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(44880) & CStr(logCounter) & StringLookup.GetString(26814))
                    End If
                    logCounter += 1

                    If p.IsMaster Then
                        Me.cboiDevices.Text = p.Name
                        Me.cboPlaylists.Text = StringLookup.GetString(44940)
                        Exit For
                    End If

                Next

                PodSyncHelper.CurrentDevice = PodSyncHelper.Devices(0)

            End If

            ' The pass counts as failed when no current device is set, no load set deviceFound, or
            ' Devices is empty. Only when none of these holds does the loop end.
            If PodSyncHelper.CurrentDevice Is Nothing Or Not deviceFound Or PodSyncHelper.Devices.Count <= 0 Then

                Try
                    SaveSetting(StringLookup.GetString(988), StringLookup.GetString(4220), StringLookup.GetString(27560), StringLookup.GetString(1298))

                    ' The wait is 8000 bare DoEvents calls with no sleep, so its length depends on
                    ' the machine and on pending messages.
                    For waitLoop As Long = 1 To 8000
                        Application.DoEvents()
                    Next

                Catch ex As Exception

                End Try

                'No device found: ask the user whether to search again
                PodSyncHelper.RetrySearch = False
                ' RetrySearch is reset before the dialog, so only a value set during this dialog
                ' counts. If it is still False afterwards, End stops the whole application at
                ' once, and nothing below runs.
                My.Forms.ErrorDialog.ShowDialog()

                If Not PodSyncHelper.RetrySearch Then
                    End
                End If

                ' Logged only when a retry was chosen, just before the next pass clears
                ' everything.
                DebugLogger.LogUnhandledException(StringLookup.GetString(44968))

            Else

                ' Reaching this exit means Devices holds at least one device for the code below.
                Exit Do

            End If

        Loop

        Try

            ' BeginUpdate holds redrawing of the song list while its source is swapped and sorted.
            ' EndUpdate at the end of this Try resumes drawing.
            Me.olvSongs.BeginUpdate()
            DebugLogger.LogUnhandledException(StringLookup.GetString(45118))

            ' The first master playlist found on the first device supplies the BindingTrackList.
            PodSyncHelper.CurrentDevice = PodSyncHelper.Devices(0)

            Dim masterFound As Boolean = False

            'Now display the bindinglist
            For Each p As Playlist In DirectCast(PodSyncHelper.CurrentDevice, IPod).Playlists

                If logCounter < 100 Then
                    SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(44880) & CStr(logCounter) & StringLookup.GetString(26814))
                End If
                logCounter += 1

                If p.IsMaster Then
                    Me.olvSongs.DataSource = p.BindingTrackList
                    masterFound = True
                    Exit For
                End If

            Next

            'Some ipods dont have a master playlist
            If Not masterFound Then
                ' The fallback uses the first playlist whatever its kind. A device with no
                ' playlists makes this throw, and the Catch logs it with the NotFoundPlaylists
                ' prefix.
                Me.olvSongs.DataSource = DirectCast(PodSyncHelper.CurrentDevice, IPod).Playlists(0).BindingTrackList
            End If

            'User is able to sort playlist now
            Me.olvSongs.SecondarySortColumn = Me.TimeColumn
            ' Rows sort by TrackColumn, with TimeColumn breaking ties.
            Me.olvSongs.Sort(Me.TrackColumn)
            Me.olvSongs.EndUpdate()

        Catch ex As Exception
            DebugLogger.LogUnhandledException("NotFoundPlaylists: " & ex.ToString)
        End Try

        ' The five controls are enabled together when Devices is non-empty and disabled together
        ' otherwise.
        If PodSyncHelper.Devices.Count > 0 Then

            Me.olvSongs.Enabled = True
            Me.cboiDevices.Enabled = True
            Me.cboPlaylists.Enabled = True
            Me.txtSearch.Enabled = True
            Me.ButClearSearch.Enabled = True

        Else

            Me.olvSongs.Enabled = False
            Me.cboiDevices.Enabled = False
            Me.cboPlaylists.Enabled = False
            Me.txtSearch.Enabled = False
            Me.ButClearSearch.Enabled = False

        End If

        If PodSyncHelper.WritableDevices.Count > 0 Then

            ' The first writable device becomes the sync target. Only devices that passed the
            ' writable checks above are candidates, so a drive of unknown family is never chosen.
            PodSyncHelper.TargetDevice = PodSyncHelper.WritableDevices(0)

            ' This loop and the next one only advance logCounter and write stage values. They
            ' change no device or playlist state.
            For Each device As IPod In PodSyncHelper.WritableDevices

                If logCounter < 100 Then
                    SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(44880) & CStr(logCounter) & StringLookup.GetString(26814))
                End If
                logCounter += 1

                For Each p As Playlist In device.Playlists

                    If p.IsMaster Then

                        If logCounter < 100 Then
                            SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(44880) & CStr(logCounter) & StringLookup.GetString(26814))
                        End If
                        logCounter += 1

                        Exit For

                    End If

                Next

            Next

            Try

                DebugLogger.LogUnhandledException(StringLookup.GetString(45194))

                Dim targetMasterFound As Boolean = False

                For Each p As Playlist In DirectCast(PodSyncHelper.TargetDevice, IPod).Playlists

                    If logCounter < 100 Then
                        SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(45236) & CStr(logCounter) & StringLookup.GetString(26814))
                    End If
                    logCounter += 1

                    If p.IsMaster Then

                        SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(45296))
                        ' Setting the counter to 100 when the target's master playlist appears
                        ' stops every later numbered write, including the rest of this loop.
                        logCounter = 100
                        targetMasterFound = True

                    ElseIf Not p.IsPodcastPlaylist And Not p.IsSmartPlaylist Then

                        ' Only ordinary playlists count here, and podcast and smart playlists pass
                        ' without a write.
                        If logCounter < 100 Then
                            SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(44880) & CStr(logCounter) & StringLookup.GetString(26814))
                        End If
                        logCounter += 1

                    End If

                Next

            Catch ex As Exception
                DebugLogger.LogUnhandledException(StringLookup.GetString(45346) & ex.ToString)
            End Try

        End If

        ' _isBusy is cleared here and twice more below, so the busy state already ends before the
        ' final setting writes.
        Me._isBusy = False

        SaveSetting(StringLookup.GetString(1812), StringLookup.GetString(27746), StringLookup.GetString(27764), StringLookup.GetString(45390))

        Try
            ' The second key gets the same lookup value as in the retry branch, and a failed write
            ' is ignored.
            SaveSetting(StringLookup.GetString(988), StringLookup.GetString(4220), StringLookup.GetString(27560), StringLookup.GetString(1298))
        Catch ex As Exception

        End Try

        DebugLogger.LogUnhandledException(StringLookup.GetString(45404))

        PodSyncHelper.IsLoading = False
        Me._isBusy = False

        ' This method only ever sets the flag to True, so a later load leaves it True.
        If Not Me._libraryLoaded Then
            Me._libraryLoaded = True
        End If

        Me._isBusy = False
        Application.DoEvents()

        If PodSyncHelper.VerboseLogging Then
            DebugLogger.LogUnhandledException(StringLookup.GetString(45478))
        End If

        If PodSyncHelper.VerboseLogging Then
            DebugLogger.LogUnhandledException(StringLookup.GetString(45654))
        End If

        ' The menu state is refreshed last, once the devices, the target and the flags are all
        ' settled.
        Me.UpdateMenuState()

    End Sub

End Class

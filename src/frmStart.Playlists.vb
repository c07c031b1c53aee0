' Part of the start form that reacts to device and playlist choices and patches a database file on
' a device drive. Choosing a device sets PodSyncHelper.CurrentDevice and refills the playlist
' combo. Choosing a playlist then reads that same CurrentDevice to bind the track list view, so a
' device must be chosen first. Both handlers return at once while _isBusy is set.
' PatchDriveDatabase works on its own from a DriveInfo and reports failures only to debug output.
Option Strict Off

#Region " Imports "

Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text
Imports System
Imports Microsoft.Win32
Imports PodLib
Imports PodLib.Parsers
Imports PodLib.Parsers.iTunesDB
Imports PodTools
Imports SkinSoft.VisualStyler
Imports System.Security.AccessControl
Imports BrightIdeasSoftware

#End Region

Partial Public Class frmStart
	Inherits System.Windows.Forms.Form

#Region "Playlist"

	Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)
		LoadIPodsAndLibrary()

	End Sub

#End Region

#Region "Backups"

	Private Sub PatchDriveDatabase(ByVal drive As System.IO.DriveInfo)

		If PodSyncHelper.DebugMode Then
			DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(45690))
		End If

		' Declared outside the Try so the Finally can close it even when opening or reading
		' throws.
		Dim fs As FileStream = Nothing
		Try
			Dim iTunesDb As String = Get_IPod_FullPath(drive)

			fs = New FileStream(iTunesDb & StringTable.StringLookup.GetString(45754), FileMode.Open, FileAccess.ReadWrite)

			' leaveOpen True keeps fs usable after br.Close, since the same stream is rewritten
			' below.
			Dim br As BinaryReader = New BinaryReader(fs, Encoding.Unicode, True)

			Dim Bytes() As Byte
			Dim shouldWrite As Boolean

			' ReDim takes the upper bound, hence Length - 1: a 100-byte file gives indices 0 to
			' 99.
			ReDim Bytes(CInt(br.BaseStream.Length - 1))
			br.Read(Bytes, 0, ByteCount(br.BaseStream.Length))
			br.Close()

			' Only offset 31 is checked and set, and the file is written back only when that byte
			' is not already 1, so a second call changes nothing. A file shorter than 32 bytes
			' throws here and ends in the Catch unchanged.
			shouldWrite = Bytes(31) <> 1

			If shouldWrite = True Then
				Bytes(31) = 1
				' Rewinding to 0 and writing the same number of bytes overwrites the file in place
				' without changing its size. The writer also closes fs, and the later Close calls
				' do nothing on a closed stream.
				fs.Seek(0, SeekOrigin.Begin)
				Dim bw As New BinaryWriter(fs, Encoding.Unicode)
				bw.Write(Bytes)
				bw.Close()

				If PodSyncHelper.DebugMode Then
					DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(45820))
				End If
			End If

			fs.Close()

		Catch ex As Exception
			' Errors are only printed to debug output, so the caller gets no signal of failure.
			Debug.Print(ex.Message)
		Finally
			If fs IsNot Nothing Then fs.Close()
		End Try

		If PodSyncHelper.DebugMode Then
			DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(45852))
		End If

	End Sub

#End Region

	Private Sub OnDeviceChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		If _isBusy Then
			Exit Sub
		End If

		' The combo index picks from Devices, so both lists must stay in the same order.
		PodSyncHelper.CurrentDevice = PodSyncHelper.Devices(cboiDevices.SelectedIndex)
		cboPlaylists.Items.Clear()
		' The fixed first entry stands for the master playlist, which the loop below leaves out.
		cboPlaylists.Items.Add(StringTable.StringLookup.GetString(44940))

		For Each playlist As Playlist In CType(PodSyncHelper.CurrentDevice, IPod).Playlists
			If playlist.IsMaster = False Then
				cboPlaylists.Items.Add(playlist.Name)
			End If
		Next

		cboPlaylists.SelectedItem = StringTable.StringLookup.GetString(44940)

		Dim masterPlaylist As Playlist
		' Index 0 is taken as the master here, while OnPlaylistSelected finds it by IsMaster.
		masterPlaylist = CType(PodSyncHelper.CurrentDevice, IPod).Playlists(0)

		sBarSongs2.Text = StringTable.StringLookup.GetString(45914) & masterPlaylist.TrackCount
		UpdateMenuState()

	End Sub

	''' <summary>
	''' The fixed first entry selects the playlist whose IsMaster is True; any other entry is looked
	''' up by name. For playlists over 1000 tracks, a setting is stored False and a worker is
	''' started before binding. Afterwards the setting is stored True and the worker is stopped.
	''' </summary>
	Private Sub OnPlaylistSelected(ByVal sender As System.Object, ByVal e As System.EventArgs)
10:		If _isBusy Then Exit Sub

		Try
			' In limited mode only indices 0 to 2 may be chosen; any later entry resets the combo
			' to the first entry.
			If PodSyncHelper.IsLimitedMode Then
11:				If cboPlaylists.SelectedIndex > 2 Then
12:					MsgBox(StringTable.StringLookup.GetString(45932))
13:					cboPlaylists.SelectedIndex = 0
					Exit Sub
				End If
			End If
		Catch ex As Exception
		End Try

		' Used only for playlists over 1000 tracks: after progress reaches 100, the message loop
		' is pumped 3000 more times before binding.
		Const extraPumpPasses As Integer = 3000

40:		Try
50:			Dim selectedPlaylist As Playlist = Nothing

60:			Try
70:				If CStr(cboPlaylists.SelectedItem) = StringTable.StringLookup.GetString(44940) Then

80:					For Each playlist As Playlist In CType(PodSyncHelper.CurrentDevice, IPod).Playlists

90:						If playlist.IsMaster = True Then
100:							selectedPlaylist = playlist
110:							Exit For
120:						End If
130:					Next

140:				Else
150:					selectedPlaylist = CType(PodSyncHelper.CurrentDevice, IPod).Playlists.GetPlaylistByName(CStr(cboPlaylists.SelectedItem))
160:				End If
170:			Catch ex As Exception
180:				MsgBox(StringTable.StringLookup.GetString(46046))
190:				Exit Sub
200:			End Try

210:			olvSongs.ClearObjects()
220:			Application.DoEvents()
230:			Debug.WriteLine(Now.ToString())
240:			If selectedPlaylist.TrackCount > 1000 Then
250:				SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(4220), StringTable.StringLookup.GetString(4236), CStr(False))
260:				SetProgress(50)
270:				Application.DoEvents()
280:				SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(4220), StringTable.StringLookup.GetString(4236), CStr(False))
290:				StartWorker(GetBuildListWorker())
300:				Application.DoEvents()
310:				SetProgress(100)
320:				Application.DoEvents()
330:				For i As Int64 = 1 To extraPumpPasses
					Application.DoEvents()
				Next i

340:			End If

350:			olvSongs.DataSource = selectedPlaylist.BindingTrackList
360:			olvSongs.SecondarySortColumn = TimeColumn
370:			olvSongs.Sort(TrackColumn)
380:			RefreshSongList(olvSongs)
390:			Debug.WriteLine(Now.ToString())

400:			Try
410:				Console.WriteLine(StringTable.StringLookup.GetString(46100))
420:				SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(4220), StringTable.StringLookup.GetString(4236), CStr(True))
430:				StopWorker(GetBuildListWorker())
440:			Catch ex As Exception
450:			End Try

460:			sBarSongs2.Text = StringTable.StringLookup.GetString(45914) & selectedPlaylist.TrackCount
470:		Catch ex As Exception
			If PodSyncHelper.DebugMode Then
				' Erl returns the last numbered label reached, for example 350 if binding the
				' track list threw, which is why this method's lines carry labels.
				DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(46148) & Erl())
			End If
480:		End Try
	End Sub

End Class

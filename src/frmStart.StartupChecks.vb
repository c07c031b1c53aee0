' Runs the form's device-and-library reload when a stored registry flag asks for it, and starts
' the web timer once per form instance. OnNoticeClick sets that flag to True. HandleStartup reads
' it, pauses UpdateTimer, reloads, and writes the flag back to False. On machines without
' mobile-device support, HandleStartup shows at most one warning per instance, guarded by
' _errorShown. The remaining handlers swap the clear-search button's image and empty the search
' box.
Imports System.IO

Partial Public Class frmStart
    Inherits Form

    ''' <summary>
    ''' Returns at once while the app is closing or another startup is busy. Those early returns
    ''' also skip starting tmrWeb.
    ''' </summary>
    Private Sub HandleStartup(ByVal sender As Object, ByVal e As System.EventArgs)
        If PodTools.PodSyncHelper.g_bAppClosing Then Exit Sub
        If PodTools.PodSyncHelper.g_bStartupBusy Then Exit Sub

        Try
            ' The flag defaults to False, so nothing reloads until OnNoticeClick has saved True.
            ' If anything before the final save throws, the outer Catch swallows it, and the flag
            ' stays True with UpdateTimer disabled.
            If CBool(GetSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(4220), StringTable.StringLookup.GetString(39914), False)) Then
                ' UpdateTimer stays off for the whole reload and is switched back on only after
                ' the flag is cleared.
                UpdateTimer.Enabled = False
                If PodTools.PodSyncHelper.g_iTunesPlaylist_DestinationGUID <> "" And PodTools.PodSyncHelper.g_iTunesPlaylist_DestinationGUID <> StringTable.StringLookup.GetString(40302) Then
                    Dim frmAttach As New frmAttachDetach
                    SetOwnerForm(frmAttach, Me)
                    frmAttach.StartPosition = FormStartPosition.CenterParent
                    frmAttach.ShowDialog()
                    ' After the modal dialog closes, this loop pumps the message queue 1000 times
                    ' so pending window messages run before LoadIPodsAndLibrary.
                    For i As Long = 1 To 1000
                        Application.DoEvents()
                    Next
                End If

                LoadIPodsAndLibrary()
                ' Clearing the destination GUID means the attach/detach dialog appears only on the
                ' first reload after the GUID is set.
                PodTools.PodSyncHelper.g_iTunesPlaylist_DestinationGUID = ""

                Try
                    ' Builds the status text from a language string, a separator and the track
                    ' count of the current device's first playlist. A device that isn't a
                    ' PodLib.IPod makes CType throw, and the empty Catch then leaves the status
                    ' and selection untouched.
                    If olvSongs.Items.Count > 0 Then
                        sBarSongs2.Text = CStr(PodTools.PodSyncHelper.LangStrings(42) & StringTable.StringLookup.GetString(24794) & CType(PodTools.PodSyncHelper.CurrentDevice, PodLib.IPod).Playlists(0).TrackCount)
                        olvSongs.SelectedIndex = 0
                    End If
                Catch ex As Exception
                End Try

                ' If iTunes is also missing, the first warning is shown. Otherwise the second one
                ' is. Each warning has its own show-setting, which defaults to True.
                If Not IsMobileDeviceSupported() Then
                    If Not IsItunesInstalled() And Not _errorShown Then
                        _errorShown = True
                        SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(4220), StringTable.StringLookup.GetString(39914), False)
                        If CBool(GetSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(1002), StringTable.StringLookup.GetString(39936), True)) Then
                            Dim msgInfo As New MyMsgBox
                            msgInfo.StartPosition = FormStartPosition.CenterParent
                            msgInfo.lblInfo.Text = CStr(PodTools.PodSyncHelper.LangStrings(253))
                            ' DoNotShowAgain is reset before the box opens and read after it
                            ' closes, so only a choice made in this showing turns the setting off.
                            PodTools.PodSyncHelper.DoNotShowAgain = False
                            msgInfo.ShowDialog()
                            If PodTools.PodSyncHelper.DoNotShowAgain Then SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(1002), StringTable.StringLookup.GetString(39936), False)
                        End If
                    Else
                        If Not IsMobileDeviceSupported() And Not _errorShown Then
                            _errorShown = True
                            SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(4220), StringTable.StringLookup.GetString(39914), False)
                            If CBool(GetSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(1002), StringTable.StringLookup.GetString(47336), True)) Then
                                Dim msgDevice As New MyMsgBox
                                msgDevice.StartPosition = FormStartPosition.CenterParent
                                msgDevice.lblInfo.Text = CStr(PodTools.PodSyncHelper.LangStrings(254))
                                PodTools.PodSyncHelper.DoNotShowAgain = False
                                msgDevice.ShowDialog()
                                If PodTools.PodSyncHelper.DoNotShowAgain Then SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(1002), StringTable.StringLookup.GetString(47336), False)
                            End If
                        End If
                    End If
                End If

                SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(4220), StringTable.StringLookup.GetString(39914), False)
                UpdateTimer.Enabled = True
            End If
        Catch ex As Exception
        End Try

        ' Runs whether or not the reload block succeeded, and enables tmrWeb only on the first
        ' call.
        If Not _webTimerStarted Then
            _webTimerStarted = True
            tmrWeb.Enabled = True
        End If

    End Sub

    Private Function IsItunesInstalled() As Boolean
        ' Tries four candidate paths in order and returns True at the first file that exists. The
        ' first two paths join a special folder with the same relative string, and the last two
        ' are full paths.
        If File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & StringTable.StringLookup.GetString(47412)) Then Return True
        If File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Programs) & StringTable.StringLookup.GetString(47412)) Then Return True
        If File.Exists(StringTable.StringLookup.GetString(47452)) Then Return True
        If File.Exists(StringTable.StringLookup.GetString(47524)) Then Return True

        Return False
    End Function

    Private Function IsMobileDeviceSupported() As Boolean
        Return PodLib.PodLib.MobileDeviceDLLSupported()

    End Function

    ''' <summary>
    ''' Arms HandleStartup: its next call performs the reload.
    ''' </summary>
    Private Sub OnNoticeClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(4220), StringTable.StringLookup.GetString(39914), True)
    End Sub

    Private Sub OnBackgroundWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

    End Sub

    Private Sub OnIdleTick(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub OnClearSearchMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Pressed image while the button is held down; the MouseUp handler restores the normal
        ' one.
        ButClearSearch.Image = GetClearSearchPressedImage()
    End Sub

    Private Sub OnClearSearchLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ButClearSearch.Image = GetClearSearchImage()
    End Sub

    Private Sub OnClearSearchHover(ByVal sender As Object, ByVal e As System.EventArgs)
        ButClearSearch.Image = GetClearSearchHoverImage()
    End Sub

    Private Sub OnClearSearchMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Empties the search box, then shows the normal image again.
        txtSearch.Text = ""
        ButClearSearch.Image = GetClearSearchImage()
    End Sub

    Private Sub OnStatusRefresh(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

End Class

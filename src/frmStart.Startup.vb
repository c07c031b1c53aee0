' Runs the main window's startup. It resets shared state on PodSyncHelper, loads settings, sets up
' debug logging from a menu check and settles the interface language. It then handles another open
' application window and checks device support. After that it fills the audio format, quality and
' encode mode lists, attaches image renderers and aspect getters to the song list's rating and
' artist columns, refreshes the output preview and starts the update timer. Settings persist
' through SaveSetting and GetSetting, and while PodSyncHelper.LogStartup is true each stage writes
' a progress line to the debug log. LangStrings messages are shown only after SetLanguage and
' ApplyLanguage have run.
Imports System.Threading
Imports System.IO
Imports iDump.clsMusicFormats
Imports System.Security.Cryptography
Imports SoftwareCrew.ShellBrowser
Imports iDump.clsHelper
Imports iDump.frmStart
Imports iDump.clsTrackList
Imports BrightIdeasSoftware
Imports iDump.MyMsgBox
Imports iDump.clsOrganizer
Imports PodTools

Partial Public Class frmStart

    ''' <summary>
    ''' The sender and event arguments exist only to fit an event handler shape, and neither is
    ''' read. If the user cancels the prompt about an already open application window, the method
    ''' calls Application.Exit and returns, so none of the later setup runs.
    ''' </summary>
    Private Sub RunStartupSequence(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim result As MsgBoxResult
        Dim fontName As String
        Dim fontSize As Integer
        Dim treeFont As Font
        Dim message As String
        Dim infoBox As MyMsgBox

        InitializeDefaults()
        ' LogStartup is set to true before any check of it, so each later LogStartup test in this
        ' method writes its progress line; nothing in this method sets it back to false.
        PodSyncHelper.IsBusy = False
        PodSyncHelper.LogStartup = True
        ' Stores an empty string under this setting key at every start, before LoadSettings runs.
        SaveSetting(StringTable.StringLookup.GetString(1812), StringTable.StringLookup.GetString(27746), StringTable.StringLookup.GetString(27764), "")
        fontName = StringTable.StringLookup.GetString(706)
        fontSize = 8
        ' Builds an 8-point regular font from the looked-up name and gives it to the destination
        ' folder tree before RefreshDestinationTree fills it.
        treeFont = New Font(fontName, fontSize, FontStyle.Regular)
        shellTreeView1DestPC.Font = treeFont
        RefreshDestinationTree()
        iTunesLibraryEditor.License.Set(StringTable.StringLookup.GetString(39288), StringTable.StringLookup.GetString(39324))
        If PodSyncHelper.LogStartup Then
            PodLib.DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(39400))
        End If
        LoadSettings()

        ' When the menu item is checked, logging stops, the log file in the Personal folder is
        ' deleted and logging restarts on the same path, so each start begins a new log. Each step
        ' sits in its own empty Try, so a failed delete or start does not halt startup. When it is
        ' unchecked, DebugLogging is cleared and logging stops.
        If mnuDebugOn2.Checked Then
            PodSyncHelper.DebugLogging = True
            Try
                PodLib.DebugLogger.StopLogging()
                ' The path joins the Personal folder and the looked-up name directly, with no
                ' separator added, so any separator has to come from the looked-up string.
                File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & StringTable.StringLookup.GetString(39432))
            Catch ex As Exception
            End Try
            Try
                PodLib.DebugLogger.StartLogging(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & StringTable.StringLookup.GetString(39432))
                PodLib.DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(39462))
            Catch ex As Exception
            End Try
        Else
            PodSyncHelper.DebugLogging = False
            PodLib.DebugLogger.StopLogging()
        End If
        If PodSyncHelper.LogStartup Then
            PodLib.DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(39498))
        End If

        ' An empty stored language means no language has been chosen yet, and the language window
        ' opens to pick one.
        PodSyncHelper.LanguageSetting = GetSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(1002), StringTable.StringLookup.GetString(1022), "")
        If PodSyncHelper.LanguageSetting = "" Then
            My.Forms.frmLanguage.ShowDialog()
            Application.DoEvents()
            ' Curlang is read after the language dialog closes, and each of the seven cases passes
            ' its own matched string to SetLanguage. A value that matches no case leaves
            ' SetLanguage uncalled, but ApplyLanguage below still runs.
            Select Case PodSyncHelper.Curlang
                Case StringTable.StringLookup.GetString(1060)
                    SetLanguage(StringTable.StringLookup.GetString(1060))
                Case StringTable.StringLookup.GetString(1042)
                    SetLanguage(StringTable.StringLookup.GetString(1042))
                Case StringTable.StringLookup.GetString(1138)
                    SetLanguage(StringTable.StringLookup.GetString(1138))
                Case StringTable.StringLookup.GetString(1194)
                    SetLanguage(StringTable.StringLookup.GetString(1194))
                Case StringTable.StringLookup.GetString(3224)
                    SetLanguage(StringTable.StringLookup.GetString(3224))
                Case StringTable.StringLookup.GetString(2804)
                    SetLanguage(StringTable.StringLookup.GetString(2804))
                Case StringTable.StringLookup.GetString(2980)
                    SetLanguage(StringTable.StringLookup.GetString(2980))
            End Select
        Else
            ' A stored language goes to SetLanguage as it is, without the seven-way match used
            ' after the dialog.
            SetLanguage(PodSyncHelper.LanguageSetting)
        End If
        ApplyLanguage()

        If PodSyncHelper.LogStartup Then
            PodLib.DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(39542))
        End If
        ' The user answers with OK or Cancel. Cancel logs a line, exits the application and
        ' returns. OK logs a line when LogStartup is set, closes the other window through
        ' KillAppWindow and carries on.
        If IsAppWindowOpen() Then
            result = MsgBox(PodSyncHelper.LangStrings(198), MsgBoxStyle.OkCancel, StringTable.StringLookup.GetString(39600))
            If result = MsgBoxResult.Cancel Then
                PodLib.DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(39618))
                Application.Exit()
                Return
            End If
            If PodSyncHelper.LogStartup Then
                PodLib.DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(39696))
            End If
            KillAppWindow()
            ' The two one-second pauses, each followed by DoEvents, keep the window repainting
            ' during about two seconds of waiting after KillAppWindow.
            Thread.Sleep(1000)
            Application.DoEvents()
            Thread.Sleep(1000)
            Application.DoEvents()
        End If

        If PodSyncHelper.LogStartup Then
            PodLib.DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(39738))
        End If
        ' Inside this branch, a missing iTunes install picks message 253; otherwise the device
        ' check picks message 254. Both branches set _errorShown and store False under the same
        ' setting key. Once _errorShown is true, neither branch runs again, the message stays
        ' empty and no box is shown.
        If Not IsMobileDeviceSupported() Then
            If PodSyncHelper.LogStartup Then
                PodLib.DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(39856))
            End If
            message = ""
            If Not IsItunesInstalled() And Not _errorShown Then
                _errorShown = True
                SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(4220), StringTable.StringLookup.GetString(39914), CStr(False))
                message = CStr(PodSyncHelper.LangStrings(253))
            ElseIf Not IsMobileDeviceSupported() And Not _errorShown Then
                _errorShown = True
                SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(4220), StringTable.StringLookup.GetString(39914), CStr(False))
                message = CStr(PodSyncHelper.LangStrings(254))
            End If
            ' The box appears only while the stored show flag is true, and True is the default
            ' when nothing is stored. DoNotShowAgain is reset to False before ShowDialog, so only
            ' a choice made in this box can store False and stop later boxes.
            If CBool(GetSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(1002), StringTable.StringLookup.GetString(39936), CStr(True))) Then
                ' Because of Trim, a message made only of spaces counts as empty and shows no box.
                If Not (Trim(message) = "") Then
                    infoBox = New MyMsgBox
                    infoBox.StartPosition = FormStartPosition.CenterParent
                    infoBox.lblInfo.Text = message
                    PodSyncHelper.DoNotShowAgain = False
                    infoBox.ShowDialog()
                    If PodSyncHelper.DoNotShowAgain Then
                        SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(1002), StringTable.StringLookup.GetString(39936), CStr(False))
                    End If
                End If
            End If
        End If

        If PodSyncHelper.LogStartup Then
            PodLib.DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(39992))
        End If
        ' The quality and encode mode controls start hidden and are hidden again after their lists
        ' are filled, so they stay invisible when startup ends.
        lblAudioQuality.Visible = False
        lblAudioEncodeMode.Visible = False
        cboEncodeMode.Visible = False
        cboQuality.Visible = False

        ' The format list is cleared before it is filled, unlike the quality and encode mode lists
        ' below, which are only added to.
        cboAudioFormat.Items.Clear()
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(19322))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(19384))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(19546))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(19676))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(19724))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(19816))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(20850))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(20026))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(20128))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(20240))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(20376))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(20490))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(20626))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(20736))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(19908))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(20928))
        cboAudioFormat.Items.Add(StringTable.StringLookup.GetString(21020))
        ' Setting Text to the first item's string makes the box open on that format.
        cboAudioFormat.Text = StringTable.StringLookup.GetString(19322)

        cboQuality.Items.Add(StringTable.StringLookup.GetString(19594))
        cboQuality.Items.Add(StringTable.StringLookup.GetString(19606))
        cboQuality.Items.Add(StringTable.StringLookup.GetString(19622))
        cboQuality.Text = StringTable.StringLookup.GetString(19594)

        cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19432))
        cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19448))
        cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19466))
        cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19484))
        ' Encode mode opens on the second of its four entries, while quality opens on the first of
        ' its three.
        cboEncodeMode.Text = StringTable.StringLookup.GetString(19448)

        lblAudioQuality.Visible = False
        lblAudioEncodeMode.Visible = False
        cboEncodeMode.Visible = False
        cboQuality.Visible = False

        ' The debug logging setup from earlier runs again with the same steps, so when the menu
        ' item is checked the log file is deleted and logging restarts a second time.
        If mnuDebugOn2.Checked Then
            PodSyncHelper.DebugLogging = True
            Try
                PodLib.DebugLogger.StopLogging()
                File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & StringTable.StringLookup.GetString(39432))
            Catch ex As Exception
            End Try
            Try
                PodLib.DebugLogger.StartLogging(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & StringTable.StringLookup.GetString(39432))
                PodLib.DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(39462))
            Catch ex As Exception
            End Try
        Else
            PodSyncHelper.DebugLogging = False
            PodLib.DebugLogger.StopLogging()
        End If

        If PodSyncHelper.LogStartup Then
            PodLib.DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(40040))
        End If
        ' Owner drawing is turned on for the song list so the column renderers set below can draw
        ' their images.
        olvSongs.OwnerDraw = True

        ' MappedImageRenderer takes alternating key and image pairs. The empty string maps to
        ' Rating0, and five looked-up keys map to Rating1 through Rating5. RatingAspectGetter
        ' supplies each row's value, which the renderer matches against these keys.
        RatingColumn.Renderer = New MappedImageRenderer(New Object() { _
            "", My.Resources.Rating0, _
            StringTable.StringLookup.GetString(40108), My.Resources.Rating1, _
            StringTable.StringLookup.GetString(40114), My.Resources.Rating2, _
            StringTable.StringLookup.GetString(40122), My.Resources.Rating3, _
            StringTable.StringLookup.GetString(40132), My.Resources.Rating4, _
            StringTable.StringLookup.GetString(40144), My.Resources.Rating5})
        RatingColumn.AspectGetter = AddressOf RatingAspectGetter

        ' Fifteen key and image pairs map values to media icons, with several keys sharing one
        ' icon and the empty key mapped to IconUnknown. ArtistAspectGetter supplies each row's
        ' value for the lookup.
        ArtistColumn.Renderer = New MappedImageRenderer(New Object() { _
            StringTable.StringLookup.GetString(40158), My.Resources.IconAudio, _
            StringTable.StringLookup.GetString(40168), My.Resources.IconAudio, _
            StringTable.StringLookup.GetString(40178), My.Resources.IconVideo, _
            StringTable.StringLookup.GetString(40188), My.Resources.IconPodcast, _
            StringTable.StringLookup.GetString(40198), My.Resources.IconPodcast, _
            StringTable.StringLookup.GetString(40208), My.Resources.IconAudiobook, _
            StringTable.StringLookup.GetString(40218), My.Resources.IconPodcast, _
            StringTable.StringLookup.GetString(40228), My.Resources.IconAudio, _
            StringTable.StringLookup.GetString(40238), My.Resources.IconMusicVideo, _
            StringTable.StringLookup.GetString(40248), My.Resources.IconTvShow, _
            StringTable.StringLookup.GetString(40258), My.Resources.IconRingtone, _
            StringTable.StringLookup.GetString(40268), My.Resources.IconRingtone, _
            StringTable.StringLookup.GetString(40280), My.Resources.IconBook, _
            StringTable.StringLookup.GetString(40292), My.Resources.IconVoiceMemo, _
            "", My.Resources.IconUnknown})
        ArtistColumn.AspectGetter = AddressOf ArtistAspectGetter

        PodSyncHelper.FileNamePattern = StringTable.StringLookup.GetString(40302)
        If PodSyncHelper.LogStartup Then
            PodLib.DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(40322))
        End If
        UpdateOutputPreview()
        If PodSyncHelper.LogStartup Then
            PodLib.DebugLogger.LogUnhandledException(StringTable.StringLookup.GetString(40384))
        End If
        ' Stores True under the same key that the device-support branch set to False, so a startup
        ' that reaches this line always leaves it True.
        SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(4220), StringTable.StringLookup.GetString(39914), CStr(True))
        ' The update timer starts last and ticks every 500 milliseconds, so its handler fires only
        ' after all the setup above has run.
        UpdateTimer.Interval = 500
        UpdateTimer.Enabled = True
    End Sub

End Class

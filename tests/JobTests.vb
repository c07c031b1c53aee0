Imports System.IO
Imports PodTools

''' <summary>One test per job of the plan, each through the main window's own controls and handlers.</summary>
<Collection("Forms")>
Public Class JobTests

    <Fact>
    Public Sub J01_StartAsksTheLanguageRestoresSettingsAndSplashShowsTheStage()
        CloseMainWindow()
        SaveSetting("iDump", "Settings", "StandardOutputFormat", "%title%")
        SaveSetting("iDump", "Settings", "PodLibDebug", "False")
        SaveSetting(G(988), G(1002), G(1022), "")
        PodSyncHelper.Curlang = ""
        Dim frm As iDump.frmStart = Nothing
        Dim shown = Dialogs(Sub() frm = StartMainWindow(False),
                            Function(f)
                                If TypeOf f Is iDump.frmLanguage Then DirectCast(f, iDump.frmLanguage).cmdEng.PerformClick()
                                Return False
                            End Function)
        Assert.Single(shown, Function(s) s.StartsWith("frmLanguage|"))
        Assert.Equal("English", PodSyncHelper.Curlang)
        Assert.Equal("English", GetSetting("iDump", "Settings", "Language"))
        Assert.True(frm.Visible)
        Assert.Equal("%title%", frm.txtOutPutFormat.Text)
        Assert.False(frm.mnuDebugOn2.Checked)
        Assert.Equal(5, frm.olvSongs.Items.Count)
        Using splash As New iDump.frmSplash
            splash.Show()
            Assert.Equal(G(45390), splash.lblStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub J01b_StartLoadsTheEnglishTable()
        StartMainWindow()
        Assert.Equal("Close", L(164))
    End Sub

    <Fact>
    Public Sub J02_ConnectingAPlayerLoadsSongsPickersAndCount()
        Dim frm = Main()
        Try
            Environment.SetEnvironmentVariable("PODLIB_PHONE_DIR", MakePlayer("Three", 3, ("Short", 2)))
            ' The notice that the update timer acts on.
            SaveSetting(G(988), G(4220), G(39914), "True")
            Assert.True(WaitFor(Function() frm.olvSongs.Items.Count = 3 AndAlso Not PodSyncHelper.IsLoading AndAlso frm.UpdateTimer.Enabled))
            Assert.Equal({"Three"}, frm.cboiDevices.Items.Cast(Of String)())
            Assert.Equal("Three", frm.cboiDevices.Text)
            Assert.Equal({G(44940), "Short"}, frm.cboPlaylists.Items.Cast(Of String)())
            Assert.Equal(L(42) & G(24794) & "3", frm.sBarSongs2.Text)
            Assert.True(frm.olvSongs.Enabled AndAlso frm.txtSearch.Enabled)
            Assert.Equal("False", GetSetting(G(988), G(4220), G(39914)))
            ' A phone with no playlists is not taken: the no-player window opens and Retry finds the next one.
            Dim empty = NewTemp("Empty")
            Directory.CreateDirectory(Path.Combine(empty, "iPod_Control", "iTunes"))
            ITunesDbWriter.WriteITunesDb(Path.Combine(empty, "iPod_Control", "iTunes", "iTunesDB"), {}, {})
            Dim shown = Dialogs(Sub() LoadPlayer(frm, empty),
                                Function(f)
                                    Environment.SetEnvironmentVariable("PODLIB_PHONE_DIR", SamplePlayer)
                                    DirectCast(f, iDump.ErrorDialog).cmdRetry.PerformClick()
                                    Return False
                                End Function)
            Assert.StartsWith("ErrorDialog|", shown.Single())
            Assert.Equal(5, frm.olvSongs.Items.Count)
        Finally
            LoadPlayer(frm, SamplePlayer)
        End Try
    End Sub

    <Fact>
    Public Sub J03_PickingThePlayerAgainShowsItsMasterList()
        Dim frm = Main()
        frm.cboPlaylists.SelectedIndex = 1
        Assert.Equal(3, frm.olvSongs.Items.Count)
        ' The only player connects; picking it raises the picker's event again.
        CallPrivate(frm.cboiDevices, "OnSelectedIndexChanged", EventArgs.Empty)
        Assert.Same(PodSyncHelper.Devices(0), PodSyncHelper.CurrentDevice)
        Assert.Equal(G(44940), frm.cboPlaylists.SelectedItem)
        Assert.Equal(5, frm.olvSongs.Items.Count)
        Assert.Equal(G(45914) & "5", frm.sBarSongs2.Text)
    End Sub

    <Fact>
    Public Sub J04_ChoosingAPlaylistListsItsSongs()
        Dim frm = Main()
        frm.cboPlaylists.SelectedIndex = 2
        Dim pl = DirectCast(PodSyncHelper.CurrentDevice, PodLib.IPod).Playlists.GetPlaylistByName("Evening Mix")
        Assert.Equal(pl.Tracks.Cast(Of Object)().OrderBy(Function(t) t.GetHashCode()), frm.olvSongs.Objects.Cast(Of Object)().OrderBy(Function(t) t.GetHashCode()))
        Assert.Equal(2, frm.olvSongs.Items.Count)
        Assert.Equal(G(45914) & "2", frm.sBarSongs2.Text)
    End Sub

    <Fact>
    Public Sub J05_SearchFiltersAndClearShowsAll()
        Dim frm = Main()
        ' An artist's name: that column is drawn with images, and its text is searched all the same.
        frm.txtSearch.Text = "paper"
        Assert.Equal({"Paper Lanterns", "Paper Lanterns"}, frm.olvSongs.Items.Cast(Of ListViewItem)().Select(Function(i) DirectCast(i.Tag, PodLib.Parsers.iTunesDB.Track).Artist))
        Assert.Equal(G(46540), frm.sBarStatus2.Text)
        CallPrivate(CallPrivate(frm, "get_ButClearSearch"), "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Assert.Equal("", frm.txtSearch.Text)
        Assert.Equal(5, frm.olvSongs.Items.Count)
    End Sub

    <Fact>
    Public Sub J06_CheckingSongsCountsThemAndEnablesCopy()
        Dim frm = Main()
        frm.olvSongs.DeselectAll()
        Assert.Equal("MessageBoxForm|iDump|" & G(46634) & "|OK", Dialogs(Sub() frm.mnuCheckSelected.PerformClick()).Single())
        CheckRows(frm, 0, 1)
        Assert.Equal(L(39) & G(24794) & "2", frm.sBarSelected2.Text)
        Assert.True(frm.cmdCopy.Enabled AndAlso frm.mnuCopy2.Enabled)
        frm.olvSongs.SelectedIndex = 0
        frm.mnuUncheckSelected.PerformClick()
        Assert.Equal(1, frm.olvSongs.CheckedObjects.Count)
        frm.mnuCheckAll.PerformClick()
        Assert.Equal(5, frm.olvSongs.CheckedObjects.Count)
        frm.mnuUncheckAll.PerformClick()
        Tick(frm)
        DoubleClickRow(frm.olvSongs, 0)
        Assert.True(frm.olvSongs.Items(0).Checked)
        Tick(frm)
        Assert.Equal(L(39) & G(24794) & "1", frm.sBarSelected2.Text)
        Assert.True(frm.cmdCopy.Enabled)
        DoubleClickRow(frm.olvSongs, 0)
        Assert.False(frm.olvSongs.Items(0).Checked)
        ClickCheckBox(frm.olvSongs, 0)
        Assert.True(frm.olvSongs.Items(0).Checked)
        frm.mnuUncheckAll.PerformClick()
        Tick(frm)
        Assert.Equal(0, frm.olvSongs.CheckedObjects.Count)
        Assert.Equal(L(39) & G(40470), frm.sBarSelected2.Text)
        Assert.False(frm.cmdCopy.Enabled)
    End Sub

    <Fact>
    Public Sub J07_DestinationFromTreeBrowseAndNewFolder()
        Dim frm = Main()
        Dim dest = NewTemp()
        SelectFolder(frm, dest)
        Assert.Equal(dest, PodSyncHelper.strDestPath)
        Assert.Equal(dest, frm.txtBrowsePath.Text)
        Assert.StartsWith("DialogForm|Browse For Folder|", Dialogs(Sub() frm.cmdBrowse.PerformClick()).Single())
        Assert.Equal(dest, frm.txtBrowsePath.Text)
        frm.butPCNewFolder.PerformClick()
        frm.shellTreeView1DestPC.SelectedNode.EndEdit(True)
        Dim made = Path.Combine(dest, G(37248))
        Assert.True(Directory.Exists(made))
        Assert.Equal(made, PodSyncHelper.strDestPath)
        Assert.Equal(made, frm.txtBrowsePath.Text)
    End Sub

    <Fact>
    Public Sub J08_PreviewShowsTheFolder()
        Dim frm = Main()
        Dim dest = NewTemp()
        SelectFolder(frm, dest)
        frm.txtOutPutFormat.Text = "%artist%\%title%"
        Assert.Equal(dest, frm.lblOutputPreView.Text)
        ' Only a folder holding the hidden joining text takes the pattern, whose hidden tokens become the table's names.
        Dim joined = NewTemp("p" & G(462))
        SelectFolder(frm, joined)
        frm.txtOutPutFormat.Text = G(21898) & "-" & G(21826)
        Assert.Equal(Path.GetDirectoryName(joined) & "/p" & L(88) & "-" & L(69), frm.lblOutputPreView.Text)
    End Sub

    <Fact>
    Public Sub J09_ConversionChoiceReachesTheCopysEncoder()
        Dim frm = Main()
        frm.txtBrowsePath.Text = NewTemp()
        frm.cboAudioFormat.SelectedIndex = frm.cboAudioFormat.Items.IndexOf(G(19546))
        Assert.True(frm.cboQuality.Visible AndAlso Not frm.cboEncodeMode.Visible)
        frm.cboQuality.SelectedIndex = 1
        CheckRows(frm, 0)
        Dialogs(Sub() frm.cmdCopy.PerformClick(), AddressOf CopyDone)
        Dim enc = LastCopy.audioSoundRecorder1.EncodeFormats
        Assert.Equal(AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_MP3, enc.ForRecording)
        Assert.Equal(AudioSoundRecorder.enumMp3EncodePresets.MP3_PRESET_EXTREME, enc.MP3.Preset)
    End Sub

    <Fact>
    Public Sub J10_CopyRefusesThenRunsThroughTheSongsCopyingNone()
        Dim frm = Main()
        Dim dest = NewTemp()
        frm.txtBrowsePath.Text = dest
        CheckRows(frm, 0)
        frm.mnuUncheckAll.PerformClick()
        ' Copy clicked before the update timer has disabled it: nothing is checked.
        Assert.Equal("MessageBoxForm|iDump|" & G(46260) & "|OK", Dialogs(Sub() frm.cmdCopy.PerformClick(), AddressOf CopyDone).Single())
        CheckRows(frm, 0, 1)
        Dim shown = Dialogs(Sub() frm.cmdCopy.PerformClick(), AddressOf CopyDone)
        Assert.StartsWith("FrmCopy|", shown.Single())
        Assert.Equal(2, PodSyncHelper.CopyList.Count)
        Assert.Equal(L(53), LastCopy.lblCopying.Text)
        Assert.Empty(Directory.GetFileSystemEntries(dest))
        Assert.Equal(2, frm.olvSongs.CheckedObjects.Count)
        Assert.True(frm.cmdCopy.Enabled)
        frm.txtBrowsePath.Text = ""
        shown = Dialogs(Sub() frm.cmdCopy.PerformClick(), AddressOf CopyDone)
        Assert.Equal({"FrmCopy", "MessageBoxForm"}, shown.Select(Function(s) s.Split("|"c)(0)))
        Assert.Equal(L(63), shown(1).Split("|"c)(2))
    End Sub

    <Fact>
    Public Sub J11_CreateXmlWritesThePlaylistFile()
        Dim frm = Main()
        Dim dest = NewTemp("out")
        frm.txtBrowsePath.Text = dest
        frm.chkCreateXML.Checked = True
        Try
            CheckRows(frm, 0)
            Dialogs(Sub() frm.cmdCopy.PerformClick(), AddressOf CopyDone)
        Finally
            frm.chkCreateXML.Checked = False
        End Try
        Dim file = dest & G(462) & G(48756) & G(48686) & G(48720) & G(48726) & G(48788)
        Dim ids = {48800, 48880, 48946, 48962, 49042, 48946, 49080, 49098, 49142, 48946, 49678, 49752, 49810, 49142, 49160, 49080, 49160, 49080, 48926}
        Assert.Equal(ids.Select(AddressOf G), IO.File.ReadAllLines(file))
    End Sub

    <Fact>
    Public Sub J12_DebugLogOnAndOff()
        Dim frm = Main()
        Dim log = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & G(39432)
        frm.mnuDebugOn2.Checked = False
        File.WriteAllText(log, "old")
        Assert.Equal("MessageBoxForm|iDump|" & L(161) & "|OK", Dialogs(Sub() frm.mnuDebugOn2.PerformClick()).Single())
        Assert.True(PodSyncHelper.DebugLogging)
        Assert.Equal("True", GetSetting(G(988), G(1002), G(39008)))
        Assert.Equal(L(162), frm.mnuDebugOn2.Text & "")
        Assert.Contains(G(39462), File.ReadAllText(log))
        Assert.DoesNotContain("old", File.ReadAllText(log))
        frm.mnuDebugOn2.PerformClick()
        Assert.False(PodSyncHelper.DebugLogging)
        Assert.Equal("False", GetSetting(G(988), G(1002), G(39008)))
        Assert.Equal(L(163), frm.mnuDebugOn2.Text & "")
        PodLib.DebugLogger.LogUnhandledException("after")
        Assert.DoesNotContain("after", File.ReadAllText(log))
    End Sub

    <Fact>
    Public Sub J13_LanguageMenuSavesTheChoiceAndTheTableStaysEnglish()
        Dim frm = Main()
        Dim table = PodSyncHelper.LangStrings
        frm.mnuGerman2.PerformClick()
        Assert.Equal(G(3224), PodSyncHelper.CurrentLanguage)
        Assert.Equal(G(3224), GetSetting(G(988), G(26588), G(1022)))
        Assert.Equal({frm.mnuGerman2}, frm.mnuLanguageMenu.DropDownItems.OfType(Of ToolStripMenuItem)().Where(Function(i) i.Checked))
        Assert.Same(table, PodSyncHelper.LangStrings)
        frm.mnuEnglish2.PerformClick()
        Assert.True(frm.mnuEnglish2.Checked AndAlso Not frm.mnuGerman2.Checked)
    End Sub

    <Fact>
    Public Sub J14_AboutOpensOwnedAndCloses()
        Dim frm = Main()
        frm.mnuAbout2.PerformClick()
        Dim about = Application.OpenForms.OfType(Of iDump.frmAbout)().Single()
        Assert.Same(frm, about.Owner)
        Assert.Equal(L(164), about.cmdClose.Text)
        Assert.Equal("Version " & Application.ProductVersion, about.lblinfo2.Text)
        Assert.True(about.lblStatus.Visible)
        Assert.Equal(Drawing.Color.Red, about.lblStatus.ForeColor)
        about.cmdClose.PerformClick()
        Assert.True(about.IsDisposed)
    End Sub

    <Fact>
    Public Sub J15_CheckForUpdatesNeedsAKeyThenReportsTheFailedRequest()
        Dim frm = Main()
        ' An unregistered copy has no update key: nothing is requested, the item only comes back.
        Assert.Empty(Dialogs(Sub() frm.mnuCheckForUpdate.PerformClick()))
        Assert.True(frm.mnuCheckForUpdate.Enabled)
        Assert.False(frm.RefreshTimer.Enabled)
        PodSyncHelper.UpdateCheckKey = "test key"
        PodSyncHelper.AutoCheckForUpdates = True
        Try
            ' The request goes to the hidden address, which is no address: the check reports the failure.
            Assert.Equal("MessageBoxForm|iDump|" & G(48594) & "|OK", Dialogs(Sub() frm.mnuCheckForUpdate.PerformClick()).Single())
        Finally
            PodSyncHelper.UpdateCheckKey = ""
            PodSyncHelper.AutoCheckForUpdates = False
        End Try
        Assert.Equal(G(48548), frm.sBarStatus2.Text)
        Assert.True(frm.mnuCheckForUpdate.Enabled)
    End Sub

    <Fact>
    Public Sub J16_HelpLinksHandTheHiddenAddressToTheShell()
        Dim frm = Main()
        For Each item In {frm.mnuHelpdoc2, frm.mnuSupport2, frm.mnuGoClassicPro}
            Assert.Throws(Of ComponentModel.Win32Exception)(Sub() item.PerformClick())
        Next
    End Sub

    <Fact>
    Public Sub J17_CopyModeSetsTheDevicesFailsafeMode()
        Dim frm = Main()
        frm.txtBrowsePath.Text = NewTemp()
        CheckRows(frm, 0)
        frm.mnuCopyModeFull.PerformClick()
        Assert.True(frm.mnuCopyModeFull.Checked AndAlso Not frm.mnuCopyModeBuffer.Checked)
        Dialogs(Sub() frm.cmdCopy.PerformClick(), AddressOf CopyDone)
        Assert.True(DirectCast(PodSyncHelper.CurrentDevice, PodLib.IPod).FileSystem.FailsafeMode)
        frm.mnuCopyModeBuffer.PerformClick()
        Assert.True(frm.mnuCopyModeBuffer.Checked AndAlso Not frm.mnuCopyModeFull.Checked)
        Dialogs(Sub() frm.cmdCopy.PerformClick(), AddressOf CopyDone)
        Assert.False(DirectCast(PodSyncHelper.CurrentDevice, PodLib.IPod).FileSystem.FailsafeMode)
    End Sub

    <Fact>
    Public Sub J18_UnattendedOptionsAreKeptOverARestart()
        Dim frm = Main()
        frm.optUnattended.Checked = True
        frm.unOpt2.Checked = True
        CloseMainWindow()
        Assert.Equal("1", GetSetting("iDump", "Settings", "UnattendedMode"))
        Assert.Equal("0", GetSetting("iDump", "Settings", "UseBrowseFolders"))
        frm = StartMainWindow()
        Assert.True(frm.optUnattended.Checked AndAlso frm.unOpt2.Checked AndAlso Not frm.unOpt1.Checked)
        frm.optUnattended.Checked = False
        frm.unOpt1.Checked = True
    End Sub

    <Fact>
    Public Sub J19_ExitSavesSettingsAndPlacement()
        Dim frm = Main()
        frm.txtOutPutFormat.Text = "%album%"
        Dim placement = String.Join(",", frm.Left, frm.Top, frm.Width, frm.Height)
        frm.mnuExit2.PerformClick()
        Assert.True(frm.IsDisposed)
        Assert.Equal(placement, GetSetting("iDump", "Settings", "WindowPlacement"))
        Assert.Equal("0", GetSetting("iDump", "Settings", "WindowState"))
        Assert.Equal("%album%", GetSetting("iDump", "Settings", "StandardOutputFormat"))
    End Sub

    <Fact>
    Public Sub J20_WaitWindowsCloseOnTheirFlags()
        Dim frm = Main()
        Try
            LoadPlayer(frm, MakePlayer("Big", 1001, ("Many", 1001)))
            Dim seen As String = Nothing
            ' The window runs on the worker's thread; this thread pumps meanwhile, as the program's own message loop does.
            frm.cboPlaylists.SelectedIndex = 1
            Assert.True(WaitFor(Function()
                                    Dim w = Application.OpenForms.OfType(Of iDump.frmBuildList)().FirstOrDefault()
                                    If w IsNot Nothing Then seen = w.Text
                                    Return seen IsNot Nothing AndAlso w Is Nothing
                                End Function, 60000))
            Assert.Equal(L(160), seen)
            Assert.Equal("True", GetSetting(G(988), G(4220), G(4236)))
            Assert.Equal(1001, frm.olvSongs.Items.Count)
        Finally
            LoadPlayer(frm, SamplePlayer)
        End Try
        ' Once the wait window is up, its worker steps the bar and closes it through the window's thread.
        SaveSetting(G(988), G(4220), G(4236), "False")
        Dim wait As New iDump.frmBuildList, offThread As Integer = 0
        wait.Show()
        AddHandler wait.ProgressBar1.Invalidated, Sub() If wait.ProgressBar1.InvokeRequired Then offThread += 1
        Assert.True(WaitFor(Function() wait.ProgressBar1.Value >= 3))
        SaveSetting(G(988), G(4220), G(4236), "True")
        Assert.True(WaitFor(Function() wait.IsDisposed))
        Assert.Equal(0, offThread)
        SaveSetting(AppName, Section, RegFrmClosing, "False")
        Dim shown = Dialogs(Sub() CallPrivate(frm, "OpenMultiSelectDialog", frm.BackgroundLoader, New ComponentModel.DoWorkEventArgs(Nothing)),
                            Function(f)
                                SaveSetting(AppName, Section, RegFrmClosing, "True")
                                Return False
                            End Function)
        Assert.StartsWith("FrmMultiSelect|", shown.Single())
        Assert.Contains("|" & L(256) & "|", shown.Single() & "|")
        Assert.Equal("False", GetSetting(AppName, Section, RegFrmClosing))
        Assert.Equal("False", GetSetting(AppName, Section, "FormOpen"))
    End Sub

End Class

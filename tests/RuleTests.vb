Imports System.IO
Imports PodLib.Parsers.iTunesDB
Imports PodTools

''' <summary>The rules the jobs rest on.</summary>
<Collection("Forms")>
Public Class RuleTests

    <Theory>
    <InlineData("  a[155872]b[44610]c  ", False, False, "a[48720]b[48720]c")>
    <InlineData("x[43510]y", False, False, "x[48720]y")>
    <InlineData("x[43510]y", True, False, "x[43510]y")>
    <InlineData("a[24722]b[155958]c", False, False, "a[462]b[462]c")>
    <InlineData("a[24722]b[462]c", False, True, "abc")>
    <InlineData("a[155950]b", False, False, "a[24794]b")>
    Public Sub CleanFileNameReplacesTheHiddenTexts(ByVal text As String, ByVal fromFileName As Boolean, ByVal fromUrl As Boolean, ByVal expected As String)
        ' In file-name mode one character at a time is compared with the hidden text, which a marker never equals.
        Assert.Equal(expected, PodSyncHelper.CleanFileName(text, fromFileName, fromUrl))
    End Sub

    <Fact>
    Public Sub SqliteValueConversions()
        Assert.Equal({12L, -3L, 0L, 0L, 42L}, {iDump.frmStart.GetInt64("12.9"), iDump.frmStart.GetInt64("-3.7"), iDump.frmStart.GetInt64("abc"), iDump.frmStart.GetInt64(DBNull.Value), iDump.frmStart.GetInt64(42)})
        Assert.Equal({True, False, False, False, False}, {iDump.frmStart.GetBoolean(0.6), iDump.frmStart.GetBoolean(0.4), iDump.frmStart.GetBoolean(-1), iDump.frmStart.GetBoolean(DBNull.Value), iDump.frmStart.GetBoolean("x")})
        Assert.Equal({0UI, 7UI, 0UI, 0UI}, {iDump.frmStart.GetUInt32(-1), iDump.frmStart.GetUInt32(7), iDump.frmStart.GetUInt32(Nothing), iDump.frmStart.GetUInt32("4294967296")})
        Assert.Equal(New DateTime(2001, 1, 2, 0, 0, 0, DateTimeKind.Utc).ToLocalTime(), iDump.frmStart.GetCocoaDateTime(86400))
        Assert.Equal(New DateTime(2001, 1, 1), iDump.frmStart.GetCocoaDateTime(Nothing))
        Assert.Equal(New DateTime(2001, 1, 1), iDump.frmStart.GetCocoaDateTime("bad"))
        Assert.Equal(New DateTime(2001, 9, 9, 1, 46, 40, DateTimeKind.Utc).ToLocalTime(), iDump.frmStart.UnixToWinDateTime(1000000000))
        Assert.Equal(New DateTime(1970, 1, 1), iDump.frmStart.UnixToWinDateTime(DBNull.Value))
        Assert.Equal({0, 0, "a"}, {iDump.frmStart.NormalizeValue(DBNull.Value), iDump.frmStart.NormalizeValue(Nothing), iDump.frmStart.NormalizeValue("a")})
    End Sub

    <Fact>
    Public Sub PatchDriveDatabaseSetsByte31()
        ' A temporary folder as the drive, through Mono's own constructor for a mounted drive.
        Dim drive = DirectCast(Activator.CreateInstance(GetType(DriveInfo), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {NewTemp() & "/", "ext4"}, Nothing), DriveInfo)
        Dim file = drive.RootDirectory.FullName & G(45754)
        Using frm As New iDump.frmStart
            Dim data(39) As Byte
            data(30) = 7
            IO.File.WriteAllBytes(file, data)
            CallPrivate(frm, "PatchDriveDatabase", drive)
            data(31) = 1
            Assert.Equal(data, IO.File.ReadAllBytes(file))
            ' Shorter than 32 bytes: left as it is.
            IO.File.WriteAllBytes(file, New Byte(30) {})
            CallPrivate(frm, "PatchDriveDatabase", drive)
            Assert.Equal(New Byte(30) {}, IO.File.ReadAllBytes(file))
        End Using
    End Sub

    <Fact>
    Public Sub PlayCountLoggerWritesEachTrackOnceThenTheList()
        Dim dir = NewTemp() & "/"
        Dim log As New PlaybackSync.PlayCountLogger(dir)
        Dim t As New Track With {.PlayCount = 3}
        Dim a = log.ResolveSequence("a", t)
        Assert.Equal(a, log.ResolveSequence("a", t))
        Assert.Equal(a + 1, log.ResolveSequence("b", t))
        log.WriteTrackList("x", New List(Of Long) From {a, a + 1})
        log.WriteTrackList("y", Nothing)
        log.FinishWriting()
        Dim track = {49218, 48946, 49250, 49336, 49418, 49500, 49590, 49080}
        Dim ids = {48800, 48880}.Concat(track).Concat(track).Concat({48946, 49678, 49752, 49810, 49142, 49864, 49864, 49160, 49080, 48926})
        Assert.Equal(ids.Select(AddressOf G), IO.File.ReadAllLines(Directory.GetFiles(dir).Single()))
    End Sub

    <Fact>
    Public Sub LimitedModeRefusesTheFourthPlaylistAndOver100Songs()
        Dim frm = Main()
        Assert.Equal("MessageBoxForm|iDump|" & G(45932) & "|OK", Dialogs(Sub() frm.cboPlaylists.SelectedIndex = 3).Single())
        Assert.Equal(0, frm.cboPlaylists.SelectedIndex)
        Assert.Equal(5, frm.olvSongs.Items.Count)
        Try
            LoadPlayer(frm, MakePlayer("Hundred", 101, ("Few", 100)))
            frm.txtBrowsePath.Text = NewTemp()
            For Each expected In {"MessageBoxForm", "FrmCopy"}
                frm.olvSongs.SelectedIndex = 0
                frm.mnuCheckAll.PerformClick()
                Tick(frm)
                Dim shown = Dialogs(Sub() frm.cmdCopy.PerformClick(), AddressOf CopyDone).Single()
                Assert.StartsWith(expected & "|", shown)
                If expected = "MessageBoxForm" Then Assert.Equal("MessageBoxForm|iDump|" & L(257) & "|OK", shown)
                ' The playlist of exactly 100 songs may be copied.
                frm.cboPlaylists.SelectedIndex = 1
            Next
            Assert.Equal(100, PodSyncHelper.CopyList.Count)
        Finally
            LoadPlayer(frm, SamplePlayer)
        End Try
    End Sub

    <Theory>
    <InlineData(19322, False, Nothing)>
    <InlineData(19384, False, "19432 19448 19466 19484")>
    <InlineData(19546, True, Nothing)>
    <InlineData(19676, True, Nothing)>
    <InlineData(19724, True, Nothing)>
    <InlineData(19816, True, Nothing)>
    <InlineData(20850, False, "19432 19448 19466 19484")>
    <InlineData(20026, False, "19432 19448 19466 19484")>
    <InlineData(20128, False, "19432 19448 19466")>
    <InlineData(20240, False, "19432 19448")>
    <InlineData(20376, False, "19432 19448 19466 19484")>
    <InlineData(20490, False, "19448 19466 19484")>
    <InlineData(20626, False, "19432 19448")>
    <InlineData(20736, False, "19432 19448 19484")>
    <InlineData(19908, False, "19432 19448 19466 19484")>
    <InlineData(20928, False, "19432 19448 19466 19484")>
    <InlineData(21020, False, "19432 19448 19466")>
    Public Sub EachFormatShowsItsBoxes(ByVal format As Integer, ByVal quality As Boolean, ByVal modes As String)
        Dim frm = StartMainWindow()
        frm.cboAudioFormat.SelectedIndex = -1
        frm.cboAudioFormat.SelectedIndex = frm.cboAudioFormat.Items.IndexOf(G(format))
        Assert.Equal({quality, quality, modes IsNot Nothing, modes IsNot Nothing}, {frm.cboQuality.Visible, frm.lblAudioQuality.Visible, frm.cboEncodeMode.Visible, frm.lblAudioEncodeMode.Visible})
        If modes IsNot Nothing Then
            Assert.Equal(modes.Split(" "c).Select(Function(m) G(CInt(m))), frm.cboEncodeMode.Items.Cast(Of String)())
            Assert.Equal(G(19448), frm.cboEncodeMode.Text)
        End If
    End Sub

    <Fact>
    Public Sub FourthPodMessageShowsTheWarning()
        Dim frm = Main()
        ' The update timer would reload the library on the notice the first message stores.
        frm.UpdateTimer.Enabled = False
        PodSyncHelper.MessageCount = 0
        PodSyncHelper.LastMessage = ""
        Try
            For i = 1 To 3
                Assert.Empty(Dialogs(Sub() CallPrivate(frm, "HandlePodMessage", "m")))
            Next
            Assert.Equal("MessageBoxForm|iDump|" & L(259) & "|OK", Dialogs(Sub() CallPrivate(frm, "HandlePodMessage", "m")).Single())
            Assert.Equal(99, PodSyncHelper.MessageCount)
            ' Suppressed messages still count; after the pattern text none does.
            PodSyncHelper.SuppressMessages = True
            CallPrivate(frm, "HandlePodMessage", G(40302))
            CallPrivate(frm, "HandlePodMessage", "m")
            Assert.Equal(100, PodSyncHelper.MessageCount)
            Assert.Equal("True", GetSetting(G(988), G(4220), G(39914)))
        Finally
            PodSyncHelper.SuppressMessages = False
            PodSyncHelper.LastMessage = ""
            frm.UpdateTimer.Enabled = True
        End Try
        Assert.True(WaitFor(Function() GetSetting(G(988), G(4220), G(39914)) = "False"))
    End Sub

End Class

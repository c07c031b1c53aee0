Imports System.IO
Imports System.Reflection
Imports PodLib.Parsers.iTunesDB
Imports PodTools
Imports StringTable

<CollectionDefinition("Forms", DisableParallelization:=True)>
Public Class FormsCollection
End Class

''' <summary>
''' Starts the program's main window on the sample player, as the start command does, makes test players and
''' watches the windows the program opens.
''' </summary>
Public Module Harness

    Public ReadOnly Property RepoRoot As String
        Get
            Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until Directory.Exists(Path.Combine(d.FullName, "stubs", "SamplePlayer"))
                d = d.Parent
            Loop
            Return d.FullName
        End Get
    End Property

    Public ReadOnly Property SamplePlayer As String
        Get
            Return Path.Combine(RepoRoot, "stubs", "SamplePlayer")
        End Get
    End Property

    Public Function G(ByVal id As Integer) As String
        Return StringLookup.GetString(id)
    End Function

    Public Function L(ByVal index As Integer) As String
        Return PodSyncHelper.LangStrings(index) & ""
    End Function

    Public Sub Pump(ByVal milliseconds As Integer)
        Dim sw = Stopwatch.StartNew()
        Do While sw.ElapsedMilliseconds < milliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Pumps until the condition holds or the time is up; returns the condition.</summary>
    Public Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal ms As Integer = 20000) As Boolean
        Dim sw = Stopwatch.StartNew()
        Do Until cond() OrElse sw.ElapsedMilliseconds > ms
            Pump(20)
        Loop
        Return cond()
    End Function

    ' The player folder the open main window has loaded.
    Private _loaded As String

    Public Function StartMainWindow(Optional ByVal seedLanguage As Boolean = True) As iDump.frmStart
        Environment.SetEnvironmentVariable("PODLIB_PHONE_DIR", SamplePlayer)
        ' A language already chosen, so the first-run window stays closed.
        If seedLanguage Then SaveSetting(G(988), G(1002), G(1022), "English")
        Dim frm = iDump.My.MyProject.Forms.frmStart
        If Not frm.Visible Then
            frm.Show()
            WaitFor(Function() frm.olvSongs.Items.Count > 0 AndAlso Not PodSyncHelper.IsLoading)
        ElseIf _loaded <> SamplePlayer Then
            LoadPlayer(frm, SamplePlayer)
        End If
        _loaded = SamplePlayer
        Return frm
    End Function

    ''' <summary>The main window on the sample player's full list, nothing searched, checked or converted.</summary>
    Public Function Main() As iDump.frmStart
        Dim frm = StartMainWindow()
        frm.txtSearch.Text = ""
        If frm.cboPlaylists.SelectedIndex <> 0 Then frm.cboPlaylists.SelectedIndex = 0
        If frm.cboAudioFormat.SelectedIndex <> 0 Then frm.cboAudioFormat.SelectedIndex = 0
        frm.olvSongs.CheckedObjects = Nothing
        Return frm
    End Function

    ''' <summary>Connects the player in the folder and reloads through the main window's Search menu.</summary>
    Public Sub LoadPlayer(ByVal frm As iDump.frmStart, ByVal dir As String)
        Environment.SetEnvironmentVariable("PODLIB_PHONE_DIR", dir)
        frm.mnuSearch2.PerformClick()
        _loaded = dir
    End Sub

    ''' <summary>Writes a player whose master playlist holds "Song 1".., and playlists holding the first n songs each.</summary>
    Public Function MakePlayer(ByVal name As String, ByVal songs As Integer, ParamArray lists() As (String, Integer)) As String
        Dim dir = NewTemp(name)
        Dim db = Path.Combine(dir, "iPod_Control", "iTunes", "iTunesDB")
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        Dim tracks = Enumerable.Range(1, songs).Select(Function(i) New Track With {.Title = "Song " & i, .Artist = "Band", .FilePath = ":iPod_Control:Music:F00:S" & i & ".mp3"}).ToList()
        Dim pls As New List(Of Playlist) From {New Playlist With {.Name = name, .IsMaster = True}}
        tracks.ForEach(AddressOf pls(0).AddTrack)
        For Each pl In lists
            pls.Add(New Playlist With {.Name = pl.Item1})
            tracks.Take(pl.Item2).ToList().ForEach(AddressOf pls.Last().AddTrack)
        Next
        ITunesDbWriter.WriteITunesDb(db, tracks, pls)
        Return dir
    End Function

    Public Function NewTemp(Optional ByVal name As String = "t") As String
        Dim d = Path.Combine(Path.GetTempPath(), "idump-tests", Guid.NewGuid().ToString("N").Substring(0, 8), name)
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>Closes the main window (it saves its settings), so the next start makes a new one.</summary>
    Public Sub CloseMainWindow()
        Dim frm = iDump.My.MyProject.Forms.frmStart
        If frm.Visible Then frm.Close()
        frm.Dispose()
    End Sub

    ''' <summary>Selects the folder in the destination tree, re-rooted first as at start, since it reads each folder once.</summary>
    Public Sub SelectFolder(ByVal frm As iDump.frmStart, ByVal dir As String)
        frm.shellTreeView1DestPC.RootedAt = Jam.Shell.ShellFolder.Desktop
        frm.shellTreeView1DestPC.SelectedPath = dir
    End Sub

    ''' <summary>Lets the song list's update timer tick once (it switches itself off).</summary>
    Public Sub Tick(ByVal frm As iDump.frmStart)
        WaitFor(Function() Not frm.updateSelectedTimer.Enabled, 3000)
    End Sub

    ''' <summary>Selects the rows and checks them through the list's "check selected" menu item.</summary>
    Public Sub CheckRows(ByVal frm As iDump.frmStart, ParamArray rows() As Integer)
        frm.olvSongs.DeselectAll()
        For Each r In rows
            frm.olvSongs.SelectedIndices.Add(r)
        Next
        frm.mnuCheckSelected.PerformClick()
        Tick(frm)
    End Sub

    ''' <summary>Double-clicks the row's text through the list's own mouse handling.</summary>
    Public Sub DoubleClickRow(ByVal olv As ListView, ByVal row As Integer)
        Dim r = olv.Items(row).GetBounds(ItemBoundsPortion.Label)
        For clicks = 1 To 2
            Click(olv, New Drawing.Point(r.X + r.Width \ 2, r.Y + r.Height \ 2), clicks)
        Next
    End Sub

    Public Sub ClickCheckBox(ByVal olv As ListView, ByVal row As Integer)
        Dim r = olv.Items(row).GetBounds(ItemBoundsPortion.Icon)
        Click(olv, New Drawing.Point(r.X - 8, r.Y + r.Height \ 2), 1)
    End Sub

    ' Mono's ListView takes the mouse on a child control that holds its rows.
    Private Sub Click(ByVal olv As ListView, ByVal at As Drawing.Point, ByVal clicks As Integer)
        Dim rows = GetType(ListView).GetField("item_control", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(olv)
        Dim e As New MouseEventArgs(MouseButtons.Left, clicks, at.X, at.Y, 0)
        CallPrivate(rows, "OnMouseDown", e)
        CallPrivate(rows, "OnMouseUp", e)
        Application.DoEvents()
    End Sub

    Public LastCopy As iDump.FrmCopy

    ''' <summary>For Dialogs: the copy window may close once its run is over, any other window at once.</summary>
    Public Function CopyDone(ByVal f As Form) As Boolean
        Dim c = TryCast(f, iDump.FrmCopy)
        If c Is Nothing Then Return True
        LastCopy = c
        Return Not c.TmrStart.Enabled AndAlso Not PodSyncHelper.IsCopying
    End Function

    ''' <summary>
    ''' Runs the action while a timer records every window that opens meanwhile (type, caption and texts, joined by "|")
    ''' and closes the newest once done(form) returns True (at once when done is Nothing).
    ''' </summary>
    Public Function Dialogs(ByVal action As Action, Optional ByVal done As Func(Of Form, Boolean) = Nothing) As List(Of String)
        Dim before = Application.OpenForms.Cast(Of Form)().ToList()
        Dim seen As New List(Of Form), shown As New List(Of String)
        Dim scan = Sub()
                       Dim top As Form = Nothing
                       For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                           If before.Contains(f) OrElse Not f.Visible Then Continue For
                           If Not seen.Contains(f) Then seen.Add(f) : shown.Add(Describe(f))
                           top = f
                       Next
                       ' Only the newest window is closed, so a box over the copy window goes first.
                       If top IsNot Nothing AndAlso (done Is Nothing OrElse done(top)) Then top.Close()
                   End Sub
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub() scan()
        t.Start()
        Try
            action()
            scan()
        Finally
            t.Dispose()
        End Try
        Return shown
    End Function

    Private Function Describe(ByVal f As Form) As String
        Dim parts As New List(Of String) From {f.GetType().Name, f.Text}
        ' Mono's message box draws its text itself.
        Dim msg = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If msg IsNot Nothing Then parts.Add(CStr(msg.GetValue(f)))
        Dim walk As Action(Of Control) = Nothing
        walk = Sub(c)
                   For Each k As Control In c.Controls
                       If TypeOf k Is Label OrElse TypeOf k Is ButtonBase Then parts.Add(k.Text)
                       walk(k)
                   Next
               End Sub
        walk(f)
        Return String.Join("|", parts)
    End Function

    ''' <summary>Calls a non-public member by name, on the object or (given a Type) a shared one.</summary>
    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim t = If(TypeOf target Is Type, DirectCast(target, Type), target.GetType())
        Dim m = t.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static)
        Try
            Return m.Invoke(If(TypeOf target Is Type, Nothing, target), args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

End Module

' Song-list actions for the start form: queueing checked tracks into a shared copy list and
' opening a copy dialog, filtering the list view by typed text with match highlighting and timing,
' showing modal wait windows, and checking or unchecking tracks. State is shared through
' PodSyncHelper flags and collections such as MainAC, IsLimited, DebugMode, CopyList,
' IsCopyRunning and FirstRunDone. The check and copy actions enable the update timer once their
' work is done.
Imports BrightIdeasSoftware
Imports PodLib.DebugLogger
Imports PodLib.Parsers
Imports PodLib.Parsers.iTunesDB
Imports PodLib.Tools
Imports PodLib.Tools.Mem
Imports PodTools

Partial Public Class frmStart
    Inherits Form

#Region " Copy Files "
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Fills PodSyncHelper.CopyList from the checked tracks in list order, then shows FrmCopy
    ''' modally, so the list is complete before the dialog opens.
    ''' </summary>
    Private Sub CopyFiles()
        Dim copied As Long
        Dim total As Long
        Dim copyForm As Form

        ' Returns silently when MainAC is set, before any cursor, button or list changes.
        If PodSyncHelper.MainAC Then
            Exit Sub
        End If

        ' With nothing checked there is nothing to queue, so the user is told and no state
        ' changes.
        If olvSongs.CheckedObjects.Count <= 0 Then
            MsgBox(StringTable.StringLookup.GetString(46260), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        If PodSyncHelper.DebugMode Then
            LogUnhandledException(StringTable.StringLookup.GetString(46320))
        End If

        total = olvSongs.CheckedObjects.Count
        ' In limited mode more than 100 checked tracks aborts the whole copy instead of taking the
        ' first 100; exactly 100 still passes.
        If PodSyncHelper.IsLimited Then
            If total > 100 Then
                MsgBox(CStr(PodSyncHelper.LangStrings(257)), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
        End If

        copied = 0
        Me.Cursor = Cursors.WaitCursor
        cmdCopy.Enabled = False
        UpdateSongStatus()
        ' Clearing first means the list holds only this run's tracks, with nothing left from an
        ' earlier copy.
        PodSyncHelper.CopyList.Clear()
        For Each song As Track In olvSongs.CheckedObjects
            PodSyncHelper.CopyList.Add(song)
            Try
                ' Progress uses the count before the increment, so with 4 tracks the bar reads 0,
                ' 25, 50 and 75, then is set to 100 after the loop. An out-of-range value falls
                ' back to 100. The total cannot be zero here because the empty case has already
                ' returned.
                sBarProgress2.Value = CInt(copied / total * 100)
            Catch ex As Exception
                sBarProgress2.Value = 100
            End Try
            copied += 1
        Next
        Me.Cursor = Cursors.Default
        UpdateSongStatus()
        sBarProgress2.Value = 100

        If PodSyncHelper.DebugMode Then
            LogUnhandledException(copied & StringTable.StringLookup.GetString(46354))
        End If

        ' An exception while creating or showing the dialog is caught, and the lines after the Try
        ' still clear IsCopyRunning and re-enable the copy button.
        Try
            If PodSyncHelper.DebugMode Then
                LogUnhandledException(StringTable.StringLookup.GetString(46432))
            End If
            copyForm = New FrmCopy
            copyForm.StartPosition = FormStartPosition.CenterParent
            copyForm.ShowDialog()
            GetUpdateTimer().Enabled = True
            cmdCopy.Enabled = True
        Catch ex As Exception

        End Try

        PodSyncHelper.IsCopyRunning = False
        cmdCopy.Enabled = True
        Console.WriteLine(_footerText)

        If PodSyncHelper.DebugMode Then
            LogUnhandledException(StringTable.StringLookup.GetString(46468))
        End If
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

    End Sub
#End Region

#Region "Filter"

#Region "TextBoxChange"

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        TimedFilter(olvSongs, txtSearch.Text, 0)
        olvSongs.Refresh()
    End Sub

#End Region

    ''' <summary>
    ''' matchKind 1 means prefix match, 2 means regex, and any other value means contains. Null or
    ''' empty text gives no filter, which removes highlighting and the extra filter so the full list
    ''' shows.
    ''' </summary>
    Private Sub TimedFilter(ByVal olv As ObjectListView, ByVal txt As String, ByVal matchKind As Integer)
        Dim filter As TextMatchFilter
        Dim highlightingRenderer As HighlightTextRenderer
        Dim objects As IList
        Dim stopWatch As Stopwatch

        filter = Nothing
        If Not String.IsNullOrEmpty(txt) Then
            Select Case matchKind
                Case 1
                    filter = TextMatchFilter.Prefix(olv, txt)
                Case 2
                    filter = TextMatchFilter.Regex(olv, txt)
                Case Else
                    filter = TextMatchFilter.Contains(olv, txt)
            End Select
        End If

        If filter Is Nothing Then
            olv.DefaultRenderer = Nothing
        Else
            olv.DefaultRenderer = New HighlightTextRenderer(filter)
        End If

        ' Column 0 can carry its own highlighting renderer, and it gets the same filter or Nothing
        ' so its highlights match the default renderer.
        highlightingRenderer = TryCast(olv.GetColumn(0).Renderer, HighlightTextRenderer)
        If highlightingRenderer IsNot Nothing Then
            highlightingRenderer.Filter = filter
        End If

        ' Only the AdditionalFilter assignment is timed, because setting it is what makes the list
        ' reapply filtering.
        stopWatch = New Stopwatch()
        stopWatch.Start()
        olv.AdditionalFilter = filter
        stopWatch.Stop()

        ' When Objects is an IList, the status shows the total object count, the visible item
        ' count and the elapsed milliseconds. Otherwise it shows only the milliseconds.
        objects = TryCast(olv.Objects, IList)
        If objects Is Nothing Then
            sBarStatus2.Text = String.Format(StringTable.StringLookup.GetString(46502), stopWatch.ElapsedMilliseconds)
        Else
            sBarStatus2.Text = String.Format(StringTable.StringLookup.GetString(46540), objects.Count, olv.Items.Count, stopWatch.ElapsedMilliseconds)
        End If
    End Sub

#End Region

#Region "Wait windows"
    ''' <summary>
    ''' Has a DoWork handler signature and blocks until the modal build-list form closes.
    ''' </summary>
    Private Sub ShowBuildListWindow(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim frm As New frmBuildList
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog()
    End Sub

    Private Sub ShowSearchDevicesWindow(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        ' Clears a stored setting before either form is shown.
        SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(4220), StringTable.StringLookup.GetString(27560), "")

        ' The first-run form appears only until FirstRunDone is set, and later calls show the
        ' device search form.
        If Not PodSyncHelper.FirstRunDone Then
            GetFirstRunForm(My.Forms).ShowDialog()
            PodSyncHelper.FirstRunDone = True
        Else
            GetSearchDevicesForm(My.Forms).ShowDialog()
        End If

    End Sub

#End Region

#Region "Check selected songs"

    ''' <summary>
    ''' Needs at least one selected row. It sets each Track's own Checked flag and the list's check
    ''' state so the two agree.
    ''' </summary>
    Private Sub CheckSelectedSongs(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim element As Track

        If GetSelectedCount(GetSelectedIndices(olvSongs)) <= 0 Then
            MsgBox(StringTable.StringLookup.GetString(46634), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        olvSongs.Cursor = Cursors.WaitCursor
        For Each element In olvSongs.SelectedObjects
            element.Checked = True
            olvSongs.CheckObject(element)
        Next
        olvSongs.Cursor = Cursors.Default

        GetUpdateTimer().Enabled = True
    End Sub

#End Region

#Region "Uncheck selected songs"

    Private Sub UncheckSelectedSongs(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim element As Track

        If GetSelectedCount(GetSelectedIndices(olvSongs)) <= 0 Then
            MsgBox(StringTable.StringLookup.GetString(46634), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        olvSongs.Cursor = Cursors.WaitCursor
        ' BeginUpdate and EndUpdate batch redraws while many rows change.
        olvSongs.BeginUpdate()
        UpdateSongStatus()
        For Each element In olvSongs.SelectedObjects
            element.Checked = False
            olvSongs.UncheckObject(element)
        Next
        olvSongs.Cursor = Cursors.Default
        olvSongs.EndUpdate()

        GetUpdateTimer().Enabled = True
    End Sub

#End Region

#Region "Check all songs"

    Private Sub CheckAllSongs(ByVal sender As Object, ByVal e As System.EventArgs)

        If GetSelectedCount(GetSelectedIndices(olvSongs)) <= 0 Then
            MsgBox(StringTable.StringLookup.GetString(46634), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        olvSongs.Cursor = Cursors.WaitCursor
        UpdateSongStatus()
        ' Assigning every object checks all tracks in one step, without setting each Track's
        ' Checked flag as the per-selection handlers do. The guard above still requires a selected
        ' row.
        olvSongs.CheckedObjectsEnumerable = olvSongs.Objects
        olvSongs.Cursor = Cursors.Default

        GetUpdateTimer().Enabled = True
    End Sub
#End Region

End Class

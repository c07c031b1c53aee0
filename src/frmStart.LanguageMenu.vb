' Handles the start form's menu and control events: modal dialogs, the selected song's check mark,
' timers that defer refresh work, the interface language, a new folder in the destination tree,
' and external links. A song check change only enables the timer from GetUpdateTimer.
' DisableAndRefreshSongs switches that same timer off and then calls UpdateMenuState. Several
' handlers share one body with another: three language pairs, the two timer-delay handlers, and
' the About handlers apart from tmrWeb. Every dialog is shown modally over this form and disposed
' once it closes.
Imports iDump.GlobalConstants
Imports iDump.LyricFetch
Imports iDump.GlobalCommands
Imports Microsoft.Win32
Imports System.Text
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports TagLib
Imports System.Data.SQLite
Imports CrashReporterDotNET
Imports iDump.BackupRestore
Imports ShellBrowser
Imports PodLib
Imports AudioSoundEditor
Imports BrightIdeasSoftware

Partial Public Class frmStart
    Inherits Form

    ''' <summary>
    ''' ShowDialog blocks until the user closes FrmMultiSelect. A form shown with ShowDialog is only
    ''' hidden when it closes, not disposed, so the explicit Dispose releases its resources.
    ''' </summary>
    Private Sub OpenMultiSelectDialog(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        Dim frmD As FrmMultiSelect

        frmD = New FrmMultiSelect
        frmD.StartPosition = FormStartPosition.CenterParent
        frmD.ShowDialog(Me)
        frmD.Dispose()
    End Sub

    ''' <summary>
    ''' Flips the check mark of olvSongs.SelectedItem. For example, a checked item gives Not True =
    ''' False, so newCheckValue stays False and the item is set to unchecked. An unchecked item is
    ''' set to checked. An exception thrown while setting Checked is swallowed, and the mark stays
    ''' as it was.
    ''' </summary>
    Private Sub ApplySongCheckState(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim newCheckValue As Boolean

        If Not olvSongs.SelectedItem.Checked Then
            newCheckValue = True
        End If

        ' Exit Sub stops the unchecking code below from undoing the check just set.
        If newCheckValue Then
            Try
                olvSongs.SelectedItem.Checked = True
            Catch ex As Exception
            End Try
            Exit Sub
        End If

        Try
            olvSongs.SelectedItem.Checked = False
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Only arms the update timer and does no update work itself. Each check change sets Enabled to
    ''' True again, so a run of changes leaves the timer on rather than triggering an update for
    ''' each one.
    ''' </summary>
    Private Sub OnSongItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs)
        GetUpdateTimer().Enabled = True
    End Sub

    ''' <summary>
    ''' The interval is set to 500 ms each time before enabling, so RefreshTimer fires half a second
    ''' later even if its interval was changed elsewhere. ReenableAfterDelay has the same body.
    ''' </summary>
    Private Sub EnableAfterDelay(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshTimer.Interval = 500
        RefreshTimer.Enabled = True
    End Sub

    Private Sub HandleNoOpEvent(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Leaves BeforeSorting unchanged, so the list's own sorting goes ahead as if no handler were
    ''' attached.
    ''' </summary>
    Private Sub HandleBeforeSortingNoOp(ByVal sender As Object, ByVal e As BeforeSortingEventArgs)

    End Sub

    Private Sub HandlePlaceholderEvent(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' The timer is switched off before UpdateMenuState, so one armed cycle leads to one menu
    ''' update instead of repeating at each interval.
    ''' </summary>
    Private Sub DisableAndRefreshSongs(ByVal sender As Object, ByVal e As System.EventArgs)
        GetUpdateTimer().Enabled = False
        UpdateMenuState()
    End Sub

    Private Sub shellTreeView1DestPC_CreateDirEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The new folder's name comes from the string table, and the second argument is passed
            ' as True.
            shellTreeView1DestPC.CreateDir(StringTable.StringLookup.GetString(37248), True)

        Catch ex As Exception
            ' Any failure is only shown to the user with the exception's text. The tree and the
            ' saved path are left as they were.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Every language handler follows the same order: set the language, record it as CurrentLanguage,
    ''' call UpdateLanguageMenu, save it, then repaint. All four calls must use the same lookup, or the
    ''' set, recorded and saved languages will disagree. Every handler saves under the same three
    ''' keys, so the last choice replaces any earlier one.
    ''' </summary>
    Private Sub OnEnglishClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetLanguage(StringTable.StringLookup.GetString(2980))
        PodTools.PodSyncHelper.CurrentLanguage = StringTable.StringLookup.GetString(2980)
        UpdateLanguageMenu()
        ' SaveSetting writes to the current user's VB and VBA Program Settings registry area. The
        ' first three lookups give the application, section and key, and the fourth is the stored
        ' language value.
        SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(26588), StringTable.StringLookup.GetString(1022), StringTable.StringLookup.GetString(2980))
        ' Refresh repaints at once, so the new language is visible without waiting for the next
        ' paint.
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Same sequence as OnEnglishClick with a different lookup key. The key appears four times and
    ''' every occurrence must be changed together.
    ''' </summary>
    Private Sub OnGermanClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetLanguage(StringTable.StringLookup.GetString(3224))
        PodTools.PodSyncHelper.CurrentLanguage = StringTable.StringLookup.GetString(3224)
        UpdateLanguageMenu()
        SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(26588), StringTable.StringLookup.GetString(1022), StringTable.StringLookup.GetString(3224))
        Me.Refresh()
    End Sub

    Private Sub OnSpanishClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetLanguage(StringTable.StringLookup.GetString(2804))
        PodTools.PodSyncHelper.CurrentLanguage = StringTable.StringLookup.GetString(2804)
        UpdateLanguageMenu()
        SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(26588), StringTable.StringLookup.GetString(1022), StringTable.StringLookup.GetString(2804))
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' The destination path and the preview label both take the same SelectedPath, so a new
    ''' selection updates them together.
    ''' </summary>
    Private Sub shellTreeView1DestPC_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        SetDestinationPath(shellTreeView1DestPC.SelectedPath)
        UpdatePreviewLabel(shellTreeView1DestPC.SelectedPath)
    End Sub

    Private Sub OnActionRequested(ByVal sender As Object, ByVal e As System.EventArgs)
        CopyFiles()
    End Sub

    ''' <summary>
    ''' English, Spanish and German each have two handlers with identical bodies. Any change to one
    ''' language's sequence must be copied into both of its handlers, or the two menu entries will
    ''' behave differently.
    ''' </summary>
    Private Sub SelectEnglishLanguage(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This applies the same language as OnEnglishClick.
        SetLanguage(StringTable.StringLookup.GetString(2980))
        PodTools.PodSyncHelper.CurrentLanguage = StringTable.StringLookup.GetString(2980)
        UpdateLanguageMenu()
        SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(26588), StringTable.StringLookup.GetString(1022), StringTable.StringLookup.GetString(2980))
        Me.Refresh()
    End Sub

    Private Sub SelectSpanishLanguage(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This applies the same language as OnSpanishClick.
        SetLanguage(StringTable.StringLookup.GetString(2804))
        PodTools.PodSyncHelper.CurrentLanguage = StringTable.StringLookup.GetString(2804)
        UpdateLanguageMenu()
        SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(26588), StringTable.StringLookup.GetString(1022), StringTable.StringLookup.GetString(2804))
        Me.Refresh()
    End Sub

    Private Sub SelectGermanLanguage(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This applies the same language as OnGermanClick.
        SetLanguage(StringTable.StringLookup.GetString(3224))
        PodTools.PodSyncHelper.CurrentLanguage = StringTable.StringLookup.GetString(3224)
        UpdateLanguageMenu()
        SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(26588), StringTable.StringLookup.GetString(1022), StringTable.StringLookup.GetString(3224))
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' French, Russian, Chinese and Japanese each have a single handler, unlike English, Spanish
    ''' and German.
    ''' </summary>
    Private Sub OnFrenchClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetLanguage(StringTable.StringLookup.GetString(1138))
        PodTools.PodSyncHelper.CurrentLanguage = StringTable.StringLookup.GetString(1138)
        UpdateLanguageMenu()
        SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(26588), StringTable.StringLookup.GetString(1022), StringTable.StringLookup.GetString(1138))
        Me.Refresh()
    End Sub

    Private Sub OnRussianClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetLanguage(StringTable.StringLookup.GetString(1042))
        PodTools.PodSyncHelper.CurrentLanguage = StringTable.StringLookup.GetString(1042)
        UpdateLanguageMenu()
        SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(26588), StringTable.StringLookup.GetString(1022), StringTable.StringLookup.GetString(1042))
        Me.Refresh()
    End Sub

    Private Sub OnChineseClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetLanguage(StringTable.StringLookup.GetString(1194))
        PodTools.PodSyncHelper.CurrentLanguage = StringTable.StringLookup.GetString(1194)
        UpdateLanguageMenu()
        SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(26588), StringTable.StringLookup.GetString(1022), StringTable.StringLookup.GetString(1194))
        Me.Refresh()
    End Sub

    Private Sub OnJapaneseClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SetLanguage(StringTable.StringLookup.GetString(1060))
        PodTools.PodSyncHelper.CurrentLanguage = StringTable.StringLookup.GetString(1060)
        UpdateLanguageMenu()
        SaveSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(26588), StringTable.StringLookup.GetString(1022), StringTable.StringLookup.GetString(1060))
        Me.Refresh()
    End Sub

    Private Sub OpenFirstLink(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Process.Start with a single string hands it to the shell, which opens it with its
        ' associated program. There is no Try here, so a failure to start raises an exception to
        ' the caller, unlike the CreateDir handler.
        Process.Start(StringTable.StringLookup.GetString(47076))
    End Sub

    Private Sub ShowAboutDialog(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmA As frmAbout

        frmA = New frmAbout
        frmA.StartPosition = FormStartPosition.CenterParent
        frmA.ShowDialog(Me)
        frmA.Dispose()
    End Sub

    ''' <summary>
    ''' Identical to EnableAfterDelay. A change to the 500 ms delay has to be made in both.
    ''' </summary>
    Private Sub ReenableAfterDelay(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshTimer.Interval = 500
        RefreshTimer.Enabled = True
    End Sub

    Private Sub OpenSecondLink(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same pattern as OpenFirstLink; only the lookup key differs.
        Process.Start(StringTable.StringLookup.GetString(47162))
    End Sub

    Private Sub OpenThirdLink(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same pattern as OpenFirstLink with a third lookup key.
        Process.Start(StringTable.StringLookup.GetString(47248))
    End Sub

    ''' <summary>
    ''' Differs from ShowAboutDialog only in switching tmrWeb off before the dialog opens.
    ''' </summary>
    Private Sub ShowAboutAndToggle(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmA As frmAbout

        ' tmrWeb is turned off before the dialog opens and is not turned back on here.
        tmrWeb.Enabled = False
        frmA = New frmAbout
        frmA.StartPosition = FormStartPosition.CenterParent
        frmA.ShowDialog(Me)
        ' Dispose follows ShowDialog for the same reason as in ShowAboutDialog, because a modally
        ' shown form is not disposed when it closes.
        frmA.Dispose()
    End Sub

    Private Sub OnReloadRequested(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LoadIPodsAndLibrary()
    End Sub

End Class

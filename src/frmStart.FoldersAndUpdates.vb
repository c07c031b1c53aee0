' Event handlers for the start form: tab changes set an uppercase footer string, a pair of menu
' items pick the copy mode, shell item-add events admit only non-folder items whose path ends with
' a listed suffix, a path setter refreshes the output preview, and a handler checks a remote
' version number. The two item-add filters share one decision pattern and differ only in their
' suffix lists. The update check reads PodTools.PodSyncHelper settings and the form's
' _libraryLoaded flag before it makes any network call. Several handlers have empty bodies.
Option Compare Text

Imports System.IO
Imports System.Net
Imports StringTable

Partial Public Class frmStart
    Inherits System.Windows.Forms.Form

    Private Sub OnStartupLoaded(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Stores the newly selected tab's caption in uppercase in _footerText, then enables the timer
    ''' returned by GetUpdateTimer(). The footer is presumably repainted from that field on a later
    ''' tick.
    ''' </summary>
    Private Sub OnTabSelectedChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs)

        Debug.WriteLine(e.TabPage.Text)
        _footerText = e.TabPage.Text.ToUpper()
        GetUpdateTimer().Enabled = True

    End Sub

    ''' <summary>
    ''' Same footer update as OnTabSelectedChanged but leaves the update timer untouched. Only the
    ''' value in _footerText changes here.
    ''' </summary>
    Private Sub UpdateTabSelection(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs)

        Debug.WriteLine(e.TabPage.Text)
        _footerText = e.TabPage.Text.ToUpper()

    End Sub

    ''' <summary>
    ''' Keeps the two copy-mode menu items mutually exclusive. Each handler sets its own item
    ''' checked and clears the other, so exactly one is checked after either runs.
    ''' </summary>
    Private Sub SelectBufferCopyMode(ByVal sender As Object, ByVal e As System.EventArgs)

        mnuCopyModeBuffer.Checked = True
        mnuCopyModeFull.Checked = False

    End Sub

    Private Sub SelectFullCopyMode(ByVal sender As Object, ByVal e As System.EventArgs)

        mnuCopyModeBuffer.Checked = False
        mnuCopyModeFull.Checked = True

    End Sub

    Private Sub OnFolderTreeAfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)

    End Sub

    Private Sub OnFileOperationCompleted(ByVal sender As Object, ByVal e As Jam.Shell.OperationEventArgs)

    End Sub

    Private Sub OnFormClosingConfirm(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub

    Private Sub OnOptionsChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub OnAboutRequested(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Decides whether a shell item may be added. Folders return early without touching e.CanAdd,
    ''' so they keep whatever default the event supplied.
    ''' </summary>
    Private Sub OnItemAddedFilterFiles(ByVal sender As Object, ByVal e As Jam.Shell.AddItemEventArgs)

        Dim bIsMediaFile As Boolean

        If e.Item.IsFolder Then
            Exit Sub
        End If

        ' The path is lowercased but each suffix is used as returned by StringLookup. A match
        ' therefore needs the looked-up suffix to be lowercase as well. Every suffix test is
        ' evaluated, because Or does not short-circuit.
        bIsMediaFile = _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(19582)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47700)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(19852)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(19420)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(19712)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(19760)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47712)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47724)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47736)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(19968)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47748)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20076)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47762)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20184)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20320)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20430)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20680)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20562)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20794)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20916)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(21060)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20964)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47774)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47786))

        ' Files with no matching suffix are explicitly refused, so any true default on e.CanAdd is
        ' overridden.
        If bIsMediaFile Then
            e.CanAdd = True
        Else
            e.CanAdd = False
        End If

    End Sub

    Private Sub OnFormShown(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub OnItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs)

    End Sub

    Private Sub OnExitClicked(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub OnHelpClicked(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub OnResetClicked(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Applies a new destination path only when the directory exists; otherwise all three controls
    ''' keep their previous text. The preview label joins the path, a looked-up separator string and
    ''' txtOutPutFormat.Text. UpdateOutputPreview then runs after the labels hold the new path.
    ''' </summary>
    Private Sub UpdatePreviewLabel(ByVal ThePath As String)

        If Directory.Exists(ThePath) Then
            txtBrowsePath.Text = ThePath
            LBLToolDestPath.Text = txtBrowsePath.Text
            lblOutputPreView.Text = txtBrowsePath.Text & StringLookup.GetString(462) & txtOutPutFormat.Text
            UpdateOutputPreview()
        End If

    End Sub

    ''' <summary>
    ''' Same filter as OnItemAddedFilterFiles. Its suffix list omits the entry looked up with 19968,
    ''' so a file matching only that suffix is accepted there but refused here.
    ''' </summary>
    Private Sub OnItemAddedSelectFiles(ByVal sender As Object, ByVal e As Jam.Shell.AddItemEventArgs)

        Dim bIsMediaFile As Boolean

        If e.Item.IsFolder Then
            Exit Sub
        End If

        bIsMediaFile = _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(19582)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47700)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(19852)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(19420)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(19712)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(19760)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47712)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47724)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47736)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47748)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20076)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47762)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20184)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20320)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20430)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20680)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20562)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20794)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20916)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(21060)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(20964)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47774)) Or _
        e.Item.FullPath.ToLower().EndsWith(StringLookup.GetString(47786))

        If bIsMediaFile Then
            e.CanAdd = True
        Else
            e.CanAdd = False
        End If

    End Sub

    ''' <summary>
    ''' Turns off RefreshTimer and the update menu item before doing anything else. The menu item is
    ''' re-enabled on every exit path at the end, but RefreshTimer is not re-enabled in this method.
    ''' </summary>
    Private Sub CheckForUpdates(ByVal sender As System.Object, ByVal e As System.EventArgs)

        RefreshTimer.Enabled = False
        mnuCheckForUpdate.Enabled = False

        ' All three conditions must hold: an update-check key is present, the library has loaded,
        ' and automatic checking is on. If any one is false, the method only toggles the menu item
        ' and returns.
        If Len(PodTools.PodSyncHelper.UpdateCheckKey) > 0 And _libraryLoaded And PodTools.PodSyncHelper.AutoCheckForUpdates Then

            Try

                sBarStatus2.Text = StringLookup.GetString(47798)
                ' Application.DoEvents lets the status bar repaint before the blocking GetResponse
                ' call below.
                Application.DoEvents()

                Dim RecentlyUpdatedVersion As String = ""

                Dim UpdateRequest As WebRequest = WebRequest.Create(StringLookup.GetString(47882))
                Dim UpdateResponse As WebResponse = UpdateRequest.GetResponse()
                Dim UpdateReader As New StreamReader(UpdateResponse.GetResponseStream())

                ' The entire response body is read as one version string.
                RecentlyUpdatedVersion = UpdateReader.ReadToEnd()
                UpdateResponse.Close()

                Dim OlderVersion As String = Trim(Application.ProductVersion)

                ' The same looked-up substring is stripped from both the remote text and the local
                ' Application.ProductVersion so that both can be turned into integers. For
                ' example, if both reduce to digit strings such as 1205 and 1204, then CInt gives
                ' 1205 > 1204 and the newer-version branch runs.
                RecentlyUpdatedVersion = Replace(RecentlyUpdatedVersion, StringLookup.GetString(21750), "")
                OlderVersion = Replace(OlderVersion, StringLookup.GetString(21750), "")

                Debug.WriteLine(CStr(CInt(RecentlyUpdatedVersion)) & StringLookup.GetString(47986) & CStr(CInt(OlderVersion)))

                If CInt(RecentlyUpdatedVersion) > CInt(OlderVersion) Then

                    sBarStatus2.Text = StringLookup.GetString(47996)
                    Application.DoEvents()

                    ' An entitled user is asked whether to open the update target through
                    ' Process.Start. A user who is not entitled only sees an informational
                    ' message.
                    If PodTools.PodSyncHelper.IsUpdateEntitled Then

                        If MsgBox(StringLookup.GetString(48042), MsgBoxStyle.YesNo, StringLookup.GetString(48228)) = MsgBoxResult.Yes Then
                            Process.Start(StringLookup.GetString(48254))
                        End If

                    Else

                        MsgBox(StringLookup.GetString(48324), MsgBoxStyle.OkOnly, StringLookup.GetString(48228))

                    End If

                Else

                    ' The version is equal or older. The status text and message shown here are
                    ' the same ones the exception handler uses.
                    sBarStatus2.Text = StringLookup.GetString(48548)
                    Application.DoEvents()
                    MsgBox(StringLookup.GetString(48594), MsgBoxStyle.OkOnly, StringLookup.GetString(48654))

                End If

            Catch ex As Exception

                ' Any failure lands here and shows the same status and message as the up-to-date
                ' case, without a caption. This covers network errors and a version string that
                ' CInt cannot convert.
                sBarStatus2.Text = StringLookup.GetString(48548)
                Application.DoEvents()
                MsgBox(StringLookup.GetString(48594), MsgBoxStyle.OkOnly)

            End Try

        End If

        mnuCheckForUpdate.Enabled = True

    End Sub

End Class

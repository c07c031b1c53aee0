' Event handlers and helpers for the start form's menus, buttons and text fields. The checked
' songs in olvSongs set the copy controls and the status-bar count through UpdateMenuState. The
' destination-path and format boxes both feed UpdateOutputPreview, which builds the preview label
' through a chain of token replacements. Pod messages pass through HandlePodMessage, which keeps a
' running count and the last message in shared PodSyncHelper state and saves a setting. The debug
' toggle keeps the shared DebugLogging flag, a saved setting and the logger's start and stop in
' step.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports PodTools
Imports StringTable

Partial Public Class frmStart
    Inherits Form

    Private Sub UncheckAllSongs(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The guard tests selected rows, not checked ones: with no selection it shows a message
        ' and leaves the checks untouched.
        If olvSongs.SelectedIndices.Count <= 0 Then
            MsgBox(StringLookup.GetString(46634), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' Pending UI messages are processed before every check is cleared at once.
        Application.DoEvents()
        olvSongs.CheckedObjects = Nothing
        GetUpdateTimer().Enabled = True
    End Sub


    Private Sub UpdateMenuState()
        _footerText = StringLookup.GetString(36878)
        ' Both copy controls are disabled first, so each early exit below leaves copying off.
        cmdCopy.Enabled = False
        mnuCopy2.Enabled = False
        If olvSongs.CheckedObjects.Count <= 0 Then
            sBarSelected2.Text = PodSyncHelper.LangStrings(39) & StringLookup.GetString(40470)
            Exit Sub
        End If
        ' The checked count is appended as text, so five checked songs end the status text with
        ' "5".
        sBarSelected2.Text = PodSyncHelper.LangStrings(39) & StringLookup.GetString(24794) & olvSongs.CheckedObjects.Count
        If _footerText = StringLookup.GetString(36878) Then
            cmdCopy.Enabled = True
            mnuCopy2.Enabled = True
        End If
    End Sub

    Private Sub OnReloadClick(ByVal sender As Object, ByVal e As System.EventArgs)
        LoadIPodsAndLibrary()
    End Sub

    Private Sub OnBrowseClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim fDialog As New FolderBrowserDialog

        'Add to set the descriptive (not the newly created folder)
        fDialog.Description = PodSyncHelper.LangStrings(32)

        'Add this to set the initial dir
        fDialog.RootFolder = System.Environment.SpecialFolder.Desktop

        If fDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            txtBrowsePath.Text = fDialog.SelectedPath
        End If

    End Sub

    Private Sub OnClearSearchClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.txtSearch.Text = ""
    End Sub

    Private Sub LogStartupMessage()
        HandlePodMessage(StringLookup.GetString(46772))
    End Sub
    Private Sub OnPodChanged(ByVal pod As PodLib.IPod)

        HandlePodMessage(StringLookup.GetString(4112))
    End Sub

    Private Sub HandlePodMessage(ByVal message As String)

        ' Once the last message equals this looked-up string, every later message is dropped
        ' before it is counted.
        If PodSyncHelper.LastMessage = StringLookup.GetString(40302) Then
            Exit Sub
        End If

        ' The count and last message are updated before the suppression check, so suppressed
        ' messages still count.
        PodSyncHelper.MessageCount += 1
        PodSyncHelper.LastMessage = message

        If PodSyncHelper.SuppressMessages Then
            Exit Sub
        End If

        ' From the fourth counted message on, the count is forced to 99 and a dialog is shown.
        If Not (PodSyncHelper.MessageCount = 99) And PodSyncHelper.MessageCount > 3 Then
            PodSyncHelper.MessageCount = 99
            MsgBox(PodSyncHelper.LangStrings(259), MsgBoxStyle.OkOnly)
        End If

        ' GetSetting falls back to "False" when nothing is stored, so the first unsuppressed
        ' message writes True and later ones exit here.
        If CBool(GetSetting(StringLookup.GetString(988), StringLookup.GetString(4220), StringLookup.GetString(39914), CStr(False))) Then
            Exit Sub
        End If

        SaveSetting(StringLookup.GetString(988), StringLookup.GetString(4220), StringLookup.GetString(39914), CStr(True))

    End Sub

    Private Sub UpdateOutputPreview()

        ' An empty destination path leaves the preview label as it was.
        Select Case LBLToolDestPath.Text = ""

            Case True
                Exit Sub

            Case Else

                ' The destination path's placeholder becomes the format text. The six later
                ' replacements then run in a fixed order, so a replacement that contains a later
                ' token is also expanded.
                lblOutputPreView.Text = LBLToolDestPath.Text.Replace(StringLookup.GetString(462), txtOutPutFormat.Text)

        End Select

        lblOutputPreView.Text = Replace(lblOutputPreView.Text, StringLookup.GetString(21898), PodSyncHelper.LangStrings(88))
        lblOutputPreView.Text = Replace(lblOutputPreView.Text, StringLookup.GetString(21906), PodSyncHelper.LangStrings(89))
        lblOutputPreView.Text = Replace(lblOutputPreView.Text, StringLookup.GetString(21826), PodSyncHelper.LangStrings(69))
        lblOutputPreView.Text = Replace(lblOutputPreView.Text, StringLookup.GetString(21914), PodSyncHelper.LangStrings(90))
        lblOutputPreView.Text = Replace(lblOutputPreView.Text, StringLookup.GetString(21922), PodSyncHelper.LangStrings(97))

        lblOutputPreView.Text = Replace(lblOutputPreView.Text, StringLookup.GetString(21930), PodSyncHelper.LangStrings(85))

    End Sub

    Private Sub OnFormatChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateOutputPreview()
    End Sub

    Private Sub OnPathChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateOutputPreview()

    End Sub

    Private Sub OnListChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Changing the list recomputes the custom output directory instead of the preview.
        SetCustomOutputDir()
    End Sub

    Private Sub OnOpenFirstLinkClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Process.Start hands the looked-up string to the shell, which opens it with its default
        ' handler.
        Process.Start(StringLookup.GetString(47076))

    End Sub

    Private Sub OnOpenSecondLinkClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Process.Start(StringLookup.GetString(47162))
    End Sub

    Private Sub OnOpenThirdLinkClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Process.Start(StringLookup.GetString(47248))
    End Sub

    Private Sub OnDebugToggleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The item's Checked state picks the branch, but the caption below is derived from the
        ' shared flag.
        Dim debugOn As Boolean = mnuDebugOn2.Checked
        If debugOn Then
            PodSyncHelper.DebugLogging = True
            SaveSetting(StringLookup.GetString(988), StringLookup.GetString(1002), StringLookup.GetString(39008), CStr(True))
            Try
                ' Logging is stopped before the old log file in the Personal folder is deleted.
                ' Errors are swallowed, so a missing file does not block restarting.
                PodLib.DebugLogger.StopLogging()
                DeleteFile(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & StringLookup.GetString(39432))
            Catch ex As Exception
            End Try
            Try
                ' If starting fails, the error is ignored and DebugLogging stays True without a
                ' confirmation.
                PodLib.DebugLogger.StartLogging(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & StringLookup.GetString(39432))
                PodLib.DebugLogger.LogUnhandledException(StringLookup.GetString(39462))
                MsgBox(PodSyncHelper.LangStrings(161), MsgBoxStyle.OkOnly)
            Catch ex As Exception
            End Try
        Else
            PodSyncHelper.DebugLogging = False
            PodLib.DebugLogger.StopLogging()
            SaveSetting(StringLookup.GetString(988), StringLookup.GetString(1002), StringLookup.GetString(39008), CStr(False))
        End If

        debugOn = PodSyncHelper.DebugLogging
        If debugOn Then
            mnuDebugOn2.Text = PodSyncHelper.LangStrings(162)
        Else
            mnuDebugOn2.Text = PodSyncHelper.LangStrings(163)
        End If

    End Sub

    Private Sub OnAboutClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim aboutForm As New frmAbout

        aboutForm.StartPosition = FormStartPosition.CenterParent
        ' Setting the owner ties the About form to this one, and Show opens it without blocking
        ' this form.
        aboutForm.Owner = Me
        aboutForm.Show()

    End Sub

    Private Sub OnNoOpClick(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Shutdown is delegated entirely to ExitApplication.
        ExitApplication()

    End Sub


End Class

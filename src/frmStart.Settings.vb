' Reads saved settings for the "iDump" application from the registry through GetSetting.
' LoadSettings applies them to the form's controls and to the shared fields of PodSyncHelper. It
' validates folder paths, restores the default output template when the stored one is empty, and
' resolves the debug flag: it takes the first-run default, then the stored value, then a
' machine-name override. The closing handler saves the settings, releases the library lock, logs
' MTP use and stores the window placement.
Imports PodTools

Partial Public Class frmStart
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuCheckSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUncheckSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCheckAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUncheckAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrWeb As Timer

#Region "Events"


#Region "Load settings"
    Public Sub LoadSettings()

        Try

            Dim sDestPath As String = ""

            ' The default is the user's My Music folder with a trailing backslash. A stored path
            ' that no longer exists becomes an empty string in PodSyncHelper.strDestPath rather
            ' than falling back to the default.
            sDestPath = GetSetting("iDump", "Settings", "MusicDestinationPath", Environment.GetFolderPath(Environment.SpecialFolder.MyMusic) & "\")
            If Not IO.Directory.Exists(sDestPath) Then sDestPath = ""
            PodSyncHelper.strDestPath = sDestPath

100:        Dim sCurDestPath As String = GetSetting("iDump", "Settings", "ReadOnlyCurrentMusicDestinationPath", Environment.GetFolderPath(Environment.SpecialFolder.MyMusic) & "\")
            ' Unlike the destination path, the browse path falls back to My Music when it is empty
            ' or the folder no longer exists.
            If sCurDestPath = "" Or Not IO.Directory.Exists(sCurDestPath) Then sCurDestPath = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic) & "\"

            Try

            Catch ex As Exception
            End Try


102:        Dim UseBrowseFolders As String = GetSetting("iDump", "Settings", "UseBrowseFolders", "1")


104:        With txtOutPutFormat
                ' The template uses %tag% placeholders, and backslashes become folder levels. An
                ' empty stored value is replaced with this same default just below.
                .Text = GetSetting("iDump", "Settings", "StandardOutputFormat", "%albumartist%\%album%\%artist% - %title%-%bitrate%")
            End With


106:        If txtOutPutFormat.Text = "" Then txtOutPutFormat.Text = "%albumartist%\%album%\%artist% - %title%-%bitrate%"


            Me.txtBrowsePath.Text = sCurDestPath

            ShellConnector.ShowParentfolderItem = True
            shellTreeView1DestPC.RootedAt = Jam.Shell.ShellFolder.Desktop
            shellTreeView1DestPC.SelectedPath = sCurDestPath

112:        Dim UnAttendedChecked As Long = CLng(GetSetting("iDump", "Settings", "UnattendedMode", 0))

114:        If UnAttendedChecked = 0 Then
                optUnattended.Checked = False
            Else
                optUnattended.Checked = True
            End If

118:        If CDbl(UseBrowseFolders) = 1 Then
                ' A stored "1" selects unOpt1 and any other number selects unOpt2. A non-numeric
                ' value makes CDbl throw, which jumps to the Catch and skips the debug setup
                ' below.
                unOpt1.Checked = True
            Else
                unOpt2.Checked = True
            End If

            ' If PodLibDebug has never been stored, True is written here. The check below then
            ' reads True, so debugging starts on.
            If GetSetting("iDump", "Settings", "PodLibDebug", "") = "" Then
                PodSyncHelper.bEnableDebug = True
                mnuDebugOn2.Checked = True
                Me.mnuDebugOn2.Text = CStr(PodSyncHelper.LangStrings(162))
                SaveSetting("iDump", "Settings", "PodLibDebug", True)
            End If


            ' A stored "False" turns debugging off and shows language string 163. True turns it on
            ' with string 162. A value that is not a boolean throws to the Catch.
            If Not CBool(GetSetting("iDump", "Settings", "PodLibDebug", False)) Then
                mnuDebugOn2.Checked = False
                PodSyncHelper.bEnableDebug = False
                Me.mnuDebugOn2.Text = CStr(PodSyncHelper.LangStrings(163))
            Else
                PodSyncHelper.bEnableDebug = True
                mnuDebugOn2.Checked = True
                Me.mnuDebugOn2.Text = CStr(PodSyncHelper.LangStrings(162))
            End If

            ' A matching machine name forces debugging on regardless of the stored flag, without
            ' saving it.
            If My.Computer.Name.ToLower() = "dev-workstation" Then
                PodSyncHelper.bEnableDebug = True
                mnuDebugOn2.Checked = True
                Me.mnuDebugOn2.Text = CStr(PodSyncHelper.LangStrings(162))
            End If

            lblOutputPreView.Text = GetSetting("iDump", "Settings", "OutputPreview", "")

            Exit Sub

        Catch ex As Exception

            ' Controls already set before the failure keep their new values, and the rest stay
            ' unchanged.
            PodLib.DebugLogger.LogUnhandledException(Err.Description & "Unable to read application settings " & Erl())

        End Try


    End Sub

#End Region

#Region "Form Events"
    Private Sub HandleFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

        SaveSettings()

        Try
            ' The conversion or the call throws if iRiver is Nothing or is not an iTunesLibrary.
            ' The empty Catch lets closing continue either way.
            CType(PodSyncHelper.iRiver, iTunesLibraryEditor.iTunesLibrary).ReleaseLock()
        Catch ex As Exception
        End Try

        If PodSyncHelper.bMTPSupport Then
            ' This only logs the state and does not stop the form from closing.
            PodLib.DebugLogger.LogUnhandledException("Closing with MTP support enabled")
        End If

        SaveWindowPlacement()

    End Sub
#End Region

#End Region

End Class

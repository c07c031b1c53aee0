Imports System.IO
Imports System.ComponentModel
Imports PodLib.Parsers.iTunesDB
Imports PodTools
Imports StringTable

Partial Public Class frmStart
    Inherits System.Windows.Forms.Form

#Region "Startup and language"

    ''' <summary>
    ''' The first step of startup: the English language table is loaded before anything reads it.
    ''' </summary>
    Private Sub InitializeDefaults()
        PodSyncHelper.LoadLanguage("English")
    End Sub

    ''' <summary>
    ''' Loads the named language table; with no table of that name the current one stays.
    ''' </summary>
    Private Sub SetLanguage(ByVal language As String)
        PodSyncHelper.LoadLanguage(language)
        ApplyLanguage()
    End Sub

    Private Sub ApplyLanguage()
        If mnuDebugOn2.Checked Then
            mnuDebugOn2.Text = PodSyncHelper.LangStrings(162)
        Else
            mnuDebugOn2.Text = PodSyncHelper.LangStrings(163)
        End If
        UpdateMenuState()
    End Sub

    ''' <summary>
    ''' Checks the language item whose Tag is the current language and unchecks the others.
    ''' </summary>
    Private Sub UpdateLanguageMenu()
        For Each item As ToolStripItem In mnuLanguageMenu.DropDownItems
            If TypeOf item Is ToolStripMenuItem Then
                CType(item, ToolStripMenuItem).Checked = Object.Equals(item.Tag, PodSyncHelper.CurrentLanguage)
            End If
        Next
    End Sub

#End Region

#Region "Settings"

    ''' <summary>
    ''' Writes what LoadSettings reads, under the same names.
    ''' </summary>
    Private Sub SaveSettings()
        SaveSetting("iDump", "Settings", "MusicDestinationPath", PodSyncHelper.strDestPath)
        SaveSetting("iDump", "Settings", "ReadOnlyCurrentMusicDestinationPath", txtBrowsePath.Text)
        SaveSetting("iDump", "Settings", "UseBrowseFolders", If(unOpt1.Checked, "1", "0"))
        SaveSetting("iDump", "Settings", "StandardOutputFormat", txtOutPutFormat.Text)
        SaveSetting("iDump", "Settings", "UnattendedMode", If(optUnattended.Checked, "1", "0"))
        SaveSetting("iDump", "Settings", "PodLibDebug", CStr(mnuDebugOn2.Checked))
        SaveSetting("iDump", "Settings", "OutputPreview", lblOutputPreView.Text)
    End Sub

    Private Sub SaveWindowPlacement()
        If Me.WindowState = FormWindowState.Normal Then
            SaveSetting("iDump", "Settings", "WindowPlacement", String.Join(",", Me.Left, Me.Top, Me.Width, Me.Height))
        End If
        SaveSetting("iDump", "Settings", "WindowState", CStr(CInt(Me.WindowState)))
    End Sub

    Private Sub ExitApplication()
        Me.Close()
    End Sub

#End Region

#Region "Destination"

    Private Sub RefreshDestinationTree()
        shellTreeView1DestPC.Refresh()
    End Sub

    Private Sub SetDestinationPath(ByVal path As String)
        PodSyncHelper.strDestPath = path
    End Sub

    Private Sub SetCustomOutputDir()
        SetDestinationPath(txtBrowsePath.Text)
    End Sub

#End Region

#Region "Song list"

    Private Sub UpdateSongStatus()
        sBarSelected2.Text = PodSyncHelper.LangStrings(39) & StringLookup.GetString(24794) & olvSongs.CheckedObjects.Count
    End Sub

    Private Function GetUpdateTimer() As Timer
        Return updateSelectedTimer
    End Function

    Private Function GetSelectedIndices(ByVal olv As ListView) As ListView.SelectedIndexCollection
        Return olv.SelectedIndices
    End Function

    Private Function GetSelectedCount(ByVal indices As ListView.SelectedIndexCollection) As Integer
        Return indices.Count
    End Function

    ''' <summary>
    ''' The rating key is the same lookup the rating renderer maps to its images.
    ''' </summary>
    Private Function RatingAspectGetter(ByVal row As Object) As Object
        Dim keys() As String = {"", StringLookup.GetString(40108), StringLookup.GetString(40114), StringLookup.GetString(40122), StringLookup.GetString(40132), StringLookup.GetString(40144)}
        Return keys(CInt(CType(row, Track).Rating.StarRating))
    End Function

    Private Function ArtistAspectGetter(ByVal row As Object) As Object
        Return CType(row, Track).Artist
    End Function

    Private Sub RefreshSongList(ByVal olv As ListView)
        olv.Refresh()
    End Sub

    Private Sub SetProgress(ByVal percent As Integer)
        sBarProgress2.Value = percent
    End Sub

#End Region

#Region "Workers and windows"

    Private Function GetBuildListWorker() As BackgroundWorker
        Return _buildListWorker
    End Function

    Private Function GetScanWorker() As BackgroundWorker
        Return _scanWorker
    End Function

    Private Sub StartWorker(ByVal worker As BackgroundWorker)
        If Not worker.IsBusy Then worker.RunWorkerAsync()
    End Sub

    Private Sub StopWorker(ByVal worker As BackgroundWorker)
        worker.CancelAsync()
    End Sub

    Private Function GetFirstRunForm(ByVal forms As My.MyProject.MyForms) As Form
        Return forms.frmLanguage
    End Function

    Private Function GetSearchDevicesForm(ByVal forms As My.MyProject.MyForms) As Form
        Return forms.FrmSearchDevices
    End Function

    Private Sub SetOwnerForm(ByVal child As Form, ByVal owner As Form)
        child.Owner = owner
    End Sub

#End Region

#Region "Player database"

    Private Function Get_IPod_FullPath(ByVal drive As DriveInfo) As String
        Return drive.RootDirectory.FullName
    End Function

    Private Function ByteCount(ByVal length As Long) As Integer
        Return CInt(length)
    End Function

#End Region

End Class

Partial Class frmStart
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblPlaylist As System.Windows.Forms.Label
    Friend WithEvents cboPlaylists As System.Windows.Forms.ComboBox
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents txtBrowsePath As System.Windows.Forms.TextBox
    Friend WithEvents lblOutputFolder As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblOutputPreView As System.Windows.Forms.Label
    Friend WithEvents cmdDefault As System.Windows.Forms.Button
    Friend WithEvents lblOutputFormatFile As System.Windows.Forms.Label
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents lblTrackNbr As System.Windows.Forms.Label
    Friend WithEvents lblGenre As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblAlbum As System.Windows.Forms.Label
    Friend WithEvents lblArtist As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents unOpt2 As System.Windows.Forms.RadioButton
    Friend WithEvents unOpt1 As System.Windows.Forms.RadioButton
    Friend WithEvents optUnattended As System.Windows.Forms.CheckBox
    Friend WithEvents lblUnattendedDescription As System.Windows.Forms.Label
    Friend WithEvents sBarStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sBarSongs As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sBarSelected As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sBarProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents _ratingRenderer As BrightIdeasSoftware.MultiImageRenderer
    Friend WithEvents _buildListWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _iconImageList As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDebugOn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _scanWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents cboiDevices As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents SongsContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSearchForiPods As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtOutPutFormat As System.Windows.Forms.ComboBox
    Friend WithEvents GoClassicProToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuActionMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopy2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSearch2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLanguageMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnglish2 As ToolStripMenuItem
    Friend WithEvents mnuGerman2 As ToolStripMenuItem
    Friend WithEvents mnuSpanish2 As ToolStripMenuItem
    Friend WithEvents mnuHelpMenu As ToolStripMenuItem
    Friend WithEvents mnuHelpdoc2 As ToolStripMenuItem
    Friend WithEvents mnuSupport2 As ToolStripMenuItem
    Friend WithEvents mnuGoClassicPro As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripSeparator
    Friend WithEvents mnuDebugOn2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbout2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sBarStatus2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sBarSongs2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sBarSelected2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sBarProgress2 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents UpdateTimer As System.Windows.Forms.Timer
    Friend WithEvents BackgroundLoader As System.ComponentModel.BackgroundWorker
    Private WithEvents ButClearSearch As System.Windows.Forms.PictureBox
    Friend WithEvents splitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabDest As System.Windows.Forms.TabControl
    Friend WithEvents TabDestPC As System.Windows.Forms.TabPage
    Friend WithEvents FRconversion As System.Windows.Forms.GroupBox
    Friend WithEvents cboEncodeMode As System.Windows.Forms.ComboBox
    Friend WithEvents cboQuality As System.Windows.Forms.ComboBox
    Friend WithEvents lblAudioQuality As System.Windows.Forms.Label
    Friend WithEvents lblAudioEncodeMode As System.Windows.Forms.Label
    Friend WithEvents cboAudioFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblAudioConversionType As System.Windows.Forms.Label
    Friend WithEvents ResultColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents NameColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents DetailColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCopyMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyModeBuffer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyModeFull As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShellConnector As Jam.Shell.ShellControlConnector
    Private WithEvents ShellHistoryToolStrip2DestPC As Jam.Shell.ShellHistoryToolStrip
    Friend WithEvents LBLToolDestPath As System.Windows.Forms.ToolStripLabel
    Friend WithEvents SecondaryShellConnector As Jam.Shell.ShellControlConnector
    Friend WithEvents mnuFrench2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshTimer As System.Windows.Forms.Timer
    Friend WithEvents LoadWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents olvSongs As BrightIdeasSoftware.FastDataListView
    Friend WithEvents TitleColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents ArtistColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents AlbumColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents TrackColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents TimeColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents GenreColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents PathColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents RatingColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents YearColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents SizeColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents BitrateColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents PlayCountColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents FormatColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents CommentColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents compilationColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents trackNumberColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents totalTracksColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents discNumberColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents dateColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents dateAddedColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents lengthColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents filePathColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents statusColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents databaseIdColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents fileTypeColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents tagColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents visualStyler As SkinSoft.VisualStyler.VisualStyler
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCheckForUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents updateSelectedTimer As System.Windows.Forms.Timer
    Friend WithEvents butPCNewFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkCreateXML As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRussian As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChinese As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJapanese As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents groupFolders As System.Windows.Forms.GroupBox
    Friend WithEvents shellTreeView1DestPC As Jam.Shell.ShellTreeView
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTop As System.Windows.Forms.MenuStrip

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.MenuTop = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSearchForiPods = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopy2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuActionMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSearch2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopyMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopyModeBuffer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopyModeFull = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDebugOn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLanguageMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnglish2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGerman2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpanish2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFrench2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRussian = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChinese = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuJapanese = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpdoc2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSupport2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDebugOn2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCheckForUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGoClassicPro = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAbout2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoClassicProToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SongsContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.mnuCheckSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUncheckSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCheckAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUncheckAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.sBarStatus2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sBarSongs2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sBarSelected2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sBarProgress2 = New System.Windows.Forms.ToolStripProgressBar()
        Me.sBarStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sBarSongs = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sBarSelected = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sBarProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.splitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.cboiDevices = New System.Windows.Forms.ComboBox()
        Me.lblPlaylist = New System.Windows.Forms.Label()
        Me.cboPlaylists = New System.Windows.Forms.ComboBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.ButClearSearch = New System.Windows.Forms.PictureBox()
        Me.olvSongs = New BrightIdeasSoftware.FastDataListView()
        Me.TitleColumn = New BrightIdeasSoftware.OLVColumn()
        Me.ArtistColumn = New BrightIdeasSoftware.OLVColumn()
        Me.AlbumColumn = New BrightIdeasSoftware.OLVColumn()
        Me.GenreColumn = New BrightIdeasSoftware.OLVColumn()
        Me.TrackColumn = New BrightIdeasSoftware.OLVColumn()
        Me.TimeColumn = New BrightIdeasSoftware.OLVColumn()
        Me.YearColumn = New BrightIdeasSoftware.OLVColumn()
        Me.RatingColumn = New BrightIdeasSoftware.OLVColumn()
        Me.PlayCountColumn = New BrightIdeasSoftware.OLVColumn()
        Me.BitrateColumn = New BrightIdeasSoftware.OLVColumn()
        Me.SizeColumn = New BrightIdeasSoftware.OLVColumn()
        Me.FormatColumn = New BrightIdeasSoftware.OLVColumn()
        Me.CommentColumn = New BrightIdeasSoftware.OLVColumn()
        Me.discNumberColumn = New BrightIdeasSoftware.OLVColumn()
        Me.totalTracksColumn = New BrightIdeasSoftware.OLVColumn()
        Me.compilationColumn = New BrightIdeasSoftware.OLVColumn()
        Me.dateAddedColumn = New BrightIdeasSoftware.OLVColumn()
        Me.PathColumn = New BrightIdeasSoftware.OLVColumn()
        Me.trackNumberColumn = New BrightIdeasSoftware.OLVColumn()
        Me.lengthColumn = New BrightIdeasSoftware.OLVColumn()
        Me.filePathColumn = New BrightIdeasSoftware.OLVColumn()
        Me.fileTypeColumn = New BrightIdeasSoftware.OLVColumn()
        Me.databaseIdColumn = New BrightIdeasSoftware.OLVColumn()
        Me.dateColumn = New BrightIdeasSoftware.OLVColumn()
        Me.statusColumn = New BrightIdeasSoftware.OLVColumn()
        Me.tagColumn = New BrightIdeasSoftware.OLVColumn()
        Me.ResultColumn = New BrightIdeasSoftware.OLVColumn()
        Me.NameColumn = New BrightIdeasSoftware.OLVColumn()
        Me.DetailColumn = New BrightIdeasSoftware.OLVColumn()
        Me._ratingRenderer = New BrightIdeasSoftware.MultiImageRenderer()
        Me._iconImageList = New System.Windows.Forms.ImageList(Me._components)
        Me.TabDest = New System.Windows.Forms.TabControl()
        Me.TabDestPC = New System.Windows.Forms.TabPage()
        Me.groupFolders = New System.Windows.Forms.GroupBox()
        Me.shellTreeView1DestPC = New Jam.Shell.ShellTreeView()
        Me.ShellHistoryToolStrip2DestPC = New Jam.Shell.ShellHistoryToolStrip()
        Me.butPCNewFolder = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.LBLToolDestPath = New System.Windows.Forms.ToolStripLabel()
        Me.ShellConnector = New Jam.Shell.ShellControlConnector()
        Me.SecondaryShellConnector = New Jam.Shell.ShellControlConnector()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.lblOutputFolder = New System.Windows.Forms.Label()
        Me.txtBrowsePath = New System.Windows.Forms.TextBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.lblOutputFormatFile = New System.Windows.Forms.Label()
        Me.txtOutPutFormat = New System.Windows.Forms.ComboBox()
        Me.cmdDefault = New System.Windows.Forms.Button()
        Me.lblOutputPreView = New System.Windows.Forms.Label()
        Me.lblArtist = New System.Windows.Forms.Label()
        Me.lblAlbum = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblGenre = New System.Windows.Forms.Label()
        Me.lblYear = New System.Windows.Forms.Label()
        Me.lblTrackNbr = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.optUnattended = New System.Windows.Forms.CheckBox()
        Me.unOpt1 = New System.Windows.Forms.RadioButton()
        Me.unOpt2 = New System.Windows.Forms.RadioButton()
        Me.lblUnattendedDescription = New System.Windows.Forms.Label()
        Me.chkCreateXML = New System.Windows.Forms.CheckBox()
        Me.FRconversion = New System.Windows.Forms.GroupBox()
        Me.lblAudioConversionType = New System.Windows.Forms.Label()
        Me.cboAudioFormat = New System.Windows.Forms.ComboBox()
        Me.lblAudioQuality = New System.Windows.Forms.Label()
        Me.cboQuality = New System.Windows.Forms.ComboBox()
        Me.lblAudioEncodeMode = New System.Windows.Forms.Label()
        Me.cboEncodeMode = New System.Windows.Forms.ComboBox()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.UpdateTimer = New System.Windows.Forms.Timer(Me._components)
        Me.updateSelectedTimer = New System.Windows.Forms.Timer(Me._components)
        Me.RefreshTimer = New System.Windows.Forms.Timer(Me._components)
        Me.tmrWeb = New System.Windows.Forms.Timer(Me._components)
        Me._buildListWorker = New System.ComponentModel.BackgroundWorker()
        Me._scanWorker = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundLoader = New System.ComponentModel.BackgroundWorker()
        Me.LoadWorker = New System.ComponentModel.BackgroundWorker()
        Me.visualStyler = New SkinSoft.VisualStyler.VisualStyler(Me._components)
        CType(Me.visualStyler, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuTop.SuspendLayout()
        Me.SongsContextMenu.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.splitContainer1.Panel1.SuspendLayout()
        Me.splitContainer1.Panel2.SuspendLayout()
        Me.splitContainer1.SuspendLayout()
        Me.TabDest.SuspendLayout()
        Me.TabDestPC.SuspendLayout()
        Me.groupFolders.SuspendLayout()
        Me.ShellHistoryToolStrip2DestPC.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.FRconversion.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuTop
        '
        Me.MenuTop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.mnuActionMenu, Me.mnuLanguageMenu, Me.mnuHelpMenu, Me.GoClassicProToolStripMenuItem})
        Me.MenuTop.Location = New System.Drawing.Point(0, 0)
        Me.MenuTop.Size = New System.Drawing.Size(900, 24)
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSearchForiPods, Me.ToolStripMenuItem4, Me.mnuCopy2, Me.ToolStripMenuItem5, Me.mnuExit2})
        Me.FileToolStripMenuItem.Text = "&File"
        Me.mnuSearchForiPods.Text = "&Search for players"
        Me.mnuCopy2.Enabled = False
        Me.mnuCopy2.Text = "&Copy checked songs"
        Me.mnuExit2.Text = "E&xit"
        Me.mnuActionMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSearch2, Me.ToolStripMenuItem6, Me.mnuCopyMode, Me.ToolStripMenuItem7, Me.mnuPopupSelect, Me.mnuDebugOn, Me.ToolStripMenuItem19})
        Me.mnuActionMenu.Text = "&Action"
        Me.mnuSearch2.Text = "&Reload"
        Me.mnuCopyMode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyModeBuffer, Me.mnuCopyModeFull})
        Me.mnuCopyMode.Text = "Copy &mode"
        Me.mnuCopyModeBuffer.Checked = True
        Me.mnuCopyModeBuffer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuCopyModeBuffer.Text = "&Buffer"
        Me.mnuCopyModeFull.Text = "&Full"
        Me.ToolStripMenuItem7.Visible = False
        Me.mnuPopupSelect.Visible = False
        Me.mnuDebugOn.Visible = False
        Me.ToolStripMenuItem19.Visible = False
        Me.mnuLanguageMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEnglish2, Me.mnuGerman2, Me.mnuSpanish2, Me.mnuFrench2, Me.ToolStripMenuItem10, Me.mnuRussian, Me.mnuChinese, Me.mnuJapanese})
        Me.mnuLanguageMenu.Text = "&Language"
        Me.mnuEnglish2.Tag = StringTable.StringLookup.GetString(2980)
        Me.mnuEnglish2.Text = "English"
        Me.mnuGerman2.Tag = StringTable.StringLookup.GetString(3224)
        Me.mnuGerman2.Text = "German"
        Me.mnuSpanish2.Tag = StringTable.StringLookup.GetString(2804)
        Me.mnuSpanish2.Text = "Spanish"
        Me.mnuFrench2.Tag = StringTable.StringLookup.GetString(1138)
        Me.mnuFrench2.Text = "French"
        Me.mnuRussian.Tag = StringTable.StringLookup.GetString(1042)
        Me.mnuRussian.Text = "Russian"
        Me.mnuChinese.Tag = StringTable.StringLookup.GetString(1194)
        Me.mnuChinese.Text = "Chinese"
        Me.mnuJapanese.Tag = StringTable.StringLookup.GetString(1060)
        Me.mnuJapanese.Text = "Japanese"
        Me.mnuHelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpdoc2, Me.mnuSupport2, Me.ToolStripMenuItem2, Me.mnuDebugOn2, Me.ToolStripMenuItem3, Me.mnuCheckForUpdate, Me.ToolStripMenuItem8, Me.mnuGoClassicPro, Me.ToolStripMenuItem9, Me.mnuAbout2})
        Me.mnuHelpMenu.Text = "&Help"
        Me.mnuHelpdoc2.Text = "&Help"
        Me.mnuSupport2.Text = "&Support"
        Me.mnuDebugOn2.CheckOnClick = True
        Me.mnuDebugOn2.Text = "&Debug log"
        Me.mnuCheckForUpdate.Text = "Check for &updates"
        Me.mnuGoClassicPro.Text = "&Upgrade"
        Me.mnuAbout2.Text = "&About"
        Me.GoClassicProToolStripMenuItem.Text = "Upgrade"
        '
        'SongsContextMenu
        '
        Me.SongsContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCheckSelected, Me.mnuUncheckSelected, Me.ToolStripSeparator5, Me.mnuCheckAll, Me.mnuUncheckAll, Me.ToolStripSeparator6, Me.ToolStripMenuItem34, Me.ToolStripSeparator7})
        Me.SongsContextMenu.Size = New System.Drawing.Size(180, 120)
        Me.mnuCheckSelected.Text = "Check selected"
        Me.mnuUncheckSelected.Text = "Uncheck selected"
        Me.mnuCheckAll.Text = "Check all"
        Me.mnuUncheckAll.Text = "Uncheck all"
        Me.ToolStripSeparator6.Visible = False
        Me.ToolStripMenuItem34.Visible = False
        Me.ToolStripSeparator7.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sBarStatus2, Me.sBarSongs2, Me.sBarSelected2, Me.sBarProgress2, Me.sBarStatus, Me.sBarSongs, Me.sBarSelected, Me.sBarProgress})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 598)
        Me.StatusStrip1.Size = New System.Drawing.Size(900, 22)
        Me.sBarStatus2.Spring = True
        Me.sBarStatus2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.sBarSongs2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.sBarSelected2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.sBarProgress2.Size = New System.Drawing.Size(120, 16)
        Me.sBarStatus.Visible = False
        Me.sBarSongs.Visible = False
        Me.sBarSelected.Visible = False
        Me.sBarProgress.Visible = False
        '
        'splitContainer1
        '
        Me.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.splitContainer1.Location = New System.Drawing.Point(0, 24)
        Me.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splitContainer1.Panel1.Controls.Add(Me.olvSongs)
        Me.splitContainer1.Panel1.Controls.Add(Me.ButClearSearch)
        Me.splitContainer1.Panel1.Controls.Add(Me.txtSearch)
        Me.splitContainer1.Panel1.Controls.Add(Me.cboPlaylists)
        Me.splitContainer1.Panel1.Controls.Add(Me.lblPlaylist)
        Me.splitContainer1.Panel1.Controls.Add(Me.cboiDevices)
        Me.splitContainer1.Panel2.Controls.Add(Me.TabDest)
        Me.splitContainer1.Size = New System.Drawing.Size(900, 574)
        Me.splitContainer1.SplitterDistance = 300
        '
        'top row
        '
        Me.cboiDevices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboiDevices.Location = New System.Drawing.Point(6, 6)
        Me.cboiDevices.Size = New System.Drawing.Size(200, 21)
        Me.cboiDevices.TabIndex = 0
        Me.lblPlaylist.AutoSize = True
        Me.lblPlaylist.Location = New System.Drawing.Point(214, 9)
        Me.lblPlaylist.Text = "Playlist:"
        Me.cboPlaylists.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPlaylists.Location = New System.Drawing.Point(268, 6)
        Me.cboPlaylists.Size = New System.Drawing.Size(220, 21)
        Me.cboPlaylists.TabIndex = 1
        Me.txtSearch.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(498, 6)
        Me.txtSearch.Size = New System.Drawing.Size(370, 20)
        Me.txtSearch.TabIndex = 2
        Me.ButClearSearch.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ButClearSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButClearSearch.Location = New System.Drawing.Point(872, 6)
        Me.ButClearSearch.Size = New System.Drawing.Size(20, 20)
        Me.ButClearSearch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'olvSongs
        '
        Me.olvSongs.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.olvSongs.CheckBoxes = True
        Me.olvSongs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TitleColumn, Me.ArtistColumn, Me.AlbumColumn, Me.GenreColumn, Me.TrackColumn, Me.TimeColumn, Me.YearColumn, Me.RatingColumn, Me.PlayCountColumn, Me.BitrateColumn, Me.SizeColumn, Me.FormatColumn, Me.CommentColumn, Me.discNumberColumn, Me.totalTracksColumn, Me.compilationColumn, Me.dateAddedColumn, Me.PathColumn})
        Me.olvSongs.ContextMenuStrip = Me.SongsContextMenu
        Me.olvSongs.FullRowSelect = True
        Me.olvSongs.HideSelection = False
        Me.olvSongs.Location = New System.Drawing.Point(0, 32)
        Me.olvSongs.Size = New System.Drawing.Size(900, 268)
        Me.olvSongs.SmallImageList = Me._iconImageList
        Me.olvSongs.TabIndex = 3
        Me.olvSongs.UseCompatibleStateImageBehavior = False
        Me.olvSongs.View = System.Windows.Forms.View.Details
        Me.TitleColumn.AspectName = "Title"
        Me.TitleColumn.Text = "Title"
        Me.TitleColumn.Width = 200
        Me.ArtistColumn.Text = "Artist"
        Me.ArtistColumn.Width = 130
        Me.AlbumColumn.AspectName = "Album"
        Me.AlbumColumn.Text = "Album"
        Me.AlbumColumn.Width = 150
        Me.GenreColumn.AspectName = "Genre"
        Me.GenreColumn.Text = "Genre"
        Me.GenreColumn.Width = 90
        Me.TrackColumn.AspectName = "TrackNumber"
        Me.TrackColumn.Text = "Track"
        Me.TrackColumn.Width = 45
        Me.TimeColumn.AspectName = "Length"
        Me.TimeColumn.Text = "Time"
        Me.TimeColumn.Width = 60
        Me.YearColumn.AspectName = "Year"
        Me.YearColumn.Text = "Year"
        Me.YearColumn.Width = 45
        Me.RatingColumn.Text = "Rating"
        Me.RatingColumn.Width = 80
        Me.PlayCountColumn.AspectName = "PlayCount"
        Me.PlayCountColumn.Text = "Plays"
        Me.PlayCountColumn.Width = 45
        Me.BitrateColumn.AspectName = "Bitrate"
        Me.BitrateColumn.Text = "Bitrate"
        Me.BitrateColumn.Width = 55
        Me.SizeColumn.AspectName = "FileSize"
        Me.SizeColumn.Text = "Size"
        Me.SizeColumn.Width = 70
        Me.FormatColumn.AspectName = "FileType"
        Me.FormatColumn.Text = "Format"
        Me.FormatColumn.Width = 70
        Me.CommentColumn.AspectName = "Comment"
        Me.CommentColumn.Text = "Comment"
        Me.CommentColumn.Width = 120
        Me.discNumberColumn.AspectName = "DiscNumber"
        Me.discNumberColumn.Text = "Disc"
        Me.discNumberColumn.Width = 40
        Me.totalTracksColumn.AspectName = "AlbumTrackCount"
        Me.totalTracksColumn.Text = "Tracks"
        Me.totalTracksColumn.Width = 50
        Me.compilationColumn.AspectName = "Compilation"
        Me.compilationColumn.Text = "Compilation"
        Me.compilationColumn.Width = 70
        Me.dateAddedColumn.AspectName = "DateAdded"
        Me.dateAddedColumn.Text = "Date added"
        Me.dateAddedColumn.Width = 110
        Me.PathColumn.AspectName = "FilePath"
        Me.PathColumn.Text = "Path"
        Me.PathColumn.Width = 250
        Me.trackNumberColumn.AspectName = "TrackNumber"
        Me.trackNumberColumn.Text = "Track number"
        Me.lengthColumn.AspectName = "Length"
        Me.lengthColumn.Text = "Length"
        Me.filePathColumn.AspectName = "FilePath"
        Me.filePathColumn.Text = "File path"
        Me.fileTypeColumn.AspectName = "FileType"
        Me.fileTypeColumn.Text = "File type"
        Me.databaseIdColumn.AspectName = "Id"
        Me.databaseIdColumn.Text = "Id"
        Me.dateColumn.Text = "Date"
        Me.statusColumn.Text = "Status"
        Me.tagColumn.Text = "Tag"
        Me.ResultColumn.Text = "Result"
        Me.NameColumn.Text = "Name"
        Me.DetailColumn.Text = "Detail"
        Me._iconImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me._iconImageList.ImageSize = New System.Drawing.Size(16, 16)
        '
        'TabDest
        '
        Me.TabDest.Controls.Add(Me.TabDestPC)
        Me.TabDest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabDest.Location = New System.Drawing.Point(0, 0)
        Me.TabDest.SelectedIndex = 0
        Me.TabDest.Size = New System.Drawing.Size(900, 270)
        Me.TabDest.TabIndex = 4
        Me.TabDestPC.Controls.Add(Me.cmdCopy)
        Me.TabDestPC.Controls.Add(Me.FRconversion)
        Me.TabDestPC.Controls.Add(Me.Frame2)
        Me.TabDestPC.Controls.Add(Me.Frame1)
        Me.TabDestPC.Controls.Add(Me.groupFolders)
        Me.TabDestPC.Location = New System.Drawing.Point(4, 22)
        Me.TabDestPC.Size = New System.Drawing.Size(892, 244)
        Me.TabDestPC.Text = "Destination"
        Me.TabDestPC.UseVisualStyleBackColor = True
        '
        'groupFolders
        '
        Me.groupFolders.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.groupFolders.Controls.Add(Me.shellTreeView1DestPC)
        Me.groupFolders.Controls.Add(Me.ShellHistoryToolStrip2DestPC)
        Me.groupFolders.Location = New System.Drawing.Point(3, 3)
        Me.groupFolders.Size = New System.Drawing.Size(300, 238)
        Me.groupFolders.Text = "Folders"
        Me.shellTreeView1DestPC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.shellTreeView1DestPC.TabIndex = 5
        Me.ShellHistoryToolStrip2DestPC.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ShellHistoryToolStrip2DestPC.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butPCNewFolder, Me.ToolStripSeparator1, Me.LBLToolDestPath})
        Me.butPCNewFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.butPCNewFolder.Text = "New folder"
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Frame1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblOutputFolder, Me.txtBrowsePath, Me.cmdBrowse, Me.lblOutputFormatFile, Me.txtOutPutFormat, Me.cmdDefault, Me.lblOutputPreView, Me.lblArtist, Me.Label2, Me.lblAlbum, Me.Label3, Me.lblTitle, Me.Label4, Me.lblGenre, Me.Label5, Me.lblYear, Me.Label6, Me.lblTrackNbr, Me.Label7})
        Me.Frame1.Location = New System.Drawing.Point(309, 3)
        Me.Frame1.Size = New System.Drawing.Size(346, 238)
        Me.Frame1.Text = "Output"
        Me.lblOutputFolder.AutoSize = True
        Me.lblOutputFolder.Location = New System.Drawing.Point(8, 18)
        Me.lblOutputFolder.Text = "Output folder:"
        Me.txtBrowsePath.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtBrowsePath.Location = New System.Drawing.Point(8, 34)
        Me.txtBrowsePath.Size = New System.Drawing.Size(246, 20)
        Me.cmdBrowse.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cmdBrowse.Location = New System.Drawing.Point(260, 32)
        Me.cmdBrowse.Size = New System.Drawing.Size(78, 24)
        Me.cmdBrowse.Text = "Browse..."
        Me.cmdBrowse.UseVisualStyleBackColor = True
        Me.lblOutputFormatFile.AutoSize = True
        Me.lblOutputFormatFile.Location = New System.Drawing.Point(8, 60)
        Me.lblOutputFormatFile.Text = "File name pattern:"
        Me.txtOutPutFormat.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtOutPutFormat.Location = New System.Drawing.Point(8, 76)
        Me.txtOutPutFormat.Size = New System.Drawing.Size(246, 21)
        Me.cmdDefault.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cmdDefault.Location = New System.Drawing.Point(260, 74)
        Me.cmdDefault.Size = New System.Drawing.Size(78, 24)
        Me.cmdDefault.Text = "Default"
        Me.cmdDefault.UseVisualStyleBackColor = True
        Me.lblOutputPreView.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblOutputPreView.Location = New System.Drawing.Point(8, 102)
        Me.lblOutputPreView.Size = New System.Drawing.Size(330, 32)
        Me.lblArtist.AutoSize = True
        Me.lblArtist.Location = New System.Drawing.Point(8, 140)
        Me.lblArtist.Text = "Artist"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(72, 140)
        Me.lblAlbum.AutoSize = True
        Me.lblAlbum.Location = New System.Drawing.Point(8, 158)
        Me.lblAlbum.Text = "Album"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(72, 158)
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(8, 176)
        Me.lblTitle.Text = "Title"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(72, 176)
        Me.lblGenre.AutoSize = True
        Me.lblGenre.Location = New System.Drawing.Point(176, 140)
        Me.lblGenre.Text = "Genre"
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(240, 140)
        Me.lblYear.AutoSize = True
        Me.lblYear.Location = New System.Drawing.Point(176, 158)
        Me.lblYear.Text = "Year"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(240, 158)
        Me.lblTrackNbr.AutoSize = True
        Me.lblTrackNbr.Location = New System.Drawing.Point(176, 176)
        Me.lblTrackNbr.Text = "Track"
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(240, 176)
        '
        'Frame2
        '
        Me.Frame2.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Frame2.Controls.AddRange(New System.Windows.Forms.Control() {Me.optUnattended, Me.unOpt1, Me.unOpt2, Me.lblUnattendedDescription, Me.chkCreateXML})
        Me.Frame2.Location = New System.Drawing.Point(661, 3)
        Me.Frame2.Size = New System.Drawing.Size(228, 120)
        Me.Frame2.Text = "Options"
        Me.optUnattended.AutoSize = True
        Me.optUnattended.Location = New System.Drawing.Point(8, 18)
        Me.optUnattended.Text = "Unattended mode"
        Me.unOpt1.AutoSize = True
        Me.unOpt1.Checked = True
        Me.unOpt1.Location = New System.Drawing.Point(24, 38)
        Me.unOpt1.TabStop = True
        Me.unOpt1.Text = "Browse folders"
        Me.unOpt2.AutoSize = True
        Me.unOpt2.Location = New System.Drawing.Point(24, 56)
        Me.unOpt2.Text = "Fixed folder"
        Me.lblUnattendedDescription.Location = New System.Drawing.Point(8, 76)
        Me.lblUnattendedDescription.Size = New System.Drawing.Size(212, 16)
        Me.chkCreateXML.AutoSize = True
        Me.chkCreateXML.Location = New System.Drawing.Point(8, 96)
        Me.chkCreateXML.Text = "Create XML playlist"
        '
        'FRconversion
        '
        Me.FRconversion.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.FRconversion.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblAudioConversionType, Me.cboAudioFormat, Me.lblAudioQuality, Me.cboQuality, Me.lblAudioEncodeMode, Me.cboEncodeMode})
        Me.FRconversion.Location = New System.Drawing.Point(661, 126)
        Me.FRconversion.Size = New System.Drawing.Size(228, 78)
        Me.FRconversion.Text = "Conversion"
        Me.lblAudioConversionType.AutoSize = True
        Me.lblAudioConversionType.Location = New System.Drawing.Point(8, 21)
        Me.lblAudioConversionType.Text = "Format:"
        Me.cboAudioFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAudioFormat.Location = New System.Drawing.Point(76, 18)
        Me.cboAudioFormat.Size = New System.Drawing.Size(144, 21)
        Me.lblAudioQuality.AutoSize = True
        Me.lblAudioQuality.Location = New System.Drawing.Point(8, 49)
        Me.lblAudioQuality.Text = "Quality:"
        Me.cboQuality.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuality.Location = New System.Drawing.Point(76, 46)
        Me.cboQuality.Size = New System.Drawing.Size(144, 21)
        Me.lblAudioEncodeMode.AutoSize = True
        Me.lblAudioEncodeMode.Location = New System.Drawing.Point(8, 49)
        Me.lblAudioEncodeMode.Text = "Mode:"
        Me.cboEncodeMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEncodeMode.Location = New System.Drawing.Point(76, 46)
        Me.cboEncodeMode.Size = New System.Drawing.Size(144, 21)
        '
        'cmdCopy
        '
        Me.cmdCopy.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cmdCopy.Enabled = False
        Me.cmdCopy.Location = New System.Drawing.Point(661, 210)
        Me.cmdCopy.Size = New System.Drawing.Size(228, 30)
        Me.cmdCopy.Text = "Copy"
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'timers, workers, styler
        '
        Me.updateSelectedTimer.Interval = 200
        Me.tmrWeb.Interval = 60000
        Me._buildListWorker.WorkerSupportsCancellation = True
        Me._scanWorker.WorkerSupportsCancellation = True
        Me.BackgroundLoader.WorkerSupportsCancellation = True
        Me.LoadWorker.WorkerSupportsCancellation = True
        Me.visualStyler.HostForm = Me
        Me.visualStyler.ShadowStyle = SkinSoft.VisualStyler.ShadowStyle.Medium
        Me.visualStyler.ToolStripStyle = SkinSoft.VisualStyler.ToolStripRenderStyle.OfficeBlue
        Me.visualStyler.LoadVisualStyle(Nothing, "")
        '
        'frmStart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 620)
        Me.Controls.Add(Me.splitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuTop)
        Me.MainMenuStrip = Me.MenuTop
        Me.MinimumSize = New System.Drawing.Size(760, 520)
        Me.Name = "frmStart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MenuTop.ResumeLayout(False)
        Me.MenuTop.PerformLayout()
        Me.SongsContextMenu.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.splitContainer1.Panel1.ResumeLayout(False)
        Me.splitContainer1.Panel1.PerformLayout()
        Me.splitContainer1.Panel2.ResumeLayout(False)
        Me.splitContainer1.ResumeLayout(False)
        Me.TabDest.ResumeLayout(False)
        Me.TabDestPC.ResumeLayout(False)
        Me.groupFolders.ResumeLayout(False)
        Me.groupFolders.PerformLayout()
        Me.ShellHistoryToolStrip2DestPC.ResumeLayout(False)
        Me.ShellHistoryToolStrip2DestPC.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.FRconversion.ResumeLayout(False)
        Me.FRconversion.PerformLayout()
        CType(Me.visualStyler, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
        '
        'wiring
        '
        AddHandler Me.Load, AddressOf RunStartupSequence
        AddHandler Me.FormClosing, AddressOf HandleFormClosing
        AddHandler Me.UpdateTimer.Tick, AddressOf HandleStartup
        AddHandler Me.updateSelectedTimer.Tick, AddressOf DisableAndRefreshSongs
        AddHandler Me.tmrWeb.Tick, AddressOf EnableAfterDelay
        AddHandler Me.RefreshTimer.Tick, AddressOf CheckForUpdates
        AddHandler Me.mnuCheckForUpdate.Click, AddressOf CheckForUpdates
        AddHandler Me.cboiDevices.SelectedIndexChanged, AddressOf OnDeviceChanged
        AddHandler Me.cboPlaylists.SelectedIndexChanged, AddressOf OnPlaylistSelected
        AddHandler Me.txtSearch.TextChanged, AddressOf txtSearch_TextChanged
        AddHandler Me.ButClearSearch.MouseDown, AddressOf OnClearSearchMouseDown
        AddHandler Me.ButClearSearch.MouseUp, AddressOf OnClearSearchMouseUp
        AddHandler Me.ButClearSearch.MouseEnter, AddressOf OnClearSearchHover
        AddHandler Me.ButClearSearch.MouseLeave, AddressOf OnClearSearchLeave
        AddHandler Me.olvSongs.ItemChecked, AddressOf OnSongItemChecked
        AddHandler Me.olvSongs.DoubleClick, AddressOf ApplySongCheckState
        AddHandler Me.olvSongs.BeforeSorting, AddressOf HandleBeforeSortingNoOp
        AddHandler Me.mnuCheckSelected.Click, AddressOf CheckSelectedSongs
        AddHandler Me.mnuUncheckSelected.Click, AddressOf UncheckSelectedSongs
        AddHandler Me.mnuCheckAll.Click, AddressOf CheckAllSongs
        AddHandler Me.mnuUncheckAll.Click, AddressOf UncheckAllSongs
        AddHandler Me.cmdCopy.Click, AddressOf CopyFiles
        AddHandler Me.mnuCopy2.Click, AddressOf CopyFiles
        AddHandler Me.cmdBrowse.Click, AddressOf OnBrowseClick
        AddHandler Me.txtBrowsePath.TextChanged, AddressOf OnPathChanged
        AddHandler Me.txtOutPutFormat.TextChanged, AddressOf OnFormatChanged
        AddHandler Me.cboAudioFormat.SelectedIndexChanged, AddressOf RefreshAudioControls
        AddHandler Me.shellTreeView1DestPC.AfterSelect, AddressOf shellTreeView1DestPC_AfterSelect
        AddHandler Me.shellTreeView1DestPC.AddItem, AddressOf OnItemAddedFilterFiles
        AddHandler Me.butPCNewFolder.Click, AddressOf shellTreeView1DestPC_CreateDirEvent
        AddHandler Me.TabDest.Selected, AddressOf OnTabSelectedChanged
        AddHandler Me.mnuCopyModeBuffer.Click, AddressOf SelectBufferCopyMode
        AddHandler Me.mnuCopyModeFull.Click, AddressOf SelectFullCopyMode
        AddHandler Me.mnuDebugOn2.Click, AddressOf OnDebugToggleClick
        AddHandler Me.mnuAbout2.Click, AddressOf OnAboutClick
        AddHandler Me.mnuExit2.Click, AddressOf OnExitClick
        AddHandler Me.mnuSearch2.Click, AddressOf OnReloadClick
        AddHandler Me.mnuSearchForiPods.Click, AddressOf OnReloadClick
        AddHandler Me.mnuHelpdoc2.Click, AddressOf OnOpenFirstLinkClick
        AddHandler Me.mnuSupport2.Click, AddressOf OnOpenSecondLinkClick
        AddHandler Me.mnuGoClassicPro.Click, AddressOf OnOpenThirdLinkClick
        AddHandler Me.GoClassicProToolStripMenuItem.Click, AddressOf OnOpenThirdLinkClick
        AddHandler Me.mnuEnglish2.Click, AddressOf OnEnglishClick
        AddHandler Me.mnuGerman2.Click, AddressOf OnGermanClick
        AddHandler Me.mnuSpanish2.Click, AddressOf OnSpanishClick
        AddHandler Me.mnuFrench2.Click, AddressOf OnFrenchClick
        AddHandler Me.mnuRussian.Click, AddressOf OnRussianClick
        AddHandler Me.mnuChinese.Click, AddressOf OnChineseClick
        AddHandler Me.mnuJapanese.Click, AddressOf OnJapaneseClick
        AddHandler Me._buildListWorker.DoWork, AddressOf ShowBuildListWindow
        AddHandler Me._scanWorker.DoWork, AddressOf ShowSearchDevicesWindow
        AddHandler Me.BackgroundLoader.DoWork, AddressOf OpenMultiSelectDialog
    End Sub
End Class

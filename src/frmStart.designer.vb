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
    Friend WithEvents _convertWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _iconImageList As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDebugOn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _scanWorker As System.ComponentModel.BackgroundWorker
End Class

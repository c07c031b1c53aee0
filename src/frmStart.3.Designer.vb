Partial Class frmStart
    Inherits System.Windows.Forms.Form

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
End Class

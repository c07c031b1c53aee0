Partial Class frmStart
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents mnuRissian As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChinese As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJapanese As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents groupFolders As System.Windows.Forms.GroupBox
    Friend WithEvents shellTreeView1DestPC As Jam.Shell.ShellTreeView
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTop As System.Windows.Forms.MenuStrip
End Class

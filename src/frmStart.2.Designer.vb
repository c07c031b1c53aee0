Partial Class frmStart
    Inherits System.Windows.Forms.Form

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
End Class

Partial Class frmStart
    Inherits System.Windows.Forms.Form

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
End Class

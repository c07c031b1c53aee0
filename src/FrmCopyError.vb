''' <summary>
''' Lets the user choose how to handle an existing file: loading clears the shared
''' PodSyncHelper.ExistingFileAction, then each of four buttons stores a string-table text there and
''' closes the form, so closing it any other way leaves the value empty.
''' </summary>
Public Class FrmCopyError

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf FrmCopyError_Load
        AddHandler XPNoAll.Click, AddressOf OnNoAllClick
        AddHandler XPYes.Click, AddressOf OnYesClick
        AddHandler XPYesAll.Click, AddressOf OnYesAllClick
        AddHandler XPNo.Click, AddressOf OnNoClick
    End Sub

    Private Sub tmrStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStart.Tick
        ' Turning the timer off inside its own tick makes it fire only once per enable.
        tmrStart.Enabled = False
    End Sub

    Private Sub FrmCopyError_Load(ByVal sender As Object, ByVal e As EventArgs)
        PodTools.PodSyncHelper.ExistingFileAction = ""
    End Sub

    ' Each answer stores the value CopySelectedTracks compares and closes the window.
    Private Sub Answer(ByVal id As Integer)
        ' The stored value is the text looked up for the id, not the id itself.
        PodTools.PodSyncHelper.ExistingFileAction = StringTable.StringLookup.GetString(id)
        Close()
    End Sub

    Private Sub OnYesClick(ByVal sender As Object, ByVal e As EventArgs)
        Answer(22124)
    End Sub

    Private Sub OnYesAllClick(ByVal sender As Object, ByVal e As EventArgs)
        Answer(22190)
    End Sub

    Private Sub OnNoClick(ByVal sender As Object, ByVal e As EventArgs)
        Answer(22270)
    End Sub

    Private Sub OnNoAllClick(ByVal sender As Object, ByVal e As EventArgs)
        Answer(22332)
    End Sub
End Class

' Dialog that shows localized error text and closes on either button, with Retry first setting the
' shared PodSyncHelper.RetrySearch flag to True.
Partial Public Class ErrorDialog

    Public Sub New()
        InitializeComponent()
        ' Handlers are attached here with AddHandler rather than Handles, so each runs once per
        ' click unless attached again elsewhere.
        AddHandler cmdCancel.Click, AddressOf cmdCancel_Click
        AddHandler cmdRetry.Click, AddressOf cmdRetry_Click
        AddHandler lblHelp.LinkClicked, AddressOf lblHelp_LinkClicked
    End Sub

    Private Sub ErrorDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Size is fixed on every load.
        Me.Width = 402
        Me.Height = 198
        ' Captions are looked up by index in LangStrings.
        Me.Text = PodTools.PodSyncHelper.LangStrings(27)
        lblInfo1.Text = PodTools.PodSyncHelper.LangStrings(29)
        lblInfo2.Text = PodTools.PodSyncHelper.LangStrings(165)
        cmdCancel.Text = PodTools.PodSyncHelper.LangStrings(35)
        cmdRetry.Text = PodTools.PodSyncHelper.LangStrings(36)
    End Sub

    Private Sub cmdRetry_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Cancel does not reset this flag.
        PodTools.PodSyncHelper.RetrySearch = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    ' Opens the help address that the main window's Help item opens.
    Private Sub lblHelp_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Process.Start(StringTable.StringLookup.GetString(47076))
    End Sub
End Class

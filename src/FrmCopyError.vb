Public Class FrmCopyError

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Must follow InitializeComponent, which creates these buttons.
        AddHandler Me.Load, AddressOf FrmCopyError_Load
        AddHandler XPNoAll.Click, AddressOf OnNoAllClick
        AddHandler XPYes.Click, AddressOf OnYesClick
        AddHandler XPYesAll.Click, AddressOf OnYesAllClick
        AddHandler XPNo.Click, AddressOf OnNoClick
    End Sub

    Private Sub tmrStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStart.Tick
        ' The designer enables this timer at 1000 ms; disabling it here makes it tick only once.
        tmrStart.Enabled = False
    End Sub
End Class

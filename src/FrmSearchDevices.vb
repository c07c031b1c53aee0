''' <summary>
''' Shows a looping progress bar on each timer tick until a stored "SearchState" setting reads
''' "Done", then closes itself; the DoClose flag is not read here.
''' </summary>
Public Class FrmSearchDevices

    Private timeCount As Long = 0

    Public _DoClose As Boolean = False

    Public Sub New()

        InitializeComponent()

    End Sub

    Public Property DoClose As Boolean
        Get
            Return _DoClose
        End Get
        Set(ByVal value As Boolean)
            _DoClose = value
        End Set
    End Property

    Private Sub SearchTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles SearchTimer.Tick

        If GetSetting("AppName", "Section", "SearchState", "") = "Done" Then
            Me.Close()
            Return
        End If

        Me.ProgressBar1.Value = CInt(timeCount)
        timeCount += 1
        ' timeCount runs 0 through 100 then wraps, matching the progress bar's default 0–100
        ' range.
        If (timeCount > 100) Then
            timeCount = 0
        End If

        Application.DoEvents()
        Me.Refresh()

    End Sub

End Class

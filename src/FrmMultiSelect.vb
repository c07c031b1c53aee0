Imports PodTools

Public Class FrmMultiSelect
    Dim worker_runCount As Long = 0

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "EventHandlers"
    Private Sub FrmMultiSelect_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub

    Private Sub FrmMultiSelect_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        PodSyncHelper.FormClosing = True

        ' Reset both flags so the next open does not close at once on a stale request.
        SaveSetting(AppName, Section, "FormOpen", "False")
        SaveSetting(AppName, Section, RegFrmClosing, "False")
    End Sub

    Private Sub FrmMultiSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblInfo.Text = CStr(PodSyncHelper.LangStrings(256))
        ' Lets DoWork set ProgressBar1 and Me.Text from the worker thread without the cross-thread
        ' check throwing.
        CheckForIllegalCrossThreadCalls = False
        ProgressBar1.Value = 0

        SaveSetting(AppName, Section, "FormOpen", "True")
    End Sub

    Private Sub tmrMonitor_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMonitor.Tick
        Dim closeRequested As Boolean = CBool(GetSetting(AppName, Section, RegFrmClosing, False))

        If closeRequested Then
            DoClose = True
        End If
    End Sub

    Private Sub tmrStartWorker_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStartWorker.Tick
        ' Disabled first so the worker starts just once.
        tmrStartWorker.Enabled = False
        Me.Refresh()

        BackgroundWorker1.RunWorkerAsync()  'Start the non-UI thread
    End Sub
#End Region

#Region "Backround worker"
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim runCount As Long = 0

        While True
            Try
                ' runCount grows about every 100 ms, so with MB = 50 the bar reads 50% after 25
                ' passes. Past 100 the assignment throws, runCount stops, and the bar holds at
                ' 100.
                ProgressBar1.Value = CInt((runCount / PodSyncHelper.MB) * 100)

                Me.Text = ProgressBar1.Value & "% Complete"

                runCount += 1
            Catch CalcException As Exception
            End Try

            ' The loop only ends once tmrMonitor sees a close request.
            If (DoClose = True) Then
                Exit While
            End If

            Application.DoEvents()
            Threading.Thread.Sleep(100)
        End While

        Me.Close()
    End Sub
#End Region

    Public Property DoClose As Boolean

End Class

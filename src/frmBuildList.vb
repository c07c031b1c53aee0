' Shows a window whose progress bar cycles until a stored setting signals that it should close.
' Load starts the monitor timer and the background worker. Each timer tick reads the setting and
' sets DoClose, which ends the worker's loop; the worker then closes the form.
Imports System.Windows.Forms
Imports System.threading

Public Class frmBuildList

    Public _DoClose As Boolean = False

    Private lngCtr As Long = 0

    Public Property DoClose() As Boolean
        Get
            Return _DoClose
        End Get
        Set(ByVal value As Boolean)
            _DoClose = value
        End Set
    End Property

    Private Sub frmBuildList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = CStr(PodTools.PodSyncHelper.LangStrings(160))
        tmrMonitor.Enabled = True
        ' Pumps pending messages a thousand times so the window is painted and focused before the
        ' worker starts.
        For lngCount As Long = 1 To 1000
            Application.DoEvents()
            Refresh()
            Focus()
        Next
        BackgroundWorker1.RunWorkerAsync()

    End Sub

    Private Sub tmrMonitor_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMonitor.Tick

        ' If the setting is missing it defaults to False, so the form stays open until True is
        ' stored.
        If CBool(GetSetting(StringTable.StringLookup.GetString(988), StringTable.StringLookup.GetString(4220), StringTable.StringLookup.GetString(4236), CStr(False))) Then
            DoClose = True
        End If

    End Sub

    Private Sub tmrStartWorker_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrStartWorker.Tick
        tmrStartWorker.Enabled = False
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim lngPos As Long = 0
        Do Until DoClose = True

            ' The worker sets the bar and closes the window through the window's own thread.
            Me.Invoke(New MethodInvoker(Sub() ProgressBar1.Value = CInt(lngPos)))
            lngPos += 1

            ' Resetting after 100 keeps the assigned values between 0 and 100.
            If lngPos > 100 Then lngPos = 0

            Application.DoEvents()

            System.Threading.Thread.Sleep(100)
        Loop

        Me.Invoke(New MethodInvoker(AddressOf Me.Close))
    End Sub
End Class

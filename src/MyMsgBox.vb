''' <summary>
''' Dialog whose checkbox always opens unchecked because load clears the shared DoNotShowAgain flag;
''' Close copies the checkbox back into that flag.
''' </summary>
Public Class MyMsgBox

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        ' Stored before Close, so callers can read the choice once the dialog shuts.
        PodTools.PodSyncHelper.DoNotShowAgain = chkDoNot.Checked
        Me.Close()
    End Sub

    Private Sub MyMsgBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PodTools.PodSyncHelper.DoNotShowAgain = False
        chkDoNot.Checked = PodTools.PodSyncHelper.DoNotShowAgain
    End Sub

End Class

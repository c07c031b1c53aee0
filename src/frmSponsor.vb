''' <summary>
''' Dialog whose link opens the address stored in the sWebLink resource; its close button dismisses
''' it.
''' </summary>
Public Class frmSponsor

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Launches the resource text as given, so editing that resource changes the target.
        Process.Start(My.Resources.sWebLink)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class

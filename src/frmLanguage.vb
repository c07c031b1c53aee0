Imports PodTools

''' <summary>
''' Each flag button sets PodSyncHelper.Curlang, saves it, then closes. DialogResult is left
''' unchanged, so the choice leaves the dialog only through Curlang and the saved setting.
''' </summary>
Public Class frmLanguage
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdEng_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEng.Click
        PodSyncHelper.Curlang = "English"
        ' SaveSetting writes per user to the registry under iDump, Settings, Language, so every
        ' handler has to use these same three names for the value to be found again.
        SaveSetting("iDump", "Settings", "Language", PodSyncHelper.Curlang)
        Me.Close()
    End Sub
    Private Sub cmdGerman_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGerman.Click
        ' German is stored as "Deutsch", unlike the English names that the other buttons store.
        PodSyncHelper.Curlang = "Deutsch"
        SaveSetting("iDump", "Settings", "Language", PodSyncHelper.Curlang)
        Me.Close()
    End Sub
    Private Sub cmdSpanish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSpanish.Click
        PodSyncHelper.Curlang = "Spanish"
        SaveSetting("iDump", "Settings", "Language", PodSyncHelper.Curlang)
        Me.Close()
    End Sub
    Private Sub cmdFrench_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFrench.Click
        PodSyncHelper.Curlang = "French"
        SaveSetting("iDump", "Settings", "Language", PodSyncHelper.Curlang)
        Me.Close()
    End Sub
    Private Sub cmdRussian_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRussian.Click
        PodSyncHelper.Curlang = "Russian"
        SaveSetting("iDump", "Settings", "Language", PodSyncHelper.Curlang)
        Me.Close()
    End Sub
    Private Sub cmdChinese_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChinese.Click
        PodSyncHelper.Curlang = "Chinese"
        SaveSetting("iDump", "Settings", "Language", PodSyncHelper.Curlang)
        Me.Close()
    End Sub
    Private Sub cmdJapanese_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdJapanese.Click
        PodSyncHelper.Curlang = "Japanese"
        SaveSetting("iDump", "Settings", "Language", PodSyncHelper.Curlang)
        Me.Close()
    End Sub
End Class

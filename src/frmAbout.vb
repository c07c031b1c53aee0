' An about dialog that, when it loads, sets its close caption, version label and status label from
' shared PodSyncHelper settings; its buttons close the form or open a web page.
Imports PodTools

Public Class frmAbout

#Region "Constructor"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Sub frmSoftware_Load(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The caption is read from the shared language string table at index 164 at load time.
        cmdClose.Text = CStr(PodSyncHelper.LangStrings(164))
        ' Application.ProductVersion comes from the assembly's version attributes, so the label
        ' follows the build without editing this form.
        lblinfo2.Text = "Version " & Application.ProductVersion

        If PodSyncHelper.LanguageCode = "" Then
            lblinfo5.Text = "Homepage : www.software-home.example"
        End If
        If PodSyncHelper.LanguageCode = "" Then
            lblinfo5.Text = ""
        End If
        If PodSyncHelper.LanguageCode = "" Then
            lblinfo5.Text = ""
        End If
        If PodSyncHelper.LanguageCode = "" Then
            lblinfo5.Text = ""
        End If
        If PodSyncHelper.LanguageCode = "" Then
            lblinfo5.Text = ""
        End If
        If PodSyncHelper.LanguageCode = "" Then
            lblinfo5.Text = ""
        End If
        If PodSyncHelper.LanguageCode = "" Then
            lblinfo5.Text = ""
        End If
        If PodSyncHelper.LanguageCode = "" Then
            lblinfo5.Text = ""
        End If

        ' The status label is shown in both modes; trial mode additionally clears its text and
        ' turns it red.
        If Not PodSyncHelper.TrialMode Then
            lblStatus.Visible = True
        Else
            lblStatus.Text = ""
            lblStatus.Visible = True
            lblStatus.ForeColor = System.Drawing.Color.Red
        End If

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdTryPro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTryPro.Click
        ' Process.Start with a web address hands it to the system's default browser.
        System.Diagnostics.Process.Start("http://www.software-site.example")
    End Sub
#End Region

End Class

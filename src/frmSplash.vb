Imports System.ComponentModel
Imports SkinSoft.VisualStyler.Licensing

Public Class frmSplash

#Region "Members"

#Region "Instance"
    Private LoadTime As DateTime
    Private mBarPosition As Long = 0
    Public _DoClose As Boolean = False

#End Region

#End Region

#Region "Constructor"

    ''' <summary>
    '''     Initializes a new instance of the frmSplash class.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region "Instance Properties"

    ''' <summary>
    '''     Gets or sets the value informing whether is time to close the splash screen.
    ''' </summary>
    Public Property DoClose() As Boolean
        Get
            Return _DoClose
        End Get
        Set(ByVal value As Boolean)
            _DoClose = value
        End Set
    End Property

#End Region

    '
    '''     Keeps the progress bar moving until
    '''     the splash screen may be closed,
    '''     then closes it.
    '''     
    ''' <remarks>
    ''' </remarks>
    Public Sub OnLoadComplete()
        ' Clearing the flag first means a "Yes" left over from an earlier run cannot end the wait
        ' at once; only a fresh "Yes" does.
        SaveSetting("iDump", "Preferences", "ShutDownChecked", "")

        ' This loop holds the UI thread, so it returns only once the flag reads "Yes" and 30
        ' seconds have passed since Load.
        While Not CanClose()

            Threading.Thread.Sleep(20)
            ' Value is set before the increment and the counter wraps to 0 after 100, so it always
            ' stays within the bar's 0 to 100 range.
            Me.ProgressBar1.Value = CInt(Me.mBarPosition)
            mBarPosition += 1
            If Me.mBarPosition > 100 Then
                Me.mBarPosition = 0

            End If
            ' The DoEvents calls let Timer1 ticks and repaints run while the loop blocks.
            Application.DoEvents()
            Me.Refresh()
            Application.DoEvents()

        End While
        Me.Close()

    End Sub

    Public Function CanClose() As Boolean
        Dim result As Boolean = False
        ' If Load has not run, LoadTime is DateTime.MinValue, so only the flag decides.
        Const WAIT_SECONDS As Integer = 30
        Dim shutDown As Boolean = (GetSetting("iDump", "Preferences", "ShutDownChecked", "") = "Yes")

        If shutDown = True Then
            Dim elapsed As TimeSpan = DateTime.Now - LoadTime
            result = (elapsed.TotalSeconds >= WAIT_SECONDS)
        Else
            result = False
        End If
        Return result

    End Function

#Region "Methods"

    '''     Handles the activation of the splash screen.
    '''     
    ''' <remarks>
    ''' </remarks>
    Private Sub frmSplash_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated

    End Sub

    '''     Handles the loading of the splash screen.      
    ''' <remarks>
    ''' </remarks>
    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Me.Width = 546
        Me.Height = 260
        lblStatus.Text = GetSetting(StringTable.StringLookup.GetString(1812), StringTable.StringLookup.GetString(27746), StringTable.StringLookup.GetString(27764), StringTable.StringLookup.GetString(27674))
        lblinfo2.Text = StringTable.StringLookup.GetString(1866) & Application.ProductVersion
        LoadTime = DateTime.Now

        ' These checks are not exclusive. If several match, the last one wins; if none match, the
        ' designer text stays.
        If PodTools.PodSyncHelper.DeviceType = StringTable.StringLookup.GetString(1042) Then
            lblinfo5.Text = StringTable.StringLookup.GetString(27780)
        End If
        If PodTools.PodSyncHelper.DeviceType = StringTable.StringLookup.GetString(1138) Then
            lblinfo5.Text = StringTable.StringLookup.GetString(28354)
        End If
        If PodTools.PodSyncHelper.DeviceType = StringTable.StringLookup.GetString(1194) Then
            lblinfo5.Text = StringTable.StringLookup.GetString(28972)
        End If
        If PodTools.PodSyncHelper.DeviceType = StringTable.StringLookup.GetString(1060) Then
            lblinfo5.Text = StringTable.StringLookup.GetString(29568)
        End If
        If PodTools.PodSyncHelper.DeviceType = StringTable.StringLookup.GetString(2804) Then
            lblinfo5.Text = StringTable.StringLookup.GetString(2822)
        End If
        If PodTools.PodSyncHelper.DeviceType = StringTable.StringLookup.GetString(2980) Then
            lblinfo5.Text = StringTable.StringLookup.GetString(3000)
        End If
        If PodTools.PodSyncHelper.DeviceType = StringTable.StringLookup.GetString(3224) Then
            lblinfo5.Text = StringTable.StringLookup.GetString(3242)
        End If
        '
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick

        ' Unlike CanClose, the timer closes on "Yes" without the 30-second wait.
        If GetSetting("iDump", "Preferences", "ShutDownChecked", "") = "Yes" Then
            Me.Close()
            Exit Sub
        End If

        Me.ProgressBar1.Value = CInt(Me.mBarPosition)
        mBarPosition += 1
        If Me.mBarPosition > 100 Then
            Me.mBarPosition = 0
        End If
        ' Refreshed each second from saved settings, with the designer text as the fallback.
        lblStatus.Text = GetSetting(StringTable.StringLookup.GetString(1812), StringTable.StringLookup.GetString(27746), StringTable.StringLookup.GetString(27764), StringTable.StringLookup.GetString(27674))
        Application.DoEvents()
        Me.Refresh()

    End Sub

    Private Sub Splash_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
#End Region

End Class

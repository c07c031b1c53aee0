<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblinfo1 = New System.Windows.Forms.Label()
        Me.lblinfo2 = New System.Windows.Forms.Label()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.rectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.visualStyler1 = New SkinSoft.VisualStyler.VisualStyler(Me.components)
        Me.lblinfo5 = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.visualStyler1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(10, 193)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(519, 23)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 6
        '
        'lblinfo1
        '
        Me.lblinfo1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblinfo1.BackColor = System.Drawing.Color.Transparent
        Me.lblinfo1.Location = New System.Drawing.Point(170, 83)
        Me.lblinfo1.Name = "lblinfo1"
        Me.lblinfo1.Size = New System.Drawing.Size(181, 18)
        Me.lblinfo1.TabIndex = 7
        Me.lblinfo1.Text = StringTable.StringLookup.GetString(1370)
        Me.lblinfo1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblinfo2
        '
        Me.lblinfo2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblinfo2.BackColor = System.Drawing.Color.Transparent
        Me.lblinfo2.Location = New System.Drawing.Point(9, 66)
        Me.lblinfo2.Name = "lblinfo2"
        Me.lblinfo2.Size = New System.Drawing.Size(519, 18)
        Me.lblinfo2.TabIndex = 8
        Me.lblinfo2.Text = StringTable.StringLookup.GetString(1332)
        Me.lblinfo2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.rectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(540, 231)
        Me.ShapeContainer1.TabIndex = 10
        Me.ShapeContainer1.TabStop = False
        '
        'rectangleShape1
        '
        Me.rectangleShape1.BorderColor = System.Drawing.Color.Gray
        Me.rectangleShape1.BorderWidth = 5
        Me.rectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.rectangleShape1.Name = "rectangleShape1"
        Me.rectangleShape1.Size = New System.Drawing.Size(539, 229)
        '
        'visualStyler1
        '
        Me.visualStyler1.HostForm = Me
        Me.visualStyler1.License = CType(resources.GetObject("visualStyler1.License"), SkinSoft.VisualStyler.Licensing.VisualStylerLicense)
        Me.visualStyler1.ShadowStyle = SkinSoft.VisualStyler.ShadowStyle.Medium
        Me.visualStyler1.LoadVisualStyle(CType(Nothing, System.Reflection.Assembly), StringTable.StringLookup.GetString(848))
        '
        'lblinfo5
        '
        Me.lblinfo5.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblinfo5.BackColor = System.Drawing.Color.Transparent
        Me.lblinfo5.Location = New System.Drawing.Point(6, 96)
        Me.lblinfo5.Name = "lblinfo5"
        Me.lblinfo5.Size = New System.Drawing.Size(522, 78)
        Me.lblinfo5.TabIndex = 12
        Me.lblinfo5.Text = resources.GetString("lblinfo5.Text")
        Me.lblinfo5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font(StringTable.StringLookup.GetString(706), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Location = New System.Drawing.Point(6, 163)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(531, 27)
        Me.lblStatus.TabIndex = 13
        Me.lblStatus.Text = StringTable.StringLookup.GetString(27674)
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font(StringTable.StringLookup.GetString(706), 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(3, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(534, 62)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = StringTable.StringLookup.GetString(1776)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmSplash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(540, 231)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblinfo5)
        Me.Controls.Add(Me.lblinfo2)
        Me.Controls.Add(Me.lblinfo1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Font = New System.Drawing.Font(StringTable.StringLookup.GetString(706), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "iDump"
        Me.TopMost = True
        CType(Me.visualStyler1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblinfo2 As System.Windows.Forms.Label
    Friend WithEvents lblinfo1 As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents rectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents visualStyler1 As SkinSoft.VisualStyler.VisualStyler
    Friend WithEvents lblinfo5 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class

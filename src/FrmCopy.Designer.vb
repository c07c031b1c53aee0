Partial Class FrmCopy
    Inherits System.Windows.Forms.Form

    Private _components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCopy))
        Me.lblCopying = New System.Windows.Forms.Label()
        Me.lblCurrentFile = New System.Windows.Forms.Label()
        Me.XPBar1 = New System.Windows.Forms.ProgressBar()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.TmrStart = New System.Windows.Forms.Timer(Me._components)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.lstErrors = New System.Windows.Forms.ListBox()
        Me.XPBar0 = New System.Windows.Forms.ProgressBar()
        Me.audioSoundEditor1 = New AudioSoundEditor.AudioSoundEditor()
        Me.audioSoundRecorder1 = New AudioSoundRecorder.AudioSoundRecorder()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.VisualStyler = New SkinSoft.VisualStyler.VisualStyler(Me._components)
        Me.audioDjStudio1 = New AudioDjStudio.AudioDjStudio()
        Me.xBarLoop = New System.Windows.Forms.ProgressBar()
        Me.TmrTimer1 = New System.Windows.Forms.Timer(Me._components)
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VisualStyler, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCopying
        '
        Me.lblCopying.Font = New System.Drawing.Font(StringTable.StringLookup.GetString(706), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopying.Location = New System.Drawing.Point(12, 9)
        Me.lblCopying.Name = "lblCopying"
        Me.lblCopying.Size = New System.Drawing.Size(455, 18)
        Me.lblCopying.TabIndex = 0
        Me.lblCopying.Text = StringTable.StringLookup.GetString(4282)
        Me.lblCopying.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCurrentFile
        '
        Me.lblCurrentFile.Location = New System.Drawing.Point(12, 42)
        Me.lblCurrentFile.Name = "lblCurrentFile"
        Me.lblCurrentFile.Size = New System.Drawing.Size(455, 24)
        Me.lblCurrentFile.TabIndex = 1
        Me.lblCurrentFile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XPBar1
        '
        Me.XPBar1.Location = New System.Drawing.Point(12, 105)
        Me.XPBar1.Name = "XPBar1"
        Me.XPBar1.Size = New System.Drawing.Size(306, 10)
        Me.XPBar1.TabIndex = 2
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(332, 81)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(135, 41)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'TmrStart
        '
        Me.TmrStart.Interval = 1000
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.FromArgb(167, 167, 167)
        Me.LinkLabel1.Location = New System.Drawing.Point(12, 130)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(37, 16)
        Me.LinkLabel1.TabIndex = 4
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = StringTable.StringLookup.GetString(4452)
        '
        'lstErrors
        '
        Me.lstErrors.Font = New System.Drawing.Font(StringTable.StringLookup.GetString(706), 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstErrors.FormattingEnabled = True
        Me.lstErrors.HorizontalScrollbar = True
        Me.lstErrors.ItemHeight = 14
        Me.lstErrors.Location = New System.Drawing.Point(12, 158)
        Me.lstErrors.Name = "lstErrors"
        Me.lstErrors.Size = New System.Drawing.Size(455, 172)
        Me.lstErrors.TabIndex = 5
        '
        'XPBar0
        '
        Me.XPBar0.Location = New System.Drawing.Point(12, 89)
        Me.XPBar0.Name = "XPBar0"
        Me.XPBar0.Size = New System.Drawing.Size(306, 10)
        Me.XPBar0.TabIndex = 6
        '
        'audioSoundEditor1
        '
        Me.audioSoundEditor1.Location = New System.Drawing.Point(58, 12)
        Me.audioSoundEditor1.Name = "audioSoundEditor1"
        Me.audioSoundEditor1.Size = New System.Drawing.Size(48, 48)
        Me.audioSoundEditor1.TabIndex = 8
        '
        'audioSoundRecorder1
        '
        Me.audioSoundRecorder1.EncodeAacCustomString = Nothing
        Me.audioSoundRecorder1.EncodeAacMode = AudioSoundRecorder.enumAacEncodeModes.AAC_ENCODE_VBR_QUALITY
        Me.audioSoundRecorder1.EncodeAacQuality = 0.0!
        Me.audioSoundRecorder1.EncodeAacWrapInMP4 = False
        Me.audioSoundRecorder1.EncodeFormatForCdRipping = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_WAV
        Me.audioSoundRecorder1.EncodeFormatForExporting = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_WAV
        Me.audioSoundRecorder1.EncodeFormatForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_WAV
        Me.audioSoundRecorder1.EncodeMp3ABR = 0
        Me.audioSoundRecorder1.EncodeMp3CBR = 0
        Me.audioSoundRecorder1.EncodeMp3CustomString = Nothing
        Me.audioSoundRecorder1.EncodeMp3Downmix = False
        Me.audioSoundRecorder1.EncodeMp3Mode = AudioSoundRecorder.enumMp3EncodeModes.MP3_ENCODE_PRESETS
        Me.audioSoundRecorder1.EncodeMp3Presets = AudioSoundRecorder.enumMp3EncodePresets.MP3_PRESET_MEDIUM
        Me.audioSoundRecorder1.EncodeOggBitrate = -1
        Me.audioSoundRecorder1.EncodeOggCustomString = ""
        Me.audioSoundRecorder1.EncodeOggDownmix = False
        Me.audioSoundRecorder1.EncodeOggMode = AudioSoundRecorder.enumOggEncodeModes.OGG_ENCODE_QUALITY
        Me.audioSoundRecorder1.EncodeOggQuality = 3.0!
        Me.audioSoundRecorder1.EncodeOggResampleFreq = -1
        Me.audioSoundRecorder1.EncodeWmaCBR = -1
        Me.audioSoundRecorder1.EncodeWmaMode = AudioSoundRecorder.enumWmaEncodeModes.WMA_ENCODE_VBR_QUALITY
        Me.audioSoundRecorder1.EncodeWmaVBRQuality = 100
        Me.audioSoundRecorder1.Location = New System.Drawing.Point(112, 8)
        Me.audioSoundRecorder1.Name = "audioSoundRecorder1"
        Me.audioSoundRecorder1.SilenceThreshold = CType(0, Short)
        Me.audioSoundRecorder1.Size = New System.Drawing.Size(48, 48)
        Me.audioSoundRecorder1.TabIndex = 9
        '
        'Picture1
        '
        Me.Picture1.Location = New System.Drawing.Point(392, 24)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(46, 35)
        Me.Picture1.TabIndex = 10
        Me.Picture1.TabStop = False
        Me.Picture1.Visible = False
        '
        'VisualStyler
        '
        Me.VisualStyler.HostForm = Me
        Me.VisualStyler.License = CType(resources.GetObject("VisualStyler1.License"), SkinSoft.VisualStyler.Licensing.VisualStylerLicense)
        Me.VisualStyler.ShadowStyle = SkinSoft.VisualStyler.ShadowStyle.Medium
        Me.VisualStyler.LoadVisualStyle(Nothing, "Ductus.vssf")
        '
        'audioDjStudio1
        '
        Me.audioDjStudio1.Fader = CType(resources.GetObject(StringTable.StringLookup.GetString(4606)), AudioDjStudio.FaderObject)
        Me.audioDjStudio1.LastError = AudioDjStudio.enumErrorCodes.ERR_NOERROR
        Me.audioDjStudio1.Location = New System.Drawing.Point(197, 31)
        Me.audioDjStudio1.Name = "audioDjStudio1"
        Me.audioDjStudio1.Size = New System.Drawing.Size(48, 48)
        Me.audioDjStudio1.TabIndex = 11
        '
        'xBarLoop
        '
        Me.xBarLoop.Location = New System.Drawing.Point(418, 124)
        Me.xBarLoop.Name = "xBarLoop"
        Me.xBarLoop.Size = New System.Drawing.Size(306, 10)
        Me.xBarLoop.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.xBarLoop.TabIndex = 37
        Me.xBarLoop.Visible = False
        '
        'TmrTimer1
        '
        Me.TmrTimer1.Enabled = True
        Me.TmrTimer1.Interval = 200
        '
        'FrmCopy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(479, 153)
        Me.ControlBox = False
        Me.Controls.Add(Me.xBarLoop)
        Me.Controls.Add(Me.audioDjStudio1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.audioSoundRecorder1)
        Me.Controls.Add(Me.audioSoundEditor1)
        Me.Controls.Add(Me.XPBar0)
        Me.Controls.Add(Me.lstErrors)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.XPBar1)
        Me.Controls.Add(Me.lblCurrentFile)
        Me.Controls.Add(Me.lblCopying)
        Me.Font = New System.Drawing.Font(StringTable.StringLookup.GetString(706), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringTable.StringLookup.GetString(886)), System.Drawing.Icon)
        Me.Name = "FrmCopy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = StringTable.StringLookup.GetString(4720)
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VisualStyler, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents VisualStyler As SkinSoft.VisualStyler.VisualStyler
    Friend WithEvents TmrStart As System.Windows.Forms.Timer
    Friend WithEvents TmrTimer1 As System.Windows.Forms.Timer
    Friend WithEvents audioSoundRecorder1 As AudioSoundRecorder.AudioSoundRecorder
    Friend WithEvents Picture1 As System.Windows.Forms.PictureBox
    Friend WithEvents xBarLoop As System.Windows.Forms.ProgressBar
    Friend WithEvents audioDjStudio1 As AudioDjStudio.AudioDjStudio
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lstErrors As System.Windows.Forms.ListBox
    Friend WithEvents lblCopying As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents audioSoundEditor1 As AudioSoundEditor.AudioSoundEditor
    Friend WithEvents XPBar0 As System.Windows.Forms.ProgressBar
    Friend WithEvents XPBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblCurrentFile As System.Windows.Forms.Label
End Class

' Routes progress and status events from the audio recorder component to the form's progress bars
' and state fields. Percentage events copy their value into XPBar0, and ReportByteProgress derives
' a percentage from byte counts. A repeating handler cycles xBarLoop through 0 to 100. Shared
' fields record whether a cover picture was already loaded, whether a CDDB lookup failed and
' whether recording stopped.
Imports System
Imports System.IO
Imports System.Diagnostics
Imports System.Security.Permissions



Partial Public Class FrmCopy
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any height above 181 collapses the form to 181; anything else, including exactly 181,
    ''' expands it to 384, so successive clicks alternate.
    ''' </summary>
    Private Sub OnCoverLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        If Me.Height > 181 Then
            Me.Height = 181
        Else
            Me.Height = 384
        End If

    End Sub

#Region "Update ProgressBar"

    Private Sub ReportByteProgress(ByVal nTotalBytes As Long, ByVal nBytesDone As Long)
        ' The / operator divides as Double, so 512 of 2048 bytes gives 25. A zero total gives NaN
        ' or infinity, which CInt rejects with an OverflowException.
        XPBar0.Value = CInt(nBytesDone / nTotalBytes * 100)
        ' Pumping messages lets the bar repaint while the caller keeps the UI thread busy.
        Application.DoEvents()
    End Sub

#End Region

    ' event handler for getting cover picture file of CD track
    Private Sub OnCoverPictureAvailable(ByVal sender As System.Object, ByVal e As AudioSoundRecorder.CdCoverPictureFileAvailableExEventArgs)
100:
        ' Covers of any other size are ignored.
        Dim bMediumOrLarge As Boolean = e.nSize = AudioSoundRecorder.enumCdCoverSizes.CD_COVER_SIZE_MEDIUM Or e.nSize = AudioSoundRecorder.enumCdCoverSizes.CD_COVER_SIZE_LARGE

        If Not bMediumOrLarge Then
            Return
        End If

        ' Only the first accepted cover is handled; later events return here while the flag stays
        ' set.
        If _coverFetched Then
            Return
        End If

        Try

            _coverPicturePath = audioSoundRecorder1.GetCdCoverPictureFile(e.nCdDriveIndex, e.nSize)
            ' The flag is set before loading, so if Load throws, the catch clears the path but the
            ' flag stays set and no later event retries.
            _coverFetched = True
            Debug.Print(StringTable.StringLookup.GetString(25222) & _coverPicturePath)
            Picture1.Image = Nothing
            Picture1.Load(audioSoundRecorder1.GetCdCoverPictureFile(e.nCdDriveIndex, e.nSize))
            Debug.Print(StringTable.StringLookup.GetString(25284))
        Catch ex As Exception
            _coverPicturePath = ""
        End Try

    End Sub


    Private Sub OnCddbInfoReceived(ByVal sender As Object, ByVal e As AudioSoundRecorder.CddbInfoEventArgs)

        ' Success never clears the flag, so one failure stays recorded.
        If Not e.bSuccess Then
            _cddbLookupFailed = True
        End If

    End Sub


    Private Sub WaitForBarToFill(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' 99 becomes 100 and 100 wraps to 0, giving 101 steps per cycle.
        If xBarLoop.Value < 100 Then
            xBarLoop.Value = xBarLoop.Value + 1
        Else
            xBarLoop.Value = 0
        End If

        ' This will force the application bar object to update.
        Application.DoEvents()

    End Sub

    Private Sub OnGenericFormEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub OnIdleFormEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub OnRippingAutomationProgress(ByVal sender As Object, ByVal e As AudioSoundRecorder.CdRippingAutomationTotalPercEventArgs) Handles audioSoundRecorder1.CdRippingAutomationTotalPerc
        XPBar0.Value = e.nPercentage
    End Sub

    Private Sub OnRippingProgress(ByVal sender As Object, ByVal e As AudioSoundRecorder.CdRippingPercEventArgs)
        XPBar0.Value = e.nCdRippingPercentage
    End Sub


    Private Sub OnExtractFromVideoProgress(ByVal Sender As System.Object, ByVal e As AudioSoundRecorder.AudioExtractFromVideoPercEventArgs) Handles audioSoundRecorder1.AudioExtractFromVideoPerc

        XPBar0.Value = e.nPercentage

    End Sub

    Private Sub OnRecordingReset(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Cleared here and set when recording stops, so it tracks whether a stop followed the last
        ' reset.
        _hasError = False
    End Sub

    Private Sub OnRecordingStopped(ByVal Sender As System.Object, ByVal e As AudioSoundRecorder.RecordingStoppedEventArgs) Handles audioSoundRecorder1.RecordingStopped
        _hasError = True
    End Sub
    Private Sub OnRecordingProgress(ByVal sender As System.Object, ByVal e As AudioSoundRecorder.RecordingPercEventArgs)
        ' Zero or negative percentages leave the bar at its last value.
        If Not e.nPercentage > 0 Then Exit Sub
        XPBar0.Value = e.nPercentage
    End Sub

    Private Sub OnSoundExportProgress(ByVal sender As System.Object, ByVal e As AudioSoundRecorder.SoundExportPercEventArgs) Handles audioSoundRecorder1.SoundExportPerc
        XPBar0.Value = e.nPercentage
    End Sub

    Private Sub OnWaveAnalysisProgress(ByVal sender As System.Object, ByVal e As AudioSoundRecorder.WaveAnalysisPercEventArgs) Handles audioSoundRecorder1.WaveAnalysisPerc
        XPBar0.Value = e.nPercentage
    End Sub

End Class

' Shows the right audio option controls for the format picked in cboAudioFormat, and fills the
' encode-mode list for formats that use it. The choice is made by comparing the combo's visible
' text with strings fetched from StringTable.StringLookup by numeric key, so the format entries
' must read exactly as those lookups return them. One format key hides every option, four keys
' show only the quality combo, and all others show the encode-mode combo with a list chosen per
' format.
Partial Public Class frmStart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The sender and e arguments are never read, so the method gives the same result whether an
    ''' event raises it or code calls it directly; only the current cboAudioFormat.Text matters.
    ''' </summary>
    Private Sub RefreshAudioControls(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Key 19322 hides both combos and both labels. This branch skips the Clear below, so
        ' cboEncodeMode keeps whatever items and text the last call left, though they are hidden.
        If cboAudioFormat.Text = StringTable.StringLookup.GetString(19322) Then
            lblAudioQuality.Visible = False
            lblAudioEncodeMode.Visible = False
            cboEncodeMode.Visible = False
            cboQuality.Visible = False
        Else
            ' Clearing first keeps items from piling up when the format changes more than once.
            ' For formats that add nothing below, the list stays empty.
            cboEncodeMode.Items.Clear()

            ' These four keys are the formats that show the quality combo; the matching Case
            ' blocks below set the same visibility again. Any other text, including one no Case
            ' matches, takes the Else branch.
            If cboAudioFormat.Text = StringTable.StringLookup.GetString(19546) Or cboAudioFormat.Text = StringTable.StringLookup.GetString(19676) Or cboAudioFormat.Text = StringTable.StringLookup.GetString(19724) Or cboAudioFormat.Text = StringTable.StringLookup.GetString(19816) Then
                cboQuality.Visible = True
                lblAudioQuality.Visible = True
                cboEncodeMode.Visible = False
                lblAudioEncodeMode.Visible = False
            Else
                ' Here the encode-mode combo is shown even when the Select below has no Case for
                ' the text, which leaves it visible but empty.
                cboQuality.Visible = False
                lblAudioQuality.Visible = False
                cboEncodeMode.Visible = True
                lblAudioEncodeMode.Visible = True
            End If

            ' Every Case value is looked up again on each call, and the first Case whose string
            ' equals the text wins. The encode-mode cases add a subset of the four mode strings
            ' (keys 19432, 19448, 19466 and 19484), always in that order.
            Select Case cboAudioFormat.Text
                Case StringTable.StringLookup.GetString(19384)
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19432))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19448))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19466))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19484))
                    ' Every list built here includes key 19448, so the default text set after
                    ' filling always matches one of the list's items.
                    cboEncodeMode.Text = StringTable.StringLookup.GetString(19448)

                ' Quality-only format: nothing is added, so cboEncodeMode stays empty as well as
                ' hidden.
                Case StringTable.StringLookup.GetString(19546)
                    cboQuality.Visible = True
                    lblAudioQuality.Visible = True
                    cboEncodeMode.Visible = False
                    lblAudioEncodeMode.Visible = False

                Case StringTable.StringLookup.GetString(19676)
                    cboQuality.Visible = True
                    lblAudioQuality.Visible = True
                    cboEncodeMode.Visible = False
                    lblAudioEncodeMode.Visible = False

                Case StringTable.StringLookup.GetString(19724)
                    cboQuality.Visible = True
                    lblAudioQuality.Visible = True
                    cboEncodeMode.Visible = False
                    lblAudioEncodeMode.Visible = False

                Case StringTable.StringLookup.GetString(19816)
                    cboQuality.Visible = True
                    lblAudioQuality.Visible = True
                    cboEncodeMode.Visible = False
                    lblAudioEncodeMode.Visible = False

                Case StringTable.StringLookup.GetString(19908)
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19432))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19448))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19466))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19484))
                    cboEncodeMode.Text = StringTable.StringLookup.GetString(19448)

                Case StringTable.StringLookup.GetString(20026)
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19432))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19448))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19466))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19484))
                    cboEncodeMode.Text = StringTable.StringLookup.GetString(19448)

                Case StringTable.StringLookup.GetString(20128)
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19432))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19448))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19466))
                    ' Three modes for key 20128: 19484 is left out.
                    cboEncodeMode.Text = StringTable.StringLookup.GetString(19448)

                Case StringTable.StringLookup.GetString(20240)
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19432))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19448))
                    ' Only the first two modes for key 20240, with 19448 still the default.
                    cboEncodeMode.Text = StringTable.StringLookup.GetString(19448)

                Case StringTable.StringLookup.GetString(20376)
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19432))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19448))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19466))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19484))
                    cboEncodeMode.Text = StringTable.StringLookup.GetString(19448)

                ' Key 20490 leaves out 19432, so the default 19448 becomes the first item rather
                ' than the second.
                Case StringTable.StringLookup.GetString(20490)
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19448))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19466))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19484))
                    cboEncodeMode.Text = StringTable.StringLookup.GetString(19448)

                Case StringTable.StringLookup.GetString(20626)
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19432))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19448))
                    cboEncodeMode.Text = StringTable.StringLookup.GetString(19448)

                ' Key 47608 is far from the other format keys but gets the same full four-mode
                ' list and default.
                Case StringTable.StringLookup.GetString(47608)
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19432))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19448))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19466))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19484))
                    cboEncodeMode.Text = StringTable.StringLookup.GetString(19448)

                ' Key 20736 skips 19466 but keeps 19484, the only list here with a gap in the
                ' middle.
                Case StringTable.StringLookup.GetString(20736)
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19432))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19448))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19484))
                    cboEncodeMode.Text = StringTable.StringLookup.GetString(19448)

                Case StringTable.StringLookup.GetString(20850)
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19432))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19448))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19466))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19484))
                    cboEncodeMode.Text = StringTable.StringLookup.GetString(19448)

                Case StringTable.StringLookup.GetString(20928)
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19432))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19448))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19466))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19484))
                    cboEncodeMode.Text = StringTable.StringLookup.GetString(19448)

                ' Key 21020 matches the 20128 case: three modes, no 19484.
                Case StringTable.StringLookup.GetString(21020)
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19432))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19448))
                    cboEncodeMode.Items.Add(StringTable.StringLookup.GetString(19466))
                    cboEncodeMode.Text = StringTable.StringLookup.GetString(19448)

            End Select
        End If
    End Sub

End Class

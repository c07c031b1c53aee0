' Copies the songs in PodSyncHelper.CopyList from PodSyncHelper.CurrentDevice to a folder chosen
' on frmStart, either byte for byte or re-encoded through audioSoundRecorder1. The encoder is set
' up once before the loop. A song then passes through path building, folder creation, the
' existing-file decision, copy or encode, TagLib tagging with cover art, temp cleanup and progress
' updates. Form fields such as _existingFileAnswer, _skippedFiles, _hasError and _coverPicturePath
' carry state across these steps and from song to song. When frmStart.chkCreateXML is checked, a
' PlayCountLogger gathers track ids and writes its closing sections after the loop.
Imports PodLib
Imports PodLib.Parsers.iTunesDB
Imports System.IO
Imports PodTools
Imports PlaybackSync
Imports StringTable

Partial Public Class FrmCopy
    Inherits Form

    ''' <summary>
    ''' Runs the whole copy inside one call and keeps the window responsive with
    ''' Application.DoEvents between steps. It turns TmrStart off first, resets the run state, reads
    ''' the encoder and folder settings from frmStart once, then loops over CopyList. Some controls
    ''' are read again for every song: txtOutPutFormat, optUnattended, unOpt1, unOpt2 and
    ''' cboAudioFormat. Changing them mid-run therefore affects the remaining songs, while the
    ''' encoder keeps the format it was given before the loop. Most per-song failures are caught
    ''' inside the loop, where they are ignored, logged in DebugMode, or added to lstErrors.
    ''' </summary>
    Private Sub CopySelectedTracks(ByVal sender As Object, ByVal e As EventArgs)
10:         TmrStart.Enabled = False
        ' Most debug writes in this method are guarded by PodSyncHelper.DebugMode and go through
        ' DebugLogger.LogUnhandledException with a text fetched from StringLookup.GetString by
        ' number. With DebugMode off, those texts are neither fetched nor written. Entry 18946 is
        ' written before and after 19068 here, and again around 24912 at the end, so a run's
        ' entries sit between two matching banners. The writes for a failed folder creation, a
        ' missing encoder and the outer Catch are not guarded and happen whatever DebugMode holds.
        If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(18946))
        ' Before the loop the method fixes values that stay the same for every song. outputFolder
        ' is the trimmed browse path with the entry 462 text appended when it does not already end
        ' with it, so relative names can be joined straight onto it. DefaultOutputPath instead
        ' loses one trailing copy of that text. timeSeed is read once, so every song that needs a
        ' fallback title in this run gets the same formatted suffix. When no device playlist
        ' matches cboPlaylists, playlist becomes the entry 21354 text, which is the name later
        ' passed to WriteTrackList.
        If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(19068))
        ' Run state is reset before anything is checked: _errorMessages is cleared,
        ' _existingFileAnswer and _skippedFiles go to 0, rememberChoice starts False, TmrTimer1 is
        ' enabled and _copyStarted is set True. If the browse path is blank, LangStrings(63) is
        ' shown and the method returns at once. In that case TmrTimer1 is left running,
        ' _copyStarted stays True, and IsCopying is never set. Otherwise FailsafeMode on the
        ' device file system follows mnuCopyModeFull.Checked, so it is fixed True or False for the
        ' whole run before IsCopying goes True.
        If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(18946))
20:         If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(19178))
30:         Dim trackIndex As Long
40:         Dim pathLength As Long
50:         Dim separatorPos As Long
60:         Dim charIndex As Long
70:         Dim artistName, albumName, titleName, genreName, trackName, yearName As String
80:         Dim fileLength As Long
90:         Dim composers() As String, genres() As String
100:        Dim picture As TagLib.Picture
110:        Dim rememberChoice As Boolean = False
140:        _errorMessages.Clear()
150:        Dim devicePathTail As String = ""
160:        Dim destPath As String = ""
170:        TmrTimer1.Enabled = True
180:        _copyStarted = True
190:        _existingFileAnswer = 0
200:        _skippedFiles = 0
210:        If Trim(frmStart.txtBrowsePath.Text) = "" Then
220:            MsgBox(PodSyncHelper.LangStrings(63), MsgBoxStyle.OkOnly)
230:            Exit Sub
        End If
250:        If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(19212))
260:        If frmStart.mnuCopyModeFull.Checked Then
270:            DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.FailsafeMode = True
280:        Else
290:            DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.FailsafeMode = False
300:        End If
310:        Try
320:            PodSyncHelper.IsCopying = True
330:            Dim audioFmt As String = ""
350:            Dim encExtension As String = ""
360:            If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(19264))
380:            With frmStart
390:                audioFmt = .cboEncodeMode.Text
400:                Select Case .cboAudioFormat.Text
                    ' cboAudioFormat.Text is matched against looked-up names. This first case
                    ' leaves encExtension empty and the recorder untouched; the copy step later
                    ' compares UCase(Trim(cboAudioFormat.Text)) with the same entry to choose a
                    ' plain device copy. Every other case sets encExtension and ForRecording.
                    ' Lossless formats take the sample width from cboEncodeMode through entries
                    ' 19432, 19448, 19466 and 19484. MP3, WMA, OGG and AAC read cboQuality through
                    ' 19594, 19606 and 19622: MP3 presets insane, extreme or standard, WMA quality
                    ' 100, 60 or 30, OGG 10, 6 or 4, AAC 500, 300 or 200 in MP4. Unmatched text
                    ' changes nothing.
                    Case StringLookup.GetString(19322)
420:                        encExtension = ""
430:                        If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(19338))
440:                    Case StringLookup.GetString(19384)
450:                        encExtension = StringLookup.GetString(19420)
460:                        audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_WAV
470:                        If audioFmt = StringLookup.GetString(19432) Then
480:                            audioSoundRecorder1.EncodeFormats.WAV.EncodeMode = AudioSoundRecorder.enumWavEncodeModes.WAV_ENCODE_PCM_U8
490:                        ElseIf audioFmt = StringLookup.GetString(19448) Then
500:                            audioSoundRecorder1.EncodeFormats.WAV.EncodeMode = AudioSoundRecorder.enumWavEncodeModes.WAV_ENCODE_PCM_S16
510:                        ElseIf audioFmt = StringLookup.GetString(19466) Then
520:                            audioSoundRecorder1.EncodeFormats.WAV.EncodeMode = AudioSoundRecorder.enumWavEncodeModes.WAV_ENCODE_PCM_S24
530:                        ElseIf audioFmt = StringLookup.GetString(19484) Then
540:                            audioSoundRecorder1.EncodeFormats.WAV.EncodeMode = AudioSoundRecorder.enumWavEncodeModes.WAV_ENCODE_PCM_S32
550:                        End If
560:                        If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(19502))
570:                    Case StringLookup.GetString(19546)
580:                        encExtension = StringLookup.GetString(19582)
590:                        audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_MP3
600:                        audioSoundRecorder1.EncodeFormats.MP3.EncodeMode = AudioSoundRecorder.enumMp3EncodeModes.MP3_ENCODE_PRESETS
610:                        If frmStart.cboQuality.Text = StringLookup.GetString(19594) Then
620:                            audioSoundRecorder1.EncodeFormats.MP3.Preset = AudioSoundRecorder.enumMp3EncodePresets.MP3_PRESET_INSANE
630:                        ElseIf frmStart.cboQuality.Text = StringLookup.GetString(19606) Then
640:                            audioSoundRecorder1.EncodeFormats.MP3.Preset = AudioSoundRecorder.enumMp3EncodePresets.MP3_PRESET_EXTREME
650:                        ElseIf frmStart.cboQuality.Text = StringLookup.GetString(19622) Then
660:                            audioSoundRecorder1.EncodeFormats.MP3.Preset = AudioSoundRecorder.enumMp3EncodePresets.MP3_PRESET_STANDARD
670:                        End If
680:                        If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(19632))
690:                    Case StringLookup.GetString(19676)
700:                        encExtension = StringLookup.GetString(19712)
710:                        audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_WMA
720:                        audioSoundRecorder1.EncodeFormats.WMA.EncodeMode = AudioSoundRecorder.enumWmaEncodeModes.WMA_ENCODE_VBR_QUALITY
730:                        If frmStart.cboQuality.Text = StringLookup.GetString(19594) Then
740:                            audioSoundRecorder1.EncodeFormats.WMA.Quality = 100
750:                        ElseIf frmStart.cboQuality.Text = StringLookup.GetString(19606) Then
760:                            audioSoundRecorder1.EncodeFormats.WMA.Quality = 60
770:                        ElseIf frmStart.cboQuality.Text = StringLookup.GetString(19622) Then
780:                            audioSoundRecorder1.EncodeFormats.WMA.Quality = 30
790:                        End If
800:                    Case StringLookup.GetString(19724)
810:                        encExtension = StringLookup.GetString(19760)
820:                        audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_OGG
830:                        audioSoundRecorder1.EncodeFormats.OGG.EncodeMode = AudioSoundRecorder.enumOggEncodeModes.OGG_ENCODE_QUALITY
840:                        If frmStart.cboQuality.Text = StringLookup.GetString(19594) Then
850:                            audioSoundRecorder1.EncodeFormats.OGG.Quality = 10
860:                        ElseIf frmStart.cboQuality.Text = StringLookup.GetString(19606) Then
870:                            audioSoundRecorder1.EncodeFormats.OGG.Quality = 6
880:                        ElseIf frmStart.cboQuality.Text = StringLookup.GetString(19622) Then
890:                            audioSoundRecorder1.EncodeFormats.OGG.Quality = 4
900:                        End If
910:                        If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(19772))
920:                    Case StringLookup.GetString(19816)
930:                        encExtension = StringLookup.GetString(19852)
940:                        audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_AAC
950:                        audioSoundRecorder1.EncodeFormats.AAC.EncodeMode = AudioSoundRecorder.enumAacEncodeModes.AAC_ENCODE_VBR_QUALITY
960:                        audioSoundRecorder1.EncodeFormats.AAC.WrapInMP4 = True
970:                        If frmStart.cboQuality.Text = StringLookup.GetString(19594) Then
980:                            audioSoundRecorder1.EncodeFormats.AAC.Quality = 500
990:                        ElseIf frmStart.cboQuality.Text = StringLookup.GetString(19606) Then
1000:                           audioSoundRecorder1.EncodeFormats.AAC.Quality = 300
1010:                       ElseIf frmStart.cboQuality.Text = StringLookup.GetString(19622) Then
1020:                           audioSoundRecorder1.EncodeFormats.AAC.Quality = 200
1030:                       End If
1040:                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(19864))
1050:                   Case StringLookup.GetString(19908)
1060:                       encExtension = StringLookup.GetString(19968)
1070:                       audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_AIFF
1080:                       If audioFmt = StringLookup.GetString(19432) Then
1090:                           audioSoundRecorder1.EncodeFormats.AIFF.EncodeMode = AudioSoundRecorder.enumAIFFEncodeModes.AIFF_ENCODE_PCM_S8
1100:                       ElseIf audioFmt = StringLookup.GetString(19448) Then
1110:                           audioSoundRecorder1.EncodeFormats.AIFF.EncodeMode = AudioSoundRecorder.enumAIFFEncodeModes.AIFF_ENCODE_PCM_S16
1120:                       ElseIf audioFmt = StringLookup.GetString(19466) Then
1130:                           audioSoundRecorder1.EncodeFormats.AIFF.EncodeMode = AudioSoundRecorder.enumAIFFEncodeModes.AIFF_ENCODE_PCM_S24
1140:                       ElseIf audioFmt = StringLookup.GetString(19484) Then
1150:                           audioSoundRecorder1.EncodeFormats.AIFF.EncodeMode = AudioSoundRecorder.enumAIFFEncodeModes.AIFF_ENCODE_PCM_S32
1160:                       End If
1170:                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(19980))
1180:                   Case StringLookup.GetString(20026)
1190:                       encExtension = StringLookup.GetString(20076)
1200:                       audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_AU
1210:                       If audioFmt = StringLookup.GetString(19432) Then
1220:                           audioSoundRecorder1.EncodeFormats.AU.EncodeMode = AudioSoundRecorder.enumAUEncodeModes.AU_ENCODE_PCM_S8
1230:                       ElseIf audioFmt = StringLookup.GetString(19448) Then
1240:                           audioSoundRecorder1.EncodeFormats.AU.EncodeMode = AudioSoundRecorder.enumAUEncodeModes.AU_ENCODE_PCM_S16
1250:                       ElseIf audioFmt = StringLookup.GetString(19466) Then
1260:                           audioSoundRecorder1.EncodeFormats.AU.EncodeMode = AudioSoundRecorder.enumAUEncodeModes.AU_ENCODE_PCM_S24
1270:                       ElseIf audioFmt = StringLookup.GetString(19484) Then
1280:                           audioSoundRecorder1.EncodeFormats.AU.EncodeMode = AudioSoundRecorder.enumAUEncodeModes.AU_ENCODE_PCM_S32
1290:                       End If
1300:                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(20086))
1310:                   Case StringLookup.GetString(20128)
1320:                       encExtension = StringLookup.GetString(20184)
1330:                       audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_PAF
1340:                       If audioFmt = StringLookup.GetString(19432) Then
1350:                           audioSoundRecorder1.EncodeFormats.PAF.EncodeMode = AudioSoundRecorder.enumPAFEncodeModes.PAF_ENCODE_PCM_S8
1360:                       ElseIf audioFmt = StringLookup.GetString(19448) Then
1370:                           audioSoundRecorder1.EncodeFormats.PAF.EncodeMode = AudioSoundRecorder.enumPAFEncodeModes.PAF_ENCODE_PCM_S16
1380:                       ElseIf audioFmt = StringLookup.GetString(19466) Then
1390:                           audioSoundRecorder1.EncodeFormats.PAF.EncodeMode = AudioSoundRecorder.enumPAFEncodeModes.PAF_ENCODE_PCM_S24
1400:                       ElseIf audioFmt = StringLookup.GetString(19484) Then
1410:                       End If
1420:                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(20196))
1430:                   Case StringLookup.GetString(20240)
1440:                       encExtension = StringLookup.GetString(20320)
1450:                       audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_SVX
1460:                       If audioFmt = StringLookup.GetString(19432) Then
1470:                           audioSoundRecorder1.EncodeFormats.SVX.EncodeMode = AudioSoundRecorder.enumSVXEncodeModes.SVX_ENCODE_PCM_S8
1480:                       ElseIf audioFmt = StringLookup.GetString(19448) Then
1490:                           audioSoundRecorder1.EncodeFormats.SVX.EncodeMode = AudioSoundRecorder.enumSVXEncodeModes.SVX_ENCODE_PCM_S16
1500:                       ElseIf audioFmt = StringLookup.GetString(19466) Then
1510:                       ElseIf audioFmt = StringLookup.GetString(19484) Then
1520:                       End If
1530:                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(20332))
1540:                   Case StringLookup.GetString(20376)
1550:                       encExtension = StringLookup.GetString(20430)
1560:                       audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_NIST
1570:                       If audioFmt = StringLookup.GetString(19432) Then
1580:                           audioSoundRecorder1.EncodeFormats.NIST.EncodeMode = AudioSoundRecorder.enumNISTEncodeModes.NIST_ENCODE_PCM_S8
1590:                       ElseIf audioFmt = StringLookup.GetString(19448) Then
1600:                           audioSoundRecorder1.EncodeFormats.NIST.EncodeMode = AudioSoundRecorder.enumNISTEncodeModes.NIST_ENCODE_PCM_S16
1610:                       ElseIf audioFmt = StringLookup.GetString(19466) Then
1620:                           audioSoundRecorder1.EncodeFormats.NIST.EncodeMode = AudioSoundRecorder.enumNISTEncodeModes.NIST_ENCODE_PCM_S24
1630:                       ElseIf audioFmt = StringLookup.GetString(19484) Then
1640:                           audioSoundRecorder1.EncodeFormats.NIST.EncodeMode = AudioSoundRecorder.enumNISTEncodeModes.NIST_ENCODE_PCM_S32
1650:                       End If
1660:                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(20444))
1670:                   Case StringLookup.GetString(20490)
1680:                       encExtension = StringLookup.GetString(20562)
1690:                       audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_IRCAM
1700:                       If audioFmt = StringLookup.GetString(19432) Then
1710:                       ElseIf audioFmt = StringLookup.GetString(19448) Then
1720:                           audioSoundRecorder1.EncodeFormats.IRCAM.EncodeMode = AudioSoundRecorder.enumIRCAMEncodeModes.IRCAM_ENCODE_PCM_S16
1730:                       ElseIf audioFmt = StringLookup.GetString(19466) Then
1740:                           audioSoundRecorder1.EncodeFormats.IRCAM.EncodeMode = AudioSoundRecorder.enumIRCAMEncodeModes.IRCAM_ENCODE_PCM_S24
1750:                       ElseIf audioFmt = StringLookup.GetString(19484) Then
1760:                           audioSoundRecorder1.EncodeFormats.IRCAM.EncodeMode = AudioSoundRecorder.enumIRCAMEncodeModes.IRCAM_ENCODE_PCM_S32
1770:                       End If
1780:                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(20578))
1790:                   Case StringLookup.GetString(20626)
1800:                       encExtension = StringLookup.GetString(20680)
1810:                       audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_VOC
1820:                       If audioFmt = StringLookup.GetString(19432) Then
1830:                           audioSoundRecorder1.EncodeFormats.VOC.EncodeMode = AudioSoundRecorder.enumVOCEncodeModes.VOC_ENCODE_PCM_U8
1840:                       ElseIf audioFmt = StringLookup.GetString(19448) Then
1850:                           audioSoundRecorder1.EncodeFormats.VOC.EncodeMode = AudioSoundRecorder.enumVOCEncodeModes.VOC_ENCODE_PCM_S16
1860:                       ElseIf audioFmt = StringLookup.GetString(19466) Then
1870:                       ElseIf audioFmt = StringLookup.GetString(19484) Then
1880:                       End If
1890:                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(20692))
1900:                   Case StringLookup.GetString(20736)
1910:                       encExtension = StringLookup.GetString(20794)
1920:                       audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_PVF
1930:                       If audioFmt = StringLookup.GetString(19432) Then
1940:                           audioSoundRecorder1.EncodeFormats.PVF.EncodeMode = AudioSoundRecorder.enumPVFEncodeModes.PVF_ENCODE_PCM_S8
1950:                       ElseIf audioFmt = StringLookup.GetString(19448) Then
1960:                           audioSoundRecorder1.EncodeFormats.PVF.EncodeMode = AudioSoundRecorder.enumPVFEncodeModes.PVF_ENCODE_PCM_S16
1970:                       ElseIf audioFmt = StringLookup.GetString(19466) Then
1980:                       ElseIf audioFmt = StringLookup.GetString(19484) Then
1990:                           audioSoundRecorder1.EncodeFormats.PVF.EncodeMode = AudioSoundRecorder.enumPVFEncodeModes.PVF_ENCODE_PCM_S32
2000:                       End If
2010:                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(20806))
2020:                   Case StringLookup.GetString(20850)
2030:                       encExtension = StringLookup.GetString(20916)
2040:                       audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_CAF
2050:                       If audioFmt = StringLookup.GetString(19432) Then
2060:                           audioSoundRecorder1.EncodeFormats.CAF.EncodeMode = AudioSoundRecorder.enumCAFEncodeModes.CAF_ENCODE_PCM_S8
2070:                       ElseIf audioFmt = StringLookup.GetString(19448) Then
2080:                           audioSoundRecorder1.EncodeFormats.CAF.EncodeMode = AudioSoundRecorder.enumCAFEncodeModes.CAF_ENCODE_PCM_S16
2090:                       ElseIf audioFmt = StringLookup.GetString(19466) Then
2100:                           audioSoundRecorder1.EncodeFormats.CAF.EncodeMode = AudioSoundRecorder.enumCAFEncodeModes.CAF_ENCODE_PCM_S24
2110:                       ElseIf audioFmt = StringLookup.GetString(19484) Then
2120:                           audioSoundRecorder1.EncodeFormats.CAF.EncodeMode = AudioSoundRecorder.enumCAFEncodeModes.CAF_ENCODE_PCM_S32
2130:                       End If
2140:                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(20806))
2150:                   Case StringLookup.GetString(20928)
2160:                       encExtension = StringLookup.GetString(20964)
2170:                       audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_RAW
2180:                       If audioFmt = StringLookup.GetString(19432) Then
2190:                           audioSoundRecorder1.EncodeFormats.RAW.EncodeMode = AudioSoundRecorder.enumRAWEncodeModes.RAW_ENCODE_PCM_S8
2200:                       ElseIf audioFmt = StringLookup.GetString(19448) Then
2210:                           audioSoundRecorder1.EncodeFormats.RAW.EncodeMode = AudioSoundRecorder.enumRAWEncodeModes.RAW_ENCODE_PCM_S16
2220:                       ElseIf audioFmt = StringLookup.GetString(19466) Then
2230:                           audioSoundRecorder1.EncodeFormats.RAW.EncodeMode = AudioSoundRecorder.enumRAWEncodeModes.RAW_ENCODE_PCM_S24
2240:                       ElseIf audioFmt = StringLookup.GetString(19484) Then
2250:                           audioSoundRecorder1.EncodeFormats.RAW.EncodeMode = AudioSoundRecorder.enumRAWEncodeModes.RAW_ENCODE_PCM_S32
2260:                       End If
2270:                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(20976))
2280:                   Case StringLookup.GetString(21020)
2290:                       encExtension = StringLookup.GetString(21060)
2300:                       audioSoundRecorder1.EncodeFormats.ForRecording = AudioSoundRecorder.enumEncodingFormats.ENCODING_FORMAT_FLAC
2310:                       If audioFmt = StringLookup.GetString(19432) Then
2320:                           audioSoundRecorder1.EncodeFormats.FLAC.EncodeMode = AudioSoundRecorder.enumFLACEncodeModes.FLAC_ENCODE_PCM_S8
2330:                       ElseIf audioFmt = StringLookup.GetString(19448) Then
2340:                           audioSoundRecorder1.EncodeFormats.FLAC.EncodeMode = AudioSoundRecorder.enumFLACEncodeModes.FLAC_ENCODE_PCM_S16
2350:                       ElseIf audioFmt = StringLookup.GetString(19466) Then
2360:                           audioSoundRecorder1.EncodeFormats.FLAC.EncodeMode = AudioSoundRecorder.enumFLACEncodeModes.FLAC_ENCODE_PCM_S24
2370:                       ElseIf audioFmt = StringLookup.GetString(19484) Then
2380:                       End If
2390:                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(21074))
2400:               End Select
2410:           End With
2420:           If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(21120) & audioFmt)
2430:           Dim outputFolder As String = ""
2440:           outputFolder = Trim(frmStart.txtBrowsePath.Text)
2450:           If Strings.Right(outputFolder, 1) <> StringLookup.GetString(462) Then outputFolder = outputFolder & StringLookup.GetString(462)
2460:           If Strings.Right(PodSyncHelper.DefaultOutputPath, 1) = StringLookup.GetString(462) Then PodSyncHelper.DefaultOutputPath = Strings.Left(PodSyncHelper.DefaultOutputPath, Len(PodSyncHelper.DefaultOutputPath) - 1)
2470:           PodSyncHelper.FilterFileName(outputFolder, True)
2480:           If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(21150))
2490:           Dim startTime As Object = PodSyncHelper.GetTimeString()
2500:           WriteToConsole(StringLookup.GetString(21176))
2510:           WriteToConsole(StringLookup.GetString(21238))
2520:           If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(21300))
2540:           Dim createXml As Boolean = frmStart.chkCreateXML.Checked
2550:           Dim PlList As PlayCountLogger = Nothing
2560:           If createXml Then
2570:               PlList = New PlayCountLogger(outputFolder)
2580:               PlList.EndSession()
2590:           End If
2600:           Dim trackIds As New List(Of Long)()
2610:           Dim deleteExisting As Boolean = False
2620:           Dim doCopy As Boolean = False
2640:           Dim copied As Boolean = False
2650:           Dim timeSeed As Long = GetSecondOfTime(GetCurrentTime())
2660:           Dim playlist As String = Trim(frmStart.cboPlaylists.Text)
2670:           Dim podPlaylist As Playlist = DirectCast(PodSyncHelper.CurrentDevice, IPod).Playlists.GetPlaylistByName(playlist)
2680:           If podPlaylist IsNot Nothing Then
2690:           Else
2700:               playlist = StringLookup.GetString(21354)
2710:           End If
2720:           If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(21376))
2730:           For Each song As Track In PodSyncHelper.CopyList
                ' Each pass handles one song: show it in the list, work out destPath, create its
                ' folder, decide whether an existing file is overwritten or skipped, copy or
                ' encode, tag, clean temp files and update progress. Selecting the song's row in
                ' frmStart.olvSongs is display only, so any exception from DeselectAll,
                ' EnsureModelVisible or SelectObject is swallowed and the song is still processed.
                ' trackIndex starts at the Long default of 0 and is raised before use, so counting
                ' starts at 1. For the 3rd of 12 songs, XPBar1 becomes CInt(3 / 12 * 100) = 25.
                Try
2732:                   frmStart.olvSongs.DeselectAll()
2734:                   frmStart.olvSongs.EnsureModelVisible(song)
2736:                   frmStart.olvSongs.SelectObject(song, True)
                Catch ex As Exception
                End Try
2740:               If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(21430) & song.Title)
2750:               copied = False
                ' destPath, copied and tempFileToDelete start empty for every song, and this
                ' matters at the end of the loop body. A song is added to trackIds only when
                ' createXml is on and File.Exists(destPath) is true. A song with a blank FilePath,
                ' or one whose FilePath lacks the entry 21750 text, therefore keeps destPath empty
                ' and gets no id. A skipped target that already exists still passes that test and
                ' is listed. deleteExisting, doCopy, devicePathTail and the cleaned name fields
                ' are declared before the loop, so they keep the previous song's values until a
                ' branch sets them again.
                destPath = ""
2760:               Dim tempFileToDelete As String = ""
2780:               trackIndex = trackIndex + 1
2790:               separatorPos = 0
2800:               lblCopying.Text = StringLookup.GetString(21480) & trackIndex & StringLookup.GetString(21500) & PodSyncHelper.CopyList.Count
2810:               lblCurrentFile.Text = song.Artist & StringLookup.GetString(21512) & song.Title
2820:               XPBar0.Value = 0
2830:               Application.DoEvents()
2840:               pathLength = Len(song.FilePath)
2850:               If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(21522))
2860:               If Trim(song.FilePath) = "" Then
2870:                   lstErrors.Items.Add(PodSyncHelper.GetTimeString() & StringLookup.GetString(21592))
2880:                   lstErrors.Items.Add(PodSyncHelper.GetTimeString() & StringLookup.GetString(21700) & song.Title & StringLookup.GetString(21726) & song.Artist)
2890:               Else
2910:                   If InStr(song.FilePath, StringLookup.GetString(21750)) = 0 Then
2920:                   Else
2940:                       Do While True
2950:                           separatorPos = InStr(CInt(pathLength), song.FilePath, StringLookup.GetString(21750), CompareMethod.Text)
2960:                           If separatorPos > 0 Then
2970:                               devicePathTail = Mid(song.FilePath, CInt(separatorPos), 10)
2980:                               Exit Do
                            End If
3000:                           pathLength = pathLength - 1
3010:                       Loop
3020:                       If _cancelRequested Then
3030:                           cmdCancel.Enabled = False
3040:                           lstErrors.Items.Add(PodSyncHelper.GetTimeString() & PodSyncHelper.LangStrings(241))
3050:                           WriteToConsole(StringLookup.GetString(21756))
3060:                           GoTo 7810
                        End If
3080:                       Try
3090:                           If song.Artist = "" And song.Album = "" Then
3100:                               destPath = PodSyncHelper.LangStrings(66) & StringLookup.GetString(462) & PodSyncHelper.CleanFileName(song.Title, False, True)
3110:                           Else
3130:                               If InStr(frmStart.txtOutPutFormat.Text, StringLookup.GetString(21826), CompareMethod.Text) = 0 Then
3140:                                   frmStart.txtOutPutFormat.Text = Trim(frmStart.txtOutPutFormat.Text) & StringLookup.GetString(21834)
3150:                               End If
3160:                               If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(21844))
3170:                               Dim titleText As String = song.Title
3180:                               PodSyncHelper.FilterFileName(titleText, False)
3190:                               Try
3200:                                   artistName = PodSyncHelper.CleanFileName(Trim(song.Artist), False, True)
3210:                                   albumName = PodSyncHelper.CleanFileName(Trim(song.Album), False, True)
3220:                                   titleName = PodSyncHelper.CleanFileName(Trim(song.Title), False, True)
3230:                                   genreName = PodSyncHelper.CleanFileName(Trim(song.Genre), False, True)
3240:                                   trackName = PodSyncHelper.CleanFileName(Trim(CStr(song.TrackNumber)), False, True)
3250:                                   yearName = PodSyncHelper.CleanFileName(Trim(CStr(song.Year)), False, True)
3260:                               Catch ex As Exception
3270:                               End Try
3280:                               Try
3290:                                   destPath = Replace(frmStart.txtOutPutFormat.Text, StringLookup.GetString(21898), artistName)
3300:                                   destPath = Replace(destPath, StringLookup.GetString(21906), albumName)
3310:                                   destPath = Replace(destPath, StringLookup.GetString(21826), titleName)
3320:                                   destPath = Replace(destPath, StringLookup.GetString(21914), genreName)
3330:                                   destPath = Replace(destPath, StringLookup.GetString(21922), trackName)
3340:                                   destPath = Replace(destPath, StringLookup.GetString(21930), yearName)
3350:                                   destPath = PodSyncHelper.CleanFileName(destPath, False, False)
3360:                               Catch ex As Exception
3370:                               End Try
                        End If
3470:                           Try
3490:                               destPath = outputFolder & destPath
3500:                               destPath = destPath & devicePathTail
3510:                               destPath = PodSyncHelper.CleanFileName(destPath, True, False)
3520:                           Catch ex As Exception
3530:                           End Try
3540:                           Try
3550:                               artistName = PodSyncHelper.CleanFileName(Trim(song.Artist), False, True)
3560:                               albumName = PodSyncHelper.CleanFileName(Trim(song.Album), False, True)
3570:                               titleName = PodSyncHelper.CleanFileName(Trim(song.Title), False, True)
3580:                           Catch ex As Exception
3590:                               If artistName Is Nothing Then artistName = CStr(PodSyncHelper.LangStrings(66))
3600:                               If albumName Is Nothing Then albumName = CStr(PodSyncHelper.LangStrings(66))
3610:                               If titleName Is Nothing Then titleName = CStr(PodSyncHelper.LangStrings(66) & Format(timeSeed, StringLookup.GetString(21938)))
3620:                           End Try
3630:                       Catch ex As Exception
3640:                           If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(21954))
3650:                       End Try
3660:                       Try
3670:                           If Trim(artistName) = "" Then artistName = CStr(PodSyncHelper.LangStrings(66))
3680:                           If Trim(albumName) = "" Then albumName = CStr(PodSyncHelper.LangStrings(66))
3690:                           If Trim(titleName) = "" Then titleName = CStr(PodSyncHelper.LangStrings(66) & Format(timeSeed, StringLookup.GetString(21938)))
3700:                       Catch ex As Exception
3710:                           If artistName Is Nothing Then artistName = CStr(PodSyncHelper.LangStrings(66))
3720:                           If albumName Is Nothing Then albumName = CStr(PodSyncHelper.LangStrings(66))
3730:                           If titleName Is Nothing Then titleName = CStr(PodSyncHelper.LangStrings(66) & Format(timeSeed, StringLookup.GetString(21938)))
3740:                       End Try
3760:                       For charIndex = Len(destPath) To 1 Step -1
3770:                           If Mid(destPath, CInt(charIndex), 1) = StringLookup.GetString(462) Then
3780:                               Try
3790:                                   CreateFolder(Strings.Left(destPath, CInt(charIndex - 1)))
3800:                                   Exit For
                                Catch ex As Exception
3820:                               End Try
3830:                           End If
3840:                       Next
                        ' destPath reaches this Try as outputFolder, then the filled template,
                        ' then devicePathTail. The tail is the last occurrence in FilePath of the
                        ' entry 21750 text plus up to nine more characters. InStr restarts at
                        ' pathLength and steps back one place until it hits, so in a 40-character
                        ' path whose last occurrence starts at 25, the tail is characters 25 to
                        ' 34. When the template lacks entry 21826, entry 21834 is appended to
                        ' txtOutPutFormat.Text itself, so later songs use the changed template
                        ' too. With no artist and no album, LangStrings(66) and the cleaned title
                        ' replace the template.
                        Try
3850:                           Dim parentDir As DirectoryInfo
3860:                           parentDir = Directory.GetParent(destPath)
3870:                           Dim parentPath As String = parentDir.FullName
3880:                           If Not Directory.Exists(parentPath) Then
3890:                               Try
3900:                                   If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22028) & parentPath)
3910:                                   CreateFolder(parentPath)
3920:                               Catch ex As Exception
3930:                                   DebugLogger.LogUnhandledException(StringLookup.GetString(22062) & ex.Message)
3940:                               End Try
3950:                           End If
3970:                           If encExtension = "" Then
3980:                           Else
3990:                               Dim newName As String = Path.GetFileNameWithoutExtension(destPath)
4000:                               newName = newName & encExtension
4010:                               destPath = parentPath & StringLookup.GetString(462) & newName
4020:                           End If
                        Catch ex As Exception
                            ' Reaching this Catch means GetParent or a later step threw, for
                            ' example when destPath has no parent and parentDir is Nothing.
                            ' destPath then keeps its name and extension, and only a debug line is
                            ' written. Before this Try, the backward loop passes CreateFolder
                            ' everything before the last separator and stops on success; it tries
                            ' an earlier separator only when CreateFolder throws. On success the
                            ' Try replaces the extension when encExtension is set. For parent P
                            ' and name "a.b.c", Path.GetFileNameWithoutExtension gives "a.b", and
                            ' destPath becomes P, the separator, "a.b" and encExtension.
                            If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22070))
                        End Try
4030:                       If Not frmStart.optUnattended.Checked Then
4040:                           If Not rememberChoice Then
4050:                               If File.Exists(destPath) Then
4060:                                   If frmStart.optUnattended.Checked Then
4070:                                       If frmStart.unOpt1.Checked Then _existingFileAnswer = 1
4080:                                       If frmStart.unOpt2.Checked Then _existingFileAnswer = 2
4090:                                   End If
4100:                                   Select Case _existingFileAnswer
                                        ' _existingFileAnswer is the stored answer for
                                        ' existing files: 0 means ask, 1 overwrite, 2
                                        ' skip. It is reset to 0 at the start of every run, so
                                        ' a stored answer lasts for one run only. Case 0 opens
                                        ' FrmCopyError as a modal dialog with the file name
                                        ' prefilled for renaming.
                                        Case 0
4110:                                           Dim errorForm As FrmCopyError
4120:                                           errorForm = New FrmCopyError()
4130:                                           errorForm.StartPosition = FormStartPosition.CenterParent
4140:                                           errorForm.txtRename.Text = Path.GetFileName(destPath)
4150:                                           errorForm.ShowDialog()
                                            ' A form shown with ShowDialog is hidden, not
                                            ' disposed, when it closes, so it is disposed here
                                            ' once the dialog returns. This case assigns neither
                                            ' deleteExisting nor doCopy, so they hold whatever an
                                            ' earlier song left, or their initial False. The
                                            ' ExistingFileAction Select below runs next and may
                                            ' set them. If it matches none of its values and both
                                            ' flags are still False, the target is neither deleted
                                            ' nor recopied. Because doCopy is False, the song is
                                            ' then unchecked in olvSongs like a skipped one.
                                            errorForm.Dispose()
4160:                                           Application.DoEvents()
4170:                                       Case 1
4180:                                           deleteExisting = True
4190:                                           doCopy = True
                                            ' Case 1 runs whenever _existingFileAnswer holds 1 at
                                            ' this point. Setting rememberChoice means no later
                                            ' song in this run reaches this File.Exists test or
                                            ' this Select again, since nothing in the method sets
                                            ' it back to False. Later songs all take the Else
                                            ' branch, where only PodSyncHelper.ExistingFileAction
                                            ' decides. With deleteExisting and doCopy True, the
                                            ' existing target is deleted before the copy. A
                                            ' DeleteFile failure is added to lstErrors with the
                                            ' song's title and artist, and the copy still goes
                                            ' ahead.
                                            rememberChoice = True
4200:                                           _existingFileAnswer = 1
4210:                                       Case 2
                                            ' Skipping an existing file adds one to
                                            ' _skippedFiles, which is reset to 0 at the start of
                                            ' the run.
                                            rememberChoice = True
4220:                                           _skippedFiles = _skippedFiles + 1
4230:                                           deleteExisting = False
4240:                                           _existingFileAnswer = 2
4250:                                           doCopy = False
4260:                                   End Select
4270:                               Else
4280:                                   deleteExisting = False
4290:                                   doCopy = True
4300:                                   GoTo 4860
                                End If
4320:                               Select Case PodSyncHelper.ExistingFileAction
                                    ' This Select runs after the prompt Select above whenever
                                    ' the target file already exists, so a matching
                                    ' ExistingFileAction overrides what was just decided for
                                    ' this track. The first value overwrites this file only.
                                    ' The second overwrites and also sets rememberChoice and
                                    ' _existingFileAnswer = 1, so later tracks are not asked. The
                                    ' third skips this file. The fourth skips and sets
                                    ' _existingFileAnswer = 2, so the next existing file is
                                    ' skipped by Case 2 above, which then remembers it. Each
                                    ' skip adds one to _skippedFiles. A value matching none of
                                    ' the four leaves deleteExisting and doCopy as the prompt
                                    ' Select set them.
                                    Case StringLookup.GetString(22124)
4330:                                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22134))
4340:                                       deleteExisting = True
4350:                                       doCopy = True
4360:                                   Case StringLookup.GetString(22190)
4370:                                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22206))
                                        ' Overwrite-all: rememberChoice together with
                                        ' _existingFileAnswer = 1 keeps every later track from
                                        ' being asked.
                                        rememberChoice = True
4380:                                       _existingFileAnswer = 1
4390:                                       deleteExisting = True
4400:                                       doCopy = True
4410:                                   Case StringLookup.GetString(22270)
4420:                                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22278))
4430:                                       _skippedFiles = _skippedFiles + 1
4440:                                       deleteExisting = False
4450:                                       doCopy = False
4460:                                   Case StringLookup.GetString(22332)
4470:                                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22346))
4480:                                       _skippedFiles = _skippedFiles + 1
4490:                                       _existingFileAnswer = 2
4500:                                       deleteExisting = False
4510:                                       doCopy = False
4520:                               End Select
4530:                           Else
4540:                               Select Case PodSyncHelper.ExistingFileAction
                                    ' This Else runs once rememberChoice is True and does not test
                                    ' File.Exists, so ExistingFileAction is applied to every later
                                    ' song whether or not its target exists. The four case texts
                                    ' are the same entries 22124, 22190, 22270 and 22332 as in the
                                    ' Select above, with the same effects. The step after this
                                    ' sets doCopy to True whenever the target is missing, so a
                                    ' skip value only holds back songs whose file is already
                                    ' there. A value matching none of them leaves deleteExisting
                                    ' and doCopy as the previous song set them.
                                    Case StringLookup.GetString(22124)
4550:                                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22134))
4560:                                       deleteExisting = True
4570:                                       doCopy = True
4580:                                   Case StringLookup.GetString(22190)
4590:                                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22206))
                                        ' Overwrite-all sets deleteExisting and doCopy True here
                                        ' as well, so an existing target is deleted and copied
                                        ' again. When frmStart.optUnattended is checked, none of
                                        ' this runs. Instead, the outer Else makes unOpt1 mean
                                        ' delete and copy and unOpt2 mean neither; with neither
                                        ' checked, both flags keep their previous values. The
                                        ' File.Exists check after that still forces doCopy to True
                                        ' for a missing target. Under unOpt2, therefore, only
                                        ' files already present are left alone, and that path does
                                        ' not add to _skippedFiles.
                                        rememberChoice = True
4600:                                       _existingFileAnswer = 1
4610:                                       deleteExisting = True
4620:                                       doCopy = True
4630:                                   Case StringLookup.GetString(22270)
4640:                                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22278))
4650:                                       _skippedFiles = _skippedFiles + 1
4660:                                       deleteExisting = False
4670:                                       doCopy = False
4680:                                   Case StringLookup.GetString(22332)
4690:                                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22346))
4700:                                       _skippedFiles = _skippedFiles + 1
4710:                                       _existingFileAnswer = 2
4720:                                       deleteExisting = False
4730:                                       doCopy = False
4740:                               End Select
                            End If
4750:                       Else
4760:                           If frmStart.unOpt1.Checked Then
4770:                               deleteExisting = True
4780:                               doCopy = True
4790:                           End If
4800:                           If frmStart.unOpt2.Checked Then
4810:                               deleteExisting = False
4820:                               doCopy = False
4830:                               If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22408))
4840:                           End If
4850:                       End If
4860:                       If Not File.Exists(destPath) Then
4870:                           doCopy = True
4880:                       End If
4890:                       If deleteExisting Then
4900:                           If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22456))
4910:                           Try
4920:                               If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22508) & destPath)
4930:                               DeleteFile(destPath)
4940:                           Catch ex As Exception
4950:                               If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22528) & ex.Message)
4960:                               If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22624) & song.Title & StringLookup.GetString(21726) & song.Artist)
4970:                               lstErrors.Items.Add(PodSyncHelper.GetTimeString() & StringLookup.GetString(22648) & ex.Message)
4980:                               lstErrors.Items.Add(PodSyncHelper.GetTimeString() & StringLookup.GetString(21700) & song.Title & StringLookup.GetString(21726) & song.Artist)
4990:                           End Try
5000:                       End If
5010:                       If doCopy Then
5020:                           If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22746))
5030:                           _cddbLookupFailed = False
5040:                           Dim tempSource As String = ""
5050:                           tempSource = PodSyncHelper.NewTempFileName() & Path.GetExtension(song.FilePath)
5060:                           If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22784) & tempSource)
5070:                           If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22834) & DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.DriveLetter & song.FilePath)
5080:                           If DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.FileExists(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.DriveLetter & song.FilePath) Then
5090:                               If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22900))
5100:                               If UCase(Trim(frmStart.cboAudioFormat.Text)) = StringLookup.GetString(19322) Then
5110:                                   If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22930) & DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.DriveLetter & song.FilePath & StringLookup.GetString(22946) & destPath & StringLookup.GetString(22962))
5120:                                   Try
5130:                                       Pause(10)
5140:                                       DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.CopyFileFromDevice(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.DriveLetter & song.FilePath, destPath)
5150:                                       tempFileToDelete = tempSource
5160:                                       tempSource = destPath
5170:                                       Pause(10)
5180:                                       copied = True
5190:                                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22970))
5200:                                   Catch ex As Exception
5210:                                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(23000) & ex.Message)
5220:                                       lstErrors.Items.Add(StringLookup.GetString(23000) & ex.Message)
5230:                                       GoTo 7500
                                    End Try
5250:                               Else
5260:                                   If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(23052))
5270:                                   If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(23120))
5280:                                   If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(22930) & DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.DriveLetter & song.FilePath & StringLookup.GetString(22946) & tempSource & StringLookup.GetString(22962))
5290:                                   Try
5300:                                       Pause(10)
5310:                                       DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.CopyFileFromDevice(DirectCast(PodSyncHelper.CurrentDevice, IPod).FileSystem.DriveLetter & song.FilePath, tempSource)
5320:                                       Pause(10)
                                        ' tempSource was built from PodSyncHelper.NewTempFileName
                                        ' plus the extension of the device file, so the encoder
                                        ' reads a local copy that keeps the source extension.
                                        ' _hasError is cleared before the encoder starts because
                                        ' the wait loop below ends only when it is True. Nothing
                                        ' in this method sets it True, so the loop can finish only
                                        ' if code outside the method sets the flag while DoEvents
                                        ' runs. The label shows LangStrings(245) and at most the
                                        ' first 90 characters of the title; Strings.Left returns
                                        ' the whole title when it is shorter.
                                        If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(23186))
5330:                                       _hasError = False
5340:                                       XPBar0.Value = 0
5350:                                       lblCurrentFile.Text = CStr(PodSyncHelper.LangStrings(245) & Trim(Strings.Left(song.Title, 90)) & StringLookup.GetString(23220))
5360:                                       Application.DoEvents()
                                        ' StartFromFile takes the output path first and the
                                        ' input second: the device copy in tempSource is read,
                                        ' and the encoded file is written straight to
                                        ' destPath. A failure code stops the track: any code
                                        ' but ERR_ENCODER_NOT_AVAILABLE is listed at once, and
                                        ' that one is reported at label 5560. After a
                                        ' successful start, the loop below
                                        ' keeps pumping the message queue until _hasError
                                        ' turns True. It then runs 100 rounds of Pause(10)
                                        ' before copied is set.
                                        If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(23230) & tempSource & StringLookup.GetString(23270) & destPath)
5370:                                       If audioSoundRecorder1.StartFromFile(destPath, tempSource) <> AudioSoundRecorder.enumErrorCodes.ERR_NOERROR Then
5380:                                           If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(23282) & audioSoundRecorder1.LastError.ToString())
                                            ' The test reads audioSoundRecorder1.LastError, not
                                            ' the code StartFromFile returned, so the branch
                                            ' follows whatever the recorder last recorded. Both
                                            ' jumps leave this Try before copied is set. They pass
                                            ' over the cover, TagLib and temp-file cleanup steps,
                                            ' so no tags or picture are written for this song. In
                                            ' the missing-encoder case, the message added to
                                            ' lstErrors and to the log names destPath, the file
                                            ' that was to be written.
                                            If audioSoundRecorder1.LastError <> AudioSoundRecorder.enumErrorCodes.ERR_ENCODER_NOT_AVAILABLE Then
                                                ' Unlike most lstErrors lines added in the loop,
                                                ' this one has no GetTimeString prefix. The Catch
                                                ' around this encode adds the same entry 23444 text
                                                ' with LastError, so a failed start and an exception
                                                ' during encoding look alike in the list. Any item
                                                ' left in lstErrors when the run ends sets the
                                                ' form's Height to 370 before the list is refreshed.
                                                lstErrors.Items.Add(StringLookup.GetString(23444) & audioSoundRecorder1.LastError.ToString())
                                                ' The jump lands on the progress step inside this
                                                ' song's branch, so XPBar1 still advances and the
                                                ' loop moves on to the next song. copied stays False
                                                ' while doCopy is True, so the song keeps its check
                                                ' mark in olvSongs. Because a song is added to
                                                ' trackIds whenever destPath exists, a file already
                                                ' at that path is still listed when the XML is
                                                ' written.
                                                GoTo 7500
                                            End If
5400:                                           GoTo 5560
                                        End If
5420:                                       Do While Not _hasError
5430:                                           Application.DoEvents()
5440:                                       Loop
5460:                                       For counter As Integer = 1 To 100
5470:                                           Pause(10)
5480:                                           Application.DoEvents()
5490:                                       Next
5500:                                       copied = True
                                        ' sizeText starts as the entry 23368 text and is replaced
                                        ' only after the output's length has been read and
                                        ' formatted. The debug line below therefore still has text
                                        ' to write when the encoded file cannot be read. copied is
                                        ' already True at this point, so nothing in this size step
                                        ' can turn it back to False.
                                        Dim sizeText As String = StringLookup.GetString(23368)
                                        ' An exception in this Try is swallowed, such as
                                        ' FileNotFoundException from FileInfo.Length when nothing
                                        ' exists at destPath. It adds nothing to lstErrors and
                                        ' does not stop the steps that follow. Those are the
                                        ' LastError check for a missing encoder, then the swap
                                        ' that hands the device copy to tempFileToDelete and
                                        ' points tempSource at destPath.
                                        Try
                                            ' FileInfo is built on destPath, the encoder's output,
                                            ' not on tempSource, which still names the unencoded
                                            ' copy taken from the device. The FileInfo constructor
                                            ' does not require the file to exist, so a missing
                                            ' file only shows up when Length is read.
                                            Dim info As New FileInfo(destPath)
                                            ' fileLength is declared for the whole method and read
                                            ' nowhere else in it. After a failed read it keeps the
                                            ' previous song's size, or 0 before any size has been
                                            ' read.
                                            fileLength = info.Length
                                            ' PodLib.Parsers.Helpers.GetFileSizeString turns the
                                            ' byte count into the text written to the log, with 2
                                            ' passed as its second argument. If that call throws,
                                            ' sizeText keeps its default even though fileLength
                                            ' has already been updated.
                                            sizeText = PodLib.Parsers.Helpers.GetFileSizeString(fileLength, 2)
                                        Catch ex As Exception
                                        End Try
                                        ' This size line is written only on the encode path and
                                        ' only in DebugMode. The plain copy branch writes no size
                                        ' at all, and neither path adds the size to lstErrors or
                                        ' to the on-screen labels.
                                        If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(23374) & sizeText)
5510:                                   Catch ex As Exception
5520:                                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(23282) & audioSoundRecorder1.LastError.ToString())
5530:                                       lstErrors.Items.Add(StringLookup.GetString(23444) & audioSoundRecorder1.LastError.ToString())
5540:                                       GoTo 7500
                                    End Try
5560:                                   If audioSoundRecorder1.LastError = AudioSoundRecorder.enumErrorCodes.ERR_ENCODER_NOT_AVAILABLE Then
5570:                                       lstErrors.Items.Add(StringLookup.GetString(23502) & destPath)
5580:                                       DebugLogger.LogUnhandledException(StringLookup.GetString(23502) & destPath)
5590:                                       GoTo 7500
                                    End If
5610:                                   tempFileToDelete = tempSource
5620:                                   tempSource = destPath
5630:                                   copied = True
5640:                               End If
5650:                           End If
5660:                           If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(23618) & frmStart.cboAudioFormat.Text)
5670:                           If frmStart.cboAudioFormat.Text = StringLookup.GetString(19322) Or frmStart.cboAudioFormat.Text = StringLookup.GetString(19546) Or frmStart.cboAudioFormat.Text = StringLookup.GetString(19676) Or frmStart.cboAudioFormat.Text = StringLookup.GetString(19724) Or frmStart.cboAudioFormat.Text = StringLookup.GetString(19816) Then
5680:                               If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(23652))
5690:                               Dim artIndex As Long = 0, bestArtIndex As Long = 0, maxWidth As Long = 0
5700:                               _coverPicturePath = GetTempDirectory() & StringLookup.GetString(462) & artistName & StringLookup.GetString(23690) & albumName & StringLookup.GetString(23696)
5710:                               If Not File.Exists(_coverPicturePath) Then
5720:                                   If song.Artwork.Count > 0 Then
5730:                                       lblCurrentFile.Text = CStr(PodSyncHelper.LangStrings(246) & Trim(Strings.Left(song.Title, 90)) & StringLookup.GetString(23220))
5740:                                       Application.DoEvents()
5760:                                       bestArtIndex = 0
5770:                                       Try
5780:                                           For artIndex = 0 To song.Artwork.Count - 1
5790:                                               If song.Artwork(CInt(artIndex)).Width > maxWidth Then
5800:                                                   maxWidth = song.Artwork(CInt(artIndex)).Width
5810:                                                   bestArtIndex = artIndex
5820:                                               End If
5830:                                           Next
5840:                                       Catch ex As Exception
5850:                                       End Try
5860:                                       Dim coverImage As Bitmap = Nothing
                                        ' Cover and tag work runs only when the format text is one
                                        ' of the entries 19322, 19546, 19676, 19724 or 19816.
                                        ' bestArtIndex is the first artwork of greatest Width,
                                        ' because an index is kept only when its width is strictly
                                        ' greater than maxWidth. Widths 300, 500, 500 give index
                                        ' 1, and if every width is 0 the index stays 0. If reading
                                        ' a width throws, the best index found so far is used. The
                                        ' loaded Bitmap is saved under _coverPicturePath, a
                                        ' temp-folder path built from the cleaned artist and album
                                        ' names.
                                        Try
5865:                                           coverImage = song.Artwork(CInt(bestArtIndex)).LoadFromFile()
                                        Catch ex As Exception
                                            ' A failed load leaves coverImage as Nothing, so the
                                            ' Else below clears _coverPicturePath and may fetch a
                                            ' cover through audioDjStudio1 instead. Only DebugMode
                                            ' records why the load failed, and the song carries on
                                            ' either way.
                                            If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(23708) & ex.Message)
                                        End Try
5870:                                       If coverImage IsNot Nothing Then
5880:                                           Try
5890:                                               coverImage.Save(_coverPicturePath)
5900:                                               If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(23786))
5910:                                           Catch ex As Exception
5920:                                               If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(23850) & ex.Message)
5930:                                           End Try
                                            ' The Bitmap holds unmanaged GDI+ resources, so it is
                                            ' disposed right after Save, whether Save succeeded or
                                            ' not. If Save failed, _coverPicturePath still names a
                                            ' file that was never written. The picture step later
                                            ' runs against that path inside its own Try; if it
                                            ' throws there, its Catch prints the path as a debug
                                            ' line instead of stopping the song.
                                            coverImage.Dispose()
5940:                                       Else
5950:                                           lblCurrentFile.Text = CStr(PodSyncHelper.LangStrings(247) & Strings.Left(song.Title, 90) & StringLookup.GetString(23904))
5960:                                           Application.DoEvents()
                                            ' Clearing _coverPicturePath makes the Trim test on
                                            ' the next line always true, so a lookup through
                                            ' audioDjStudio1.CdAlbumCoverFileGetSync depends only
                                            ' on PodSyncHelper.CoverLookupEnabled. A returned path
                                            ' that exists with a size above 0 clears
                                            ' _cddbLookupFailed. It is then copied to a
                                            ' temp-folder file named from the cleaned artist and
                                            ' album, and that copy replaces _coverPicturePath when
                                            ' it is there. A returned path that is missing or
                                            ' empty sets _cddbLookupFailed to True but stays in
                                            ' _coverPicturePath. With the lookup off, the path
                                            ' stays empty and no picture is written into the tags.
                                            _coverPicturePath = ""
5970:                                           If Trim(_coverPicturePath) = "" And PodSyncHelper.CoverLookupEnabled Then _coverPicturePath = audioDjStudio1.CdAlbumCoverFileGetSync(song.Artist, song.Album, "", AudioDjStudio.enumCdCoverSizes.CD_COVER_SIZE_MEDIUM)
5980:                                           Dim newCoverPath As String = GetTempDirectory() & StringLookup.GetString(23690) & artistName & StringLookup.GetString(23690) & albumName & StringLookup.GetString(23696)
5990:                                           If Trim(_coverPicturePath) <> "" Then
6000:                                               If File.Exists(_coverPicturePath) And PodSyncHelper.GetFileSize(_coverPicturePath) > 0 Then
6010:                                                   If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(23932))
6020:                                                   _cddbLookupFailed = False
6030:                                                   PrintDebug(StringLookup.GetString(24050) & PodSyncHelper.GetFileSize(_coverPicturePath))
6040:                                                   Try
6050:                                                       newCoverPath = newCoverPath & StringLookup.GetString(23696)
6060:                                                       CopyFile(_coverPicturePath, newCoverPath)
6070:                                                   Catch ex As Exception
6080:                                                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(24124))
6090:                                                   End Try
6100:                                                   If File.Exists(newCoverPath) Then
6110:                                                       _coverPicturePath = newCoverPath
6120:                                                   End If
6130:                                                   newCoverPath = ""
6140:                                               Else
6150:                                                   If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(24184))
6160:                                                   _cddbLookupFailed = True
6170:                                               End If
6180:                                           End If
6190:                                       End If
6200:                                   Else
6210:                                       Application.DoEvents()
6220:                                       If artistName <> PodSyncHelper.LangStrings(66) Then
6230:                                           Dim altCoverPath As String = GetTempDirectory() & StringLookup.GetString(23690) & artistName & StringLookup.GetString(23690) & albumName & StringLookup.GetString(23696)
6240:                                           lblCurrentFile.Text = CStr(PodSyncHelper.LangStrings(247) & Strings.Left(song.Title, 90) & StringLookup.GetString(23904))
6250:                                           Application.DoEvents()
                                            ' This branch serves songs with no Artwork and looks
                                            ' up a cover only when artistName is not the
                                            ' LangStrings(66) fallback. Otherwise
                                            ' _coverPicturePath keeps the temp path set above,
                                            ' which did not exist, and the picture step is later
                                            ' tried on it. The lookup passes song.Artist and
                                            ' song.Album, not the cleaned names. The tag step
                                            ' after this opens destPath with TagLib and sets each
                                            ' field in its own Try, so a failure such as a Nothing
                                            ' Composer skips only that field. It then saves, and
                                            ' saves again after adding the front cover when a
                                            ' cover path is set.
                                            _coverPicturePath = ""
6260:                                           If Trim(_coverPicturePath) = "" And PodSyncHelper.CoverLookupEnabled Then _coverPicturePath = audioDjStudio1.CdAlbumCoverFileGetSync(song.Artist, song.Album, "", AudioDjStudio.enumCdCoverSizes.CD_COVER_SIZE_MEDIUM)
6270:                                           If Trim(_coverPicturePath) <> "" Then
6280:                                               If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(24222))
6290:                                               If File.Exists(_coverPicturePath) And PodSyncHelper.GetFileSize(_coverPicturePath) > 0 Then
6300:                                                   _cddbLookupFailed = False
6310:                                                   PrintDebug(StringLookup.GetString(24050) & PodSyncHelper.GetFileSize(_coverPicturePath))
6320:                                                   Try
6330:                                                       altCoverPath = altCoverPath & StringLookup.GetString(23696)
6340:                                                       CopyFile(_coverPicturePath, altCoverPath)
6350:                                                   Catch ex As Exception
6360:                                                       If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(24124))
6370:                                                   End Try
6380:                                                   If File.Exists(altCoverPath) Then
6390:                                                       _coverPicturePath = altCoverPath
6400:                                                   End If
6410:                                                   altCoverPath = ""
6420:                                               Else
6430:                                                   If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(24184))
6440:                                                   _cddbLookupFailed = True
6450:                                               End If
6460:                                           End If
6470:                                           bestArtIndex = 0
6480:                                       End If
6490:                                   End If
6500:                               End If
6510:                               Try
6520:                                   lblCurrentFile.Text = CStr(PodSyncHelper.LangStrings(244) & Strings.Left(song.Title, 90) & StringLookup.GetString(23220))
6530:                                   Application.DoEvents()
6540:                                   Dim mediaFile As TagLib.File = TagLib.File.Create(destPath)
6550:                                   If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(24278))
6560:                                   Try
6570:                                       Try
6580:                                           mediaFile.Tag.Title = song.Title.ToString()
6590:                                       Catch ex As Exception
6600:                                       End Try
6610:                                       Dim performers As String() = New String(0) {}
6620:                                       performers(0) = song.Artist
6630:                                       Try
6640:                                           mediaFile.Tag.Performers = performers
6650:                                       Catch ex As Exception
6660:                                       End Try
6670:                                       Try
6680:                                           mediaFile.Tag.Album = song.Album.ToString()
6690:                                       Catch ex As Exception
6700:                                       End Try
6710:                                       Try
6720:                                           composers = New String(0) {}
6730:                                           composers(0) = song.Composer.ToString()
6740:                                           mediaFile.Tag.Composers = composers
6750:                                       Catch ex As Exception
6760:                                       End Try
6770:                                       Try
6780:                                           genres = New String(0) {}
6790:                                           genres(0) = song.Genre.ToString()
6800:                                           mediaFile.Tag.Genres = genres
6810:                                       Catch ex As Exception
6820:                                       End Try
6830:                                       Try
6840:                                           mediaFile.Tag.Track = song.TrackNumber
6850:                                       Catch ex As Exception
6860:                                       End Try
6870:                                       Try
6880:                                           mediaFile.Tag.Year = song.Year
6890:                                       Catch ex As Exception
6900:                                       End Try
6910:                                       Try
6920:                                           mediaFile.Tag.Comment = song.Comment.ToString()
6930:                                       Catch ex As Exception
6940:                                       End Try
6950:                                       Try
6960:                                           mediaFile.Tag.Disc = song.DiscNumber
6970:                                       Catch ex As Exception
6980:                                       End Try
6990:                                       Try
7000:                                           mediaFile.Tag.DiscCount = song.TotalDiscCount
7010:                                       Catch ex As Exception
7020:                                       End Try
7030:                                       Try
7040:                                           mediaFile.Tag.TrackCount = song.AlbumTrackCount
7050:                                       Catch ex As Exception
7060:                                       End Try
7070:                                       Try
7080:                                           mediaFile.Save()
7090:                                           PrintDebug(StringLookup.GetString(24382) & destPath)
7100:                                       Catch ex As Exception
7110:                                       End Try
7120:                                       XPBar0.Value = 100
7130:                                       Try
7140:                                           If _coverPicturePath <> "" Then
7150:                                               picture = New TagLib.Picture(_coverPicturePath)
7160:                                               picture.Type = TagLib.PictureType.FrontCover
7170:                                               picture.Description = StringLookup.GetString(24412)
7180:                                               mediaFile.Tag.Pictures = New TagLib.IPicture() {picture}
7190:                                               If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(24442))
7200:                                               mediaFile.Save()
7210:                                               PrintDebug(StringLookup.GetString(24506))
7220:                                               lblCurrentFile.Text = CStr(PodSyncHelper.LangStrings(248) & Strings.Left(song.Title, 90) & StringLookup.GetString(23220))
7230:                                               Application.DoEvents()
7240:                                           Else
7250:                                               PrintDebug(StringLookup.GetString(24536))
7260:                                           End If
7270:                                       Catch ex As Exception
7280:                                           If _coverPicturePath = "" Then
7290:                                               PrintDebug(StringLookup.GetString(24536))
7300:                                           Else
7310:                                               PrintDebug(StringLookup.GetString(24598) & _coverPicturePath)
7320:                                           End If
7330:                                       End Try
7340:                                   Catch ex As Exception
7350:                                       PrintDebug(StringLookup.GetString(24642) & tempSource)
7360:                                   End Try
7370:                               Catch ex As Exception
7380:                               End Try
7390:                           End If
7400:                           Try
7410:                               If File.Exists(_coverPicturePath) Then DeleteFile(_coverPicturePath)
7420:                           Catch ex As Exception
7430:                           End Try
7440:                           Try
7450:                               If File.Exists(tempFileToDelete) Then DeleteFile(tempFileToDelete)
7460:                           Catch ex As Exception
7470:                           End Try
7480:                       Else
7490:                       End If
7500:                       Try
7510:                           If XPBar1.Value < 100 Then XPBar1.Value = CInt(trackIndex / PodSyncHelper.CopyList.Count * 100)
7520:                       Catch ex As Exception
7530:                       End Try
7540:                       If copied Or Not doCopy Then
7550:                           Try
7560:                               frmStart.olvSongs.UncheckObject(song)
7570:                           Catch ex As Exception
7580:                           End Try
7590:                       End If
7600:                       Application.DoEvents()
                    End If
                End If
7610:               xBarLoop.Value = 100
7620:               If createXml And File.Exists(destPath) Then
7630:                   trackIds.Add(PlList.ResolveSequence(destPath, song))
7640:               End If
7650:               If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(24702) & trackIndex & StringLookup.GetString(24722) & PodSyncHelper.CopyList.Count)
7660:               Try
7670:                   If trackIndex Mod 10 = 0 Then
7680:                       GC.Collect()
7690:                   End If
7700:               Catch ex As Exception
7710:               End Try
                ' These steps run for every song that reaches the end of the loop body, skipped or
                ' failed ones included. Just above, xBarLoop is set to 100, and GC.Collect runs
                ' when trackIndex is a multiple of 10, after songs 10, 20, 30 and so on. A cancel
                ' request jumps out of the loop before any of this, so none of it runs for the
                ' song that saw the request. KillFile then removes a fixed-name file in the temp
                ' folder, and any exception it raises is ignored.
                Try
                    ' The name comes from entry 24728 and is joined to GetTempFolder() with no
                    ' separator added here, so the path is exactly that folder text followed by
                    ' the entry text. This uses GetTempFolder, while the cover files above use
                    ' GetTempDirectory.
                    KillFile(GetTempFolder() & StringLookup.GetString(24728))
                Catch ex As Exception
                End Try
7720:           Next
7730:           If createXml Then
7740:               If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(24746))
7750:               PlList.WriteClosingDivider()
7760:               PlList.WriteDetailsHeader()
7770:               PlList.WriteTrackList(playlist, trackIds)
7780:               PlList.EndBlock()
7790:               PlList.FinishWriting()
7800:           End If
7810:           XPBar1.Value = 100
7820:           If lstErrors.Items.Count > 0 Then
7830:               Me.Height = 370
7840:           End If
7850:           lstErrors.Refresh()
7860:           lblCurrentFile.Text = CStr(PodSyncHelper.LangStrings(54) & StringLookup.GetString(24794) & startTime & StringLookup.GetString(21512) & PodSyncHelper.LangStrings(10) & StringLookup.GetString(24800) & PodSyncHelper.GetTimeString())
7870:           Me.Refresh()
7880:           frmStart.Refresh()
7890:           lblCopying.Text = CStr(PodSyncHelper.LangStrings(53))
7900:           cmdCancel.Text = CStr(PodSyncHelper.LangStrings(15))
7910:           WriteToConsole(StringLookup.GetString(24808))
7920:           WriteToConsole(StringLookup.GetString(24860))
7930:           cmdCancel.Enabled = True
7940:           PodSyncHelper.IsCopying = False
7950:           TmrTimer1.Enabled = False
7960:           xBarLoop.Value = 100
            ' The closing block is reached after the last song, or directly when _cancelRequested
            ' is seen once a song's device path has been found. That jump passes over the
            ' PlayCountLogger calls, so on cancel the closing divider, details header, track list
            ' and end block are not written. On a normal end they are written in that order, with
            ' the collected trackIds and the playlist name chosen before the loop. The summary in
            ' lblCurrentFile joins startTime and the current GetTimeString() around looked-up
            ' texts, and cmdCancel is re-enabled with the LangStrings(15) caption.
            If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(18946))
            ' Together with the entry 18946 lines around it, this forms the closing banner that
            ' mirrors the opening one built from 18946 and 19068, so in a debug log each completed
            ' run is bracketed. A run that ends in the outer Catch, or exits early on a blank
            ' browse path, writes no closing banner.
            If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(24912))
            ' Anything not caught by an inner Try jumps from where it was thrown to the outer
            ' Catch below. That Catch writes Err.Description and Erl() whether or not DebugMode is
            ' on, and passes the exception to PodSyncHelper.ErrorReport. The steps after the throw
            ' point are not run, so PodSyncHelper.IsCopying can stay True, TmrTimer1 stays enabled
            ' and cmdCancel keeps its earlier caption.
            If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(18946))
7970:           If PodSyncHelper.DebugMode Then DebugLogger.LogUnhandledException(StringLookup.GetString(25032))
7980:       Catch ex As Exception
8010:           DebugLogger.LogUnhandledException(Err.Description & StringLookup.GetString(25062) & CStr(Erl()))
8020:           PodSyncHelper.ErrorReport(ex)
8030:       End Try
    End Sub

End Class

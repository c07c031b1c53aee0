' Stand-ins for the audio components (AudioSoundRecorder encoder, AudioSoundEditor, AudioDjStudio cover lookup): no encoder, no covers.
Namespace AudioSoundRecorder
    Public Enum enumErrorCodes
        ERR_NOERROR
        ERR_ENCODER_NOT_AVAILABLE
    End Enum
    Public Enum enumEncodingFormats
        ENCODING_FORMAT_WAV
        ENCODING_FORMAT_MP3
        ENCODING_FORMAT_WMA
        ENCODING_FORMAT_OGG
        ENCODING_FORMAT_AAC
        ENCODING_FORMAT_AIFF
        ENCODING_FORMAT_AU
        ENCODING_FORMAT_PAF
        ENCODING_FORMAT_SVX
        ENCODING_FORMAT_NIST
        ENCODING_FORMAT_IRCAM
        ENCODING_FORMAT_VOC
        ENCODING_FORMAT_PVF
        ENCODING_FORMAT_CAF
        ENCODING_FORMAT_RAW
        ENCODING_FORMAT_FLAC
    End Enum
    Public Enum enumWavEncodeModes
        WAV_ENCODE_PCM_U8
        WAV_ENCODE_PCM_S16
        WAV_ENCODE_PCM_S24
        WAV_ENCODE_PCM_S32
    End Enum
    Public Enum enumMp3EncodeModes
        MP3_ENCODE_PRESETS
    End Enum
    Public Enum enumMp3EncodePresets
        MP3_PRESET_MEDIUM
        MP3_PRESET_STANDARD
        MP3_PRESET_EXTREME
        MP3_PRESET_INSANE
    End Enum
    Public Enum enumWmaEncodeModes
        WMA_ENCODE_VBR_QUALITY
    End Enum
    Public Enum enumOggEncodeModes
        OGG_ENCODE_QUALITY
    End Enum
    Public Enum enumAacEncodeModes
        AAC_ENCODE_VBR_QUALITY
    End Enum
    Public Enum enumAIFFEncodeModes
        AIFF_ENCODE_PCM_S8
        AIFF_ENCODE_PCM_S16
        AIFF_ENCODE_PCM_S24
        AIFF_ENCODE_PCM_S32
    End Enum
    Public Enum enumAUEncodeModes
        AU_ENCODE_PCM_S8
        AU_ENCODE_PCM_S16
        AU_ENCODE_PCM_S24
        AU_ENCODE_PCM_S32
    End Enum
    Public Enum enumPAFEncodeModes
        PAF_ENCODE_PCM_S8
        PAF_ENCODE_PCM_S16
        PAF_ENCODE_PCM_S24
    End Enum
    Public Enum enumSVXEncodeModes
        SVX_ENCODE_PCM_S8
        SVX_ENCODE_PCM_S16
    End Enum
    Public Enum enumNISTEncodeModes
        NIST_ENCODE_PCM_S8
        NIST_ENCODE_PCM_S16
        NIST_ENCODE_PCM_S24
        NIST_ENCODE_PCM_S32
    End Enum
    Public Enum enumIRCAMEncodeModes
        IRCAM_ENCODE_PCM_S16
        IRCAM_ENCODE_PCM_S24
        IRCAM_ENCODE_PCM_S32
    End Enum
    Public Enum enumVOCEncodeModes
        VOC_ENCODE_PCM_U8
        VOC_ENCODE_PCM_S16
    End Enum
    Public Enum enumPVFEncodeModes
        PVF_ENCODE_PCM_S8
        PVF_ENCODE_PCM_S16
        PVF_ENCODE_PCM_S32
    End Enum
    Public Enum enumCAFEncodeModes
        CAF_ENCODE_PCM_S8
        CAF_ENCODE_PCM_S16
        CAF_ENCODE_PCM_S24
        CAF_ENCODE_PCM_S32
    End Enum
    Public Enum enumRAWEncodeModes
        RAW_ENCODE_PCM_S8
        RAW_ENCODE_PCM_S16
        RAW_ENCODE_PCM_S24
        RAW_ENCODE_PCM_S32
    End Enum
    Public Enum enumFLACEncodeModes
        FLAC_ENCODE_PCM_S8
        FLAC_ENCODE_PCM_S16
        FLAC_ENCODE_PCM_S24
    End Enum
    Public Enum enumCdCoverSizes
        CD_COVER_SIZE_MEDIUM
        CD_COVER_SIZE_LARGE
    End Enum

    Public Class FormatSettings(Of T)
        Public EncodeMode As T
    End Class
    Public Class Mp3Settings
        Inherits FormatSettings(Of enumMp3EncodeModes)
        Public Preset As enumMp3EncodePresets
    End Class
    Public Class QualitySettings(Of T)
        Inherits FormatSettings(Of T)
        Public Quality As Integer
    End Class
    Public Class AacSettings
        Inherits QualitySettings(Of enumAacEncodeModes)
        Public WrapInMP4 As Boolean
    End Class

    Public Class EncodeFormatsSettings
        Public ForRecording As enumEncodingFormats
        Public ReadOnly WAV As New FormatSettings(Of enumWavEncodeModes), MP3 As New Mp3Settings
        Public ReadOnly WMA As New QualitySettings(Of enumWmaEncodeModes), OGG As New QualitySettings(Of enumOggEncodeModes), AAC As New AacSettings
        Public ReadOnly AIFF As New FormatSettings(Of enumAIFFEncodeModes), AU As New FormatSettings(Of enumAUEncodeModes)
        Public ReadOnly PAF As New FormatSettings(Of enumPAFEncodeModes), SVX As New FormatSettings(Of enumSVXEncodeModes)
        Public ReadOnly NIST As New FormatSettings(Of enumNISTEncodeModes), IRCAM As New FormatSettings(Of enumIRCAMEncodeModes)
        Public ReadOnly VOC As New FormatSettings(Of enumVOCEncodeModes), PVF As New FormatSettings(Of enumPVFEncodeModes)
        Public ReadOnly CAF As New FormatSettings(Of enumCAFEncodeModes), RAW As New FormatSettings(Of enumRAWEncodeModes)
        Public ReadOnly FLAC As New FormatSettings(Of enumFLACEncodeModes)
    End Class

    Public Class AudioSoundRecorder
        Inherits UserControl
        Public ReadOnly EncodeFormats As New EncodeFormatsSettings
        Public EncodeFormatForCdRipping, EncodeFormatForExporting, EncodeFormatForRecording As enumEncodingFormats
        Public EncodeAacMode As enumAacEncodeModes, EncodeMp3Mode As enumMp3EncodeModes, EncodeMp3Presets As enumMp3EncodePresets
        Public EncodeOggMode As enumOggEncodeModes, EncodeWmaMode As enumWmaEncodeModes
        Public EncodeAacCustomString, EncodeMp3CustomString, EncodeOggCustomString As String
        Public EncodeAacQuality, EncodeOggQuality As Single
        Public EncodeAacWrapInMP4, EncodeMp3Downmix, EncodeOggDownmix As Boolean
        Public EncodeMp3ABR, EncodeMp3CBR, EncodeOggBitrate, EncodeOggResampleFreq, EncodeWmaCBR, EncodeWmaVBRQuality As Integer
        Public SilenceThreshold As Short
        Public LastError As enumErrorCodes
        Public Event CdRippingAutomationTotalPerc(ByVal sender As Object, ByVal e As CdRippingAutomationTotalPercEventArgs)
        Public Event AudioExtractFromVideoPerc(ByVal sender As Object, ByVal e As AudioExtractFromVideoPercEventArgs)
        Public Event RecordingStopped(ByVal sender As Object, ByVal e As RecordingStoppedEventArgs)
        Public Event SoundExportPerc(ByVal sender As Object, ByVal e As SoundExportPercEventArgs)
        Public Event WaveAnalysisPerc(ByVal sender As Object, ByVal e As WaveAnalysisPercEventArgs)
        Public Event RecordingPerc(ByVal sender As Object, ByVal e As RecordingPercEventArgs)

        ' No encoder is present here: every encode is refused.
        Public Function StartFromFile(ByVal outputPath As String, ByVal inputPath As String) As enumErrorCodes
            LastError = enumErrorCodes.ERR_ENCODER_NOT_AVAILABLE
            Return LastError
        End Function

        Public Function GetCdCoverPictureFile(ByVal nCdDriveIndex As Integer, ByVal nSize As enumCdCoverSizes) As String
            Return ""
        End Function
    End Class

    Public Class PercentageEventArgs
        Inherits EventArgs
        Public nPercentage As Integer
    End Class
    Public Class CdRippingAutomationTotalPercEventArgs
        Inherits PercentageEventArgs
    End Class
    Public Class AudioExtractFromVideoPercEventArgs
        Inherits PercentageEventArgs
    End Class
    Public Class RecordingPercEventArgs
        Inherits PercentageEventArgs
    End Class
    Public Class SoundExportPercEventArgs
        Inherits PercentageEventArgs
    End Class
    Public Class WaveAnalysisPercEventArgs
        Inherits PercentageEventArgs
    End Class
    Public Class CdRippingPercEventArgs
        Inherits EventArgs
        Public nCdRippingPercentage As Integer
    End Class
    Public Class RecordingStoppedEventArgs
        Inherits EventArgs
    End Class
    Public Class CdCoverPictureFileAvailableExEventArgs
        Inherits EventArgs
        Public nCdDriveIndex As Integer
        Public nSize As enumCdCoverSizes
    End Class
    Public Class CddbInfoEventArgs
        Inherits EventArgs
        Public bSuccess As Boolean
    End Class
End Namespace

Namespace AudioSoundEditor
    Public Class AudioSoundEditor
        Inherits UserControl
    End Class
End Namespace

Namespace AudioDjStudio
    Public Enum enumErrorCodes
        ERR_NOERROR
    End Enum
    Public Enum enumCdCoverSizes
        CD_COVER_SIZE_MEDIUM
    End Enum
    Public Class FaderObject
    End Class

    Public Class AudioDjStudio
        Inherits UserControl
        Public Fader As FaderObject
        Public LastError As enumErrorCodes

        ' The online cover lookup finds nothing here.
        Public Function CdAlbumCoverFileGetSync(ByVal artist As String, ByVal album As String, ByVal extra As String, ByVal size As enumCdCoverSizes) As String
            Return ""
        End Function
    End Class
End Namespace

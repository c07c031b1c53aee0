' Stand-ins for the audio components (skeleton; to be filled).
Namespace AudioSoundRecorder
    Public Class AudioSoundRecorder
        Inherits UserControl
        Public Event CdRippingAutomationTotalPerc(ByVal sender As Object, ByVal e As CdRippingAutomationTotalPercEventArgs)
        Public Event AudioExtractFromVideoPerc(ByVal sender As Object, ByVal e As AudioExtractFromVideoPercEventArgs)
        Public Event RecordingStopped(ByVal sender As Object, ByVal e As RecordingStoppedEventArgs)
        Public Event SoundExportPerc(ByVal sender As Object, ByVal e As SoundExportPercEventArgs)
        Public Event WaveAnalysisPerc(ByVal sender As Object, ByVal e As WaveAnalysisPercEventArgs)
    End Class
    Public Class CdRippingAutomationTotalPercEventArgs
        Inherits EventArgs
    End Class
    Public Class CdRippingPercEventArgs
        Inherits EventArgs
    End Class
    Public Class AudioExtractFromVideoPercEventArgs
        Inherits EventArgs
    End Class
    Public Class RecordingStoppedEventArgs
        Inherits EventArgs
    End Class
    Public Class RecordingPercEventArgs
        Inherits EventArgs
    End Class
    Public Class SoundExportPercEventArgs
        Inherits EventArgs
    End Class
    Public Class WaveAnalysisPercEventArgs
        Inherits EventArgs
    End Class
    Public Class CdCoverPictureFileAvailableExEventArgs
        Inherits EventArgs
    End Class
    Public Class CddbInfoEventArgs
        Inherits EventArgs
    End Class
End Namespace
Namespace AudioSoundEditor
    Public Class AudioSoundEditor
        Inherits UserControl
    End Class
End Namespace
Namespace AudioDjStudio
    Public Class AudioDjStudio
        Inherits UserControl
    End Class
End Namespace

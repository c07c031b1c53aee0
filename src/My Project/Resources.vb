' Stands in for the project's picture and string resources: the art is missing, so each picture is a blank (transparent) bitmap.
Namespace Global
    Public Module ImageResources
        Friend Function Blank(ByVal w As Integer, ByVal h As Integer) As Bitmap
            Return New Bitmap(w, h)
        End Function

        ' The clear-search button's pictures: pressed, normal, hovered.
        Public Function GetClearSearchPressedImage() As Image
            Return Blank(16, 16)
        End Function
        Public Function GetClearSearchImage() As Image
            Return Blank(16, 16)
        End Function
        Public Function GetClearSearchHoverImage() As Image
            Return Blank(16, 16)
        End Function

        Public Class FormPictures
            Public Shared Function GetCopyErrorImage() As Image
                Return Blank(32, 32)
            End Function
            Public Shared Function GetEnglishImage() As Image
                Return Blank(16, 11)
            End Function
            Public Shared Function GetGermanImage() As Image
                Return Blank(16, 11)
            End Function
            Public Shared Function GetSpanishImage() As Image
                Return Blank(16, 11)
            End Function
            Public Shared Function GetFrenchImage() As Image
                Return Blank(16, 11)
            End Function
        End Class
    End Module
End Namespace

Namespace My.Resources
    Friend Module Resources
        Friend ReadOnly Property Rating0 As Bitmap = Blank(80, 16)
        Friend ReadOnly Property Rating1 As Bitmap = Blank(80, 16)
        Friend ReadOnly Property Rating2 As Bitmap = Blank(80, 16)
        Friend ReadOnly Property Rating3 As Bitmap = Blank(80, 16)
        Friend ReadOnly Property Rating4 As Bitmap = Blank(80, 16)
        Friend ReadOnly Property Rating5 As Bitmap = Blank(80, 16)
        Friend ReadOnly Property IconAudio As Bitmap = Blank(16, 16)
        Friend ReadOnly Property IconAudiobook As Bitmap = Blank(16, 16)
        Friend ReadOnly Property IconBook As Bitmap = Blank(16, 16)
        Friend ReadOnly Property IconMusicVideo As Bitmap = Blank(16, 16)
        Friend ReadOnly Property IconPodcast As Bitmap = Blank(16, 16)
        Friend ReadOnly Property IconRingtone As Bitmap = Blank(16, 16)
        Friend ReadOnly Property IconTvShow As Bitmap = Blank(16, 16)
        Friend ReadOnly Property IconUnknown As Bitmap = Blank(16, 16)
        Friend ReadOnly Property IconVideo As Bitmap = Blank(16, 16)
        Friend ReadOnly Property IconVoiceMemo As Bitmap = Blank(16, 16)
        ' The sponsor window's link text, which its handler opens.
        Friend ReadOnly Property sWebLink As String = "http://www.vendorsite.example"
    End Module

    Friend Class xFont_Family
        Friend Shared ReadOnly Property DefaultFont As String = SystemFonts.DefaultFont.Name
    End Class

    Friend Class Window_Titles
        Friend Shared ReadOnly Property wTitle_Information As String = "Information"
    End Class
End Namespace

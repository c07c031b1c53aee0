' Stand-in for SkinSoft.VisualStyler (skeleton; to be filled).
Namespace SkinSoft.VisualStyler
    Public Class VisualStyler
        Inherits System.ComponentModel.Component
    End Class
End Namespace
Namespace SkinSoft.VisualStyler.Licensing
    Public Class VisualStylerLicense
    End Class
End Namespace

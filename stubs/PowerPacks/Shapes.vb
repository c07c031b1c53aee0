' Stand-in for Microsoft.VisualBasic.PowerPacks (skeleton; to be filled).
Namespace Microsoft.VisualBasic.PowerPacks
    Public Class Shape
    End Class
    Public Class ShapeContainer
        Inherits UserControl
    End Class
    Public Class RectangleShape
        Inherits Shape
    End Class
End Namespace

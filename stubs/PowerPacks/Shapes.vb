' Stand-in for Microsoft.VisualBasic.PowerPacks: a container control that draws its shapes (rectangles).
Namespace Microsoft.VisualBasic.PowerPacks
    Public MustInherit Class Shape
        Public Name As String
        Public MustOverride Sub Draw(ByVal g As Graphics)
    End Class

    Public Class ShapeContainer
        Inherits UserControl
        Public ReadOnly Shapes As New List(Of Shape)

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s As Shape In Shapes
                s.Draw(e.Graphics)
            Next
        End Sub
    End Class

    ' Draws its border inside Location/Size; the inside stays transparent.
    Public Class RectangleShape
        Inherits Shape
        Public BorderColor As Color = SystemColors.WindowText
        Public BorderWidth As Integer = 1
        Public Location As Point
        Public Size As Size

        Public Overrides Sub Draw(ByVal g As Graphics)
            Using p As New Pen(BorderColor, BorderWidth)
                Dim h As Single = BorderWidth / 2.0F
                g.DrawRectangle(p, Location.X + h, Location.Y + h, Size.Width - BorderWidth, Size.Height - BorderWidth)
            End Using
        End Sub
    End Class
End Namespace

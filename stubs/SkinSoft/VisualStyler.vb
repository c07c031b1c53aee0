' Stand-in for SkinSoft.VisualStyler (form skinning): records the style it is given, paints nothing.
Namespace SkinSoft.VisualStyler
    Public Enum ShadowStyle
        Medium
    End Enum

    Public Enum ToolStripRenderStyle
        OfficeBlue
    End Enum

    Public Class VisualStyler
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize
        Public HostForm As Form
        Public License As Licensing.VisualStylerLicense
        Public ShadowStyle As ShadowStyle
        Public ToolStripStyle As ToolStripRenderStyle
        Private _style As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property StyleName() As String
            Get
                Return _style
            End Get
        End Property

        Public Sub LoadVisualStyle(ByVal source As System.Reflection.Assembly, ByVal name As String)
            _style = name
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace SkinSoft.VisualStyler.Licensing
    Public Class VisualStylerLicense
    End Class
End Namespace

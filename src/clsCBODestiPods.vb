' Holds a Name and FirewireId pair as a simple data class, and adds an empty region to the partial
' frmStart form.
#Region "Imports"
Option Explicit On
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Xml.Serialization
#End Region
Partial Public Class frmStart
    Inherits System.Windows.Forms.Form

#Region "Standard Form Functions"
#End Region

End Class
#Region "Classes"
Public Class clsCBODestiPods
    Public Name As String
    Public FirewireId As String
    ''' <summary>
    ''' Both fields start as empty strings rather than Nothing, so reading them before assignment
    ''' yields "" instead of a null reference.
    ''' </summary>
    Public Sub New()
        Name = ""
        FirewireId = ""
    End Sub
End Class

#End Region

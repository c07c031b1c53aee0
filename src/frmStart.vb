' A start form that builds its controls through InitializeComponent when constructed and, on
' disposal, releases its component container before the base form cleans up.
Option Strict Off
Option Explicit On

Partial Public Class frmStart
    Inherits System.Windows.Forms.Form

    Private _components As System.ComponentModel.IContainer
    Private _webTimerStarted As Boolean = False
    Private _isBusy As Boolean = False
    Private _caption As String = ""
    Private _footerText As String = ""
    Private _errorShown As Boolean = False
    Private _libraryLoaded As Boolean = False


    Public Sub New()
        MyBase.New()
        InitializeComponent()

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on explicit disposal, not during finalization.
            If disposing Then
                If Not _components Is Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' The Finally block runs base disposal even if releasing the container throws.
            Call MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

' Partial designer form that declares fields for copy progress, cancellation, skipped files,
' errors, cover picture and destination path, and handles construction and disposal.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmCopy
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Friend WithEvents visualStyler1 As SkinSoft.VisualStyler.VisualStyler

    Private _copyStarted As Boolean
    Private _cancelRequested As Boolean
    Private _skippedFiles As Long
    Private _existingFileAnswer As Integer
    Private _errorMessages As New List(Of String)
    Private _coverPicturePath As String
    Private _destinationPath As String
    Private _errorList(200) As Object
    Private _coverFetched As Boolean
    Private _cddbLookupFailed As Boolean
    Private _isRunning As Boolean
    Private _hasError As Boolean

    ''' <summary>
    ''' The designer-built controls exist only after InitializeComponent runs here.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, not from finalization, and
            ' only if the container was created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Running this in Finally ensures base cleanup happens even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

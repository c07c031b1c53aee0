' Stand-in for Jam.Shell (skeleton; to be filled).
Namespace Jam.Shell
    Public Class ShellTreeView
        Inherits TreeView
    End Class
    Public Class ShellControlConnector
        Inherits System.ComponentModel.Component
    End Class
    Public Class ShellHistoryToolStrip
        Inherits ToolStrip
        Public Sub New()
            MyBase.New()
        End Sub
    End Class
    Public Class AddItemEventArgs
        Inherits EventArgs
    End Class
    Public Class OperationEventArgs
        Inherits EventArgs
    End Class
End Namespace

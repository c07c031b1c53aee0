' Stand-in for ObjectListView (skeleton; to be filled).
Namespace BrightIdeasSoftware
    Public Class ObjectListView
        Inherits ListView
    End Class
    Public Class FastDataListView
        Inherits ObjectListView
    End Class
    Public Class OLVColumn
        Inherits ColumnHeader
    End Class
    Public Class MultiImageRenderer
        Inherits System.ComponentModel.Component
    End Class
    Public Class BeforeSortingEventArgs
        Inherits EventArgs
    End Class
End Namespace

Namespace Global.StringTable
    ''' <summary>
    ''' Stand-in for the program's hidden-string table, which is not part of this source: every
    ''' id gives a marker naming it, the same each time, and no id is mapped to a text.
    ''' </summary>
    Public NotInheritable Class StringLookup
        Public Shared Function GetString(ByVal id As Integer) As String
            Return "[" & id & "]"
        End Function
    End Class
End Namespace

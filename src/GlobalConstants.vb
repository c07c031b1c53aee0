''' <summary>
''' The registry names the wait windows read and write their state under.
''' </summary>
Public Module GlobalConstants
    Public Const AppName As String = "iDump"
    Public Const Section As String = "Settings"
    Public Const RegFrmClosing As String = "FrmClosing"
End Module

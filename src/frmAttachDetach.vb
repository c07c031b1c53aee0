' The window HandleStartup shows modally when a playlist destination is set; nothing more of it is called.
Public Class frmAttachDetach
    Inherits Form
End Class

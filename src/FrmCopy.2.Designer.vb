Partial Class FrmCopy
    Inherits System.Windows.Forms.Form

End Class

Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

End Class

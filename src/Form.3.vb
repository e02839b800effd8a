Partial Public Class Form
    Inherits System.Windows.Forms.Form

End Class

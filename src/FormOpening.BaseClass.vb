Partial Public Class FormOpening
    Inherits System.Windows.Forms.Form

End Class

Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

End Class

Partial Public Class USBcamForm
    Inherits System.Windows.Forms.Form

End Class

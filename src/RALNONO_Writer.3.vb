Partial Public Class RALNONO_Writer
    Inherits System.Windows.Forms.Form

End Class

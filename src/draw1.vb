Public Class draw1
    Inherits System.Windows.Forms.Form
End Class

Public Class congrats
    Inherits System.Windows.Forms.Form
End Class

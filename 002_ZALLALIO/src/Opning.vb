' PLACEHOLDER: to be written
Public Class Opning
    Inherits System.Windows.Forms.Form
End Class

' PLACEHOLDER: to be written
Public Class StartSelect
    Inherits System.Windows.Forms.Form
End Class

' PLACEHOLDER: to be written
Public Class SubDisp_Com
    Inherits System.Windows.Forms.Form
End Class

' PLACEHOLDER: to be written
Public Class SubDisp_Temperature
    Inherits System.Windows.Forms.Form
End Class

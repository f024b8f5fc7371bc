' PLACEHOLDER: to be written
Public Class SubDisp_Pass
    Inherits System.Windows.Forms.Form
End Class

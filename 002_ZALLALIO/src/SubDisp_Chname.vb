' PLACEHOLDER: to be written
Public Class SubDisp_Chname
    Inherits System.Windows.Forms.Form
End Class

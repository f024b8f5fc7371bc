' PLACEHOLDER: to be written
Public Class SubDisp_PassChg
    Inherits System.Windows.Forms.Form
End Class

' PLACEHOLDER: to be written
Public Class SubDisp_About
    Inherits System.Windows.Forms.Form
End Class

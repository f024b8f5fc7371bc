' PLACEHOLDER: to be written
Public Class SubDisp_MailUser
    Inherits System.Windows.Forms.Form
End Class

' PLACEHOLDER: to be written
Public Class SubDisp_MailSelect
    Inherits System.Windows.Forms.Form
End Class

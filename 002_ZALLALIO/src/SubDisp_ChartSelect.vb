' PLACEHOLDER: to be written
Public Class SubDisp_ChartSelect
    Inherits System.Windows.Forms.Form
End Class

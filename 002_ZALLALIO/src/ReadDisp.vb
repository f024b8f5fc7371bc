' PLACEHOLDER: to be written
Public Class ReadDisp
    Inherits System.Windows.Forms.Form
    Friend WaitBar As New ProgressBar
End Class

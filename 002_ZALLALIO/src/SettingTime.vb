' PLACEHOLDER: to be written
Public Class SettingTime
    Inherits System.Windows.Forms.Form
    Friend Text_Time1 As New TextBox, Text_Time2 As New TextBox
End Class

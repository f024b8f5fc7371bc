' PLACEHOLDER: to be written
Public Class ManualSetting
    Inherits System.Windows.Forms.Form
    Friend Label2 As New Label, Label4 As New Label, ChangeData As New Label, DispSetdata As New TextBox
End Class

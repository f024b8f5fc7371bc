''' <summary>
''' SettingDisp2 for item 107, the CH2 manual output; init_setdata writes its texts here.
''' </summary>
Public Class ManualSetting2
End Class

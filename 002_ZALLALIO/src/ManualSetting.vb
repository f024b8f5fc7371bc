''' <summary>
''' SettingDisp for item 42, the CH1 manual output; init_setdata writes its texts here.
''' </summary>
Public Class ManualSetting
End Class

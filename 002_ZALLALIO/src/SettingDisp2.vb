''' <summary>
''' SettingDisp for a CH2 setting: the entry is given in DecimalPoint2 decimals.
''' </summary>
Public Class SettingDisp2

    Protected Overrides Function Decimals() As Short
        Return DecimalPoint2
    End Function

End Class

''' <summary>
''' Entry of a new value for a CH1 setting. SettingDisp2 (CH2 settings), ManualSetting (item 42),
''' ManualSetting2 (item 107) and SettingTime (item 62) are this dialog too. Before ShowDialog,
''' init_setdata has written the present value into Label2 and the range into Label4, and left
''' the raw range in High_lim/Low_lim and the decimals in DecimalPoint (DecimalPoint2 for CH2);
''' the caller reads nothing back, so OK stores the value itself.
''' </summary>
Public Class SettingDisp

    ''' <summary>
    ''' The decimals the entry is given in; the CH2 dialogs override it.
    ''' </summary>
    Protected Overridable Function Decimals() As Short
        Return DecimalPoint
    End Function

    ''' <summary>
    ''' Titles the dialog with the caption of the item's button; Label2 and Label4 keep the caller's
    ''' texts.
    ''' </summary>
    Private Sub SettingDisp_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.ResourceManager.GetString("btn" & Format(SetNo, "000"))
    End Sub

    ''' <summary>
    ''' The raw value entered: the number times 10 to the power Decimals, or NaN for an entry that
    ''' is no number. SettingTime reads its two fields instead.
    ''' </summary>
    Protected Overridable Function Entry() As Double
        If Not IsNumeric(DispSetdata.Text) Then Return Double.NaN
        Return Math.Round(Val(DispSetdata.Text) * 10 ^ Decimals(), MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>
    ''' OK closes the dialog once Accept has taken the entry; a refused entry keeps it open and
    ''' the range is shown.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        If Accept() Then
            Me.Close()
        Else
            ChangeData.Text = "Out of range: " & Label4.Text
        End If
    End Sub

    ''' <summary>
    ''' An entry inside the range becomes the raw value of SetNo; any other is refused.
    ''' SettingDisp1 stores its entry elsewhere.
    ''' </summary>
    Protected Overridable Function Accept() As Boolean
        Return SetItemValue(Entry())
    End Function

    ''' <summary>
    ''' Closes without changing anything.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class

''' <summary>
''' Serial settings (port, speed, data bits, parity, stop bits, send wait, timeout) and the demo
''' mode. Shown at the start and from SetSpeed (both wait for StepEnd), and from the menu.
''' </summary>
Public Class SubDisp_Com
    Dim BtnOKFlg As Boolean

    Private Sub SubDisp_Com_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The same defaults as Sub Main's reads.
        CmbPort.Text = GetSetting(REGNAME1, REGNAME2, "Port", "COM1")
        CmbSpeed.SelectedItem = GetSetting(REGNAME1, REGNAME2, "Speed", "9600")
        CmbDatabit.SelectedItem = GetSetting(REGNAME1, REGNAME2, "Databit", "7")
        CmbParity.SelectedItem = GetSetting(REGNAME1, REGNAME2, "Parity", "EVEN")
        CmbStopbit.SelectedItem = GetSetting(REGNAME1, REGNAME2, "Stopbit", "1")
        NudSend.Value = GetSetting(REGNAME1, REGNAME2, "Send", "0")
        NudTimeout.Value = GetSetting(REGNAME1, REGNAME2, "Timeout", "400")
        ChkDemo.Checked = Demoflg

        ' From the menu, while measuring, Cancel is captioned as SubDisp_Device's and the demo mode
        ' stays as it is: it is chosen only at the start.
        ChkDemo.Enabled = Not MainDisp.Timer1.Enabled
        BtnCancel.Text = If(MainDisp.Timer1.Enabled, My.Resources.msg493, My.Resources.msg043)
    End Sub

    Private Sub MyBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click, BtnCancel.Click
        If sender Is BtnOK Then
            CommPort = CmbPort.Text
            Speed = CmbSpeed.Text
            Databit = CmbDatabit.Text
            Parity = CmbParity.Text
            Stopbit = CmbStopbit.Text
            Send = CStr(NudSend.Value)
            Timeout = CStr(NudTimeout.Value)
            Demoflg = ChkDemo.Checked
            SaveSetting(REGNAME1, REGNAME2, "Port", CommPort)
            SaveSetting(REGNAME1, REGNAME2, "Speed", Speed)
            SaveSetting(REGNAME1, REGNAME2, "Databit", Databit)
            SaveSetting(REGNAME1, REGNAME2, "Parity", Parity)
            SaveSetting(REGNAME1, REGNAME2, "Stopbit", Stopbit)
            SaveSetting(REGNAME1, REGNAME2, "Send", Send)
            SaveSetting(REGNAME1, REGNAME2, "Timeout", Timeout)
            BtnOKFlg = True
            StepEnd = True
        End If
        Me.Close()
    End Sub

    Private Sub SubDisp_Com_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' As SubDisp_Device: closing without OK before the measuring starts asks whether to exit.
        If BtnOKFlg = False And MainDisp.Timer1.Enabled = False Then AskExit(e)
    End Sub

End Class

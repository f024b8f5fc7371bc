''' <summary>
''' Lets the user pick one option for setting number Hedar.SetNo on channel Hedar.SelCh3 from a set
''' of radio buttons built when the form loads. The load handler chooses the highest option index
''' (Hedar.ItemNo) and a starting resource number. It fills the buttons and Hedar.LoadResString with
''' resource strings, then checks the button that matches the stored value. The OK handler writes
''' the checked index back into Hedar.setdata, updates status bits and, for setting 81 in demo mode,
''' related parameters, then flags the change. Hedar.SetNo and Hedar.SelCh3 must be set before the
''' form is shown.
''' </summary>
Public Class SelectDisp2
    Public MyRadioButtones As RadioButton()

    Private Sub SelectDisp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i, loadstr As Int16
        ' Each case sets ItemNo, which gives ItemNo+1 buttons, and loadstr, the number added to
        ' the resource name prefix. For a SetNo not listed here, ItemNo keeps whatever value it
        ' already had and loadstr stays 0.
        Select Case Hedar.SetNo
            Case 67
                Hedar.ItemNo = 1
                ' loadstr depends on settings 68, 70 and 71; if none of these conditions holds, it
                ' stays 0. For example, 68=5, 70=0 and 71=0 gives 244.
                If Hedar.setdata(Hedar.SelCh3, 68) <> 0 And Hedar.setdata(Hedar.SelCh3, 70) <> 0 And Hedar.setdata(Hedar.SelCh3, 71) <> 0 Then
                    loadstr = 242
                ElseIf Hedar.setdata(Hedar.SelCh3, 68) <> 0 And Hedar.setdata(Hedar.SelCh3, 70) = 0 And Hedar.setdata(Hedar.SelCh3, 71) <> 0 Then
                    loadstr = 244
                ElseIf Hedar.setdata(Hedar.SelCh3, 68) <> 0 And Hedar.setdata(Hedar.SelCh3, 70) = 0 And Hedar.setdata(Hedar.SelCh3, 71) = 0 Then
                    loadstr = 244
                End If
                Lbl_Type.Text = My.Resources.msg350
            Case 81
                ' Bit 4 of MonSETTYPE chooses the list: when it is set, there are 15 buttons
                ' starting at resource srenge36; when it is clear, there are 35 buttons starting
                ' at srenge0.
                If (Hedar.MonSETTYPE(Hedar.SelCh3) And 4) = 4 Then
                    Hedar.ItemNo = 1 * 14 + 1
                    loadstr = 36
                Else
                    Hedar.ItemNo = 1 * 34 + 1
                    loadstr = 0
                End If
                Lbl_Type.Text = My.Resources.msg351
            Case 84
                Hedar.ItemNo = 3
                loadstr = 195
                Lbl_Type.Text = My.Resources.msg352
            Case 98, 155, 156, 157
                Hedar.ItemNo = 9
                loadstr = 200
                Lbl_Type.Text = My.Resources.msg353
            Case 103
                Hedar.ItemNo = 1
                loadstr = 220
                Lbl_Type.Text = My.Resources.msg354
            Case 105
                Hedar.ItemNo = 1
                loadstr = 226
                Lbl_Type.Text = My.Resources.msg355
            Case 106
                Hedar.ItemNo = 1
                loadstr = 254
                Lbl_Type.Text = My.Resources.msg384
            Case 164    'Control
                Hedar.ItemNo = 2
                loadstr = 600
                Lbl_Type.Text = My.Resources.msg700
            Case 165    'Control Page
                ' Bit 8 of MonOPUSE widens the list from 3 to 7 options, both starting at msg600.
                If (Hedar.MonOPUSE(Hedar.SelCh3) And 8) = 8 Then
                    Hedar.ItemNo = 6
                Else
                    Hedar.ItemNo = 2
                End If
                loadstr = 600
                Lbl_Type.Text = My.Resources.msg700
        End Select
        ' The array holds indices 0 to 60, so ItemNo must not go above 60.
        ReDim MyRadioButtones(60)
        For i = 0 To Hedar.ItemNo
            MyRadioButtones(i) = New Windows.Forms.RadioButton
            MyRadioButtones(i).Height = 16
            MyRadioButtones(i).Width = 370
            If Hedar.SetNo = 81 Then
                MyRadioButtones(i).Name = "MyRadioButton" & i.ToString
                ' Setting 81 reads resource names "srenge" plus a number, and the other settings
                ' read "msg" plus a number. For example, loadstr 200 with i=3 reads msg203.
                Hedar.LoadResString(i) = My.Resources.ResourceManager.GetString("srenge" & CStr(loadstr + i))
                MyRadioButtones(i).Text = Hedar.LoadResString(i)
            Else
                MyRadioButtones(i).Name = "MyRadioButton" & i.ToString
                Hedar.LoadResString(i) = My.Resources.ResourceManager.GetString("msg" & CStr(loadstr + i))
                MyRadioButtones(i).Text = Hedar.LoadResString(i)
            End If
            Me.Controls.Add(MyRadioButtones(i))
            ' Buttons 0 to 21 form a left column, 22 pixels apart, starting at top 40. From index
            ' 22 on they move to a second column at left 406, so index 25 sits at top 106.
            If i < 22 Then
                MyRadioButtones(i).Left = 16
                MyRadioButtones(i).Top = i * 22 + 40
            Else
                MyRadioButtones(i).Top = (i - 22) * 22 + 40
                MyRadioButtones(i).Left = 406
            End If
        Next
        ' The stored value is preselected only when it falls inside the built range; a larger
        ' value leaves no button checked.
        If Hedar.setdata(Hedar.SelCh3, Hedar.SetNo) <= Hedar.ItemNo Then
            MyRadioButtones(Hedar.setdata(Hedar.SelCh3, Hedar.SetNo)).Checked = True
            MyRadioButtones(Hedar.setdata(Hedar.SelCh3, Hedar.SetNo)).Select()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim I As Int16
        ' The buttons share one container, so at most one is checked. If none is checked, setdata
        ' keeps its old value.
        For I = 0 To Hedar.ItemNo
            If MyRadioButtones(I).Checked Then Hedar.setdata(Hedar.SelCh3, Hedar.SetNo) = I
        Next
        ' For setting 67, a choice of zero clears ATflg and bit &H2000 of MonCH2STATUS; any other
        ' choice sets that bit.
        If Hedar.SetNo = 67 Then
            If Hedar.setdata(Hedar.SelCh3, 67) = 0 Then
                Hedar.ATflg(Hedar.SelCh3) = False
                Hedar.MonCH2STATUS(Hedar.SelCh3) = Hedar.MonCH2STATUS(Hedar.SelCh3) And &HDFFFS     'AT Finished
            Else
                Hedar.MonCH2STATUS(Hedar.SelCh3) = Hedar.MonCH2STATUS(Hedar.SelCh3) Or &H2000S      'AT on progress
            End If
        End If
        ' Setting 106 clears or sets bit &H4000 of MonCH2STATUS in the same way.
        If Hedar.SetNo = 106 Then
            If Hedar.setdata(Hedar.SelCh3, 106) = 0 Then
                Hedar.MonCH2STATUS(Hedar.SelCh3) = Hedar.MonCH2STATUS(Hedar.SelCh3) And &HBFFFS     'SR Finished
            Else
                Hedar.MonCH2STATUS(Hedar.SelCh3) = Hedar.MonCH2STATUS(Hedar.SelCh3) Or &H4000S      'SR on progress
            End If
        End If
        'Change Parameters value due to change Parameters Type
        If Hedar.Demoflg AndAlso Hedar.SetNo = 81 Then
            ' The limits read right after this call are copied into settings 82 and 83.
            Hedar.Limitchk_sensorN(Hedar.SelCh3, 2, Hedar.SetNo)
            Hedar.setdata(Hedar.SelCh3, 82) = Hedar.High_lim
            Hedar.setdata(Hedar.SelCh3, 83) = Hedar.Low_lim

            ' The new type in setting 81 decides Setdecmflg, DecimalPoint and setting 68. Types 30
            ' to 35 take DecimalPoint from setting 84, capped at 4 (84=6 gives 4), and set 68 to
            ' 25. Types 1, 7, 11, 12, 16, 22, 26 and 27 use one decimal place and 100. All other
            ' types use no decimals and 10.
            Select Case Hedar.setdata(Hedar.SelCh3, 81)
                Case 30, 31, 32, 33, 34, 35
                    Hedar.Setdecmflg = True
                    Hedar.setdata(Hedar.SelCh3, 68) = 25
                    Select Case Hedar.setdata(Hedar.SelCh3, 84)
                        Case 0
                            Hedar.DecimalPoint = 0
                        Case 1
                            Hedar.DecimalPoint = 1
                        Case 2
                            Hedar.DecimalPoint = 2
                        Case 3
                            Hedar.DecimalPoint = 3
                        Case Else
                            Hedar.DecimalPoint = 4
                    End Select
                Case 1, 7, 11, 12
                    Hedar.Setdecmflg = True
                    Hedar.DecimalPoint = 1
                    Hedar.setdata(Hedar.SelCh3, 68) = 100
                Case 16, 22, 26, 27
                    Hedar.Setdecmflg = True
                    Hedar.DecimalPoint = 1
                    Hedar.setdata(Hedar.SelCh3, 68) = 100
                Case 15, 17, 18, 19, 20, 21, 23, 24, 25, 28, 29
                    Hedar.Setdecmflg = False
                    Hedar.DecimalPoint = 0
                    Hedar.setdata(Hedar.SelCh3, 68) = 10
                Case Else
                    Hedar.Setdecmflg = False
                    Hedar.DecimalPoint = 0
                    Hedar.setdata(Hedar.SelCh3, 68) = 10
            End Select
            ' A type change also zeroes settings 101, 102, 66, 76 and 73 and the channel's
            ' MonCH2SV.
            Hedar.setdata(Hedar.SelCh3, 101) = 0
            Hedar.setdata(Hedar.SelCh3, 102) = 0
            Hedar.setdata(Hedar.SelCh3, 66) = 0
            Hedar.MonCH2SV(Hedar.SelCh3) = 0
            Hedar.setdata(Hedar.SelCh3, 76) = 0
            Hedar.setdata(Hedar.SelCh3, 73) = 0
        End If
        ' Marks this channel as changed. Outside demo mode, CommState 5 is set before the form
        ' closes.
        Hedar.SetDevNo = Hedar.SelCh3
        Hedar.datachangeflg = True
        If Hedar.Demoflg = False Then Hedar.CommState = 5       'Change Data
        Me.Close()

    End Sub
    ''' <summary>
    ''' Closes without writing anything back.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class

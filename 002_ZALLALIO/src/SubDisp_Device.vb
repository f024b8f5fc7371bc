' Lets the user choose which of 95 device channels (00–94) are connected, using checkboxes built
' at run time and preset from the shared Devicechk array. On OK, the checked state is written back
' to Devicechk: 2 in demo mode, 1 otherwise, and 0 when unchecked. DeviceConectcreat is then
' called. If measurement is running (MainDisp.Timer1 enabled), newly added channels are read
' through Setdata_read while ReadDisp is shown, and removed channels have their MainDisp grid rows
' blanked. In that case the channel combo boxes on MainDisp and SubDisp_Set are also rebuilt.
' Closing any other way while measurement is stopped asks whether to quit the whole application.
Imports System.Windows.Forms

Public Class SubDisp_Device
    ''' <summary>
    ''' Set to True only by a completed OK; FormClosing uses it to tell an OK close from any other
    ''' close.
    ''' </summary>
    Dim BtnOKFlg As Boolean
    ''' <summary>
    ''' Filled in Load with one checkbox per channel index 0–94; the OK handler reads Checked back
    ''' by the same index.
    ''' </summary>
    Dim MyCheckBoxes() As CheckBox  '空のCheckBox配列を作る

    '****************************************************************
    '*
    '*      Deviece設定画面(Device checkbox)
    '*
    '****************************************************************

    Private Sub SubDispDevice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer
        ' An upper bound of 94 gives 95 elements, matching every 0 To 94 loop in this form.
        ReDim MyCheckBoxes(94)

        For i = 0 To 94
            MyCheckBoxes(i) = New CheckBox
            MyCheckBoxes(i).Height = 20
            MyCheckBoxes(i).Width = 40
            MyCheckBoxes(i).Name = "MyCheckBox" + i.ToString
            MyCheckBoxes(i).Text = Format(i, "00")
            ' Channels 0–9 keep this single column; two-digit indexes are moved by the block
            ' below.
            MyCheckBoxes(i).Left = 10
            MyCheckBoxes(i).Top = (i * 22) + 10

            Dim sLen As Integer, nNum As Integer
            Dim tmpStr As String
            ' Str puts a leading space before positive numbers, so the text is trimmed before its
            ' digits are taken apart.
            tmpStr = Str(i)
            tmpStr = tmpStr.Trim
            sLen = tmpStr.Length
            ' For two-digit indexes the last digit picks the row and the leading digits pick the
            ' column, giving ten rows per column: i = 23 gives Top = 3*22+10 = 76 and Left =
            ' 2*45+10 = 100.
            If sLen <> 1 Then
                nNum = CInt(Microsoft.VisualBasic.Right(tmpStr, 1))
                MyCheckBoxes(i).Top = (nNum * 22) + 10
                nNum = CInt(Microsoft.VisualBasic.Left(tmpStr, (sLen - 1)))
                MyCheckBoxes(i).Left = (nNum * 45) + 10
            End If

            Me.Controls.Add(MyCheckBoxes(i))

            '接続されているCH選択
            If Devicechk(i) Then
                ' Any nonzero Devicechk value, real (1) or visual (2), converts to True in the If
                ' above.
                MyCheckBoxes(i).Checked = True
            Else
                MyCheckBoxes(i).Checked = False
            End If
        Next i
        ' Puts keyboard focus on the first checkbox.
        MyCheckBoxes(0).Select()

        '計測中ならば「中止」
        If MainDisp.Timer1.Enabled Then
            ' While measurement runs the cancel button gets a different caption; in both cases it
            ' only closes the form.
            BtnCancel.Text = My.Resources.msg493
        Else
            BtnCancel.Text = My.Resources.msg043
        End If
    End Sub

    Private Sub MyBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click, BtnCancel.Click

        Dim readset As Boolean
        Dim refleshflg As Boolean
        Dim datacnt As Integer
        Dim readcnt As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        ' Snapshot of Devicechk taken before the checkboxes are applied, compared afterwards to
        ' find added and removed channels.
        Dim SaveDevicechk(95) As Short

        readset = False
        refleshflg = False

        If sender Is BtnOK Then
            ' Both buttons are disabled so neither can be clicked again while the OK work runs.
            BtnCancel.Enabled = False
            BtnOK.Enabled = False

            For i = 0 To 94

                '変更前の値を保存
                SaveDevicechk(i) = Devicechk(i)

                If MyCheckBoxes(i).Checked Then
                    '1=計測中（実デバイス） 2=計測中(ビジュアルデバイス)
                    If Demoflg Then
                        Devicechk(i) = 2  'ビジュアルデバイス
                    Else
                        Devicechk(i) = 1  '実デバイス
                    End If
                    ' Unchecked channels leave their tabNo2Flg entry as it was.
                    tabNo2Flg(i) = True
                Else
                    Devicechk(i) = 0
                End If
            Next i

            ' Runs only after Devicechk holds the whole new selection.
            Call DeviceConectcreat()

            If MainDisp.Timer1.Enabled Then
                For i = 0 To 94
                    '計測中にチャンネル追加
                    If (Devicechk(i) <> SaveDevicechk(i)) And (Devicechk(i) = 1 Or Devicechk(i) = 2) Then
                        ' readcnt ends as the number of channels newly switched on, or switched
                        ' between 1 and 2; it is passed to each Setdata_read call below as the
                        ' total.
                        readcnt = readcnt + 1

                        refleshflg = True
                    End If
                Next i

                '画面広がったらDEVICE読込
                If refleshflg Then
                    ' When channels were added, ReadDisp is shown with ReadState reset and
                    ' SubDisp_Set disabled; both are undone after the combo boxes are rebuilt.
                    Me.Hide()
                    ReadState = 0
                    ReadDisp.Show()
                    ReadDisp.Refresh()
                    SubDisp_Set.Enabled = False
                End If

                MainDisp.SelectDispItem()

                '計測中にチャンネル追加
                For i = 0 To 94
                    If Devicechk(i) <> SaveDevicechk(i) Then
                        If Devicechk(i) = 1 Or Devicechk(i) = 2 Then
                            ' datacnt counts the added channels handled so far, so three added
                            ' channels get datacnt 0, 1 and 2 against readcnt 3.
                            Call Setdata_read(i, readcnt, datacnt, True)
                            FirstData(i) = 1
                            datacnt = datacnt + 1
                        Else
                            '接続中から非接続にする
                            If ChannelNo = 3 Then
                                '3:1CH入力器
                                j = (i Mod 10) * 2
                                ' With ChannelNo 3 each channel owns two grid rows starting at (i
                                ' Mod 10)*2, so i = 13 clears rows 6 and 7; columns 0–3 are
                                ' emptied and columns 0–11 repainted white.
                                With MainDisp.DataGridView1
                                    .Rows(j).Cells(0).Value = ""
                                    .Rows(j).Cells(1).Value = ""
                                    .Rows(j).Cells(2).Value = ""
                                    .Rows(j).Cells(3).Value = ""
                                    .Rows(j + 1).Cells(0).Value = ""
                                    .Rows(j + 1).Cells(1).Value = ""
                                    .Rows(j + 1).Cells(2).Value = ""
                                    .Rows(j + 1).Cells(3).Value = ""
                                    For k = 0 To 11
                                        .Rows(j).Cells(k).Style.BackColor = Color.White
                                        .Rows(j + 1).Cells(k).Style.BackColor = Color.White
                                    Next k
                                End With
                            Else
                                ' Otherwise each channel owns the single row i Mod 20, so i = 25
                                ' and i = 5 both map to row 5.
                                j = i Mod 20
                                With MainDisp.DataGridView1
                                    .Rows(j).Cells(0).Value = ""
                                    .Rows(j).Cells(1).Value = ""
                                    .Rows(j).Cells(2).Value = ""
                                    .Rows(j).Cells(3).Value = ""
                                    For k = 0 To 11
                                        .Rows(j).Cells(k).Style.BackColor = Color.White
                                    Next k
                                End With
                            End If
                        End If
                    End If
                Next i
            End If

            If MainDisp.Timer1.Enabled Then
                With MainDisp
                    'データ設定表
                    .CmbCH.Items.Clear()
                    ' Both combo boxes are filled in the same channel order, so their item
                    ' positions match.
                    SubDisp_Set.CmbCH.Items.Clear()
                    For i = 0 To 94
                        If Devicechk(i) Then

                            readset = True

                            'Channel名設定
                            .CmbCH.Items.Add(Chname(i))
                            '初期選択
                            If tabNo1 = 1 Then
                                ' MainDisp's combo is auto-selected only when tabNo1 is 1, and
                                ' SubDisp_Set's only while that form is visible, each only if
                                ' nothing is selected yet.
                                If .CmbCH.SelectedIndex = -1 Then
                                    .CmbCH.SelectedIndex = 0
                                End If
                            End If

                            SubDisp_Set.CmbCH.Items.Add(Chname(i))
                            If SubDisp_Set.Visible = True Then
                                If SubDisp_Set.CmbCH.SelectedIndex = -1 Then
                                    SubDisp_Set.CmbCH.SelectedIndex = 0
                                End If
                            End If
                        End If
                    Next i

                    ' With no connected channel, the channel selectors and GroupBox2/TabCHNo are
                    ' hidden on both forms.
                    If readset Then
                        .Label1.Visible = True
                        SubDisp_Set.Label1.Visible = True
                        .CmbCH.Visible = True
                        SubDisp_Set.CmbCH.Visible = True
                        .GroupBox2.Visible = True
                        .TabCHNo.Visible = True
                    Else
                        .Label1.Visible = False
                        SubDisp_Set.Label1.Visible = False
                        .CmbCH.Visible = False
                        SubDisp_Set.CmbCH.Visible = False
                        .GroupBox2.Visible = False
                        .TabCHNo.Visible = False
                    End If
                End With
            End If
            ' Undoes the ReadDisp state from above, only after all added channels have been read.
            If refleshflg Then
                SubDisp_Set.Enabled = True
                ReadDisp.Close()
            End If

            datachangeflg = True

            BtnOKFlg = True

            StepEnd = True
        End If

        ' Both buttons close the form; Cancel leaves Devicechk untouched.
        Me.Close()

    End Sub

    Private Sub SubDisp_Device_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Dim result As String

        ' Only a close not caused by OK, with measurement stopped, asks for confirmation; while
        ' measuring, the form simply closes.
        If BtnOKFlg = False Then
            If MainDisp.Timer1.Enabled = False Then
                Beep()
                result = MsgBox(My.Resources.msg042, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.msg043)
                ' Yes ends the whole application through End; No cancels the close and keeps this
                ' form open.
                If result = vbYes Then
                    End
                Else
                    e.Cancel = True
                End If
            End If
        End If

    End Sub
End Class

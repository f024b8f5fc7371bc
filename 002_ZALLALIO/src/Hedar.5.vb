' Turns one numeric setting or monitor value of a device into the text shown for it, picked by an
' item number. A first Select reads the raw integer: items 112–137 come from the per-device Mon*
' sources and every other number from setdata(DevNo, n). A second Select then chooses how to show
' it. It may print a plain integer, apply a fixed scale, or apply a scale taken from the device's
' range code and decimal-position settings (setdata 16/19 for items below 65 and the MonCH1 items,
' 81/84 for items above 65 and the MonCH2 items). It may also map the value to a localized
' resource string. The MonSETTYPE bits, and after that the device's RD_VER_number, can override
' the choice, so those values and setdata must be loaded for DevNo before this is called.
Option Strict Off
Option Explicit On

Partial Module Hedar
    ''' <summary>
    ''' DevNo indexes the per-device sources and n is the item number. Any path that assigns nothing
    ''' leaves the String result at its default Nothing, for example a decimal position outside 0–4
    ''' or an unlisted code in the selections for items 40, 47 and 19/84.
    ''' </summary>
    Function MakeTextdata(ByVal DevNo As Integer, ByVal n As Integer) As String
        ' Holds the raw integer before any scaling. Option Strict Off lets the reads below convert
        ' implicitly into it.
        Dim work As Integer
        ' Only picks where the raw value comes from. Formatting is decided separately below, so a
        ' new monitor item needs a case here and a case in the second Select.
        Select Case n
            Case 112 '測定値１
                work = MonCH1PV(DevNo)
            Case 113 '操作量
                work = MonMV(DevNo)
            Case 114 '設定値１
                work = MonCH1SV(DevNo)
            Case 115 '状態
                work = MonCH1STATUS(DevNo)
            Case 116 '接点１
                work = MonCH1CT(DevNo)
            Case 117 '接点２
                work = MonCH1CT2(DevNo)
            Case 118 '測定値２
                work = MonCH1PV2(DevNo)
            Case 136 '状態
                work = MonCH1STATUS2(DevNo)

            Case 119 '測定値１
                work = MonCH2PV(DevNo)
            Case 120 '操作量
                work = MonMV2(DevNo)
            Case 121 '設定値１
                work = MonCH2SV(DevNo)
            Case 122 '状態
                work = MonCH2STATUS(DevNo)
            Case 123 '接点１
                work = MonCH2CT(DevNo)
            Case 124 '接点２
                work = MonCH2CT2(DevNo)
            Case 125 '測定値２
                work = MonCH2PV2(DevNo)
            Case 137 '状態
                work = MonCH2STATUS2(DevNo)

            Case 126
                work = MonVERSION(DevNo)
            Case 127
                work = MonOPUSE(DevNo)
            Case 128
                work = MonSETTYPE(DevNo)
            Case 129
                work = MonKEY(DevNo)
            Case 130
                work = MonINBLK1(DevNo)
            Case 131
                work = MonINBLK2(DevNo)
            Case 132
                work = MonCNTBLK1(DevNo)
            Case 133
                work = MonCNTBLK2(DevNo)
            Case 134
                work = MonOUTBLK1(DevNo)
            Case 135
                work = MonOUTBLK2(DevNo)

            ' Every item number not listed above reads its raw value from the device's setting
            ' table at the same index n.
            Case Else
                work = setdata(DevNo, n)
        End Select

        ' VB takes the first matching Case, so the order of these lists decides the format. For
        ' example, 113, 116, 117, 120, 123 and 124 are caught by the fixed one-decimal list. The
        ' 115, 122, 136 and 137 items fall through to Case Else and are scaled by the channel-2
        ' rules because they are above 65.
        Select Case n
            Case 0, 5, 6, 7, 9, 10, 15, 23, 24, 27, 28, 31, 35, 56, 57, _
        58, 70, 71, 72, 74, 80, 88, 89, 96, 100, 147, 148, 149, _
            161, 162, 163
                ' These items are whole numbers shown without scaling, e.g. 42 gives "42".
                MakeTextdata = Format(work, "0")
            Case 4, 12, 13, 20, 32, 42, 77, 78, 85, 97, 107, 113, 116, 117, _
            120, 123, 124
                ' Stored in tenths: work 253 gives "25.3".
                MakeTextdata = Format(work / 10, "0.0")
            Case 22, 87
                ' Stored in thousandths: work 1500 gives "1.500".
                MakeTextdata = Format(work / 1000, "0.000")
            ' With the &H1 bit set these are always tenths. Otherwise, range codes 0–29 mean
            ' tenths, and any code of 30 or more takes its decimal places from setting 19.
            Case 8, 21, 25, 29, 30, 34, 144, 145, 146
                If (MonSETTYPE(DevNo) And &H1) = &H1 Then ''7Vモード（統一・自動）
                    MakeTextdata = Format(work / 10, "0.0")
                Else
                    Select Case setdata(DevNo, 16)
                        Case 0 To 29
                            MakeTextdata = Format(work / 10, "0.0")
                        Case Else
                            ' Setting 19 is the number of decimal places: with work 1234 it gives
                            ' "1234", "123.4", "12.34", "1.234" or "0.1234" for values 0 to 4.
                            Select Case setdata(DevNo, 19)
                                Case 0
                                    MakeTextdata = Format(work, "0")
                                Case 1
                                    MakeTextdata = Format(work / 10, "0.0")
                                Case 2
                                    MakeTextdata = Format(work / 100, "0.00")
                                Case 3
                                    MakeTextdata = Format(work / 1000, "0.000")
                                Case 4
                                    MakeTextdata = Format(work / 10000, "0.0000")
                            End Select
                    End Select
                End If

            ' Same rule as above, driven by the &H4 bit and by settings 81 (range code) and 84
            ' (decimal places).
            Case 73, 86, 90, 99, 158, 159, 160
                If (MonSETTYPE(DevNo) And &H4) = &H4 Then '波形チャート
                    MakeTextdata = Format(work / 10, "0.0")
                Else
                    Select Case setdata(DevNo, 81)
                        Case 0 To 29
                            MakeTextdata = Format(work / 10, "0.0")
                        Case Else
                            Select Case setdata(DevNo, 84)
                                Case 0
                                    MakeTextdata = Format(work, "0")
                                Case 1
                                    MakeTextdata = Format(work / 10, "0.0")
                                Case 2
                                    MakeTextdata = Format(work / 100, "0.00")
                                Case 3
                                    MakeTextdata = Format(work / 1000, "0.000")
                                Case 4
                                    MakeTextdata = Format(work / 10000, "0.0000")
                            End Select
                    End Select
                End If
            ' The message depends on settings 3, 5 and 6 together. If all three are nonzero, work
            ' picks msg242 or msg243. If 3 is nonzero and 5 is zero, work picks msg244 or msg245
            ' whatever 6 holds.
            Case 2 '表示/表示記録
                If (setdata(DevNo, 3) <> 0) And (setdata(DevNo, 5) <> 0) And (setdata(DevNo, 6) <> 0) Then
                    If work = 0 Then
                        MakeTextdata = My.Resources.msg242
                    Else
                        MakeTextdata = My.Resources.msg243
                    End If
                ElseIf (setdata(DevNo, 3) <> 0) And (setdata(DevNo, 5) = 0) And (setdata(DevNo, 6) <> 0) Then
                    If work = 0 Then
                        MakeTextdata = My.Resources.msg244
                    Else
                        MakeTextdata = My.Resources.msg245
                    End If
                ElseIf (setdata(DevNo, 3) <> 0) And (setdata(DevNo, 5) = 0) And (setdata(DevNo, 6) = 0) Then
                    If work = 0 Then
                        MakeTextdata = My.Resources.msg244
                    Else
                        MakeTextdata = My.Resources.msg245
                    End If
                Else
                    ' Setting 3 at zero, or 5 nonzero with 6 zero, gives an empty string rather
                    ' than Nothing.
                    MakeTextdata = ""
                End If
            Case 67
                ' Mirrors item 2, using settings 68, 70 and 71 in place of 3, 5 and 6.
                If (setdata(DevNo, 68) <> 0) And (setdata(DevNo, 70) <> 0) And (setdata(DevNo, 71) <> 0) Then
                    If work = 0 Then
                        MakeTextdata = My.Resources.msg242
                    Else
                        MakeTextdata = My.Resources.msg243
                    End If
                ElseIf (setdata(DevNo, 68) <> 0) And (setdata(DevNo, 70) = 0) And (setdata(DevNo, 71) <> 0) Then
                    If work = 0 Then
                        MakeTextdata = My.Resources.msg244
                    Else
                        MakeTextdata = My.Resources.msg245
                    End If
                ElseIf (setdata(DevNo, 68) <> 0) And (setdata(DevNo, 70) = 0) And (setdata(DevNo, 71) = 0) Then
                    If work = 0 Then
                        MakeTextdata = My.Resources.msg244
                    Else
                        MakeTextdata = My.Resources.msg245
                    End If
                Else
                    MakeTextdata = ""
                End If
            Case 16
                If (MonSETTYPE(DevNo) And &H1) = &H1 Then '７Ｖモード
                    ' Builds a resource key from the range code. In the &H1 mode it is shifted by
                    ' 36, so code 2 looks up "srenge38" instead of "srenge2". A key with no
                    ' resource yields Nothing from GetString.
                    MakeTextdata = My.Resources.ResourceManager.GetString("srenge" & CStr(setdata(DevNo, 16) + 36))
                Else
                    MakeTextdata = My.Resources.ResourceManager.GetString("srenge" & CStr(setdata(DevNo, 16)))
                End If
            Case 81
                If (MonSETTYPE(DevNo) And &H4) = &H4 Then '波形チャート
                    ' Same key scheme as item 16, using setting 81 and the &H4 bit.
                    MakeTextdata = My.Resources.ResourceManager.GetString("srenge" & CStr(setdata(DevNo, 81) + 36))
                Else
                    MakeTextdata = My.Resources.ResourceManager.GetString("srenge" & CStr(setdata(DevNo, 81)))
                End If
            Case 19, 84 '小数点位置
                ' Shows the decimal-position setting as a digit pattern. Values other than 0–3
                ' assign nothing, although the scaling code elsewhere accepts 4.
                Select Case work
                    Case 0
                        MakeTextdata = "XXXX"
                    Case 1
                        MakeTextdata = "XXX. X"
                    Case 2
                        MakeTextdata = "XX. XX"
                    Case 3
                        MakeTextdata = "X. XXX"
                End Select
            Case 26 'DI入力
                ' Values 0 and 1 have their own messages, and every other value shares msg248.
                Select Case work
                    Case 0
                        MakeTextdata = My.Resources.msg246
                    Case 1
                        MakeTextdata = My.Resources.msg247
                    Case Else
                        MakeTextdata = My.Resources.msg248
                End Select

            Case 38, 103
                ' Zero means AUTO. Any nonzero value is shown as MAN.
                If work = 0 Then '自動／手動
                    MakeTextdata = My.Resources.msg220 'AUTO
                Else
                    MakeTextdata = My.Resources.msg221 'MAN
                End If


            Case 33, 98, 141, 142, 143, 155, 156, 157
                ' Codes 0–9 map in order to msg200–msg209. Any other code, including negatives,
                ' shows "----".
                Select Case work '制御出力1
                    Case 0 'RL
                        MakeTextdata = My.Resources.msg200
                    Case 1 'RR
                        MakeTextdata = My.Resources.msg201
                    Case 2 '電圧
                        MakeTextdata = My.Resources.msg202
                    Case 3 '電流
                        MakeTextdata = My.Resources.msg203
                    Case 4 '369
                        MakeTextdata = My.Resources.msg204
                    Case 5 'NO.369
                        MakeTextdata = My.Resources.msg205
                    Case 6 'SRD
                        MakeTextdata = My.Resources.msg206
                    Case 7 'NO.SRD
                        MakeTextdata = My.Resources.msg207
                    Case 8 '不感帯SRD
                        MakeTextdata = My.Resources.msg208
                    Case 9 '不感帯SRD-H
                        MakeTextdata = My.Resources.msg209
                    Case Else '無し
                        MakeTextdata = "----"
                End Select
            Case 40, 105
                ' Only 0 and 1 are mapped, so other values return Nothing.
                Select Case work '制御方向１
                    Case 0 '逆動作
                        MakeTextdata = My.Resources.msg226
                    Case 1 '正動作
                        MakeTextdata = My.Resources.msg227
                End Select
            Case 54 'アラーム1
                ' Zero and one have their own texts, and every other value falls to msg272.
                Select Case work
                    Case 0
                        MakeTextdata = My.Resources.msg270
                    Case 1
                        MakeTextdata = My.Resources.msg271
                    Case Else
                        MakeTextdata = My.Resources.msg272
                End Select
            Case 55 'アラーム１センス
                ' Zero picks msg273 and anything else msg274.
                If work = 0 Then
                    MakeTextdata = My.Resources.msg273
                Else
                    MakeTextdata = My.Resources.msg274
                End If
            Case 60
                ' Zero picks msg231 and any other value msg232.
                If work = 0 Then '(1.0秒以下)
                    MakeTextdata = My.Resources.msg231
                Else
                    MakeTextdata = My.Resources.msg232
                End If
            Case 61
                ' Codes 0–12 map in order to msg357–msg369, and anything else shows "----".
                Select Case work
                    Case 0
                        MakeTextdata = My.Resources.msg357
                    Case 1
                        MakeTextdata = My.Resources.msg358
                    Case 2
                        MakeTextdata = My.Resources.msg359
                    Case 3
                        MakeTextdata = My.Resources.msg360
                    Case 4
                        MakeTextdata = My.Resources.msg361
                    Case 5
                        MakeTextdata = My.Resources.msg362
                    Case 6
                        MakeTextdata = My.Resources.msg363
                    Case 7
                        MakeTextdata = My.Resources.msg364
                    Case 8
                        MakeTextdata = My.Resources.msg365
                    Case 9
                        MakeTextdata = My.Resources.msg366
                    Case 10
                        MakeTextdata = My.Resources.msg367
                    Case 11
                        MakeTextdata = My.Resources.msg368
                    Case 12
                        MakeTextdata = My.Resources.msg369
                    Case Else
                        MakeTextdata = "----"
                End Select

            Case 62
                ' The value is a count of seconds shown as mm:ss. Integer division gives minutes,
                ' e.g. 125 \ 60 = 2.
                Dim minut As Short = work \ 60
                Dim mm As String
                ' Pads single-digit minutes to two characters. Values of 100 or more print all
                ' their digits, e.g. 6000 seconds gives "100:00".
                Select Case minut
                    Case Is = 0
                        mm = "00"
                    Case 1, 2, 3, 4, 5, 6, 7, 8, 9
                        mm = "0" & Format(minut)
                    Case Else
                        mm = Format(minut)
                End Select
                ' The remainder is the seconds: 125 Mod 60 = 5, padded to "05", giving "02:05".
                Dim second As Short = work Mod 60
                Dim ss As String
                Select Case second
                    Case Is = 0
                        ss = "00"
                    Case 1, 2, 3, 4, 5, 6, 7, 8, 9
                        ss = "0" & Format(second)
                    Case Else
                        ss = Format(second)
                End Select
                MakeTextdata = mm & ":" & ss

            Case 63 'ロック
                ' Codes 0–2 have messages, and every other code shows "----".
                Select Case work
                    Case 0
                        MakeTextdata = My.Resources.msg302
                    Case 1
                        MakeTextdata = My.Resources.msg303
                    Case 2
                        MakeTextdata = My.Resources.msg304
                    Case Else
                        MakeTextdata = "----" '無し
                End Select
            Case 51
                'DO1
                Select Case work
                    Case 0
                        MakeTextdata = My.Resources.msg286
                    Case 1
                        MakeTextdata = My.Resources.msg287
                    Case 2
                        MakeTextdata = My.Resources.msg288
                    Case Else
                        MakeTextdata = "----"
                End Select
            Case 52, 53
                ' When setting 51 is 2 these are always tenths. Otherwise the range code decides.
                ' Unlike items 8 and 21, the &H1 mode shows them unscaled, and range codes outside
                ' both lists also give an integer.
                If setdata(DevNo, 51) = 2 Then
                    MakeTextdata = Format(work / 10, "0.0")
                Else
                    If (MonSETTYPE(DevNo) And &H1) = &H1 Then '７Vモード統一
                        MakeTextdata = Format(work, "0")
                    Else
                        Select Case setdata(DevNo, 16)
                            ' This list of range codes means tenths. Codes 30–35 read their
                            ' decimal places from setting 19.
                            Case 1, 7, 11, 12, 16, 22, 26, 27
                                MakeTextdata = Format(work / 10, "0.0")
                            Case 30, 31, 32, 33, 34, 35
                                Select Case setdata(DevNo, 19)
                                    Case 0
                                        MakeTextdata = Format(work, "0")
                                    Case 1
                                        MakeTextdata = Format(work / 10, "0.0")
                                    Case 2
                                        MakeTextdata = Format(work / 100, "0.00")
                                    Case 3
                                        MakeTextdata = Format(work / 1000, "0.000")
                                    Case 4
                                        MakeTextdata = Format(work / 10000, "0.0000")
                                End Select
                            Case Else
                                MakeTextdata = Format(work, "0")
                        End Select
                    End If
                End If
            Case 46 'AO1sw
                ' Codes 0–3 map to msg249–msg252, and other values show "----".
                Select Case work
                    Case 0
                        MakeTextdata = My.Resources.msg249
                    Case 1
                        MakeTextdata = My.Resources.msg250
                    Case 2
                        MakeTextdata = My.Resources.msg251
                    Case 3
                        MakeTextdata = My.Resources.msg252
                    Case Else
                        MakeTextdata = "----"
                End Select
            Case 47 'AO1レンジ
                ' Only 0 and 1 are mapped, and other values return Nothing.
                Select Case work
                    Case 0
                        MakeTextdata = My.Resources.msg210
                    Case 1
                        MakeTextdata = My.Resources.msg211
                End Select
            Case 41, 106 '指針変化
                ' Zero picks msg254 and any other value msg255.
                If work = 0 Then
                    MakeTextdata = My.Resources.msg254 '指針あり
                Else
                    MakeTextdata = My.Resources.msg255 '指針なし
                End If
            Case 3
                ' Either listed group of range codes shows tenths here. Setting 19 is not
                ' consulted, so 30–35 also give one decimal.
                If (MonSETTYPE(DevNo) And &H1) = &H1 Then '７Ｖモード
                    MakeTextdata = Format(work, "0")
                Else
                    Select Case setdata(DevNo, 16)
                        Case 1, 7, 11, 12, 16, 22, 26, 27
                            MakeTextdata = Format(work / 10, "0.0")
                        Case 30, 31, 32, 33, 34, 35
                            MakeTextdata = Format(work / 10, "0.0")
                        Case Else
                            MakeTextdata = Format(work, "0")
                    End Select
                End If
            Case 68
                ' Same as item 3 but keyed on setting 81, while the mode test still uses the &H1
                ' bit.
                If (MonSETTYPE(DevNo) And &H1) = &H1 Then '７Ｖモード
                    MakeTextdata = Format(work, "0")
                Else
                    Select Case setdata(DevNo, 81)
                        Case 1, 7, 11, 12, 16, 22, 26, 27
                            MakeTextdata = Format(work / 10, "0.0")
                        Case 30, 31, 32, 33, 34, 35
                            MakeTextdata = Format(work / 10, "0.0")
                        Case Else
                            MakeTextdata = Format(work, "0")
                    End Select
                End If
            Case 112, 114, 118
                ' The MonCH1 values reach this case only because the earlier lists do not contain
                ' 112, 114 or 118. They follow the same range and decimal rules as the settings
                ' below 65.
                If (MonSETTYPE(DevNo) And &H1) = &H1 Then '７Ｖ統一モード
                    MakeTextdata = Format(work, "0")
                Else
                    Select Case setdata(DevNo, 16)
                        Case 1, 7, 11, 12, 16, 22, 26, 27
                            MakeTextdata = Format(work / 10, "0.0")
                        Case 30, 31, 32, 33, 34, 35
                            Select Case setdata(DevNo, 19)
                                Case 0
                                    MakeTextdata = Format(work, "0")
                                Case 1
                                    MakeTextdata = Format(work / 10, "0.0")
                                Case 2
                                    MakeTextdata = Format(work / 100, "0.00")
                                Case 3
                                    MakeTextdata = Format(work / 1000, "0.000")
                                Case 4
                                    MakeTextdata = Format(work / 10000, "0.0000")
                            End Select
                        Case Else
                            MakeTextdata = Format(work, "0")
                    End Select
                End If
            Case 119, 121, 125
                ' The MonCH2 counterpart, using the &H4 bit and settings 81/84.
                If (MonSETTYPE(DevNo) And &H4) = &H4 Then '波形チャートリニアモード
                    MakeTextdata = Format(work, "0")
                Else
                    Select Case setdata(DevNo, 81)
                        Case 1, 7, 11, 12, 16, 22, 26, 27
                            MakeTextdata = Format(work / 10, "0.0")
                        Case 30, 31, 32, 33, 34, 35
                            Select Case setdata(DevNo, 84)
                                Case 0
                                    MakeTextdata = Format(work, "0")
                                Case 1
                                    MakeTextdata = Format(work / 10, "0.0")
                                Case 2
                                    MakeTextdata = Format(work / 100, "0.00")
                                Case 3
                                    MakeTextdata = Format(work / 1000, "0.000")
                                Case 4
                                    MakeTextdata = Format(work / 10000, "0.0000")
                            End Select
                        Case Else
                            MakeTextdata = Format(work, "0")
                    End Select
                End If
            Case 138, 139, 140 '２信号制御時設定値2
                ' These follow the same scaling rules as the low-numbered settings, so a value
                ' with range code 30 and decimal places 2 shows 1234 as "12.34".
                If (MonSETTYPE(DevNo) And &H1) = &H1 Then '７Vモード（統一・自動）
                    MakeTextdata = Format(work, "0")
                Else
                    Select Case setdata(DevNo, 16)
                        Case 1, 7, 11, 12, 16, 22, 26, 27
                            MakeTextdata = Format(work / 10, "0.0")
                        Case 30, 31, 32, 33, 34, 35
                            Select Case setdata(DevNo, 19)
                                Case 0
                                    MakeTextdata = Format(work, "0")
                                Case 1
                                    MakeTextdata = Format(work / 10, "0.0")
                                Case 2
                                    MakeTextdata = Format(work / 100, "0.00")
                                Case 3
                                    MakeTextdata = Format(work / 1000, "0.000")
                                Case 4
                                    MakeTextdata = Format(work / 10000, "0.0000")
                            End Select
                        Case Else
                            MakeTextdata = Format(work, "0")
                    End Select
                End If
            Case 152, 153, 154 '２信号制御時設定値
                ' The second-channel counterpart of items 138–140, using settings 81/84.
                If (MonSETTYPE(DevNo) And &H4) = &H4 Then '波形チャートリニア
                    MakeTextdata = Format(work, "0")
                Else
                    Select Case setdata(DevNo, 81)
                        Case 1, 7, 11, 12, 16, 22, 26, 27
                            MakeTextdata = Format(work / 10, "0.0")
                        Case 30, 31, 32, 33, 34, 35
                            Select Case setdata(DevNo, 84)
                                Case 0
                                    MakeTextdata = Format(work, "0")
                                Case 1
                                    MakeTextdata = Format(work / 10, "0.0")
                                Case 2
                                    MakeTextdata = Format(work / 100, "0.00")
                                Case 3
                                    MakeTextdata = Format(work / 1000, "0.000")
                                Case 4
                                    MakeTextdata = Format(work / 10000, "0.0000")
                            End Select
                        Case Else
                            MakeTextdata = Format(work, "0")
                    End Select
                End If
            Case 150, 151, 164, 165 '渋滞制御準備/渋滞データ制御出力
                ' Builds a resource name from the value offset by 600 and padded to three digits:
                ' work 3 reads "msg603". Any key not found yields Nothing.
                MakeTextdata = My.Resources.ResourceManager.GetString("msg" & Format(work + 600, "000"))
            Case Else
                ' Unlisted items below 65 use the settings 16/19 rules and those above 65 use
                ' 81/84. Item 65 itself matches neither branch and returns Nothing.
                If n < 65 Then
                    If ((MonSETTYPE(DevNo) And &H1) = &H1) Then '７Ｖ統一モード
                        MakeTextdata = Format(work, "0")
                    Else
                        ' An unlisted range code falls to Case Else and gives an unscaled integer.
                        Select Case setdata(DevNo, 16)
                            Case 1, 7, 11, 12, 16, 22, 26, 27
                                MakeTextdata = Format(work / 10, "0.0")
                            Case 30, 31, 32, 33, 34, 35
                                Select Case setdata(DevNo, 19)
                                    Case 0
                                        MakeTextdata = Format(work, "0")
                                    Case 1
                                        MakeTextdata = Format(work / 10, "0.0")
                                    Case 2
                                        MakeTextdata = Format(work / 100, "0.00")
                                    Case 3
                                        MakeTextdata = Format(work / 1000, "0.000")
                                    Case 4
                                        MakeTextdata = Format(work / 10000, "0.0000")
                                End Select
                            Case Else
                                MakeTextdata = Format(work, "0")
                        End Select
                    End If
                ElseIf n > 65 Then
                    If (MonSETTYPE(DevNo) And &H4) = &H4 Then '波形チャートリニア
                        MakeTextdata = Format(work, "0")
                    Else
                        ' Same range and decimal scheme, read from settings 81 and 84.
                        Select Case setdata(DevNo, 81)
                            Case 1, 7, 11, 12, 16, 22, 26, 27
                                MakeTextdata = Format(work / 10, "0.0")
                            Case 30, 31, 32, 33, 34, 35
                                Select Case setdata(DevNo, 84)
                                    Case 0
                                        MakeTextdata = Format(work, "0")
                                    Case 1
                                        MakeTextdata = Format(work / 10, "0.0")
                                    Case 2
                                        MakeTextdata = Format(work / 100, "0.00")
                                    Case 3
                                        MakeTextdata = Format(work / 1000, "0.000")
                                    Case 4
                                        MakeTextdata = Format(work / 10000, "0.0000")
                                End Select
                            Case Else
                                MakeTextdata = Format(work, "0")
                        End Select
                    End If
                End If
        End Select
        ' For devices whose version number exceeds 2, items 138–140 and 152–154 are formatted
        ' again here. The rules are the same as in the main Select, so the assignment replaces the
        ' earlier text with the same scaled value.
        If RD_VER_number(DevNo) > 2 Then '06/1/18追加
            Select Case n
                Case 138, 139, 140 '２信号制御時設定値2
                    ' The &H1 bit again means an unscaled integer, as in the main branch for these
                    ' items.
                    If (MonSETTYPE(DevNo) And &H1) = &H1 Then '７Vモード（統一・自動）
                        MakeTextdata = Format(work, "0")
                    Else
                        Select Case setdata(DevNo, 16)
                            Case 1, 7, 11, 12, 16, 22, 26, 27
                                MakeTextdata = Format(work / 10, "0.0")
                            Case 30, 31, 32, 33, 34, 35
                                Select Case setdata(DevNo, 19)
                                    Case 0
                                        MakeTextdata = Format(work, "0")
                                    Case 1
                                        MakeTextdata = Format(work / 10, "0.0")
                                    Case 2
                                        MakeTextdata = Format(work / 100, "0.00")
                                    Case 3
                                        MakeTextdata = Format(work / 1000, "0.000")
                                    Case 4
                                        MakeTextdata = Format(work / 10000, "0.0000")
                                End Select
                            Case Else
                                MakeTextdata = Format(work, "0")
                        End Select
                    End If
                Case 152, 153, 154 '２信号制御時設定値
                    ' The &H4 bit and settings 81/84 drive this reformat, as for the channel-2
                    ' items above.
                    If (MonSETTYPE(DevNo) And &H4) = &H4 Then '波形チャートリニア
                        MakeTextdata = Format(work, "0")
                    Else
                        Select Case setdata(DevNo, 81)
                            Case 1, 7, 11, 12, 16, 22, 26, 27
                                MakeTextdata = Format(work / 10, "0.0")
                            Case 30, 31, 32, 33, 34, 35
                                Select Case setdata(DevNo, 84)
                                    Case 0
                                        MakeTextdata = Format(work, "0")
                                    Case 1
                                        MakeTextdata = Format(work / 10, "0.0")
                                    Case 2
                                        MakeTextdata = Format(work / 100, "0.00")
                                    Case 3
                                        MakeTextdata = Format(work / 1000, "0.000")
                                    Case 4
                                        MakeTextdata = Format(work / 10000, "0.0000")
                                End Select
                            Case Else
                                MakeTextdata = Format(work, "0")
                        End Select
                    End If
            End Select
        End If
    End Function
End Module

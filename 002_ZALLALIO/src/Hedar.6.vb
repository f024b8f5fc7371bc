' Turns one stored parameter or live monitor value of a device into display text, and resets a
' device's scaling-related parameters. MakeTextdata2 works in two steps: it first picks a raw
' integer for code n, either from a monitor array or from csvdata, and then chooses how to show it
' by n. It can use fixed decimals, decimals that follow a range setting (csvdata columns 16/19 or
' 81/84) and MonSETTYPE bits &H1 or &H4, or a text from My.Resources. ScalReset pairs each
' Limitchk_sensorN call with a SetPara call that writes High_lim or Low_lim, then writes and
' corrects a few fixed bounds.
Option Strict Off
Option Explicit On
Partial Module Hedar
#Region " グローバル定数宣言 "
    ' 2003.05.23
    '*** Monitor functon ***
    '** Channel1 **
    '** Channel2 **
    '*** System monitor ***

    '---  Variables  ---
#End Region
    ''' <summary>
    ''' Returns the display text for parameter code n of device DevNo. The result can be formatted
    ''' number text, resource text, an empty string or Nothing, so callers must handle all four.
    ''' </summary>
    Public Function MakeTextdata2(ByVal DevNo As Integer, ByVal n As Integer) As String
        ' Starts as Nothing. Any path that assigns nothing (an unlisted value in an inner Select
        ' without Case Else, or n = 65) returns Nothing.
        Dim pDT As String = Nothing
        ' Integer source value. Dividing it with / gives a Double, so the "0.0"-style formats
        ' below see a fractional number.
        Dim targetdata As Integer
        ' Holds the channel range setting for the 0 to 29 test in the input-dependent decimal
        ' branches.
        Dim ii As Short

        '最初に入力データのデータの元を選び、targetdataに設定する。
        Select Case n
            ' Codes 112 to 135 read live monitor arrays, which are indexed only by device, instead
            ' of the csvdata table.
            Case 112
                targetdata = MonCH1PV(DevNo)
            Case 113
                targetdata = MonMV(DevNo)
            Case 114
                targetdata = MonCH1SV(DevNo)
            Case 115
                targetdata = MonCH1STATUS(DevNo)
            Case 116
                targetdata = MonCH1CT(DevNo)
            Case 117
                targetdata = MonCH1CT2(DevNo)
            Case 118
                targetdata = MonCH1PV2(DevNo)
            Case 119
                targetdata = MonCH2PV(DevNo)
            Case 120
                targetdata = MonMV2(DevNo)
            Case 121
                targetdata = MonCH2SV(DevNo)
            Case 122
                targetdata = MonCH2STATUS(DevNo)
            Case 123
                targetdata = MonCH2CT(DevNo)
            Case 124
                targetdata = MonCH2CT2(DevNo)
            Case 125
                targetdata = MonCH2PV2(DevNo)
            Case 126
                ' Codes 126 to 135 have no Case of their own in the formatting Select below.
                ' Because they are above 65, they reach its final Case Else.
                targetdata = MonVERSION(DevNo)
            Case 127
                targetdata = MonOPUSE(DevNo)
            Case 128
                targetdata = MonSETTYPE(DevNo)
            Case 129
                targetdata = MonKEY(DevNo)
            Case 130
                targetdata = MonINBLK1(DevNo)
            Case 131
                targetdata = MonINBLK2(DevNo)
            Case 132
                targetdata = MonCNTBLK1(DevNo)
            Case 133
                targetdata = MonCNTBLK2(DevNo)
            Case 134
                targetdata = MonOUTBLK1(DevNo)
            Case 135
                targetdata = MonOUTBLK2(DevNo)
            Case Else
                ' Every other code is also the csvdata column, so n both selects the value and
                ' selects its format below.
                targetdata = csvdata(DevNo, n)
        End Select

        ' Cases are tried in order and the first match wins. For example, 113 is caught by the
        ' one-decimal list and never reaches a later branch. Plain integer example: 125 gives
        ' "125". One decimal: 253/10 gives "25.3" and -5 gives "-0.5". Three decimals: 1234/1000
        ' gives "1.234".
        Select Case n
            '小数点無し
            Case 0, 5, 6, 7, 9, 10, 15, 23, 24, 27, 28, 31, 35, 56, 57, 58, 70, 71, 72, _
                            74, 80, 88, 89, 96, 100
                '====================================================================
                pDT = Format(CInt(targetdata), "0")
                '====================================================================
                '小数点1桁
            Case 4, 12, 13, 20, 32, 42, 77, 78, 85, 97, 107, 113, 116, 117, 120, 123, _
               124
                '====================================================================
                pDT = Format(targetdata / 10, "0.0")
                '====================================================================
                '小数点3桁
            Case 22, 87
                '====================================================================
                pDT = Format(targetdata / 1000, "0.000")
                '====================================================================
                '小数点入力位置を考慮
            Case 8, 21, 25, 29, 30, 34
                ' Input-dependent decimals for channel 1 codes 8, 21, 25, 29, 30 and 34. When bit
                ' &H1 of MonSETTYPE is set, one decimal is always used.
                If (MonSETTYPE(DevNo) And &H1) = &H1 Then
                    pDT = Format(targetdata / 10, "0.0")
                Else
                    ' The channel 1 range setting is stored in csvdata column 16.
                    ii = csvdata(DevNo, 16)
                    ' Range settings 0 to 29 always show one decimal. Only settings outside that
                    ' band use the decimal point position in column 19.
                    If 0 <= ii And ii <= 29 Then
                        pDT = Format(targetdata / 10, "0.0")
                    Else
                        ' Decimal position 0 to 4 selects a divisor from 1 to 10000. For example,
                        ' position 2 with value 1234 gives "12.34". Any other position leaves pDT
                        ' as Nothing.
                        Select Case (csvdata(DevNo, 19))
                            Case 0
                                pDT = Format(CInt(targetdata), "0")
                            Case 1
                                pDT = Format(targetdata / 10, "0.0")
                            Case 2
                                pDT = Format(targetdata / 100, "0.00")
                            Case 3
                                pDT = Format(targetdata / 1000, "0.000")
                            Case 4
                                pDT = Format(targetdata / 10000, "0.0000")
                        End Select
                    End If
                End If
                '====================================================================
            Case 73, 86, 90, 99
                '====================================================================
                If (MonSETTYPE(DevNo) And &H4) = &H4 Then
                    ' Channel 2 version of the branch above, for codes 73, 86, 90 and 99. It tests
                    ' bit &H4 and then uses range column 81.
                    pDT = Format(targetdata / 10, "0.0")
                Else
                    ' Range settings 0 to 29 give one decimal. Otherwise the decimal position in
                    ' column 84 decides.
                    ii = csvdata(DevNo, 81)
                    If 0 <= ii And ii <= 29 Then
                        pDT = Format(targetdata / 10, "0.0")
                    Else
                        ' Same divisor table as channel 1. For example, position 4 with value
                        ' 12345 gives "1.2345". Values outside 0 to 4 give Nothing.
                        Select Case (csvdata(DevNo, 84))
                            Case 0
                                pDT = Format(CInt(targetdata), "0")
                            Case 1
                                pDT = Format(targetdata / 10, "0.0")
                            Case 2
                                pDT = Format(targetdata / 100, "0.00")
                            Case 3
                                pDT = Format(targetdata / 1000, "0.000")
                            Case 4
                                pDT = Format(targetdata / 10000, "0.0000")
                        End Select
                    End If
                End If
                '====================================================================
                ' ch1  ALM4  警報４
            Case 2
                '====================================================================
                If (((csvdata(DevNo, 3) <> 0) And (csvdata(DevNo, 5) <> 0)) And (csvdata(DevNo, 6) <> 0)) Then
                    '制御　ON/OFF 動作の場合
                    '警報保持　無効　or 再通電保持　無効　or 再通電保持　有効
                    If targetdata = 0 Then
                        ' Reached when csvdata columns 3, 5 and 6 are all nonzero. A zero value
                        ' shows msg242 and any nonzero value shows msg243.
                        pDT = My.Resources.msg242
                    Else
                        pDT = My.Resources.msg243
                    End If
                ElseIf (((csvdata(DevNo, 3) <> 0) And (csvdata(DevNo, 5) = 0)) And (csvdata(DevNo, 6) <> 0)) Then
                    '制御　ON/OFF 動作の場合
                    '警報保持　無効　or 再通電保持　無効　or 再通電保持　有効
                    '警報保持　有効の場合
                    If targetdata = 0 Then
                        ' Column 5 is zero while columns 3 and 6 are nonzero. This branch uses the
                        ' msg244/msg245 pair.
                        pDT = My.Resources.msg244
                    Else
                        pDT = My.Resources.msg245
                    End If
                ElseIf (((csvdata(DevNo, 3) <> 0) And (csvdata(DevNo, 5) = 0)) And (csvdata(DevNo, 6) = 0)) Then
                    '制御　ON/OFF 動作以外の場合
                    '警報保持　無効　or 再通電保持　無効　or 再通電保持　有効
                    '警報保持　有効の場合
                    If targetdata = 0 Then
                        ' Columns 5 and 6 are both zero. The texts match the previous branch, so
                        ' once column 5 is zero, column 6 makes no difference as long as column 3
                        ' is nonzero.
                        pDT = My.Resources.msg244
                    Else
                        pDT = My.Resources.msg245
                    End If
                Else
                    ' An empty string, not Nothing, when column 3 is zero or when column 5 is
                    ' nonzero with column 6 zero. For example, 1, 1, 0 gives "".
                    pDT = ""
                End If
                ' ch2  ALM4  警報４
            Case 67
                '====================================================================
                If (((csvdata(DevNo, 68) <> 0) And (csvdata(DevNo, 70) <> 0)) And (csvdata(DevNo, 71) <> 0)) Then
                    '制御　ON/OFF 動作の場合
                    '警報保持　無効　or 再通電保持　無効　or 再通電保持　有効
                    If targetdata = 0 Then
                        ' Channel 2 version of code 2, testing columns 68, 70 and 71 with the same
                        ' three-way logic. All three nonzero choose msg242 or msg243.
                        pDT = My.Resources.msg242
                    Else
                        pDT = My.Resources.msg243
                    End If
                ElseIf (((csvdata(DevNo, 68) <> 0) And (csvdata(DevNo, 70) = 0)) And (csvdata(DevNo, 71) <> 0)) Then
                    '制御　ON/OFF 動作の場合
                    '警報保持　無効　or 再通電保持　無効　or 再通電保持　有効
                    '警報保持　有効の場合
                    If targetdata = 0 Then
                        ' Column 70 is zero while columns 68 and 71 are nonzero. Zero shows msg244
                        ' and nonzero shows msg245.
                        pDT = My.Resources.msg244
                    Else
                        pDT = My.Resources.msg245
                    End If
                ElseIf (((csvdata(DevNo, 68) <> 0) And (csvdata(DevNo, 70) = 0)) And (csvdata(DevNo, 71) = 0)) Then
                    '制御　ON/OFF 動作以外の場合
                    '警報保持　無効　or 再通電保持　無効　or 再通電保持　有効
                    '警報保持　有効の場合
                    If targetdata = 0 Then
                        ' Columns 70 and 71 are both zero. This gives the same result as the
                        ' branch above.
                        pDT = My.Resources.msg244
                    Else
                        pDT = My.Resources.msg245
                    End If
                Else
                    ' Empty string when column 68 is zero or when column 70 is nonzero with column
                    ' 71 zero.
                    pDT = ""
                End If
                '====================================================================
            Case 16
                '====================================================================
                If (MonSETTYPE(DevNo) And &H1) = &H1 Then
                    ' Range name text is fetched from the resource key "srenge" followed by a
                    ' number. ResourceManager.GetString returns Nothing when no such key exists.
                    Dim TempStr As System.Resources.ResourceManager = My.Resources.ResourceManager
                    ' The + is evaluated before &, so the key number is the range plus 36. For
                    ' example, range 2 gives "srenge38".
                    pDT = TempStr.GetString("srenge" & csvdata(DevNo, 16) + 36)
                    ' Clearing the local variable only drops this reference to the shared resource
                    ' manager.
                    TempStr = Nothing
                Else
                    Dim TempStr As System.Resources.ResourceManager = My.Resources.ResourceManager
                    ' Without bit &H1 the range is used as is. For example, range 2 gives
                    ' "srenge2".
                    pDT = TempStr.GetString("srenge" & CInt(csvdata(DevNo, 16)))
                    TempStr = Nothing
                End If
                '====================================================================
            Case 81
                '====================================================================
                If (MonSETTYPE(DevNo) And &H4) = &H4 Then
                    ' Channel 2 range name, chosen by bit &H4 of MonSETTYPE.
                    Dim TempStr As System.Resources.ResourceManager = My.Resources.ResourceManager
                    ' Key number is the column 81 range plus 36. For example, 5 gives "srenge41".
                    pDT = TempStr.GetString("srenge" & csvdata(DevNo, 81) + 36)
                    TempStr = Nothing
                Else
                    Dim TempStr As System.Resources.ResourceManager = My.Resources.ResourceManager
                    ' Without bit &H4 the column 81 value is used directly in the key.
                    pDT = TempStr.GetString("srenge" & CInt(csvdata(DevNo, 81)))
                    TempStr = Nothing
                End If
                ' 2003.02.05 要望No.022-1
                '====================================================================
                '小数点4桁
            Case 19, 84
                '====================================================================
                Select Case targetdata
                    ' Shows the decimal point position as a literal digit pattern rather than as a
                    ' number.
                    Case 0
                        pDT = "XXXXX"
                    Case 1
                        pDT = "XXXX. X"
                    Case 2
                        pDT = "XXX. XX"
                    Case 3
                        pDT = "XX. XXX"
                    Case Else
                        ' Positions above 3, and also negative values, all show the four-decimal
                        ' pattern.
                        pDT = "X. XXXX"
                End Select
                '====================================================================
            Case 26
                '====================================================================
                Select Case targetdata
                    ' Three-way text: 0 and 1 have their own texts, and any other value gives
                    ' msg248.
                    Case 0
                        pDT = My.Resources.msg246
                    Case 1
                        pDT = My.Resources.msg247
                    Case Else
                        pDT = My.Resources.msg248
                End Select
                '====================================================================
            Case 38, 103
                '====================================================================
                If targetdata = 0 Then
                    ' Zero versus any nonzero value. Channel 1 code 38 and channel 2 code 103
                    ' share the same texts.
                    pDT = My.Resources.msg220
                Else
                    pDT = My.Resources.msg221
                End If
                '====================================================================
            Case 33, 98
                '====================================================================
                Select Case targetdata
                    Case 0
                        ' Values 0 to 9 map to msg200 to msg209. A value outside that range leaves
                        ' the result Nothing.
                        pDT = My.Resources.msg200
                    Case 1
                        pDT = My.Resources.msg201
                    Case 2
                        pDT = My.Resources.msg202
                    Case 3
                        pDT = My.Resources.msg203
                    Case 4
                        pDT = My.Resources.msg204
                    Case 5
                        pDT = My.Resources.msg205
                    Case 6
                        pDT = My.Resources.msg206
                    Case 7
                        pDT = My.Resources.msg207
                    Case 8
                        pDT = My.Resources.msg208
                    Case 9
                        pDT = My.Resources.msg209
                End Select
                '====================================================================
            Case 40, 105
                '====================================================================
                Select Case targetdata
                    ' Only 0 and 1 have texts. Any other value returns Nothing.
                    Case 0
                        pDT = My.Resources.msg226
                    Case 1
                        pDT = My.Resources.msg227
                End Select
                '====================================================================
            Case 54
                '====================================================================
                Select Case targetdata
                    Case 0
                        ' 0 and 1 have their own texts, and every other value falls to msg272.
                        pDT = My.Resources.msg270
                    Case 1
                        pDT = My.Resources.msg271
                    Case Else
                        pDT = My.Resources.msg272
                End Select
                '====================================================================
            Case 55
                '====================================================================
                If targetdata = 0 Then
                    ' Zero gives msg273 and any nonzero value gives msg274.
                    pDT = My.Resources.msg273
                Else
                    pDT = My.Resources.msg274
                End If
                '====================================================================
            Case 60
                '====================================================================
                If targetdata = 0 Then
                    ' Zero gives msg231 and any nonzero value gives msg232.
                    pDT = My.Resources.msg231
                Else
                    pDT = My.Resources.msg232
                End If
                ''''''''''
            Case 61
                '====================================================================
                Select Case targetdata
                    Case 0
                        ' Values 0 to 12 map in order to msg357 to msg369. Anything else returns
                        ' Nothing.
                        pDT = My.Resources.msg357
                    Case 1
                        pDT = My.Resources.msg358
                    Case 2
                        pDT = My.Resources.msg359
                    Case 3
                        pDT = My.Resources.msg360
                    Case 4
                        pDT = My.Resources.msg361
                    Case 5
                        pDT = My.Resources.msg362
                    Case 6
                        pDT = My.Resources.msg363
                    Case 7
                        pDT = My.Resources.msg364
                    Case 8
                        pDT = My.Resources.msg365
                    Case 9
                        pDT = My.Resources.msg366
                    Case 10
                        pDT = My.Resources.msg367
                    Case 11
                        pDT = My.Resources.msg368
                    Case 12
                        pDT = My.Resources.msg369
                End Select
                '====================================================================
            Case 62
                '====================================================================
                Dim Hou As Short
                ' The stored value is a count of minutes and is shown as hours:minutes.
                Dim Min As Short
                Dim s_hou As String
                Dim s_min As String
                '分単位の値を時と分に分解
                Hou = CInt(targetdata \ 60)
                ' Integer division gives whole hours, and the value is zero-padded below 10. For
                ' example, 125 minutes gives 2, shown as "02". Hours of 10 or more are not
                ' limited, so 1500 gives "25".
                Select Case Hou
                    Case 0
                        s_hou = "00"
                    Case 1 To 9
                        s_hou = "0" & Format(Hou)
                    Case Else
                        s_hou = Format(Hou)
                End Select
                ' The remainder gives the minutes. For example, 125 Mod 60 = 5, shown as "05".
                Min = CInt(targetdata Mod 60)
                Select Case Min
                    Case 0
                        s_min = "00"
                    Case 1 To 9
                        s_min = "0" & Format(Min)
                    Case Else
                        s_min = Format(Min)
                End Select
                ' Joins the two parts. For example, 125 gives "02:05".
                pDT = s_hou & ":" & s_min
                '====================================================================
            Case 63
                '====================================================================
                Select Case targetdata
                    Case 0
                        ' Only 0, 1 and 2 have texts. Other values give Nothing.
                        pDT = My.Resources.msg302
                    Case 1
                        pDT = My.Resources.msg303
                    Case 2
                        pDT = My.Resources.msg304
                End Select
                '====================================================================
                '
            Case 51
                '====================================================================
                Select Case targetdata
                    ' Mode value with three texts. Columns 52 and 53 read this same column to pick
                    ' their format.
                    Case 0
                        pDT = My.Resources.msg286
                    Case 1
                        pDT = My.Resources.msg287
                    Case 2
                        pDT = My.Resources.msg288
                End Select
                '====================================================================
            Case 52, 53
                '====================================================================
                If csvdata(DevNo, 51) = 2 Then
                    ' When column 51 is 2, the values are always shown with one decimal. For
                    ' example, 55 gives "5.5", whatever the range.
                    pDT = Format(targetdata / 10, "0.0")
                Else
                    ' Bit &H1 forces a plain integer here. This is the reverse of codes 8 and 21,
                    ' where the same bit forces one decimal.
                    If (MonSETTYPE(DevNo) And &H1) = &H1 Then
                        pDT = Format(CInt(targetdata), "0")
                    Else
                        Select Case (csvdata(DevNo, 16))
                            ' This branch uses its own list of one-decimal ranges, which differs
                            ' from the list used for code 3 and the monitor codes.
                            Case 1, 7, 11, 12, 15, 16, 18, 24, 28, 29, 32, 33
                                pDT = Format(targetdata / 10, "0.0")
                            Case 34, 35, 36, 37, 38, 39, 40, 41, 42, 43
                                ' Ranges 34 to 43 take their decimals from column 19. For example,
                                ' position 1 with value 250 gives "25.0".
                                Select Case (csvdata(DevNo, 19))
                                    Case 0
                                        pDT = Format(CInt(targetdata), "0")
                                    Case 1
                                        pDT = Format(targetdata / 10, "0.0")
                                    Case 2
                                        pDT = Format(targetdata / 100, "0.00")
                                    Case 3
                                        pDT = Format(targetdata / 1000, "0.000")
                                    Case 4
                                        pDT = Format(targetdata / 10000, "0.0000")
                                End Select
                            Case Else
                                ' Every other range is shown as a whole number.
                                pDT = Format(CInt(targetdata), "0")
                        End Select
                    End If
                End If
                '====================================================================
            Case 46
                '====================================================================
                Select Case targetdata
                    Case 0
                        ' Three-choice setting. Values other than 0 to 2 give Nothing.
                        pDT = My.Resources.msg249
                    Case 1
                        pDT = My.Resources.msg250
                    Case 2
                        pDT = My.Resources.msg251
                End Select
                '====================================================================
            Case 47 'ｱﾅﾛｸﾞ入力レンジ選択(1:標準/0:特注)
                '====================================================================
                Select Case targetdata
                    Case 0
                        pDT = My.Resources.msg210
                    Case 1
                        pDT = My.Resources.msg211
                End Select
                '====================================================================
            Case 41, 106
                '====================================================================
                If targetdata = 0 Then
                    ' Zero gives msg254 and any nonzero value gives msg255, shared by codes 41 and
                    ' 106.
                    pDT = My.Resources.msg254
                Else
                    pDT = My.Resources.msg255
                End If
                '====================================================================
            Case 3
                ' Code 3 is a channel 1 value. Bit &H1 gives a whole number.
                If (MonSETTYPE(DevNo) And &H1) = &H1 Then
                    pDT = Format(CInt(targetdata), "0")
                Else
                    Select Case (csvdata(DevNo, 16))
                        ' The listed ranges show one decimal.
                        Case 1, 7, 11, 12, 16, 22, 26, 27
                            pDT = Format(targetdata / 10, "0.0")
                        ' Ranges 30 to 35 also show one decimal, without consulting column 19. For
                        ' example, range 31 with value 1000 gives "100.0".
                        Case 30, 31, 32, 33, 34, 35
                            '====================================================================
                            pDT = Format(targetdata / 10, "0.0")
                        Case Else
                            ' Other ranges show a whole number.
                            pDT = Format(CInt(targetdata), "0")
                    End Select
                End If
            Case 68
                ' Same rule as code 3, but this branch tests bit &H1 while taking the range from
                ' column 81.
                If (MonSETTYPE(DevNo) And &H1) = &H1 Then
                    pDT = Format(CInt(targetdata), "0")
                Else
                    Select Case (csvdata(DevNo, 81))
                        ' Same one-decimal range list as code 3, applied to the column 81 range.
                        Case 1, 7, 11, 12, 16, 22, 26, 27
                            pDT = Format(targetdata / 10, "0.0")
                        Case 30, 31, 32, 33, 34, 35
                            ' Ranges 30 to 35 likewise give one decimal, for example 99 gives
                            ' "9.9".
                            pDT = Format(targetdata / 10, "0.0")
                        Case Else
                            ' Any other column 81 range is shown as a whole number.
                            pDT = Format(CInt(targetdata), "0")
                    End Select
                End If
            Case 112, 114, 115
                ' Channel 1 monitor values (MonCH1PV, MonCH1SV, MonCH1STATUS) follow the channel 1
                ' range rules. Bit &H1 gives a whole number.
                If (MonSETTYPE(DevNo) And &H1) = &H1 Then
                    pDT = Format(CInt(targetdata), "0")
                Else
                    Select Case (csvdata(DevNo, 16))
                        ' Ranges in this list show one decimal.
                        Case 1, 7, 11, 12, 16, 22, 26, 27
                            pDT = Format(targetdata / 10, "0.0")
                        Case 30, 31, 32, 33, 34, 35
                            ' Ranges 30 to 35 use the column 19 decimal position. For example,
                            ' position 3 with value 12345 gives "12.345".
                            Select Case (csvdata(DevNo, 19))
                                Case 0
                                    pDT = Format(CInt(targetdata), "0")
                                Case 1
                                    pDT = Format(targetdata / 10, "0.0")
                                Case 2
                                    pDT = Format(targetdata / 100, "0.00")
                                Case 3
                                    pDT = Format(targetdata / 1000, "0.000")
                                Case 4
                                    pDT = Format(targetdata / 10000, "0.0000")
                            End Select
                        Case Else
                            ' All remaining ranges show a whole number.
                            pDT = Format(CInt(targetdata), "0")
                    End Select
                End If
            Case 119, 121, 122
                ' Channel 2 monitor values (MonCH2PV, MonCH2SV, MonCH2STATUS) use bit &H4 and
                ' columns 81 and 84.
                If (MonSETTYPE(DevNo) And &H4) = &H4 Then
                    pDT = Format(CInt(targetdata), "0")
                Else
                    Select Case (csvdata(DevNo, 81))
                        ' One decimal for the listed column 81 ranges.
                        Case 1, 7, 11, 12, 16, 22, 26, 27
                            pDT = Format(targetdata / 10, "0.0")
                        Case 30, 31, 32, 33, 34, 35
                            ' Ranges 30 to 35 use the column 84 decimal position. For example,
                            ' position 2 with value 500 gives "5.00".
                            Select Case (csvdata(DevNo, 84))
                                Case 0
                                    pDT = Format(CInt(targetdata), "0")
                                Case 1
                                    pDT = Format(targetdata / 10, "0.0")
                                Case 2
                                    pDT = Format(targetdata / 100, "0.00")
                                Case 3
                                    pDT = Format(targetdata / 1000, "0.000")
                                Case 4
                                    pDT = Format(targetdata / 10000, "0.0000")
                            End Select
                        Case Else
                            ' Other ranges show a whole number.
                            pDT = Format(CInt(targetdata), "0")
                    End Select
                End If
            ' Fallback for every code not listed above. The code number decides the channel.
            Case Else
                ' Codes below 65 use the channel 1 settings: bit &H1 and columns 16 and 19.
                If n < 65 Then
                    If (MonSETTYPE(DevNo) And &H1) = &H1 Then
                        pDT = Format(CInt(targetdata), "0")
                    Else
                        Select Case (csvdata(DevNo, 16))
                            ' One-decimal ranges for the channel 1 fallback.
                            Case 1, 7, 11, 12, 16, 22, 26, 27
                                pDT = Format(targetdata / 10, "0.0")
                            Case 30, 31, 32, 33, 34, 35
                                ' Ranges 30 to 35 use column 19. A position outside 0 to 4 leaves
                                ' the result Nothing.
                                Select Case csvdata(DevNo, 19)
                                    Case 0
                                        pDT = Format(CInt(targetdata), "0")
                                    Case 1
                                        pDT = Format(targetdata / 10, "0.0")
                                    Case 2
                                        pDT = Format(targetdata / 100, "0.00")
                                    Case 3
                                        pDT = Format(targetdata / 1000, "0.000")
                                    Case 4
                                        pDT = Format(targetdata / 10000, "0.0000")
                                End Select
                            Case Else
                                ' Other ranges show a whole number.
                                pDT = Format(CInt(targetdata), "0")
                        End Select
                    End If
                ElseIf n > 65 Then
                    ' Codes above 65, including monitor codes 118 and 125 to 135, use bit &H4 and
                    ' columns 81 and 84. Code 65 itself matches neither test and returns Nothing.
                    If (MonSETTYPE(DevNo) And &H4) = &H4 Then
                        pDT = Format(CInt(targetdata), "0")
                    Else
                        Select Case (csvdata(DevNo, 81))
                            ' One-decimal ranges for the channel 2 fallback.
                            Case 1, 7, 11, 12, 16, 22, 26, 27
                                pDT = Format(targetdata / 10, "0.0")
                            Case 30, 31, 32, 33, 34, 35
                                ' Ranges 30 to 35 use column 84 to place the decimal point.
                                Select Case csvdata(DevNo, 84)
                                    Case 0
                                        pDT = Format(CInt(targetdata), "0")
                                    Case 1
                                        pDT = Format(targetdata / 10, "0.0")
                                    Case 2
                                        pDT = Format(targetdata / 100, "0.00")
                                    Case 3
                                        pDT = Format(targetdata / 1000, "0.000")
                                    Case 4
                                        pDT = Format(targetdata / 10000, "0.0000")
                                End Select
                            Case Else
                                ' Other ranges show a whole number.
                                pDT = Format(CInt(targetdata), "0")
                        End Select
                    End If
                End If

        End Select

        ' May be Nothing in the unassigned cases noted above, so callers should check before using
        ' string members.
        Return pDT
    End Function
    ''' <summary>
    ''' Rewrites the scaling and limit parameters of one device after a sensor or range change. Each
    ''' Limitchk_sensorN call comes just before the SetPara that writes High_lim or Low_lim, so the
    ''' two must stay paired and in this order.
    ''' </summary>
    Public Sub ScalReset(ByVal DEVNO As Short)

        ' Channel 1 pair 17/18. The channel argument is 1.
        Limitchk_sensorN(DEVNO, 1, 17)
        SetPara(DEVNO, 17, High_lim)

        Limitchk_sensorN(DEVNO, 1, 18)
        SetPara(DEVNO, 18, Low_lim)

        ' Channel 1 pair 44/45, handled in the same check-then-write way.
        Limitchk_sensorN(DEVNO, 1, 44)
        SetPara(DEVNO, 44, High_lim)

        Limitchk_sensorN(DEVNO, 1, 45)
        SetPara(DEVNO, 45, Low_lim)

        ' Channel 2 pairs 82/83 and 109/110 pass channel 2 to Limitchk_sensorN.
        Limitchk_sensorN(DEVNO, 2, 82)
        SetPara(DEVNO, 82, High_lim)

        Limitchk_sensorN(DEVNO, 2, 83)
        SetPara(DEVNO, 83, Low_lim)

        Limitchk_sensorN(DEVNO, 2, 109)
        SetPara(DEVNO, 109, High_lim)

        Limitchk_sensorN(DEVNO, 2, 110)
        SetPara(DEVNO, 110, Low_lim)

        ' Fixed bounds of 105 and -5 are written to the upper and lower parameters 23/24, 27/28
        ' and 88/89. These codes are shown as plain integers by MakeTextdata2.
        SetPara(DEVNO, 23, 105)
        SetPara(DEVNO, 24, -5)

        SetPara(DEVNO, 27, 105)
        SetPara(DEVNO, 28, -5)

        SetPara(DEVNO, 88, 105)
        SetPara(DEVNO, 89, -5)
        ' Reads back what setdata holds after these writes. Only an upper value under 100 is
        ' raised to 100, so a stored 105 stays and a stored 98 becomes 100.
        If setdata(DEVNO, 23) < 100 Then
            SetPara(DEVNO, 23, 100)
        End If
        ' Only a lower value above 0 is rewritten to 0. A stored -5 is left as it is.
        If setdata(DEVNO, 24) > 0 Then
            SetPara(DEVNO, 24, 0)
        End If

        ' Same floor of 100 for parameter 27.
        If setdata(DEVNO, 27) < 100 Then
            SetPara(DEVNO, 27, 100)
        End If
        ' Same ceiling of 0 for parameter 28.
        If setdata(DEVNO, 28) > 0 Then
            SetPara(DEVNO, 28, 0)
        End If

        ' Channel 2 parameter 88 gets the same floor of 100.
        If setdata(DEVNO, 88) < 100 Then
            SetPara(DEVNO, 88, 100)
        End If
        ' Channel 2 parameter 89 gets the same ceiling of 0.
        If setdata(DEVNO, 89) > 0 Then
            SetPara(DEVNO, 89, 0)
        End If

        ' Channel 1 pairs 52/53 and 48/49 are reset last, using the same check-then-write pairing
        ' with channel 1.
        Limitchk_sensorN(DEVNO, 1, 52)
        SetPara(DEVNO, 52, High_lim)

        Limitchk_sensorN(DEVNO, 1, 53)
        SetPara(DEVNO, 53, Low_lim)

        Limitchk_sensorN(DEVNO, 1, 48)
        SetPara(DEVNO, 48, High_lim)

        Limitchk_sensorN(DEVNO, 1, 49)
        SetPara(DEVNO, 49, Low_lim)

    End Sub

End Module

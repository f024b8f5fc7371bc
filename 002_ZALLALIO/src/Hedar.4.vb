' ReadDataSet takes a device number, a response string and a command code. It parses the
' response's first data field as hexadecimal and stores it in the per-device monitor array that
' the code selects, and any unlisted code goes into the setdata table indexed by device and code.
' For PV, MV and SV on both channels it also raises an update flag and counts updates up to ALM2,
' but only once TracePowerAcessflg is at least 1. Until then every call sets the warm-up flag
' instead. Monitor_end_err closes the shared STDCom port, releases it and ends the program.
Partial Module Hedar

    '****************************************************************
    '		データセット読込み処理
    '****************************************************************
    Sub ReadDataSet(ByVal DevNo As Integer, ByVal res As String, ByVal com As Short)
        'Power_warmup_go 電源 on 後、立ち上がってからモニター開始のチェック
        If TracePowerAcessflg(DevNo) < 1 Then
            ' This runs on every call while the flag is below 1, whatever com is, so the flag is
            ' set again for each response that arrives before power access is counted.
            Power_warmup_go_rflg(DevNo) = True
        End If

        Select Case com
            Case 112
                ' "&H" makes Val read the field as hexadecimal, so a field of "1F4" gives 500.
                MonCH1PV(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
                ' This is the complement of the test at the top, so a PV, MV or SV response either
                ' sets the warm-up flag or goes through this update path, never both.
                If (TracePowerAcessflg(DevNo) >= 1) Then
                    readdataset_updatePV1(DevNo) = True
                    ' The counter saturates: once it reaches ALM2 it stops rising, and later
                    ' responses only set the flag.
                    If updateNo_PV1(DevNo) < ALM2 Then
                        updateNo_PV1(DevNo) = updateNo_PV1(DevNo) + 1
                    End If
                End If
            Case 113
                MonMV(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
                If (TracePowerAcessflg(DevNo) >= 1) Then
                    readdataset_updateMV1(DevNo) = True
                    If updateNo_MV1(DevNo) < ALM2 Then
                        updateNo_MV1(DevNo) = updateNo_MV1(DevNo) + 1
                    End If
                End If
            Case 114
                MonCH1SV(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
                If (TracePowerAcessflg(DevNo) >= 1) Then
                    readdataset_updateSV1(DevNo) = True
                    If updateNo_SV1(DevNo) < ALM2 Then
                        updateNo_SV1(DevNo) = updateNo_SV1(DevNo) + 1
                    End If
                End If
            Case 115
                MonCH1STATUS(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case 116
                MonCH1CT(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case 117
                MonCH1CT2(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case 118
                MonCH1PV2(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            ' Select Case matches by value, so placing 136 among the channel 1 codes does not
            ' affect which branch runs.
            Case 136
                MonCH1STATUS2(DevNo) = Val("&H" & STDCom.GetNData(res, 1))

            ' Channel 2 uses the channel 1 codes plus 7 (112 becomes 119, up to 118 becoming 125),
            ' and 137 pairs with 136.
            Case 119
                MonCH2PV(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
                If (TracePowerAcessflg(DevNo) >= 1) Then
                    readdataset_updatePV2(DevNo) = True
                    If updateNo_PV2(DevNo) < ALM2 Then
                        updateNo_PV2(DevNo) = updateNo_PV2(DevNo) + 1
                    End If
                End If
            Case 120
                MonMV2(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
                If (TracePowerAcessflg(DevNo) >= 1) Then
                    readdataset_updateMV2(DevNo) = True
                    If updateNo_MV2(DevNo) < ALM2 Then
                        updateNo_MV2(DevNo) = updateNo_MV2(DevNo) + 1
                    End If
                End If
            Case 121
                MonCH2SV(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
                If (TracePowerAcessflg(DevNo) >= 1) Then
                    readdataset_updateSV2(DevNo) = True
                    If updateNo_SV2(DevNo) < ALM2 Then
                        updateNo_SV2(DevNo) = updateNo_SV2(DevNo) + 1
                    End If
                End If
            Case 122
                MonCH2STATUS(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case 123
                MonCH2CT(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case 124
                MonCH2CT2(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case 125
                MonCH2PV2(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case 137
                MonCH2STATUS2(DevNo) = Val("&H" & STDCom.GetNData(res, 1))

            Case 126
                MonVERSION(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case 127
                MonOPUSE(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case 128
                MonSETTYPE(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case 129
                MonKEY(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case 130
                MonINBLK1(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case 131
                MonINBLK2(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case 132
                MonCNTBLK1(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
                ' MV2OPUSE is refreshed only when code 132 arrives, and it always equals the
                ' latest MonCNTBLK1.
                MV2OPUSE(DevNo) = MonCNTBLK1(DevNo)
            Case 133
                MonCNTBLK2(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case 134
                MonOUTBLK1(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case 135
                MonOUTBLK2(DevNo) = Val("&H" & STDCom.GetNData(res, 1))
            Case Else
                ' com must lie within the second bound of setdata, or indexing raises an
                ' out-of-range exception.
                setdata(DevNo, com) = Val("&H" & STDCom.GetNData(res, 1))
        End Select
    End Sub

    '****************************************************************
    '		モニターエラー処理
    '****************************************************************
    Sub Monitor_end_err()
        ' End stops the process immediately, so this flag and the port close are the last work
        ' done.
        monitorEnd = True                       'システム終了フラグON

        ' The port is closed before the reference is cleared, because calling PortClose on Nothing
        ' would throw.
        STDCom.PortClose()
        STDCom = Nothing
        End
    End Sub

End Module

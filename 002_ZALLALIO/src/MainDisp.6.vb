' Scans up to 95 connected devices for alarm and status bits and mails any newly raised
' conditions. Each device and condition has a latch in ErrSW that turns a steady status bit into a
' single event when it rises and a single event when it clears. MailHistory compares the status
' words with these latches and writes every change through HistoryWrite. It gathers the text of
' newly raised, mail-enabled conditions into one string and hands it to Mailpr once, after the
' scan. HistoryWrite appends to the shared AlarmHistory table at ALMCnt, redraws the history grid
' newest-first, and, outside demo mode, rewrites the whole history file.
Imports System.IO

Imports System.Net.Mail
Imports System.Text

Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    '***************************************************
    '	MonCH1STATUS	ch1ステータス
    '	MonCH1STATUS2	ch1ステータス2
    '	MonCH2STATUS	ch2ステータス
    '	MonCH2STATUS2	ch2ステータス2


    Private r As Short(,)


    '***************************************************
    '   メール送信
    '	MonCH1STATUS	ch1ステータス
    '	MonCH1STATUS2	ch1ステータス2
    '	MonCH2STATUS	ch2ステータス
    '	MonCH2STATUS2	ch2ステータス2
    '***************************************************
    Public Sub MailHistory()
        ' Device index for the scan. Each index selects one row of the status arrays, ErrSW,
        ' Chname and RD_VER_number.
        Dim devno As Integer
        ' Accumulates the mail body for every condition that is newly raised in this call. It
        ' stays Nothing when no mail-enabled condition rises, and that is how the code decides
        ' whether to send anything.
        Dim SetMinute As String
        ' Declared but not read or written in this method.
        Dim MailMsg As String

        ' Devices 0 through 94, so 95 devices are checked on each call. Devices whose Devicechk
        ' entry is not 1 are skipped, and their latches are left as they were.
        For devno = 0 To 94
            ' Re-arms the handler on every pass. A runtime error anywhere in the scan lands at
            ' ErrHandler, and Resume Next carries on from the statement after the failing one.
            On Error GoTo ErrHandler

            ' 接続あり
            If Devicechk(devno) = 1 Then

                ' 計測中？ ch1 High Limit
                If (MonCH1STATUS(devno) And &H200) = &H200 Then
                    ' Rising edge: the bit is set but the latch is still 0. The event is recorded
                    ' once here and not repeated while the bit stays set. For example, if bit
                    ' &H200 is set on three calls in a row, only the first call writes history
                    ' code 1.
                    If ErrSW(devno, 0) = 0 Then
                        ' MailSelect decides only whether the event goes into the mail. The latch
                        ' and the history entry below are updated whether mail is enabled or not.
                        If MailSelect(0) = 1 Then
                            ' Each mailed event adds three lines (a device-name line, a time line
                            ' and a message line), followed by a blank line. The same labels
                            ' Mailmsg031 to 033 prefix every event, so one mail can list events
                            ' from many devices.
                            SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.Mailmsg001 & vbCrLf & vbCrLf
                        End If

                        ' The latch must be set before the next call. Without it, the same raised
                        ' condition would be logged and mailed again on every scan.
                        ErrSW(devno, 0) = 1
                        ' History code 1 marks the raise. HistoryWrite turns the code into the
                        ' resource key "Mailmsg001".
                        HistoryWrite(devno, 1)
                    End If
                Else
                    ' Falling edge: the bit has cleared while the latch is still 1. A separate
                    ' clear code (16 here) is logged, and nothing is mailed for a clear.
                    If ErrSW(devno, 0) = 1 Then
                        ErrSW(devno, 0) = 0
                        ' Clear codes for these conditions run from 16 upward, separate from the
                        ' raise codes 1 to 5. Codes 60 to 67 pair with the raise codes 50 to 57 of
                        ' the newer alarms below.
                        HistoryWrite(devno, 16)
                    End If
                End If

                ' 計測中？ ch1 high high Low
                If (MonCH1STATUS(devno) And &H400) = &H400 Then
                    ' Same latch pattern as above, using ErrSW slot 1, mail switch 1 and history
                    ' codes 2 and 17.
                    If ErrSW(devno, 1) = 0 Then
                        If MailSelect(1) = 1 Then
                            SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.Mailmsg002 & vbCrLf & vbCrLf
                        End If

                        ErrSW(devno, 1) = 1
                        HistoryWrite(devno, 2)
                    End If
                Else
                    If ErrSW(devno, 1) = 1 Then
                        ErrSW(devno, 1) = 0
                        HistoryWrite(devno, 17)
                    End If
                End If

                ' 計測中？ ch1 Error
                If (MonCH1STATUS(devno) And &H80) = &H80 Then
                    ' Bit &H80 of ch1 status: latch slot 2, mail switch 6, history codes 3 and 18.
                    If ErrSW(devno, 2) = 0 Then
                        If MailSelect(6) = 1 Then
                            SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.Mailmsg003 & vbCrLf & vbCrLf
                        End If

                        ErrSW(devno, 2) = 1
                        HistoryWrite(devno, 3)
                    End If
                Else
                    If ErrSW(devno, 2) = 1 Then
                        ErrSW(devno, 2) = 0
                        HistoryWrite(devno, 18)
                    End If
                End If

                ' The device version picks the alarm layout. Below 3, bit &H4 of ch1 status gives
                ' a single alarm in slot 3. From version 3 on, four alarms come from bits &H1 to
                ' &H8 of ch1 status 2 and use slots 24 to 27. Only the slots for the device's own
                ' layout are updated.
                If RD_VER_number(devno) < 3 Then
                    ' 計測中？ ch1 over limit
                    If (MonCH1STATUS(devno) And &H4) = &H4 Then
                        ' Legacy over-limit: slot 3, mail switch 8, history codes 4 and 19.
                        If ErrSW(devno, 3) = 0 Then
                            If MailSelect(8) = 1 Then
                                SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.Mailmsg004 & vbCrLf & vbCrLf
                            End If

                            ErrSW(devno, 3) = 1
                            HistoryWrite(devno, 4)
                        End If
                    Else
                        If ErrSW(devno, 3) = 1 Then
                            ErrSW(devno, 3) = 0
                            HistoryWrite(devno, 19)
                        End If
                    End If
                Else
                    ' Alarm2
                    If (MonCH1STATUS2(devno) And &H1) = &H1 Then
                        ' Newer layout, first alarm bit: slot 24, and mail switch 8, which it
                        ' shares with the legacy alarm above.
                        If ErrSW(devno, 24) = 0 Then
                            If MailSelect(8) = 1 Then
                                SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                                ' The resource key is built from the number. Format(50, "000")
                                ' gives "050", so the key is "Mailmsg050". The history code 50
                                ' below resolves to the same text.
                                SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.ResourceManager.GetString("Mailmsg" & Format(50, "000")) & vbCrLf & vbCrLf
                            End If

                            ErrSW(devno, 24) = 1
                            ' Codes 50 to 53 are the raise codes for the four ch1 status 2 alarms,
                            ' and 60 to 63 are their clear codes.
                            HistoryWrite(devno, 50)
                        End If
                    Else
                        If ErrSW(devno, 24) = 1 Then
                            ErrSW(devno, 24) = 0
                            HistoryWrite(devno, 60)
                        End If
                    End If

                    ' Alarm3
                    If (MonCH1STATUS2(devno) And &H2) = &H2 Then
                        ' Second status 2 bit (&H2): slot 25, mail switch 9, codes 51 and 61.
                        If ErrSW(devno, 25) = 0 Then
                            If MailSelect(9) = 1 Then
                                SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.ResourceManager.GetString("Mailmsg" & Format(51, "000")) & vbCrLf & vbCrLf
                            End If

                            ErrSW(devno, 25) = 1
                            HistoryWrite(devno, 51)
                        End If
                    Else
                        If ErrSW(devno, 25) = 1 Then
                            ErrSW(devno, 25) = 0
                            HistoryWrite(devno, 61)
                        End If
                    End If

                    ' Alarm4
                    If (MonCH1STATUS2(devno) And &H4) = &H4 Then
                        ' Third status 2 bit (&H4): slot 26, with the mail switch at index ALM2.
                        If ErrSW(devno, 26) = 0 Then
                            If MailSelect(ALM2) = 1 Then
                                SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.ResourceManager.GetString("Mailmsg" & Format(52, "000")) & vbCrLf & vbCrLf
                            End If

                            ErrSW(devno, 26) = 1
                            HistoryWrite(devno, 52)
                        End If
                    Else
                        If ErrSW(devno, 26) = 1 Then
                            ErrSW(devno, 26) = 0
                            HistoryWrite(devno, 62)
                        End If
                    End If

                    ' Alarm5
                    If (MonCH1STATUS2(devno) And &H8) = &H8 Then
                        ' Fourth status 2 bit (&H8): slot 27, with the mail switch at index ALM3.
                        If ErrSW(devno, 27) = 0 Then
                            If MailSelect(ALM3) = 1 Then
                                SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.ResourceManager.GetString("Mailmsg" & Format(53, "000")) & vbCrLf & vbCrLf
                            End If

                            ErrSW(devno, 27) = 1
                            HistoryWrite(devno, 53)
                        End If
                    Else
                        If ErrSW(devno, 27) = 1 Then
                            ErrSW(devno, 27) = 0
                            HistoryWrite(devno, 63)
                        End If
                    End If

                End If

                ' 計測中？ smtp mail
                If (MonCH1STATUS(devno) And &H100) = &H100 Then
                    ' Bit &H100 of ch1 status: slot 4, mail switch 7, history codes 5 and 20.
                    If ErrSW(devno, 4) = 0 Then
                        If MailSelect(7) = 1 Then
                            SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.Mailmsg005 & vbCrLf & vbCrLf
                        End If

                        ErrSW(devno, 4) = 1
                        HistoryWrite(devno, 5)
                    End If
                Else
                    If ErrSW(devno, 4) = 1 Then
                        ErrSW(devno, 4) = 0
                        HistoryWrite(devno, 20)
                    End If
                End If

                ' 計測中？ ch1 Recovery
                If (MonCH1STATUS(devno) And &H2000) = &H2000 Then
                    ' Bit &H2000 of ch1 status: slot 5, mail switch 2, history codes 6 and 21.
                    If ErrSW(devno, 5) = 0 Then
                        If MailSelect(2) = 1 Then
                            SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.Mailmsg006 & vbCrLf & vbCrLf
                        End If

                        ErrSW(devno, 5) = 1
                        HistoryWrite(devno, 6)
                    End If
                Else
                    If ErrSW(devno, 5) = 1 Then
                        ErrSW(devno, 5) = 0
                        HistoryWrite(devno, 21)
                    End If
                End If

                ' 計測中？ Impeller Error
                If (MonCH1STATUS(devno) And &H1) = &H1 Then
                    ' Bit &H1 of ch1 status: slot 6, mail switch 3, history codes 7 and 22.
                    If ErrSW(devno, 6) = 0 Then
                        If MailSelect(3) = 1 Then
                            SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.Mailmsg007 & vbCrLf & vbCrLf
                        End If

                        ErrSW(devno, 6) = 1
                        HistoryWrite(devno, 7)
                    End If
                Else
                    If ErrSW(devno, 6) = 1 Then
                        ErrSW(devno, 6) = 0
                        HistoryWrite(devno, 22)
                    End If
                End If

                ' 計測中？ ch1 OUT2: CH2 status bit 0 in the OUT1/OUT2 layout, as the list shows it
                If (MonCH2STATUS(devno) And &H1) = &H1 And (MonCNTBLK1(devno) And 1) = 1 And (MonCNTBLK1(devno) And 2) = 0 Then
                    ' This branch handles ch2 status bit 0 only when MonCNTBLK1 has bit 0 set and
                    ' bit 1 clear, for example MonCNTBLK1 = 1. The branch near the end of the loop
                    ' covers every other MonCNTBLK1 value, so one set bit feeds exactly one of the
                    ' two latches.
                    If ErrSW(devno, 7) = 0 Then
                        If MailSelect(4) = 1 Then
                            SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.Mailmsg008 & vbCrLf & vbCrLf
                        End If

                        ErrSW(devno, 7) = 1
                        HistoryWrite(devno, 8)
                    End If
                Else
                    ' If MonCNTBLK1 changes while ch2 bit 0 is set, this latch clears, and its
                    ' clear event is logged even though the status bit did not fall.
                    If ErrSW(devno, 7) = 1 Then
                        ErrSW(devno, 7) = 0
                        HistoryWrite(devno, 23)
                    End If
                End If

                ' 計測中？ ch2 Low Low Limit
                If (MonCH2STATUS(devno) And &H200) = &H200 Then
                    ' Bit &H200 of ch2 status: slot 8, history codes 9 and 24. The mail switch
                    ' index is ALM4.
                    If ErrSW(devno, 8) = 0 Then
                        If MailSelect(ALM4) = 1 Then
                            SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.Mailmsg009 & vbCrLf & vbCrLf
                        End If

                        ErrSW(devno, 8) = 1
                        HistoryWrite(devno, 9)
                    End If
                Else
                    If ErrSW(devno, 8) = 1 Then
                        ErrSW(devno, 8) = 0
                        HistoryWrite(devno, 24)
                    End If
                End If

                ' 計測中？ ch2 Low-Low vacuum
                If (MonCH2STATUS(devno) And &H400) = &H400 Then
                    ' Bit &H400 of ch2 status: slot 9, clear code 25. The raise code and the mail
                    ' switch come from the named indexes ALM2 and xLOOP.
                    If ErrSW(devno, 9) = 0 Then
                        If MailSelect(xLOOP) = 1 Then
                            SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.Mailmsg010 & vbCrLf & vbCrLf
                        End If

                        ErrSW(devno, 9) = 1
                        HistoryWrite(devno, ALM2)
                    End If
                Else
                    If ErrSW(devno, 9) = 1 Then
                        ErrSW(devno, 9) = 0
                        HistoryWrite(devno, 25)
                    End If
                End If

                ' 計測中？ ch2 Error
                If (MonCH2STATUS(devno) And &H80) = &H80 Then
                    ' From here on, ch2 uses named indexes for the latch slot and the history
                    ' code. The same name can be a latch slot in one block and a history code in
                    ' another, so renumbering one of them moves both.
                    If ErrSW(devno, ALM2) = 0 Then
                        If MailSelect(18) = 1 Then
                            SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.Mailmsg011 & vbCrLf & vbCrLf
                        End If

                        ErrSW(devno, ALM2) = 1
                        HistoryWrite(devno, ALM3)
                    End If
                Else
                    If ErrSW(devno, ALM2) = 1 Then
                        ErrSW(devno, ALM2) = 0
                        HistoryWrite(devno, 26)
                    End If
                End If

                ' Same version split as for ch1. Below 3, a single over-limit bit is used. From 3
                ' on, four bits of ch2 status 2 use slots 28 to 31, with raise codes 54 to 57 and
                ' clear codes 64 to 67.
                If RD_VER_number(devno) < 3 Then
                    ' 計測中？ ch2 over limit
                    If (MonCH2STATUS(devno) And &H4) = &H4 Then
                        ' Legacy ch2 over-limit: slot ALM3, mail switch 20, clear code 27.
                        If ErrSW(devno, ALM3) = 0 Then
                            If MailSelect(20) = 1 Then
                                SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.Mailmsg012 & vbCrLf & vbCrLf
                            End If

                            ErrSW(devno, ALM3) = 1
                            HistoryWrite(devno, ALM4)
                        End If
                    Else
                        If ErrSW(devno, ALM3) = 1 Then
                            ErrSW(devno, ALM3) = 0
                            HistoryWrite(devno, 27)
                        End If
                    End If
                Else
                    ' Alarm2
                    If (MonCH2STATUS2(devno) And &H1) = &H1 Then
                        ' The first ch2 status 2 bit shares mail switch 20 with the legacy ch2
                        ' over-limit, in the same way ch1 shares switch 8.
                        If ErrSW(devno, 28) = 0 Then
                            If MailSelect(20) = 1 Then
                                SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                                ' Key "Mailmsg054", built the same way as for ch1.
                                SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.ResourceManager.GetString("Mailmsg" & Format(54, "000")) & vbCrLf & vbCrLf
                            End If

                            ErrSW(devno, 28) = 1
                            HistoryWrite(devno, 54)
                        End If
                    Else
                        If ErrSW(devno, 28) = 1 Then
                            ErrSW(devno, 28) = 0
                            HistoryWrite(devno, 64)
                        End If
                    End If

                    ' Alarm3
                    If (MonCH2STATUS2(devno) And &H2) = &H2 Then
                        ' Second ch2 status 2 bit: slot 29, mail switch 21, codes 55 and 65.
                        If ErrSW(devno, 29) = 0 Then
                            If MailSelect(21) = 1 Then
                                SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.ResourceManager.GetString("Mailmsg" & Format(55, "000")) & vbCrLf & vbCrLf
                            End If

                            ErrSW(devno, 29) = 1
                            HistoryWrite(devno, 55)
                        End If
                    Else
                        If ErrSW(devno, 29) = 1 Then
                            ErrSW(devno, 29) = 0
                            HistoryWrite(devno, 65)
                        End If
                    End If

                    ' Alarm4
                    If (MonCH2STATUS2(devno) And &H4) = &H4 Then
                        ' Third ch2 status 2 bit: slot 30, mail switch 22, codes 56 and 66.
                        If ErrSW(devno, 30) = 0 Then
                            If MailSelect(22) = 1 Then
                                SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.ResourceManager.GetString("Mailmsg" & Format(56, "000")) & vbCrLf & vbCrLf
                            End If

                            ErrSW(devno, 30) = 1
                            HistoryWrite(devno, 56)
                        End If
                    Else
                        If ErrSW(devno, 30) = 1 Then
                            ErrSW(devno, 30) = 0
                            HistoryWrite(devno, 66)
                        End If
                    End If

                    ' Alarm5
                    If (MonCH2STATUS2(devno) And &H8) = &H8 Then
                        ' Fourth ch2 status 2 bit: slot 31, mail switch 23, codes 57 and 67.
                        If ErrSW(devno, 31) = 0 Then
                            If MailSelect(23) = 1 Then
                                SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                                SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.ResourceManager.GetString("Mailmsg" & Format(57, "000")) & vbCrLf & vbCrLf
                            End If

                            ErrSW(devno, 31) = 1
                            HistoryWrite(devno, 57)
                        End If
                    Else
                        If ErrSW(devno, 31) = 1 Then
                            ErrSW(devno, 31) = 0
                            HistoryWrite(devno, 67)
                        End If
                    End If

                End If

                ' 計測中？ ch2 Recovery
                If (MonCH2STATUS(devno) And &H100) = &H100 Then
                    ' Bit &H100 of ch2 status: slot ALM4, mail switch 19, clear code 28.
                    If ErrSW(devno, ALM4) = 0 Then
                        If MailSelect(19) = 1 Then
                            SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.Mailmsg013 & vbCrLf & vbCrLf
                        End If

                        ErrSW(devno, ALM4) = 1
                        HistoryWrite(devno, xLOOP)
                    End If
                Else
                    If ErrSW(devno, ALM4) = 1 Then
                        ErrSW(devno, ALM4) = 0
                        HistoryWrite(devno, 28)
                    End If
                End If

                ' 計測中？ ch2 通信異常
                If (MonCH2STATUS(devno) And &H2000) = &H2000 Then
                    ' Bit &H2000 of ch2 status: slot xLOOP, mail switch UP, clear code 29.
                    If ErrSW(devno, xLOOP) = 0 Then
                        If MailSelect(UP) = 1 Then
                            SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.Mailmsg014 & vbCrLf & vbCrLf
                        End If

                        ErrSW(devno, xLOOP) = 1
                        HistoryWrite(devno, UP)
                    End If
                Else
                    If ErrSW(devno, xLOOP) = 1 Then
                        ErrSW(devno, xLOOP) = 0
                        HistoryWrite(devno, 29)
                    End If
                End If

                ' 計測中？ ch2 OUT1: CH2 status bit 0 in any other layout
                If (MonCH2STATUS(devno) And &H1) = &H1 And ((MonCNTBLK1(devno) And 1) = 0 Or (MonCNTBLK1(devno) And 2) = 2) Then
                    ' The complement of the earlier ch2 bit 0 test: MonCNTBLK1 bit 0 is clear, or
                    ' bit 1 is set (for example 0, 2 or 3). This branch uses slot UP and mail
                    ' switch DOWN.
                    If ErrSW(devno, UP) = 0 Then
                        If MailSelect(DOWN) = 1 Then
                            SetMinute = SetMinute & My.Resources.Mailmsg031 & Chname(devno) & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg032 & Format(Now, "HH:mm:ss") & vbCrLf
                            SetMinute = SetMinute & My.Resources.Mailmsg033 & My.Resources.Mailmsg015 & vbCrLf & vbCrLf
                        End If

                        ErrSW(devno, UP) = 1
                        HistoryWrite(devno, DOWN)
                    End If
                Else
                    If ErrSW(devno, UP) = 1 Then
                        ErrSW(devno, UP) = 0
                        HistoryWrite(devno, 30)
                    End If
                End If


            End If

        Next

        ' In VB string comparison, Nothing equals the empty string. So mail is sent only when at
        ' least one mail-enabled condition rose during this scan, and then only once, covering all
        ' such devices.
        If SetMinute <> Nothing Then
            ' Mailpr catches its own exceptions, so a failed send shows a message box rather than
            ' reaching ErrHandler. The latches are already set, so the events are not mailed again
            ' on later calls.
            Mailpr(SetMinute)
        End If

        ' Keeps the normal path from falling into the error handler.
        Exit Sub
' Reached only through On Error. After AlarmClear, Resume Next goes on from the statement after
' the one that failed. A failing device therefore does not stop the other devices from being
' scanned or the mail from being sent.
ErrHandler:
        SubDisp_History.AlarmClear()
        Resume Next
    End Sub

    ''' <summary>
    ''' Sends one plain-text mail whose settings all come from MailUser. Index 0 is the SMTP host, 1
    ''' the sender, 2 the recipient, 3 the subject, 4 text appended to the body, and 5 the user name
    ''' for MailPass.
    ''' </summary>
    Public Sub Mailpr(msg As String)
        ' Declared but not used.
        Dim submailsg As String

        ' Any failure, such as a malformed address, an unknown host, a rejected login or a network
        ' error, ends in the message box in Catch. Nothing is retried.
        Try
            Dim fromAddr As String = MailUser(1)        ' 送信元のMailアドレス
            Dim toAddr As String = MailUser(2)          ' 宛先のMailアドレス
            Dim stitle As String = MailUser(3)          ' Mail Title

            ' The body is the event text, then a line break, then the footer from MailUser(4).
            Dim stext As String = msg + vbCrLf + MailUser(4)

            ' Both Using blocks dispose the message and the SMTP client once the send finishes,
            ' including when Send throws.
            Using msgMail As New MailMessage(fromAddr, toAddr)
            Using oSmtp As New SmtpClient(MailUser(0))

            With msgMail
                ' SMTP を使用すると文字化けしないために設定
                .SubjectEncoding = Encoding.GetEncoding("iso-2022-jp")
                ' The subject and body are encoded as ISO-2022-JP (a Japanese mail encoding), so
                ' Japanese titles and resource texts reach the recipient correctly.
                .Subject = stitle
                .BodyEncoding = Encoding.GetEncoding("iso-2022-jp")
                .Body = stext
            End With

            ' SMTP認証の設定
            oSmtp.Credentials = New System.Net.NetworkCredential(MailUser(5), MailPass)
            ' Send blocks until the server accepts or rejects the message. MailHistory, which
            ' calls this, waits for it.
            oSmtp.Send(msgMail)
            End Using
            End Using

        Catch ex As Exception
            'エラーの場合
            MessageBox.Show(My.Resources.Mailmsg034, My.Resources.msg007)
        End Try
    End Sub


    '***************************************************
    '   ヒストリ2 ログ　書き込み
    '***************************************************
    Private Sub HistoryWrite(ByVal DevNo As Integer, ByVal ALMNo As Integer)
        '   ヒストリ
        '   日付,            時間,         機器名,       メッセージ
        Dim ct As Integer
        ' Index into AlarmHistory. It counts down while the grid is filled and then counts up
        ' again while the file is written.
        Dim i As Integer
        Dim hfilename As String
        Dim FilNoh2 As Integer
        ' These attributes come from the Visual Basic runtime's FileAttribute and are cast to the
        ' System.IO type when applied.
        Dim newAttr As FileAttribute
        Dim hAttr As FileAttribute

        ' The new entry goes at index ALMCnt, so ALMCnt must be inside AlarmHistory's second
        ' dimension. Rows 0 to 3 hold the date, time, device name and message.
        AlarmHistory(0, ALMCnt) = Format(Now, "yyyy/MM/dd")
        AlarmHistory(1, ALMCnt) = Format(Now, "HH:mm:ss")
        AlarmHistory(2, ALMCnt) = Chname(DevNo)
        ' The history code selects the message text. For example, ALMNo = 16 gives Format(16,
        ' "000") = "016", so the key is "Mailmsg016".
        AlarmHistory(3, ALMCnt) = My.Resources.ResourceManager.GetString("Mailmsg" & Format(ALMNo, "000"))

        ' The grid row counter. It starts at 0 so the newest entry is shown on top.
        ct = 0
        i = ALMCnt


        ' Redraws the grid with the newest entry first. With ALMCnt = 2, grid rows 0, 1 and 2
        ' receive entries 2, 1 and 0. The grid therefore needs at least ALMCnt + 1 rows.
        Do

            SubDisp_History.DataGridView1.Rows(ct).Cells(0).Value = AlarmHistory(0, i)
            SubDisp_History.DataGridView1.Rows(ct).Cells(1).Value = AlarmHistory(1, i)
            SubDisp_History.DataGridView1.Rows(ct).Cells(2).Value = AlarmHistory(2, i)
            SubDisp_History.DataGridView1.Rows(ct).Cells(3).Value = AlarmHistory(3, i)

            ' Walks back through older entries until entry 0 has been shown. The loop runs at
            ' least once, since i starts at ALMCnt, which is 0 or more.
            i = i - 1
            ct = ct + 1
        Loop While i >= 0

        ' In demo mode, only the in-memory table and the grid change. The file is not touched, but
        ' the counter still advances.
        If Not Demoflg Then

            'ヒストリーログファイル書き込み属性解除
            If IO.File.Exists(historyname) Then
                ' The file is left read-only after each write, so that flag has to be cleared
                ' first. Opening for Output on a read-only file would fail.
                hAttr = GetAttr(historyname)
                ' Removes only the read-only bit and keeps any other attributes the file already
                ' has.
                newAttr = hAttr And (Not FileAttribute.ReadOnly)
                IO.File.SetAttributes(historyname, CType(newAttr, IO.FileAttributes))
            End If

            '新しいふぁいるへ書く
            FilNoh2 = FreeFile()
            ' Output mode truncates the file. Every call rewrites the complete history from entry
            ' 0, rather than appending only the new line.
            FileOpen(FilNoh2, historyname, OpenMode.Output)

            ' Writes in stored order, oldest first, which is the reverse of the grid order.
            For i = 0 To ALMCnt
                ' Write emits each field quoted and separated by commas. WriteLine on the last
                ' field ends the record, so each entry becomes one line of four fields.
                Write(FilNoh2, AlarmHistory(0, i))
                Write(FilNoh2, AlarmHistory(1, i))
                Write(FilNoh2, AlarmHistory(2, i))
                WriteLine(FilNoh2, AlarmHistory(3, i))
            Next

            ' The file must be closed before its attributes are changed below.
            FileClose(FilNoh2)

            'タイトルログファイルを読み取り専用にする。
            File.SetAttributes(historyname, IO.FileAttributes.ReadOnly)

        End If

        ' Incremented last, so the next entry goes into the following slot.
        ALMCnt = ALMCnt + 1

    End Sub


End Class

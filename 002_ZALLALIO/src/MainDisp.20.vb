' Writes the values currently shown for up to 95 measurement points to a comma-separated log file,
' one row per call. While Hedar.LogFileflg is False, a call creates the file and writes a header
' line, a row of column titles and the first data row, then sets the flag. Every later call
' reopens the file named in LblLogging.Text in append mode and adds a row of date, time and
' values. Hedar.EndDevNo and Hedar.EndCheck, set on the first call, mark the column that ends each
' row, and Hedar.LogErrflg keeps error messages to one at a time.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic
Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form


    '****************************************************************************************************************
    '   機   能：ロギングファイル出力
    '   返   値：なし
    '   引   数：なし
    '   機能説明：表示している画面情報をログイングファイルに出力します。
    '   備   考：
    '****************************************************************************************************************
    Public Sub Logging()
        ' e indexes the measurement points 0 to 94 and is reused by every loop below.
        Dim e As Integer
        ' fileNo stays 0 until FreeFile assigns a number, which lets the error handler tell
        ' whether there is a file number to close.
        Dim fileNo As Integer
        ' CNT is Static, so it keeps its value across calls, but nothing in this method changes
        ' it, so each updateNo_ test below compares against 0: a point whose update count is 0 or
        ' less is written as an empty field, the same as a point flagged with an error.
        Static CNT As UShort = 0

        ' Any runtime error in either branch jumps to ErrHand, which closes the file and decides
        ' whether to show a message; the fields after the failing statement are not written.
        On Error GoTo ErrHand

        '   ロギング開始フラグＯＦＦ時
        If Hedar.LogFileflg = False Then
            ' The file name is built and shown in LblLogging here, and later calls reopen whatever
            ' text the label holds, so the label must keep this name for as long as logging
            ' continues.
            SaveFileDialog2.FileName = Makelogname() 'ロギングファイル名を作成
            ' Only the dialog's starting folder is set; the file is opened below from FileName
            ' alone, so where it is created depends on the name Makelogname returns.
            SaveFileDialog2.InitialDirectory = My.Application.Info.DirectoryPath & "\logging" 'アプリケーションのパス
            LblLogging.Text = SaveFileDialog2.FileName 'ロギング中表示
            ' FreeFile returns the next unused file number, so this handle does not clash with
            ' files other code has open.
            fileNo = FreeFile()
            ' OpenMode.Output creates the file or empties an existing one of the same name, so
            ' each new logging session starts with an empty file.
            FileOpen(fileNo, SaveFileDialog2.FileName, OpenMode.Output)   'ファイルオープン
            ' The first resource text gets a line of its own; the next two are written with Write,
            ' which quotes each string and follows it with a comma, so they open the column-title
            ' row that the point names below continue.
            WriteLine(fileNo, My.Resources.Tracemsg006)
            Write(fileNo, My.Resources.Tracemsg007)
            Write(fileNo, My.Resources.Tracemsg008)
            '計測点で選択されているもっとも若い機能(表示順）を選択する
            For e = 94 To 0 Step -1
                ' Scanning points from 94 down, and within a point from CH2MV back to CH1PV, finds
                ' the last column written, because the output loops run forward by point and then
                ' CH1PV, CH1SV, CH1MV, CH1MV2, CH2PV, CH2SV, CH2MV, which EndCheck numbers 1 to 7.
                ' Example: with CH1PV and CH1SV selected on point 3 and CH2PV on point 10, points
                ' 94 to 11 match nothing and point 10 matches CH2PV, giving EndDevNo 10 and
                ' EndCheck 5.
                Hedar.EndDevNo = e  '表示している最も若い計測点
                ' EndDevNo is set before the tests, so it already names the matched point when
                ' Exit For leaves the loop; if no point has any selection it ends at 0 while
                ' EndCheck keeps its earlier value, and then no column below is written with
                ' WriteLine.
                If Hedar.CH2MVCheck(e) = 1 Then '計測点についてCH2MVが選択されている場合
                    Hedar.EndCheck = 7
                    Exit For
                ElseIf Hedar.CH2SVCheck(e) = 1 Then '計測点についてCH2SVが選択されている場合
                    Hedar.EndCheck = 6
                    Exit For
                ElseIf Hedar.CH2PVCheck(e) = 1 Then '計測点についてCH2PVが選択されている場合
                    Hedar.EndCheck = 5
                    Exit For
                ElseIf Hedar.CH1MV2Check(e) = 1 Then '計測点についてCH1MV2が選択されている場合
                    Hedar.EndCheck = 4
                    Exit For
                ElseIf Hedar.CH1MVCheck(e) = 1 Then '計測点についてCH1MVが選択されている場合
                    Hedar.EndCheck = 3
                    Exit For
                ElseIf Hedar.CH1SVCheck(e) = 1 Then '計測点についてCH1SVが選択されている場合
                    Hedar.EndCheck = 2
                    Exit For
                ElseIf Hedar.CH1PVCheck(e) = 1 Then '計測点についてCH1PVが選択されている場合
                    Hedar.EndCheck = 1
                    Exit For
                End If
            Next e

            ' Each selected signal adds a title made of the point's Chname plus a suffix. The one
            ' column matched by EndDevNo and EndCheck is written with WriteLine, which ends the
            ' row, and all others with Write, which adds a comma for the next field. With the
            ' example above the titles are the point 3 CH1PV and CH1SV names followed by the point
            ' 10 CH2PV name, which closes the line.
            For e = 0 To 94
                '機能(表示順）の選択されている計測点見出し
                If Hedar.CH1PVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 1 Then  '計測点についてCH1PVが選択されている場合
                    WriteLine(fileNo, Hedar.Chname(e) & "_CH1PV")   'CH1のPVを出力して改行する
                ElseIf Hedar.CH1PVCheck(e) = 1 Then                             'CH1のPV
                    Write(fileNo, Hedar.Chname(e) & "_CH1PV")
                End If
                If Hedar.CH1SVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 2 Then  '計測点についてCH1SVが選択されている場合
                    WriteLine(fileNo, Hedar.Chname(e) & "_CH1SV")   'CH1のSVを出力して改行する
                ElseIf Hedar.CH1SVCheck(e) = 1 Then                             'CH1のSV
                    Write(fileNo, Hedar.Chname(e) & "_CH1SV")
                End If
                If Hedar.CH1MVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 3 Then  '計測点についてCH1MVが選択されている場合
                    WriteLine(fileNo, Hedar.Chname(e) & "_CH1MV")   'CH1のMVを出力して改行する
                ElseIf Hedar.CH1MVCheck(e) = 1 Then                             'CH1のMV
                    Write(fileNo, Hedar.Chname(e) & "_CH1MV")
                End If
                If Hedar.CH1MV2Check(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 4 Then  '計測点についてCH1MV2が選択されている場合
                    WriteLine(fileNo, Hedar.Chname(e) & "_CH1MV2")   'CH1のMV2を出力して改行する
                ElseIf Hedar.CH1MV2Check(e) = 1 Then                             'CH1のMV2
                    Write(fileNo, Hedar.Chname(e) & "_CH1MV2")
                End If
                If Hedar.CH2PVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 5 Then  '計測点についてCH2PVが選択されている場合
                    WriteLine(fileNo, Hedar.Chname(e) & "_CH2PV")   'CH2のPVを出力して改行する
                ElseIf Hedar.CH2PVCheck(e) = 1 Then                             'CH2のPV
                    Write(fileNo, Hedar.Chname(e) & "_CH2PV")
                End If
                If Hedar.CH2SVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 6 Then  '計測点についてCH2SVが選択されている場合
                    WriteLine(fileNo, Hedar.Chname(e) & "_CH2SV")   'CH2のSVを出力して改行する
                ElseIf Hedar.CH2SVCheck(e) = 1 Then                             'CH2のSV
                    Write(fileNo, Hedar.Chname(e) & "_CH2SV")
                End If
                If Hedar.CH2MVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 7 Then  '計測点についてCH2MVが選択されている場合
                    WriteLine(fileNo, Hedar.Chname(e) & "_CH2MV")   'CH2のMVを出力して改行する
                ElseIf Hedar.CH2MVCheck(e) = 1 Then                             'CH2のMV
                    Write(fileNo, Hedar.Chname(e) & "_CH2MV")
                End If
            Next e
            ' Every data row starts with the date and time of the call as two quoted fields,
            ' followed by the values in the same column order as the titles.
            Write(fileNo, DateTime.Now.ToShortDateString)
            Write(fileNo, DateTime.Now.ToLongTimeString)
            ' For each selected signal the field is chosen in order: empty when its error flag is
            ' 1 or its update count is not above CNT, then the limit markers for PV signals,
            ' otherwise the text MakeTextdata returns for the point and a code fixed for that
            ' signal. The end column again uses WriteLine so the row closes exactly where the
            ' title row did.
            For e = 0 To 94
                '機能(表示順）の選択されている計測点データ
                If Hedar.CH1PVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 1 Then  '計測点についてCH1PVが選択されている場合
                    ' Example: with CNT at 0, a point whose updateNo_PV1 is 0 writes an empty
                    ' field even when CH1PVErr is 0.
                    If Hedar.CH1PVErr(e) = 1 Or Hedar.updateNo_PV1(e) <= CNT Then  'CH1PVエラーの場合
                        WriteLine(fileNo, "")
                    ElseIf ((Hedar.MonCH1STATUS(e) And &H200) = &H200) Or ((Hedar.MonCH1STATUS2(e) And &H10) = &H10) Then   '測定下限値を超過している場合
                        WriteLine(fileNo, "'-----" & "U")
                    ElseIf ((Hedar.MonCH1STATUS(e) And &H400) = &H400) Or ((Hedar.MonCH1STATUS2(e) And &H20) = &H20) Then   '測定上限値を超過している場合
                        WriteLine(fileNo, "'-----" & "D")
                    Else
                        ' The second argument tells MakeTextdata which value to format; CH1PV uses
                        ' 112 in both this row and the appended rows.
                        WriteLine(fileNo, Hedar.MakeTextdata(e, 112))
                    End If
                ElseIf Hedar.CH1PVCheck(e) = 1 Then                             'CH1のPV
                    If Hedar.CH1PVErr(e) = 1 Or Hedar.updateNo_PV1(e) <= CNT Then  'CH1PVエラーの場合
                        Write(fileNo, "")
                    ElseIf ((Hedar.MonCH1STATUS(e) And &H200) = &H200) Or ((Hedar.MonCH1STATUS2(e) And &H10) = &H10) Then   '測定下限値を超過している場合
                        Write(fileNo, "'-----" & "U")
                    ElseIf ((Hedar.MonCH1STATUS(e) And &H400) = &H400) Or ((Hedar.MonCH1STATUS2(e) And &H20) = &H20) Then   '測定上限値を超過している場合
                        Write(fileNo, "'-----" & "D")
                    Else
                        Write(fileNo, Hedar.MakeTextdata(e, 112))
                    End If
                End If
                If Hedar.CH1SVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 2 Then  '計測点についてCH1SVが選択されている場合
                    ' SV, MV and MV2 columns have no limit markers: each field is either empty or
                    ' the MakeTextdata text.
                    If Hedar.CH1SVErr(e) = 1 Or Hedar.updateNo_SV1(e) <= CNT Then  'CH1SVエラーの場合

                        WriteLine(fileNo, "")
                    Else
                        WriteLine(fileNo, Hedar.MakeTextdata(e, 114))
                    End If
                ElseIf Hedar.CH1SVCheck(e) = 1 Then                             'CH1のSV
                    If Hedar.CH1SVErr(e) = 1 Or Hedar.updateNo_SV1(e) <= CNT Then  'CH1SVエラーの場合
                        Write(fileNo, "")
                    Else
                        Write(fileNo, Hedar.MakeTextdata(e, 114))
                    End If
                End If
                If Hedar.CH1MVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 3 Then  '計測点についてCH1MVが選択されている場合
                    If Hedar.CH1MVErr(e) = 1 Or Hedar.updateNo_MV1(e) <= CNT Then  'CH1MVエラーの場合
                        WriteLine(fileNo, "")
                    Else
                        WriteLine(fileNo, Hedar.MakeTextdata(e, 113))
                    End If
                ElseIf Hedar.CH1MVCheck(e) = 1 Then                             'CH1のMV
                    If Hedar.CH1MVErr(e) = 1 Or Hedar.updateNo_MV1(e) <= CNT Then  'CH1MVエラーの場合
                        Write(fileNo, "")
                    Else
                        Write(fileNo, Hedar.MakeTextdata(e, 113))
                    End If
                End If
                If Hedar.CH1MV2Check(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 4 Then  '計測点についてCH1MV2が選択されている場合
                    If Hedar.CH1MV2Err(e) = 1 Or Hedar.updateNo_MV2(e) <= CNT Then  'CH1MV2エラーの場合

                        WriteLine(fileNo, "")
                    Else
                        WriteLine(fileNo, Hedar.MakeTextdata(e, 120))
                    End If

                ElseIf Hedar.CH1MV2Check(e) = 1 Then                             'CH1のMV2
                    If Hedar.CH1MV2Err(e) = 1 Or Hedar.updateNo_MV2(e) <= CNT Then  'CH1MV2エラーの場合
                        Write(fileNo, "")
                    Else
                        Write(fileNo, Hedar.MakeTextdata(e, 120))
                    End If
                End If
                ' CH2PV follows the CH1PV rules, reading MonCH2STATUS and MonCH2STATUS2 with the
                ' same bits and the same U-before-D order.
                If Hedar.CH2PVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 5 Then  '計測点についてCH2PVが選択されている場合
                    If Hedar.CH2PVErr(e) = 1 Or Hedar.updateNo_PV2(e) <= CNT Then  'CH2PVエラーの場合
                        WriteLine(fileNo, "")
                    ElseIf ((Hedar.MonCH2STATUS(e) And &H200) = &H200) Or ((Hedar.MonCH2STATUS2(e) And &H10) = &H10) Then   '測定下限値を超過している場合
                        WriteLine(fileNo, "'-----" & "U")
                    ElseIf ((Hedar.MonCH2STATUS(e) And &H400) = &H400) Or ((Hedar.MonCH2STATUS2(e) And &H20) = &H20) Then   '測定上限値を超過している場合
                        WriteLine(fileNo, "'-----" & "D")
                    Else
                        WriteLine(fileNo, Hedar.MakeTextdata(e, 119))
                    End If
                ElseIf Hedar.CH2PVCheck(e) = 1 Then                             'CH2のPV
                    If Hedar.CH2PVErr(e) = 1 Or Hedar.updateNo_PV2(e) <= CNT Then  'CH2PVエラーの場合
                        Write(fileNo, "")
                    ElseIf ((Hedar.MonCH2STATUS(e) And &H200) = &H200) Or ((Hedar.MonCH2STATUS2(e) And &H10) = &H10) Then   '測定下限値を超過している場合
                        Write(fileNo, "'-----" & "U")
                    ElseIf ((Hedar.MonCH2STATUS(e) And &H400) = &H400) Or ((Hedar.MonCH2STATUS2(e) And &H20) = &H20) Then   '測定上限値を超過している場合
                        Write(fileNo, "'-----" & "D")
                    Else
                        Write(fileNo, Hedar.MakeTextdata(e, 119))
                    End If
                End If
                If Hedar.CH2SVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 6 Then  '計測点についてCH2SVが選択されている場合
                    If Hedar.CH2SVErr(e) = 1 Or Hedar.updateNo_SV2(e) <= CNT Then  'CH2SVエラーの場合
                        WriteLine(fileNo, "")
                    Else
                        WriteLine(fileNo, Hedar.MakeTextdata(e, 121))
                    End If
                ElseIf Hedar.CH2SVCheck(e) = 1 Then  'CH2SV   '計測点についてCH2SVが選択されている場合
                    If Hedar.CH2SVErr(e) = 1 Or Hedar.updateNo_SV2(e) <= CNT Then  'CH2SVエラーの場合
                        Write(fileNo, "")
                    Else
                        Write(fileNo, Hedar.MakeTextdata(e, 121))
                    End If

                End If
                If Hedar.CH2MVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 7 Then  '計測点についてCH2MVが選択されている場合
                    If Hedar.CH2MVErr(e) = 1 Or Hedar.updateNo_MV2(e) <= CNT Then  'CH2MVエラーの場合
                        WriteLine(fileNo, "")
                    Else
                        WriteLine(fileNo, Hedar.MakeTextdata(e, 120))
                    End If
                ElseIf Hedar.CH2MVCheck(e) = 1 Then   '計測点についてCH2MVが選択されている場合
                    If Hedar.CH2MVErr(e) = 1 Or Hedar.updateNo_MV2(e) <= CNT Then  'CH2MVエラーの場合
                        Write(fileNo, "")
                    Else
                        Write(fileNo, Hedar.MakeTextdata(e, 120))
                    End If

                End If
            Next e
            ' Closing writes out the title row and first data row. LogFileflg is set only after
            ' that, so an error anywhere in this branch leaves it False and the next call builds a
            ' new file instead of appending.
            FileClose(fileNo)
            Hedar.LogFileflg = True

        Else
            ' The file is opened and closed within each call, so no file number stays in use
            ' between calls.
            fileNo = FreeFile()   'ロギングＯＮ
            ' Append mode adds after the existing contents; the path is the one stored in
            ' LblLogging.Text by the first call.
            FileOpen(fileNo, LblLogging.Text, OpenMode.Append)   'ファイルオープン
            Write(fileNo, DateTime.Now.ToShortDateString)
            Write(fileNo, DateTime.Now.ToLongTimeString)
            ' The same field rules as the first row apply, with two differences: a point whose
            ' Power_flg is True writes an empty field, and the PV limit markers test only the
            ' MonCH1STATUS or MonCH2STATUS bits &H200 and &H400, not the STATUS2 bits.
            For e = 0 To 94
                '機能(表示順）の選択されている計測点データ
                If Hedar.CH1PVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 1 Then  '計測点についてCH1PVが選択されている場合
                    If Hedar.CH1PVErr(e) = 1 Or Hedar.updateNo_PV1(e) <= CNT Then  'CH1PVエラーの場合
                        WriteLine(fileNo, "")
                    ElseIf Hedar.Power_flg(e) = True Then
                        WriteLine(fileNo, "")
                    ElseIf ((Hedar.MonCH1STATUS(e) And &H200) = &H200) Then   '測定下限値を超過している場合
                        ' Example: MonCH1STATUS &H600 still gives U here, while a point with only
                        ' MonCH1STATUS2 bit &H10 set, which the first row marks U, is written here
                        ' as MakeTextdata text.
                        WriteLine(fileNo, "'-----" & "U")
                    ElseIf ((Hedar.MonCH1STATUS(e) And &H400) = &H400) Then   '測定上限値を超過している場合
                        WriteLine(fileNo, "'-----" & "D")
                    Else
                        WriteLine(fileNo, Hedar.MakeTextdata(e, 112))
                    End If
                ElseIf Hedar.CH1PVCheck(e) = 1 Then                             'CH1のPV
                    If Hedar.CH1PVErr(e) = 1 Or Hedar.updateNo_PV1(e) <= CNT Then  'CH1PVエラーの場合
                        Write(fileNo, "")
                    ElseIf Hedar.Power_flg(e) = True Then
                        Write(fileNo, "")
                    ElseIf ((Hedar.MonCH1STATUS(e) And &H200) = &H200) Then   '測定下限値を超過している場合
                        Write(fileNo, "'-----" & "U")
                    ElseIf ((Hedar.MonCH1STATUS(e) And &H400) = &H400) Then   '測定上限値を超過している場合
                        Write(fileNo, "'-----" & "D")
                    Else
                        Write(fileNo, Hedar.MakeTextdata(e, 112))
                    End If
                End If
                If Hedar.CH1SVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 2 Then  '計測点についてCH1SVが選択されている場合

                    ' SV, MV and MV2 fields add only the Power_flg blank to the first-row rules.
                    If Hedar.CH1SVErr(e) = 1 Or Hedar.updateNo_SV1(e) <= CNT Then  'CH1SVエラーの場合
                        WriteLine(fileNo, "")
                    ElseIf Hedar.Power_flg(e) = True Then
                        WriteLine(fileNo, "")
                    Else
                        WriteLine(fileNo, Hedar.MakeTextdata(e, 114))
                    End If
                ElseIf Hedar.CH1SVCheck(e) = 1 Then                             'CH1のSV
                    If Hedar.CH1SVErr(e) = 1 Or Hedar.updateNo_SV1(e) <= CNT Then  'CH1SVエラーの場合
                        Write(fileNo, "")
                    ElseIf Hedar.Power_flg(e) = True Then
                        Write(fileNo, "")
                    Else
                        Write(fileNo, Hedar.MakeTextdata(e, 114))
                    End If
                End If
                If Hedar.CH1MVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 3 Then  '計測点についてCH1MVが選択されている場合
                    If Hedar.CH1MVErr(e) = 1 Or Hedar.updateNo_MV1(e) <= CNT Then  'CH1MVエラーの場合
                        WriteLine(fileNo, "")
                    ElseIf Hedar.Power_flg(e) = True Then
                        WriteLine(fileNo, "")
                    Else
                        WriteLine(fileNo, Hedar.MakeTextdata(e, 113))
                    End If
                ElseIf Hedar.CH1MVCheck(e) = 1 Then                             'CH1のMV
                    If Hedar.CH1MVErr(e) = 1 Or Hedar.updateNo_MV1(e) <= CNT Then  'CH1MVエラーの場合
                        Write(fileNo, "")
                    ElseIf Hedar.Power_flg(e) = True Then
                        Write(fileNo, "")
                    Else
                        Write(fileNo, Hedar.MakeTextdata(e, 113))
                    End If
                End If
                If Hedar.CH1MV2Check(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 4 Then  '計測点についてCH1MV2が選択されている場合
                    If Hedar.CH1MV2Err(e) = 1 Or Hedar.updateNo_MV2(e) <= CNT Then  'CH1MV2エラーの場合
                        WriteLine(fileNo, "")
                    ElseIf Hedar.Power_flg(e) = True Then
                        WriteLine(fileNo, "")
                    Else
                        WriteLine(fileNo, Hedar.MakeTextdata(e, 120))
                    End If
                ElseIf Hedar.CH1MV2Check(e) = 1 Then                             'CH1のMV2
                    If Hedar.CH1MV2Err(e) = 1 Or Hedar.updateNo_MV2(e) <= CNT Then  'CH1MV2エラーの場合
                        Write(fileNo, "")
                    ElseIf Hedar.Power_flg(e) = True Then
                        Write(fileNo, "")
                    Else
                        Write(fileNo, Hedar.MakeTextdata(e, 120))
                    End If
                End If
                If Hedar.CH2PVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 5 Then  '計測点についてCH2PVが選択されている場合
                    If Hedar.CH2PVErr(e) = 1 Or Hedar.updateNo_PV2(e) <= CNT Then  'CH2PVエラーの場合
                        WriteLine(fileNo, "")
                    ElseIf Hedar.Power_flg(e) = True Then
                        WriteLine(fileNo, "")
                    ElseIf ((Hedar.MonCH2STATUS(e) And &H200) = &H200) Then   '測定下限値を超過している場合
                        ' Same bits and order as CH1PV in this branch, but read from MonCH2STATUS.
                        WriteLine(fileNo, "'-----" & "U")
                    ElseIf ((Hedar.MonCH2STATUS(e) And &H400) = &H400) Then   '測定上限値を超過している場合
                        WriteLine(fileNo, "'-----" & "D")
                    Else
                        WriteLine(fileNo, Hedar.MakeTextdata(e, 119))
                    End If
                ElseIf Hedar.CH2PVCheck(e) = 1 Then                             'CH2のPV
                    If Hedar.CH2PVErr(e) = 1 Or Hedar.updateNo_PV2(e) <= CNT Then  'CH2PVエラーの場合
                        Write(fileNo, "")
                    ElseIf Hedar.Power_flg(e) = True Then
                        Write(fileNo, "")
                    ElseIf ((Hedar.MonCH2STATUS(e) And &H200) = &H200) Then   '測定下限値を超過している場合
                        Write(fileNo, "'-----" & "U")
                    ElseIf ((Hedar.MonCH2STATUS(e) And &H400) = &H400) Then   '測定上限値を超過している場合
                        Write(fileNo, "'-----" & "D")
                    Else
                        Write(fileNo, Hedar.MakeTextdata(e, 119))
                    End If
                End If
                If Hedar.CH2SVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 6 Then  '計測点についてCH2SVが選択されている場合
                    If Hedar.CH2SVErr(e) = 1 Or Hedar.updateNo_SV2(e) <= CNT Then  'CH2SVエラーの場合
                        WriteLine(fileNo, "")
                    ElseIf Hedar.Power_flg(e) = True Then
                        WriteLine(fileNo, "")
                    Else
                        WriteLine(fileNo, Hedar.MakeTextdata(e, 121))
                    End If
                ElseIf Hedar.CH2SVCheck(e) = 1 Then  'CH2SV   '計測点についてCH2SVが選択されている場合
                    If Hedar.CH2SVErr(e) = 1 Or Hedar.updateNo_SV2(e) <= CNT Then  'CH2SVエラーの場合
                        Write(fileNo, "")
                    ElseIf Hedar.Power_flg(e) = True Then
                        Write(fileNo, "")
                    Else
                        Write(fileNo, Hedar.MakeTextdata(e, 121))
                    End If

                End If
                If Hedar.CH2MVCheck(e) = 1 And e = Hedar.EndDevNo And Hedar.EndCheck = 7 Then  '計測点についてCH2MVが選択されている場合 
                    If Hedar.CH2MVErr(e) = 1 Or Hedar.updateNo_MV2(e) <= CNT Then  'CH2MVエラーの場合
                        WriteLine(fileNo, "")
                    ElseIf Hedar.Power_flg(e) = True Then
                        WriteLine(fileNo, "")
                    Else
                        WriteLine(fileNo, Hedar.MakeTextdata(e, 120))
                    End If
                ElseIf Hedar.CH2MVCheck(e) = 1 Then   '計測点についてCH2MVが選択されている場合
                    If Hedar.CH2MVErr(e) = 1 Or Hedar.updateNo_MV2(e) <= CNT Then  'CH2MVエラーの場合
                        Write(fileNo, "")
                    ElseIf Hedar.Power_flg(e) = True Then
                        Write(fileNo, "")
                    Else
                        Write(fileNo, Hedar.MakeTextdata(e, 120))
                    End If

                End If
            Next e
            ' Closing after every row means data already written stays in the file even if a later
            ' call fails.
            FileClose(fileNo)
        End If
        ' Reaching this point clears LogErrflg, so a later failure can show its message.
        Hedar.LogErrflg = False
        ' Leaving here keeps the success path from running into the error handler.
        Exit Sub
        'エラー時
ErrHand:
        ' An error before FreeFile leaves fileNo at 0, so nothing is closed in that case.
        If fileNo <> 0 Then FileClose(fileNo)
        ' Error 75 is the runtime path/file access error, raised when the file cannot be opened or
        ' written; msg054 is shown and the call ends without changing LogFileflg.
        If Err.Number = 75 Then
            ' LogErrflg is True only while the message box is open, so a call that fails during
            ' that time returns without showing a second box.
            If Hedar.LogErrflg = False Then
                Hedar.LogErrflg = True
                MsgBox(My.Resources.msg054)
                Hedar.LogErrflg = False
            End If
            Exit Sub
        ElseIf Err.Number = 9 Then
            ' Error 9, subscript out of range, raised when an index falls outside an array's
            ' bounds, ends the call with no message.
            Exit Sub
        Else
            ' Every other error shows msg055 under the same one-box-at-a-time rule; the call then
            ' ends at End Sub.
            If Hedar.LogErrflg = False Then
                Hedar.LogErrflg = True
                MsgBox(My.Resources.msg055)
                Hedar.LogErrflg = False
            End If
        End If
    End Sub

End Class

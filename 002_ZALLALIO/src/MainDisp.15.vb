' Part of the main form that talks to devices through Sendcomm, shows their parameters, opens the
' setting dialogs from menu items, prints the form and exports current data to CSV. ReadPID
' fetches parameter items by index and passes each ACK reply to ReadDataSet, then redraws the
' label arrays of the main form and, if it is loaded, SubDisp_Set. SaveCsv opens its file for
' Append, so the header that SaveCsvHead writes, whose returned name fits SaveCsv's parameter,
' comes before the rows. Status, channel and device state live in shared fields such as Devicechk,
' DeviceConect, Commstopflg and timflg.
Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

#Region "パラメータ読込"
    ''' <summary> 
    ''' パラメータ読込
    ''' </summary> 
    Public Sub ReadPID(ByVal DevNo As Integer)
        Dim cmdrsp As String
        Dim i As Short
        Dim ii As Short
        Dim jj As Short
        Dim readd As Short
        Dim ChkAll As String

        ' Two passes cover item indexes 2 to 7 and then 67 to 72.
        For ii = 0 To 1
            Select Case ii
                Case 0
                    jj = 2 : readd = 7
                Case 1
                    jj = 67 : readd = 72
            End Select
            'パラメータのデータ読込み
            For i = jj To readd
                ' Item 69 is never read: when the counter reaches 69 it jumps to 70, so the second
                ' pass reads 67, 68, 70, 71 and 72, which are the same items the labels below
                ' show.
                If i = 69 Then
                    i = 70
                End If
                ' Turns the item's address into four upper-case hex digits with leading zeros,
                ' e.g. 26 gives "1A", then "00001A", then "001A". Only the low four digits are
                ' kept for larger values.
                Itemdata = Strings.Right("0000" & Hex(CommandAdr(i)), 4)
                ' The device is named by the character whose code is 32 plus DevNo, e.g. DevNo 1
                ' gives "!".
                cmdrsp = Sendcomm(Chr(32 + DevNo), " ", " ", Itemdata, "", 3)
                ' Cleared before each reply is checked, so only the latest exchange decides the
                ' flag. A missing reply sets it but does not stop the loop.
                Commstopflg = False
                'データの先頭１バイトだけ取り出している
                ChkAll = Mid(cmdrsp, 1, 1)
                ' The first character of the reply decides the status: 06h (ACK) stores the data,
                ' 15h (NAK) shows NG, an empty reply shows NG with a red message, and anything
                ' else shows NG.
                If ChkAll = Chr(&H6) Then
                    'データを読み込みます
                    ToolStripStatusLabel2.Text = ""
                    ToolStripStatusLabel2.BackColor = Color.White
                    ToolStripStatusLabel1.Text = "OK"
                    Call ReadDataSet(DevNo, cmdrsp, i)
                ElseIf ChkAll = Chr(&H15) Then
                    'NAKを受信
                    ToolStripStatusLabel2.Text = ""
                    ToolStripStatusLabel2.BackColor = Color.White
                    ToolStripStatusLabel1.Text = "NG"
                ElseIf ChkAll = "" Then
                    'レスポンスがない
                    ToolStripStatusLabel1.Text = "NG"
                    ToolStripStatusLabel2.BackColor = Color.Red
                    ToolStripStatusLabel2.Text = My.Resources.msg008
                    Commstopflg = True
                Else
                    'NGのステータスバーの表示
                    ToolStripStatusLabel2.Text = ""
                    ToolStripStatusLabel2.BackColor = Color.White
                    ToolStripStatusLabel1.Text = "NG"
                End If
            Next i
        Next ii

        '個別設定
        Dim Setpointno As String = "0001"

        ' One extra exchange for item 111, sent with "P" and setpoint number "0001". Its reply
        ' only updates the status bar.
        Itemdata = Strings.Right("0000" & Hex(CommandAdr(111)), 4)
        cmdrsp = Sendcomm(Chr(32 + DevNo), " ", "P", Itemdata, Setpointno, 3)
        Commstopflg = False
        'データの先頭１バイトだけ取り出している
        ChkAll = Mid(cmdrsp, 1, 1)
        If ChkAll = Chr(&H6) Then
            'データを読み込む
            ToolStripStatusLabel2.Text = ""
            ToolStripStatusLabel2.BackColor = Color.White
            ToolStripStatusLabel1.Text = "OK"
        ElseIf ChkAll = Chr(&H15) Then
            'NAKを受信
            ToolStripStatusLabel2.Text = ""
            ToolStripStatusLabel2.BackColor = Color.White
            ToolStripStatusLabel1.Text = "NG"
        ElseIf ChkAll = "" Then
            'レスポンスがない
            ToolStripStatusLabel1.Text = "NG"
            ToolStripStatusLabel2.BackColor = Color.Red
            ToolStripStatusLabel2.Text = My.Resources.msg008
            Commstopflg = True
        Else
            'NGのステータスバーの表示
            ToolStripStatusLabel2.Text = ""
            ToolStripStatusLabel2.BackColor = Color.White
            ToolStripStatusLabel1.Text = "NG"
        End If
        ' Labels are redrawn only when the device read is the one selected on the main form.
        If DevNo = SelCh Then
            Lbls(2).Text = MakeTextdata(SelCh, 2)
            Lbls(3).Text = MakeTextdata(SelCh, 3)
            Lbls(4).Text = MakeTextdata(SelCh, 4)
            Lbls(5).Text = MakeTextdata(SelCh, 5)
            Lbls(6).Text = MakeTextdata(SelCh, 6)
            Lbls(7).Text = MakeTextdata(SelCh, 7)
            Lbls(67).Text = MakeTextdata(SelCh, 67)
            Lbls(68).Text = MakeTextdata(SelCh, 68)
            Lbls(70).Text = MakeTextdata(SelCh, 70)
            Lbls(71).Text = MakeTextdata(SelCh, 71)
            Lbls(72).Text = MakeTextdata(SelCh, 72)
        End If
        ' The settings form's labels are refreshed only while that form is loaded and shows this
        ' device.
        If DevNo = SelCh3 And Subdisp_SetFormLoad Then
            SubDisp_Set.Lbls(2).Text = MakeTextdata(SelCh3, 2)
            SubDisp_Set.Lbls(4).Text = MakeTextdata(SelCh3, 4)
            SubDisp_Set.Lbls(5).Text = MakeTextdata(SelCh3, 5)
            SubDisp_Set.Lbls(6).Text = MakeTextdata(SelCh3, 6)
            SubDisp_Set.Lbls(7).Text = MakeTextdata(SelCh3, 7)
            SubDisp_Set.Lbls(67).Text = MakeTextdata(SelCh3, 67)
            SubDisp_Set.Lbls(68).Text = MakeTextdata(SelCh3, 68)
            SubDisp_Set.Lbls(70).Text = MakeTextdata(SelCh3, 70)
            SubDisp_Set.Lbls(71).Text = MakeTextdata(SelCh3, 71)
            SubDisp_Set.Lbls(72).Text = MakeTextdata(SelCh3, 72)
        End If
    End Sub
#End Region

#Region "通信条件"
    ''' <summary>
    ''' 通信条件
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub Menu_Comm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommunicationToolStripMenuItem.Click
        ' Modal, and Using disposes the form once it closes.
        Using frm As New SubDisp_Com
            frm.ShowDialog()
        End Using
    End Sub
#End Region

#Region "チャンネル名設定"
    ''' <summary>
    ''' チャンネル名設定
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub ChannelNameCToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChannelNameCToolStripMenuItem.Click
        SubDisp_Chname.Show()
    End Sub
#End Region

#Region "単位・水量表示・比例帯唯一値幅設定"
    ''' <summary>
    ''' 単位・水量表示・比例帯唯一値幅設定
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub UserUnitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Channel11ToolStripMenuItem.Click, Channel22ToolStripMenuItem.Click
        ' The channel flag is set before Show, so it is in place when the temperature form opens.
        If sender Is Channel22ToolStripMenuItem Then
            CH2flg = True
        Else
            CH2flg = False
        End If
        SubDisp_Temperature.Show()
    End Sub
#End Region

#Region "パラメータ設定"
    ''' <summary>
    ''' パラメータ設定
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub ParametersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParametersToolStripMenuItem.Click
        Dim CheckChk As Boolean
        Dim Count As Integer = 0
        ' Scans device slots 0 to 94 and stops at the first nonzero Devicechk entry.
        For Count = 0 To 94
            If Devicechk(Count) <> 0 Then
                CheckChk = True
                Exit For
            End If
        Next
        'デバイスの検出が１台もない時
        If CheckChk = False Then
            MsgBox(My.Resources.msg040, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' With an empty WCLPass the settings form opens directly. If it is already loaded it is
        ' brought to the front. Otherwise the password form opens instead.
        If WCLPass = "" Then
            SubDisp_Set.Show()
            SubDisp_Set.BringToFront()
        ElseIf Subdisp_SetFormLoad Then
            SubDisp_Set.BringToFront()
        Else
            SubDisp_Pass.Show()
        End If

    End Sub
#End Region

#Region "カレントデータ印刷"
    ''' <summary>
    ''' [追加]カレントデータ印刷
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub Menu_Print_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_Print.Click
        Dim printername As String

        ' A new PrinterSettings each time, so the dialog starts from defaults rather than from the
        ' last choice.
        PrintDialog1.PrinterSettings = New System.Drawing.Printing.PrinterSettings()
        PrintDialog1.AllowSelection = True
        Dim result As DialogResult
        result = PrintDialog1.ShowDialog() ' プリントダイアログ表示
        If result = DialogResult.OK Then
            printername = PrintDialog1.PrinterSettings.PrinterName
            PrintForm1.PrinterSettings.PrinterName = printername
            ' Runs the DoEvents loop so pending window messages are handled before the form is
            ' captured for printing.
            Call WaitTime_2s()
            PrintForm1.PrinterSettings.DefaultPageSettings.Landscape = True '横方向
            ' Prints only the form's client area, in landscape.
            PrintForm1.Print(Me, PowerPacks.Printing.PrintForm.PrintOption.ClientAreaOnly)
        End If

    End Sub
#End Region

#Region "SAVEファイル選択ダイアログ及びヘッダー出力"
    ''' <summary>
    ''' SAVEファイル選択ダイアログ及びヘッダー出力
    ''' </summary>
    ''' <returns>空白5文字:キャンセル押下、空文字:エラー、その他：保存ファイル名</returns>
    ''' <remarks></remarks>
    Public Function SaveCsvHead() As String
        ' Any error jumps to ErrCode, which closes the file and returns an empty string.
        On Error GoTo ErrCode
        Dim ChCnt As Short
        Dim fileNo As Short

        Dim mbRtn As DialogResult
        With SaveFileDialog3
            .InitialDirectory = My.Application.Info.DirectoryPath & "\" & "Setpara"
            .Filter = "*.csv" & "(csv file)|*.csv"
            .DefaultExt = "csv"
            mbRtn = .ShowDialog

            ' A dialog result other than OK or Cancel falls through to ErrCode and also returns
            ' "".
            If mbRtn = DialogResult.OK Then
                fileNo = FreeFile()
                'Start writing to the output file.   
                FileOpen(fileNo, .FileName, OpenMode.Output)
                ' Write emits a quoted field followed by a comma and WriteLine ends the line. The
                ' header is a title line, a label with date and time, a blank line, then a label
                ' followed by channel names.
                WriteLine(fileNo, My.Resources.csvmsg001)
                Write(fileNo, My.Resources.csvmsg002)
                Write(fileNo, Format(Now(), "yyyy/MM/dd"))
                Write(fileNo, Format(Now(), "HH:mm"))
                Print(fileNo, vbCrLf)
                WriteLine(fileNo, " ")
                Write(fileNo, My.Resources.csvmsg003)
                ' The save dialog can change the current directory, so it is set back to the
                ' application folder.
                ChDrive(My.Application.Info.DirectoryPath)
                ChDir(My.Application.Info.DirectoryPath)
                'Headerにチャンネル名を出力
                For ChCnt = 0 To DeviceConect.GetUpperBound(0)
                    ' One header column per entry of DeviceConect, in the same order SaveCsv
                    ' writes the data cells.
                    Write(fileNo, Chname(DeviceConect(ChCnt)))
                Next
                Print(fileNo, vbCrLf)
                FileClose(fileNo)

                Return .FileName
            ElseIf mbRtn = DialogResult.Cancel Then
                Return "     "
            End If
        End With
ErrCode:
        ' The same directory reset is done on the error path.
        ChDrive(My.Application.Info.DirectoryPath)
        ChDir(My.Application.Info.DirectoryPath)
        'Close file.
        FileClose(fileNo)
        Return ""
    End Function
#End Region

#Region "カレントデータ保存"
    ''' <summary>
    ''' カレントデータ保存
    ''' </summary>
    ''' <param name="CSVname">保存ファイル名</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveCsv(ByVal CSVname As String) As Short
        Dim ChidNo As Short
        Dim DevNo As Short
        Dim fileNo As Short
        Dim chname1 As String
        Dim ch01 As Integer
        Dim ret As Short
        Dim Idx As Short
        ' A visibility table of 95 devices by 166 items, filled only for devices that are read.
        Dim Ary(,) As Boolean = New Boolean(94, 165) {}
        Dim BitAry() As Boolean
        Dim ChAry() As Boolean
        BitAry = New Boolean(165) {}
        ChAry = New Boolean(165) {}

        On Error GoTo ErrCode

        'READING処理展開
        Call ReadDisp.Show()
        'READING処理が見えるように画面描画
        Call ReadDisp.Refresh()

        For ch01 = 0 To DeviceConect.GetUpperBound(0)
            If ch01 = 0 Then
                ' All connected devices are read, with the total count and position passed on.
                ' Only the first call gets True.
                Call Setdata_read(DeviceConect(ch01), DeviceConect.GetUpperBound(0) + 1, ch01, True)
            Else
                Call Setdata_read(DeviceConect(ch01), DeviceConect.GetUpperBound(0) + 1, ch01, False)
            End If
        Next

        Dim PuDevNo As Short
        For ch01 = 0 To DeviceConect.GetUpperBound(0)
            PuDevNo = DeviceConect(ch01)
            ' MDispItem1 fills DispItem1 for this device, which is then copied into its row of Ary
            ' unless Devicechk is -1.
            MDispItem1(PuDevNo)
            If Devicechk(PuDevNo) <> -1 Then
                For Idx = 0 To DispItem1.GetUpperBound(0)
                    Ary(PuDevNo, Idx) = DispItem1(Idx)
                Next
            End If
        Next

        '全デバイスのBit判定（1つでもONならON（１台でも運転がONなら運転ON））
        For ChidNo = 0 To 165 Step 1
            For ch01 = 0 To DeviceConect.GetUpperBound(0) Step 1
                BitAry(ChidNo) = BitAry(ChidNo) Or Ary(DeviceConect(ch01), ChidNo)
            Next ch01
        Next ChidNo

        fileNo = FreeFile()
        'Start writing to the output file.   
        FileOpen(fileNo, CSVname, OpenMode.Append)

        For ChidNo = 0 To 165
            If BitAry(ChidNo) = True Then
                ' ComCh prefixes the row name with "CH1 " or "CH2 ". Any other value gets no
                ' prefix.
                Dim Ch As Short = ComCh(ChidNo)
                If Ch = 1 Then
                    chname1 = "CH1 "
                ElseIf Ch = 2 Then
                    chname1 = "CH2 "
                Else
                    chname1 = ""
                End If
                ' The row name comes from resource "btn" plus the three-digit index, e.g. item 7
                ' reads "btn007".
                chname1 = chname1 & My.Resources.ResourceManager.GetString("btn" & Format(ChidNo, "000"))
                Write(fileNo, chname1)
                For ch01 = 0 To DeviceConect.GetUpperBound(0)
                    DevNo = DeviceConect(ch01)
                    ' A Devicechk of 0 writes no cell for that device, while -1 or an item the
                    ' device does not show writes an empty cell.
                    If Devicechk(DevNo) <> 0 Then
                        If Devicechk(DevNo) <> -1 Then
                            If Ary(DevNo, ChidNo) = True Then
                                Write(fileNo, MakeTextdata(DevNo, ChidNo))
                            Else
                                Write(fileNo, "")
                            End If
                        Else
                            Write(fileNo, "")
                        End If
                    End If
                Next
                Print(fileNo, vbCrLf)
            End If
        Next ChidNo

        'Close file.
        FileClose(fileNo)

        Call ReadDisp.Close()

        ret = 0
        ' Success shows a message and returns 0. The error path returns 1.
        MsgBox(My.Resources.msg033, MsgBoxStyle.Information, My.Resources.msg034)
        Return ret

ErrCode:
        'Close file.
        FileClose(fileNo)
        ' The reading form is closed on failure too, so it does not stay on screen.
        Call ReadDisp.Close()

        Return 1
    End Function
#End Region

#Region "2秒待ち"
    ''' <summary>
    ''' 2秒待ち
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub WaitTime_2s()
        Dim N1 As Short

        ' timflg is a shared field, cleared here and checked on each pass of the loop.
        timflg = False
        Do
            Application.DoEvents()
            N1 = N1 + 1
            ' The wait is 5000 DoEvents passes rather than a measured time, so its length depends
            ' on how fast messages are handled.
            If N1 = 5000 Then
                timflg = True
            End If
        Loop Until timflg = True
    End Sub
#End Region

#Region "ヘルプメニュー表示"
    ''' <summary>
    ''' ヘルプメニュー
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub Menu_Help2_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                Handles Menu_Help2.Click
        Dim currentCulture As System.Globalization.CultureInfo
        Dim getCultureStr As String

        Dim cont As New System.Windows.Forms.Control
        cont = Nothing

        currentCulture = System.Threading.Thread.CurrentThread.CurrentUICulture
        ' The first two letters of the UI culture name choose the help file, e.g. "ja-JP" gives
        ' "ja" and the Japanese file. Every other culture gets the English file.
        getCultureStr = Strings.Left(currentCulture.Name, 2)
        Select Case getCultureStr
            Case "ja"
                HelpPath = My.Application.Info.DirectoryPath & "\VELDEVEX-WCL01M_J.chm"
            Case Else
                HelpPath = My.Application.Info.DirectoryPath & "\VELDEVEX-WCL01M_E.chm"
        End Select
        currentCulture = Nothing

        ' Opens the chosen help file with a new control as its parent.
        Help.ShowHelp(New Control(), HelpPath)

    End Sub
#End Region

#Region "バージョン情報表示"
    ''' <summary>
    ''' バージョン情報表示
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub Menu_Version_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Version.Click
        Try
            ' Shows the default instance modally.
            SubDisp_About.ShowDialog()
        Finally
            If SubDisp_About IsNot Nothing Then
                ' Disposing the default instance in Finally means the next open builds a new About
                ' form, even if ShowDialog threw.
                SubDisp_About.Dispose()
            End If
        End Try
    End Sub
#End Region

End Class

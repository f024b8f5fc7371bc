' Builds the main monitoring window when it loads and handles its shutdown. The Load handler fills
' a 20-row grid with fixed captions. It sizes the grid columns from one of two width tables,
' depending on which alarm columns are shown. It then creates a caption, value and unit label for
' each of 128 passes, indexed by a sparse number k, and places them on the channel parameter
' pages. Next come 20 bar graphs and 10 history bar graphs on the main tab, then localized texts
' and chart settings, then the channel combo filled from device flags, and Timer1 is started last.
' Closing asks for confirmation and, unless in demo mode, rewrites the device flag file before
' Monitor_end_err runs.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    Private Sub MainDisp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim xCount As Integer, j As Integer, k As Integer
        Dim DevFlg As Boolean
        ' Each width table has one entry per grid column, 0 to 15. GUnit2 holds the narrower
        ' widths and is applied when any of the ALM2 to ALM4 columns is visible.
        Dim GUnit1() As Short = {180, 160, 50, 50, 45, 45, 60, 40, 40, 45, 45, 45, 45, 45, 45, 55}
        Dim GUnit2() As Short = {160, 160, 45, 45, 40, 40, 60, 35, 35, 28, 28, 28, 28, 45, 30, 50}
        GRIDWIDTH1 = GUnit1
        GRIDWIDTH2 = GUnit2
        DevFlg = False
        '
        With DataGridView1
            ' The caption loop below writes rows 0 to 19, so it relies on exactly these twenty
            ' rows existing.
            .Rows.Add(20)
            .RowHeadersVisible = False
            For i As Integer = 0 To 19
                .Rows(i).Cells(OUT1).Value = "OUT1"
                .Rows(i).Cells(OUT2).Value = "OUT2"
                ' Columns 6 and 9 are addressed by literal index, while the other captions use
                ' named column constants.
                .Rows(i).Cells(6).Value = "AT/ATR"
                .Rows(i).Cells(HB1).Value = "HB1"
                .Rows(i).Cells(HB2).Value = "HB2"
                .Rows(i).Cells(9).Value = "A1"
                .Rows(i).Cells(ALM2).Value = "A2"
                .Rows(i).Cells(ALM3).Value = "A3"
                .Rows(i).Cells(ALM4).Value = "A4"
                .Rows(i).Cells(xLOOP).Value = "LOOP"
                .Rows(i).Cells(UP).Value = "UP"
                .Rows(i).Cells(DOWN).Value = "DOWN"
            Next
        End With
        '2013/11/27 SP2 ALMのチェックON/OFFに応じてGRIDの項目増減
        DataGridView1.Columns(ALM2).Visible = MainDispGrid(ALM2)
        DataGridView1.Columns(ALM3).Visible = MainDispGrid(ALM3)
        DataGridView1.Columns(ALM4).Visible = MainDispGrid(ALM4)
        ' The width table is chosen from the same MainDispGrid flags that set column visibility.
        ' Its entries are applied to columns 0 through UBound of the table.
        If MainDispGrid(ALM2) Or MainDispGrid(ALM3) Or MainDispGrid(ALM4) Then
            For xCount = 0 To UBound(GRIDWIDTH2)
                DataGridView1.Columns(xCount).Width = GRIDWIDTH2(xCount)
            Next xCount
        Else
            For xCount = 0 To UBound(GRIDWIDTH1)
                DataGridView1.Columns(xCount).Width = GRIDWIDTH1(xCount)
            Next xCount
        End If
        ' With sorting disabled, clicking a header cannot reorder the fixed rows.
        For Each Co As DataGridViewColumn In DataGridView1.Columns
            Co.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Arrays run 0 to 165. The last mapping range sends xCount 127 to k = 165, the top index.
        ReDim LblSets(165), Lbls(165), LblTs(165)
        ReDim BGraph(20), BGraph2(10)                    '2013/12/16 SP2
        'ﾌﾟﾛｸﾞﾚｽﾊﾞｰの生成
        For xCount = 0 To 127
            ' Maps the consecutive counter onto a sparse label number k by adding a per-range
            ' offset, which leaves gaps. For example, xCount 41 gives k = 42, xCount 42 gives k =
            ' 44, and xCount 100 gives k = 138.
            Select Case xCount
                Case 0 To 41
                    k = xCount + 1
                Case 42 To 62
                    k = xCount + 2
                Case 63 To 65
                    k = xCount + 3
                Case 66 To 70
                    k = xCount + 4
                Case 71 To 85
                    k = xCount + 5
                Case 86 To 97
                    k = xCount + ALM2
                Case 98 To 99
                    k = xCount + ALM3
                Case 100 To 127
                    k = xCount + 38
            End Select
            LblSets(k) = New System.Windows.Forms.Label
            Lbls(k) = New System.Windows.Forms.Label
            LblTs(k) = New System.Windows.Forms.Label
            LblSets(k).Height = 23
            LblSets(k).Width = 204      '選択肢をだす幅はここで調節
            LblTs(k).TextAlign = ContentAlignment.BottomLeft
            LblSets(k).Font = New System.Drawing.Font("MS UI Gothic", 9, FontStyle.Regular)
            Lbls(k).Height = 22
            ' Value labels for the listed k get width 230 and left alignment; every other k gets
            ' width 73 and right alignment.
            Select Case k
                Case 2, 16, 26, 33, 38, 40, 41, 46, 47, 51, 54, 55, 60, 61, 67, 81, 98, 103, 105, 106, 141, 142, 143, 150, 151, 155, 156, 157, 164, 165
                    Lbls(k).Width = 230
                    Lbls(k).TextAlign = ContentAlignment.MiddleLeft
                Case Else
                    Lbls(k).Width = 73
                    Lbls(k).TextAlign = ContentAlignment.MiddleRight
            End Select
            Lbls(k).BackColor = Color.White
            Lbls(k).BorderStyle = BorderStyle.Fixed3D
            LblTs(k).TextAlign = ContentAlignment.BottomLeft
            LblTs(k).Height = 22            '1302
            LblTs(k).Width = 73             '1302

            ' Names embed k as three digits: k = 7 gives BtnSet007, Lbl007 and LblT007, and its
            ' caption comes from resource key btn007, cached in LoadResString(k).
            LblSets(k).Name = "BtnSet" & Format(k, "000")
            Lbls(k).Name = "Lbl" & Format(k, "000")
            LblTs(k).Name = "LblT" & Format(k, "000")        '1302
            LoadResString(k) = My.Resources.ResourceManager.GetString("btn" + Format(k, "000"))               'English
            LblSets(k).Text = CStr(LoadResString(k))
            ' The parent page is chosen by k range. Below 21 and 21 to 40 go to the first two
            ' channel-1 pages, 41 to 45 and 138 to 151 share CH1Para3, 46 to 64 go to TabOther,
            ' and the remaining ranges go to the channel-2 pages.
            If k < 21 Then
                CH1Para1.Controls.Add(LblSets(k))
                CH1Para1.Controls.Add(Lbls(k))
                CH1Para1.Controls.Add(LblTs(k))   '1302
            ElseIf k < 41 Then
                CH1Para2.Controls.Add(LblSets(k))
                CH1Para2.Controls.Add(Lbls(k))
                CH1Para2.Controls.Add(LblTs(k))   '1302
            ElseIf k < 46 Then
                CH1Para3.Controls.Add(LblSets(k))
                CH1Para3.Controls.Add(Lbls(k))
                CH1Para3.Controls.Add(LblTs(k))   '1302
            ElseIf k < 65 Then
                TabOther.Controls.Add(LblSets(k))
                TabOther.Controls.Add(Lbls(k))
                TabOther.Controls.Add(LblTs(k))   '1302
            ElseIf k < 88 Then
                CH2Para1.Controls.Add(LblSets(k))
                CH2Para1.Controls.Add(Lbls(k))
                CH2Para1.Controls.Add(LblTs(k))   '1302
            ElseIf k < 138 Then
                CH2Para2.Controls.Add(LblSets(k))
                CH2Para2.Controls.Add(Lbls(k))
                CH2Para2.Controls.Add(LblTs(k))   '1302
            ElseIf k < 152 Then
                CH1Para3.Controls.Add(LblSets(k))
                CH1Para3.Controls.Add(Lbls(k))
                CH1Para3.Controls.Add(LblTs(k))   '1302
            ElseIf k < 166 Then
                CH2Para3.Controls.Add(LblSets(k))
                CH2Para3.Controls.Add(Lbls(k))
                CH2Para3.Controls.Add(LblTs(k))   '1302

            End If
            LblSets(k).Left = 4
            Lbls(k).Left = 208
            LblTs(k).Left = 284
            ' j is the row slot on the page, derived from xCount with a per-range shift. xCount 44
            ' (k = 46, the first on TabOther) gives j = 40 Mod 20 = 0. xCount 100 (k = 138) gives
            ' 104 Mod 20 = 4, following the four labels, k 41, 42, 44 and 45, already placed on
            ' CH1Para3 at slots 0 to 3.
            If xCount < 44 Then
                j = ((xCount Mod 20))
            ElseIf xCount < 61 Then
                j = ((xCount - 4) Mod 20)
            ElseIf xCount >= 100 And xCount < 114 Then
                j = ((xCount + 4) Mod 20)
            ElseIf xCount >= 114 Then
                j = ((xCount + 10) Mod 20)
            Else
                j = ((xCount - 3) Mod 20)
            End If
            ' Rows are 23 pixels apart, with captions offset 8 and value and unit labels offset 2,
            ' so slot 4 puts the caption at Top 100.
            LblSets(k).Top = j * 23 + 8
            Lbls(k).Top = j * 23 + 2        '間隔は　22
            LblTs(k).Top = j * 23 + 2        '間隔は　22

            ' Only indexes actually reached by the k mapping are marked True here.
            VisibleSet(k) = True
        Next
        ScaleDisp()
        'ＣＨバーグラフの生成
        For xCount = 0 To 19
            BGraph(xCount) = New BarGraphLibrary.BarGraph
            BGraph(xCount).Name = ("BGraph" & Format$(xCount, "00"))
            TabMain.Controls.Add(BGraph(xCount))
            If xCount < 10 Then
                BGraph(xCount).Top = (70)
                BGraph(xCount).Left = xCount * 85 + 15
            Else
                BGraph(xCount).Top = (70 + 208)
                BGraph(xCount).Left = (xCount - 10) * 85 + 15
            End If
            BGraph(xCount).Visible = False
            BGraph(xCount).BringToFront()
            'カスタムコントロールで追加ﾌﾟﾛﾊﾟﾃｨ
            BGraph(xCount).LMax.AutoSize = True
            BGraph(xCount).LMin.AutoSize = True
        Next
        'ＣＨ履歴ﾊﾞｰグラフの生成
        For xCount = 0 To 9
            BGraph2(xCount) = New BarGraphLibrary.BarGraph2
            BGraph2(xCount).Name = ("BGraph2" & Format$(xCount, "00"))
            TabMain.Controls.Add(BGraph2(xCount))
            If xCount < 5 Then
                BGraph2(xCount).Top = (70)
                BGraph2(xCount).Left = xCount * 160 + 15
            Else
                BGraph2(xCount).Top = (70 + 208)
                BGraph2(xCount).Left = (xCount - 5) * 160 + 15
            End If
            BGraph2(xCount).Visible = False
            BGraph2(xCount).BringToFront()
            'カスタムコントロールで追加ﾌﾟﾛﾊﾟﾃｨ
            BGraph2(xCount).LMax2.AutoSize = True
            BGraph2(xCount).LMin2.AutoSize = True
            BGraph2(xCount).LMax.AutoSize = True
            BGraph2(xCount).LMin.AutoSize = True
        Next
        'Mainの設定
        Me.Text = My.Resources.msg003                   '1301
        LblTani.Text = My.Resources.msg091
        '--- Check 2009/02/20
        If (setdata(SelCh, 3) <> 0) And (setdata(SelCh, 5) <> 0) And (setdata(SelCh, 6) <> 0) Then
            LblSets(2).Text = My.Resources.msg193
        Else
            LblSets(2).Text = My.Resources.msg194
        End If

        LblErr.Text = My.Resources.msg076               '1301
        Label6.Text = My.Resources.msg110               '1301
        LblTanei.Text = My.Resources.msg273             '1301
        GroupXScal.Text = My.Resources.msg100           '1301
        Cmd_Time.Text = My.Resources.msg101             '1301
        Lbl_T3.Text = My.Resources.msg274               '1301
        GroupYScal.Text = My.Resources.msg102           '1301
        Cmd_SH.Text = My.Resources.msg103               '1301
        Cmd_SL.Text = My.Resources.msg104               '1301
        Cmd_Division.Text = My.Resources.msg105         '1301
        GroupChart.Text = My.Resources.msg115           '1301
        GroupChart2.Text = My.Resources.msg118
        CmdTrace.Text = My.Resources.msg385             '1402
        CmdLogging.Text = My.Resources.msg387           '1402

        ' Exactly one of the three X-mode options ends up checked. Any Chart_Xmode outside 0 to 2
        ' falls back to Opt_01, the same as 0.
        Select Case Chart_Xmode
            Case 0
                Opt_01.Checked = True
                Opt_02.Checked = False
                Opt_03.Checked = False
            Case 1
                Opt_02.Checked = True
                Opt_01.Checked = False
                Opt_03.Checked = False
            Case 2
                Opt_03.Checked = True
                Opt_01.Checked = False
                Opt_02.Checked = False
            Case Else
                Opt_01.Checked = True
                Opt_02.Checked = False
                Opt_03.Checked = False
        End Select
        Lbl_T2.Text = CStr(Chart_Xtime)
        Lbl_High1.Text = CStr(Chart_YSH)
        Lbl_Low1.Text = CStr(Chart_YSL)
        Lbl_Division1.Text = CStr(Chart_Y)
        ' Only the value 1 checks the box; any other value leaves it unchecked.
        If Chart_Synchro = 1 Then
            CkbSynchro.Checked = True
        Else
            CkbSynchro.Checked = False
        End If
        If Chart_Synchro2 = 1 Then
            CkbSynchro2.Checked = True
        Else
            CkbSynchro2.Checked = False
        End If
        'ChartHistory
        SubDisp_History.DataGridView1.Rows.Add(300)
        ToolStripStatusLabel3.Text = My.Resources.Tracemsg004
        ToolStripStatusLabel4.Text = My.Resources.Tracemsg005
        'set CHcount
        CmbCH.Items.Clear()
        ' Scans device slots 0 to 94 and adds the name of each nonzero slot, selecting the first
        ' one added. Combo positions therefore differ from slot numbers once a zero slot precedes
        ' a used one. DevFlg then shows or hides the channel controls together.
        For i = 0 To 94
            If Devicechk(i) <> 0 Then
                DevFlg = True
                CmbCH.Items.Add(Chname(i))
                If CmbCH.SelectedIndex = -1 Then CmbCH.SelectedIndex = 0
            End If
        Next i
        If DevFlg Then
            Label1.Visible = True
            LblXS2.Visible = True
            CmbCH.Visible = True
            GroupBox2.Visible = True
            TabCHNo.Visible = True
        Else
            Label1.Visible = False
            LblXS2.Visible = False
            CmbCH.Visible = False
            GroupBox2.Visible = False
            TabCHNo.Visible = False
        End If
        ' Every item is enabled first, then each index listed in Com_UnDisp is turned off.
        ' Reversing the two loops would re-enable the listed items.
        For xCount = 0 To UBound(DispItem)
            DispItem(xCount) = True
        Next
        For xCount = 0 To UBound(Com_UnDisp)
            DispItem(Com_UnDisp(xCount)) = False
        Next
        '2018/09/14 SP3 'タブコントロールのタブ非表示
        ManagerTab2 = New TabPageManager(TabCHNo)
        ManagerTab3 = New TabPageManager(TabControl3)
        ScaleSet()
        ' Reads the stored Timeout from the application's registry settings via GetSetting. When
        ' no value is stored, the default "400" is used.
        Timeout = GetSetting("SHINKO LORBEVIO", "VELDEVEX-WCL01M", "Timeout", "400")
        '1702 受信先番号
        RBtnChannel_Click(RBtnChannel12, Nothing)
        ' The timer is enabled only after all controls, settings and the channel selection are in
        ' place.
        Timer1.Enabled = True
    End Sub

    Private Sub MainDisp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Beep()
        Dim x As String
        Dim Attr, OrgAttr As FileAttribute
        ' Answering No sets e.Cancel so the form stays open. Answering Yes saves the flags and
        ' shuts down.
        x = MsgBox(My.Resources.msg042, CInt(MsgBoxStyle.Question) + MsgBoxStyle.YesNo, My.Resources.msg043)
        If x = vbYes Then
            ' In demo mode the device file is left untouched, but Monitor_end_err still runs.
            If Demoflg = False Then         '2018/02/15
                If System.IO.File.Exists("Devicechk.dat") Then
                    Attr = OrgAttr And Not FileAttribute.ReadOnly
                    System.IO.File.SetAttributes("Devicechk.dat", Attr)
                End If
                ' Writes one line per slot, 95 values for indexes 0 to 94, the same range scanned
                ' at load. The file is then marked read-only again.
                Dim fnum As Integer = FreeFile()
                FileOpen(fnum, "Devicechk.dat", OpenMode.Output)
                For i = 0 To 94
                    WriteLine(fnum, Devicechk(i))
                Next
                FileClose(fnum)
                System.IO.File.SetAttributes("Devicechk.dat", System.IO.FileAttributes.ReadOnly)
            End If
            ' Reached only after a confirmed close, and after the file write when not in demo
            ' mode.
            Monitor_end_err()
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub Menu_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Exit.Click
        ' Closing through Me.Close raises FormClosing, so the menu exit gets the same confirmation
        ' and save as closing the window.
        Me.Close()
    End Sub

End Class

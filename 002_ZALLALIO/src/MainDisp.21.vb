' Runs the main form's timed trace and logging cycle and keeps its settings screen in step with
' the selected channel mode, tab and device. TimerChart_Tick converts the clock to seconds since
' midnight and compares it with the scheduled target Hedar.addtim. On a due second it calls Trace
' and Logging and advances the chart X position. The tab, radio-button and combo-box handlers
' reset the settings grid and label text. They also mark each flagged device in Hedar.tabNo2Flg
' for redisplay and store the selection in shared Hedar fields such as SelCh, ChannelNo and
' tabNo2. The nested TabPageManager hides and restores channel tab pages by rebuilding the tab
' collection from a snapshot taken when it is created.
Option Explicit On
Imports System.Drawing.Drawing2D
Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    ''LblSets() array definition
    ''LblTs() array definition


    'Make logging file name 2009.06.02
    Public Function Makelogname() As String
        ' Builds a log path from the current date and time, with no zero padding. For example,
        ' 2009-06-02 09:05:07 gives "<startup dir>\Logging\2009_6_2_9_5_7.csv". As side effects it
        ' sets Hedar.path and changes the current drive and directory.
        Dim s As String
        Dim sh As String
        Hedar.path = Application.StartupPath
        ' ChDrive uses the first character of the path, so the drive letter of the application
        ' directory becomes current before ChDir.
        ChDrive(My.Application.Info.DirectoryPath) ' Change logical drive 
        ChDir(My.Application.Info.DirectoryPath) ' Change current directory

        sh = My.Application.Info.DirectoryPath + "\Logging\"
        ' Each date and time part is read from a separate DateTime.Now call and appended as an
        ' unformatted integer.
        sh = sh & System.DateTime.Now.Year & "_" & System.DateTime.Now.Month & "_" & System.DateTime.Now.Day
        sh = sh & "_" & System.DateTime.Now.Hour & "_" & System.DateTime.Now.Minute & "_" & System.DateTime.Now.Second & ".csv"
        s = sh
        Return (s)

    End Function


    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Execution results:Pen trace processing
    'Arguments:Timer_Tick
    'Return values:none
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub TimerChart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerChart.Tick
        ' Converts the wall clock to seconds since midnight, from 0 to 86399. For example,
        ' 13:02:05 becomes 46800 + 120 + 5 = 46925.
        Hedar.nowtim_H = DateTime.Now.Hour
        Hedar.nowtim_H = Hedar.nowtim_H * 3600
        Hedar.nowtim_M = DateTime.Now.Minute
        Hedar.nowtim_M = Hedar.nowtim_M * 60
        Hedar.nowtim_S = DateTime.Now.Second
        Hedar.nowtime = Hedar.nowtim_H + Hedar.nowtim_M + Hedar.nowtim_S
        ' There are three cases. The clock equals the target, which is a normal due second. The
        ' clock has passed the target, which is an overshoot or a wrapped target. The clock is
        ' still before the target, which means not yet due.
        If Hedar.addtim = Hedar.nowtime Then
            '------------------------------------
            '一巡目の時間
            '------------------------------------
            If Hedar.timeflg1 = True Then
                ' The timer can tick more than once in the same second. timeflg1 stays True after
                ' the first run in that second, so the step runs only once per due second.
                Exit Sub
            End If
            ' The next target is Nextadd seconds after now. For example, nowtime 86390 with
            ' Nextadd 20 gives 86410, which wraps to 10 with timeflg2 True.
            Hedar.addtim = Hedar.nowtime + Hedar.Nextadd
            If Hedar.addtim > 86399 Then
                '次の時間が12時をまたいだ場合86399secをこえるため、86400sec引いておく
                Hedar.addtim = Hedar.addtim - 86400
                ' timeflg2 records that the target lies after midnight. The overshoot branch then
                ' treats a target smaller than the clock as still pending rather than missed.
                Hedar.timeflg2 = True
            Else
                Hedar.timeflg2 = False
            End If
            ' Marks this second as handled, so later ticks in the same second exit at the guard
            ' above.
            Hedar.timeflg1 = True
        ElseIf Hedar.addtim < Hedar.nowtime Then
            '------------------------------------
            '一巡目が１２時をまたいだ状態（２巡目）
            '------------------------------------
            If Hedar.timeflg2 = False Or Hedar.nowtime < Hedar.addtim + 86400 - Hedar.Nextadd Then
                ' With timeflg2 False, or with a wrapped target and a clock earlier than the second
                ' that set it (midnight has passed), the due second was missed. The next target is
                ' counted from now, and this tick still runs the step.
                Hedar.addtim = Hedar.nowtime + Hedar.Nextadd
                ' Same wrap rule as the first branch. For example, nowtime 86395 with Nextadd 10
                ' gives 86405, which becomes 5 with timeflg2 True.
                If Hedar.addtim > 86399 Then
                    Hedar.addtim = Hedar.addtim - 86400
                    Hedar.timeflg2 = True
                Else
                    Hedar.timeflg2 = False
                End If
                ' Setting timeflg1 here blocks a repeat run if the next tick lands on the new
                ' target within this same second.
                Hedar.timeflg1 = True
            Else
                ' With timeflg2 True, addtim is a wrapped time after midnight, so a smaller addtim
                ' with the clock still at or after the second that set it means midnight has not
                ' yet passed. Wait.
                Hedar.timeflg1 = False
                ' Leaves without tracing, logging or moving the X axis while the wrapped target
                ' waits for midnight.
                Exit Sub
            End If
        Else
            ' Not yet due. Clearing timeflg1 re-arms the equality branch for when the clock
            ' reaches addtim.
            Hedar.timeflg1 = False
            Exit Sub
        End If
        '------------------------------------
        'トレース処理
        '------------------------------------
        If Hedar.TraceStartflg = True Then
            ' Trace runs before Logging on a due tick, and only while tracing is switched on.
            Call Trace()
        End If
        '------------------------------------
        'ロギング処理
        '------------------------------------
        If Hedar.LogStartflg = True Then
            ' Logging is independent of TraceStartflg, so logging can run while the chart trace is
            ' stopped.
            Call Logging()
        End If
        If Hedar.TraceStartflg = True Then
            '------------------------------------
            'X軸、１ドット移動
            '------------------------------------
            '---------------  2009.07.21
            If Hedar.Chart_Xmode = 0 Then
                ' Chart_Xmode selects how far the chart X position moves per step: 45 units in
                ' mode 0, 3 in mode 1, and 1 in any other mode. For example, three steps in mode 0
                ' add 135 to Xcount.
                Hedar.Xcount = Hedar.Xcount + 15 * 3
            ElseIf Hedar.Chart_Xmode = 1 Then
                Hedar.Xcount = Hedar.Xcount + 1 * 3
            Else
                Hedar.Xcount = Hedar.Xcount + 1
            End If
            ' Dotcount counts executed steps regardless of mode, while Xcount carries the
            ' mode-scaled position.
            Hedar.Dotcount = Hedar.Dotcount + 1
        End If
        ' Reached only on ticks where a step ran. Every early exit above skips this flag.
        Hedar.STDCom.EventsCheck = True


    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Execution results:Tab changed
    'Arguments:TabControl1_SelectedIndexChanged
    'Return values:None
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Stores the top-level tab index in shared state for code that reads Hedar.tabNo1.
        Hedar.tabNo1 = TabControl1.SelectedIndex

        ' With no device chosen yet, selecting index 0 raises CmbCH_SelectedIndexChanged, which
        ' loads the first device in the list.
        If CmbCH.SelectedIndex = -1 Then
            CmbCH.SelectedIndex = 0
        End If
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Execution results:Initialize the setting list after the channel tab
    '                  changed
    'Arguments:TabCHNo_SelectedIndexChanged
    'Return values:None
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub TabCHNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabCHNo.SelectedIndexChanged
        ' Resets the settings grid for the newly selected channel tab, sets which rows are visible
        ' for that tab and channel mode, and flags devices so their grid values are rewritten.
        Dim i1 As Int32
        Dim i2 As Int32
        Dim dGV As DataGridView

        ' The grid is expected to hold at least 20 rows, because the loop below touches rows 0 to
        ' 19. ALM3 serves here as a column bound for the colouring pass.
        dGV = Me.DataGridView1
        'datagridview color pattern initialize
        For i1 = 0 To 9 Step 1
            ' Each outer pass colours a pair of rows, 2*i1 and 2*i1+1, which covers rows 0 to 19.
            For i2 = 0 To ALM3
                If RBtnChannel12.Checked = True Then
                    ' In CH1&CH2 mode, pairs alternate in shade. For example, i1 = 1 shades rows 2
                    ' and 3 WhiteSmoke, and i1 = 0 leaves rows 0 and 1 White. Single-channel mode
                    ' paints all rows White.
                    If i1 Mod 2 = 1 Then
                        dGV.Rows(2 * i1).Cells(i2).Style.BackColor = Color.WhiteSmoke
                        dGV.Rows(2 * i1 + 1).Cells(i2).Style.BackColor = Color.WhiteSmoke
                    Else
                        dGV.Rows(2 * i1).Cells(i2).Style.BackColor = Color.White
                        dGV.Rows(2 * i1 + 1).Cells(i2).Style.BackColor = Color.White
                    End If
                Else
                    dGV.Rows(2 * i1).Cells(i2).Style.BackColor = Color.White
                    dGV.Rows(2 * i1 + 1).Cells(i2).Style.BackColor = Color.White
                End If

            Next
            'tag number and OUT1,OUT2 initialize
            dGV.Rows(i1).Cells(0).Value = ""
            ' The text reset uses row i1 directly, not the row pair, so only rows 0 to 9 are
            ' cleared. Columns 0 to 3 are emptied, and the OUT1 and OUT2 columns get their header
            ' text back.
            dGV.Rows(i1).Cells(1).Value = ""
            dGV.Rows(i1).Cells(2).Value = ""
            dGV.Rows(i1).Cells(3).Value = ""
            dGV.Rows(i1).Cells(OUT1).Value = "OUT1"
            dGV.Rows(i1).Cells(OUT2).Value = "OUT2"
        Next

        ' Only the local reference is dropped. The grid itself stays with the form.
        dGV = Nothing

        ' tabNo2 is the form field that the row-visibility rules below and other display code
        ' read.
        tabNo2 = TabCHNo.SelectedIndex
        'CH1Only or CH2Only initialize
        If RBtnChannel12.Checked = True Then
            'CH1&CH2
            If tabNo2 = 9 Then
                ' In CH1&CH2 mode, tab 9 hides rows ALM2, ALM3, ALM4, xLOOP, UP and DOWN, and rows
                ' 16 to 19. Every other tab shows them all.
                DataGridView1.Rows(ALM2).Visible = False
                DataGridView1.Rows(ALM3).Visible = False
                DataGridView1.Rows(ALM4).Visible = False
                DataGridView1.Rows(xLOOP).Visible = False
                DataGridView1.Rows(UP).Visible = False
                DataGridView1.Rows(DOWN).Visible = False
                DataGridView1.Rows(16).Visible = False
                DataGridView1.Rows(17).Visible = False
                DataGridView1.Rows(18).Visible = False
                DataGridView1.Rows(19).Visible = False
            Else
                DataGridView1.Rows(ALM2).Visible = True
                DataGridView1.Rows(ALM3).Visible = True
                DataGridView1.Rows(ALM4).Visible = True
                DataGridView1.Rows(xLOOP).Visible = True
                DataGridView1.Rows(UP).Visible = True
                DataGridView1.Rows(DOWN).Visible = True
                DataGridView1.Rows(16).Visible = True
                DataGridView1.Rows(17).Visible = True
                DataGridView1.Rows(18).Visible = True
                DataGridView1.Rows(19).Visible = True
            End If
        Else
            'CH1Only or CH2Only
            DataGridView1.Rows(ALM2).Visible = True
            ' In single-channel mode, rows ALM2 to UP are always shown. Only the DOWN row and rows
            ' 16 to 19 depend on the tab.
            DataGridView1.Rows(ALM3).Visible = True
            DataGridView1.Rows(ALM4).Visible = True
            DataGridView1.Rows(xLOOP).Visible = True
            DataGridView1.Rows(UP).Visible = True
            ' Tab 4 is the last of the five single-channel tabs. It hides DOWN and rows 16 to 19,
            ' and tabs 0 to 3 show them.
            If tabNo2 = 4 Then
                DataGridView1.Rows(DOWN).Visible = False
                DataGridView1.Rows(16).Visible = False
                DataGridView1.Rows(17).Visible = False
                DataGridView1.Rows(18).Visible = False
                DataGridView1.Rows(19).Visible = False
            Else
                DataGridView1.Rows(DOWN).Visible = True
                DataGridView1.Rows(16).Visible = True
                DataGridView1.Rows(17).Visible = True
                DataGridView1.Rows(18).Visible = True
                DataGridView1.Rows(19).Visible = True
            End If
        End If

        'all devicechk = "1"
        'DataGridView changed during setting changed initialize
        For i1 = 0 To 94 Step 1
            ' Covers device slots 0 to 94. Slots whose Devicechk is 1 or 2 are marked for grid
            ' refresh. Flags that are already True are not cleared here for other values.
            If Hedar.Devicechk(i1) = 1 Or Hedar.Devicechk(i1) = 2 Then
                Hedar.tabNo2Flg(i1) = True
            End If
        Next

    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Execution results:Display alarm history
    'Arguments:AlarmHistoryToolStripMenuItem_Click
    'Return values:none
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub AlarmHistoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmHistoryToolStripMenuItem.Click
        ' Shows the alarm history window. The same form instance is shown each time, via the VB
        ' default-instance rule.
        SubDisp_History.Show()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Execution results:Display password change dialog
    'Main menu:Display Password Change
    'Arguments:PasswordToolStripMenuItem_Click
    'Return values:none
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub PasswordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordToolStripMenuItem.Click
        SubDisp_PassChg.Show()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Execution results:Display connected device setting
    'Arguments:ConnectedToolStripMenuItem_Click
    'Return values:none
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub ConnectedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectedToolStripMenuItem.Click
        SubDisp_Device.Show()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Execution results:E-mail Send Set
    'Arguments:MailsendingToolStripMenuItem_Click
    'Return values:none
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub MailsendingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MailsendingToolStripMenuItem.Click
        SubDisp_MailSelect.Show()
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Execution results:E-MAIL Set
    'Arguments:MailaddressToolStripMenuItem_Click
    'Return values:none
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub MailaddressToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MailaddressToolStripMenuItem.Click
        SubDisp_MailUser.Show()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Execution results:Switch between list display and bar graph display
    'Arguments:DisplaySelect_Click
    'Return values:none
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub DisplaySelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
 Handles RBtnBargraph.Click, RBtnChannel.Click
        Dim i As Int32

        ' The list view shows the grid and hides all 20 BGraph and 10 BGraph2 controls. The
        ' bar-graph choice only hides the grid here and leaves the bars untouched.
        If sender Is RBtnChannel Then
            DataGridView1.Visible = True
            For i = 0 To 19
                BGraph(i).Visible = False
            Next
            For i = 0 To 9
                BGraph2(i).Visible = False
            Next
        Else
            DataGridView1.Visible = False
        End If

        ' Same refresh marking as the tab handler, so the newly shown view is redrawn for every
        ' device whose Devicechk is 1 or 2.
        For i = 0 To 94
            If Hedar.Devicechk(i) = 1 Or Hedar.Devicechk(i) = 2 Then
                Hedar.tabNo2Flg(i) = True
            End If
        Next

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Execution results:Display mode　＆ Input signal 
    '                  changed condition setting change
    'Arguments:RBtnChannel_Click
    'Return values:none
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub RBtnChannel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
 Handles RBtnChannel2.Click, RBtnChannel1.Click, RBtnChannel12.Click

        Dim i As Int32
        ' Holds the tab index to reselect after the mode change. It starts as the current index
        ' and is remapped below when the number of tabs changes.
        Dim selno As Int16 = CShort(Me.TabCHNo.SelectedIndex)

        If sender Is RBtnChannel1 Then
            If Hedar.ChannelNo = 3 Then
                ' Leaving CH1&CH2 (ChannelNo 3) halves the index with integer division. For
                ' example, tab 7 becomes tab 3. Switching directly between CH1 and CH2 keeps the
                ' index.
                selno = CShort(Me.TabCHNo.SelectedIndex \ 2)
            End If
            ' Indexes passed to ChangeTabPageVisible are positions in the manager's original page
            ' list. Hiding 5 to 9 leaves the first five pages.
            ManagerTab2.ChangeTabPageVisible(5, False)
            ManagerTab2.ChangeTabPageVisible(6, False)
            ManagerTab2.ChangeTabPageVisible(7, False)
            ManagerTab2.ChangeTabPageVisible(8, False)
            ManagerTab2.ChangeTabPageVisible(9, False)
            ' After the hide, pages 0 to 4 are the remaining five, and they get the single-channel
            ' captions.
            TabCHNo.TabPages(0).Text = My.Resources.Tabmsg001
            TabCHNo.TabPages(1).Text = My.Resources.Tabmsg002
            TabCHNo.TabPages(2).Text = My.Resources.Tabmsg003
            TabCHNo.TabPages(3).Text = My.Resources.Tabmsg004
            TabCHNo.TabPages(4).Text = My.Resources.Tabmsg005
            ' Updated after the index mapping, because the mapping above reads the previous
            ' ChannelNo.
            Hedar.ChannelNo = 1
        ElseIf sender Is RBtnChannel2 Then
            If Hedar.ChannelNo = 3 Then
                selno = CShort(Me.TabCHNo.SelectedIndex \ 2)
            End If
            ManagerTab2.ChangeTabPageVisible(5, False)
            ManagerTab2.ChangeTabPageVisible(6, False)
            ManagerTab2.ChangeTabPageVisible(7, False)
            ManagerTab2.ChangeTabPageVisible(8, False)
            ManagerTab2.ChangeTabPageVisible(9, False)
            TabCHNo.TabPages(0).Text = My.Resources.Tabmsg001
            TabCHNo.TabPages(1).Text = My.Resources.Tabmsg002
            TabCHNo.TabPages(2).Text = My.Resources.Tabmsg003
            TabCHNo.TabPages(3).Text = My.Resources.Tabmsg004
            TabCHNo.TabPages(4).Text = My.Resources.Tabmsg005
            Hedar.ChannelNo = 2
        ElseIf sender Is RBtnChannel12 Then
            If Not Hedar.ChannelNo = 3 Then
                ' Entering CH1&CH2 from a single-channel mode doubles the index. For example, tab
                ' 3 becomes tab 6. Reclicking CH1&CH2 leaves it unchanged.
                selno = CShort(Me.TabCHNo.SelectedIndex * 2)
            End If
            ' Restores pages 5 to 9 in their original order, so all ten pages can take the
            ' dual-channel captions below.
            ManagerTab2.ChangeTabPageVisible(5, True)
            ManagerTab2.ChangeTabPageVisible(6, True)
            ManagerTab2.ChangeTabPageVisible(7, True)
            ManagerTab2.ChangeTabPageVisible(8, True)
            ManagerTab2.ChangeTabPageVisible(9, True)

            TabCHNo.TabPages(0).Text = My.Resources.Tabmsg006
            TabCHNo.TabPages(1).Text = My.Resources.Tabmsg007
            TabCHNo.TabPages(2).Text = My.Resources.Tabmsg008
            TabCHNo.TabPages(3).Text = My.Resources.Tabmsg009
            TabCHNo.TabPages(4).Text = My.Resources.Tabmsg010
            TabCHNo.TabPages(5).Text = My.Resources.Tabmsg011
            TabCHNo.TabPages(6).Text = My.Resources.Tabmsg012
            TabCHNo.TabPages(7).Text = My.Resources.Tabmsg013
            TabCHNo.TabPages(8).Text = My.Resources.Tabmsg014
            TabCHNo.TabPages(9).Text = My.Resources.Tabmsg015
            Hedar.ChannelNo = 3
        End If

        ' Bars are hidden on every mode change, whether list or bar-graph view is active.
        For i = 0 To 19
            BGraph(i).Visible = False
        Next
        For i = 0 To 9
            BGraph2(i).Visible = False
        Next

        ' Setting SelectedIndex raises TabCHNo_SelectedIndexChanged when the index changes, which
        ' redoes the grid reset and row visibility.
        Me.TabCHNo.SelectedIndex = selno
        ' Reads the index back rather than using selno, so tabNo2 reflects what the control
        ' actually accepted.
        tabNo2 = Me.TabCHNo.SelectedIndex

        'all devicechk = "1"
        'DataGridView changed during setting changed initialize
        For i = 0 To 94
            ' Refresh marking is repeated here because the grid may already be on the chosen
            ' index, in which case no SelectedIndexChanged follows.
            If Hedar.Devicechk(i) = 1 Or Hedar.Devicechk(i) = 2 Then
                Hedar.tabNo2Flg(i) = True
            End If
        Next

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Execution results:Select the device chosen in the combo box and
    '                  load or display its settings
    'Arguments:CmbCH_SelectedIndexChanged
    'Return values:none
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub CmbCH_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbCH.SelectedIndexChanged
        ' Makes the device named in CmbCH the current device, Hedar.SelCh. It then either reads
        ' that device's settings with a progress window, or redisplays them straight away.
        Dim i As Int32
        Dim setday As DateTime
        Dim sayear As Int32
        Dim samonth As Int32
        Dim saday As Int32

        'Find the device matching the selected name
        For i = 0 To 94
            If CmbCH.Text = Hedar.Chname(i) Then
                ' Reselecting the current device does nothing. Work happens only when SelCh
                ' actually changes.
                If Hedar.SelCh <> i Then
                    Hedar.SelCh = i
                    ' A zero from SetDataRead for the device takes the read path. Any other value
                    ' skips the read and refreshes the labels and sections from Hedar.
                    If Hedar.SetDataRead(Hedar.SelCh) = 0 Then                                  'Add ComboBox switching 2013.03.15
                        If Hedar.Demoflg = True Then
                            ' In demo mode the settings read is called with sayear and samonth
                            ' still at their default 0, with no progress window.
                            Hedar.Setdata_read(Hedar.SelCh, sayear, samonth, True)
                            Hedar.datachangeflg = True
                        Else
                            '2009.01.30
                            ReadDisp.WaitBar.Maximum = Hedar.AdrNo
                            Hedar.ReadState = 0
                            ReadDisp.Show()
                            ReadDisp.Refresh()

                            'Disable setting changes 2009.07.29
                            SubDisp_Set.Enabled = False

                            'Reads the settings information of the newly selected device.
                            sayear = 1
                            samonth = 0
                            ' The live read passes 1 and 0 where the demo path passes 0 and 0.
                            Hedar.Setdata_read(Hedar.SelCh, sayear, samonth, True)

                            'Setting range display
                            ScaleDisp()

                            'Enable setting changes 2009.07.29
                            SubDisp_Set.Enabled = True

                            ReadDisp.Close()

                            ' Raised after both read paths so dependent displays notice the new
                            ' device data.
                            Hedar.datachangeflg = True
                        End If
                    Else
                        'Display range 2013.03.15
                        Call ScaleDisp()

                        ' Refreshes the LblTs, LblTani and LblTani2 labels for the current device
                        ' through Hedar.TaneiN before the item and channel sections redraw.
                        Hedar.TaneiN(Hedar.SelCh, LblTs, 1, LblTani, LblTani2)
                        Call ItemDisplay1(Hedar.SelCh)
                        Call ItemDisplay3(Hedar.SelCh)
                        Call CH1Display()      'display ch1
                        Call CH2Display()      'display ch2
                        Call OtherDisplay()    'display other

                        ' The settings form is updated only if it has already been loaded, so
                        ' selecting a device does not force that form to load.
                        If Hedar.Subdisp_SetFormLoad = True Then
                            SubDisp_Set.CHParaSet()
                            SubDisp_Set.ScaleDisp()
                            Hedar.RangesChkTest(Hedar.SelCh3)
                        End If
                    End If

                End If
            End If
        Next
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Execution results:Show or hide the CH1 difference display
    'Arguments:CkbDiffCH1_CheckedChanged
    'Return values:none
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub CkbDiffCH1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CkbDiffCH1.CheckedChanged

        ' Shows both CH1 difference labels and stores the choice per device in DiffFlg(SelCh, 1).
        ' Other devices keep their own flags.
        If CkbDiffCH1.Checked = True Then
            LblCH12PV.Visible = True
            LblCH12PV1.Visible = True

            Hedar.DiffFlg(Hedar.SelCh, 1) = True

        Else
            LblCH12PV.Visible = False
            LblCH12PV1.Visible = False

            Hedar.DiffFlg(Hedar.SelCh, 1) = False

        End If
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Execution results:Show or hide the CH2 difference display
    'Arguments:CkbDiffCH2_CheckedChanged
    'Return values:none
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub CkbDiffCH2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CkbDiffCH2.CheckedChanged

        ' Same as the CH1 handler, using DiffFlg column 2 and the CH2 labels.
        If CkbDiffCH2.Checked = True Then
            LblCH22PV.Visible = True
            LblCH22PV1.Visible = True

            Hedar.DiffFlg(Hedar.SelCh, 2) = True

        Else
            LblCH22PV.Visible = False
            LblCH22PV1.Visible = False

            Hedar.DiffFlg(Hedar.SelCh, 2) = False
        End If
    End Sub

    Private Sub CH1Para2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CH1Para2.Click

    End Sub

    Private Sub CH1Para1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CH1Para1.Click
    End Sub

    Private Sub RBtnBargraph_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBtnBargraph.CheckedChanged

    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Execution results:select of DataGridView1 CellContent
    'Arguments:   DataGridView1_CellContentClick
    'Return values:none
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick


    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Execution results:repaint a cell whose style colour changed (Mono's
    '                  grid raises this event for it but does not repaint)
    'Arguments:   DataGridView1_CellStyleChanged
    'Return values:none
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub DataGridView1_CellStyleChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellStyleChanged
        ' Repaints only the cell whose style changed, which the colour resets in
        ' TabCHNo_SelectedIndexChanged rely on to appear.
        DataGridView1.InvalidateCell(e.ColumnIndex, e.RowIndex)
    End Sub

    Private Sub RBtnChannel1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBtnChannel1.CheckedChanged

    End Sub


    Private Sub SaveAsACsvFormatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsACsvFormatToolStripMenuItem.Click
        Dim ary1 As String
        ' SaveCsvHead returns the header text, or one of two literal markers. A string of five
        ' spaces ends quietly with no message, and an empty string reports a failure.
        ary1 = SaveCsvHead()

        If (ary1 = "     ") Then
            Exit Sub
        End If

        If (ary1 = "") Then
            MsgBox(My.Resources.msg435 & vbCrLf & My.Resources.msg437, MsgBoxStyle.Critical, My.Resources.msg007)
            Exit Sub
        Else
            ' A nonzero result from SaveCsv is treated as failure and shows the same error message
            ' as an empty header.
            If Not (SaveCsv(ary1) = 0) Then
                MsgBox(My.Resources.msg435 & vbCrLf & My.Resources.msg437, MsgBoxStyle.Critical, My.Resources.msg007)
                Exit Sub
            End If

        End If
    End Sub

    ''' <summary>
    '''  Input setting Setting change range 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ScaleDisp()
        ' Slots 16 and 81 of the current device's settings choose the label variant. A value below
        ' 30 picks the "_1" resources for labels 17/18 and 82/83, and 30 or more picks the plain
        ' ones. For example, setdata 25 gives btn017_1.
        If Hedar.setdata(Hedar.SelCh, 16) < 30 Then
            Hedar.LoadResString(17) = My.Resources.ResourceManager.GetString("btn017_1")
            Hedar.LoadResString(18) = My.Resources.ResourceManager.GetString("btn018_1")
        Else
            Hedar.LoadResString(17) = My.Resources.ResourceManager.GetString("btn017")
            Hedar.LoadResString(18) = My.Resources.ResourceManager.GetString("btn018")
        End If
        If Hedar.setdata(Hedar.SelCh, 81) < 30 Then
            Hedar.LoadResString(82) = My.Resources.ResourceManager.GetString("btn082_1")
            Hedar.LoadResString(83) = My.Resources.ResourceManager.GetString("btn083_1")
        Else
            Hedar.LoadResString(82) = My.Resources.ResourceManager.GetString("btn082")
            Hedar.LoadResString(83) = My.Resources.ResourceManager.GetString("btn083")
        End If

        ' Text is assigned only when it differs, so labels that already show the right text are
        ' not reset on each call.
        If LblSets(17).Text <> Hedar.LoadResString(17) Then
            LblSets(17).Text = CStr(Hedar.LoadResString(17))
        End If

        If LblSets(18).Text <> Hedar.LoadResString(18) Then
            LblSets(18).Text = CStr(Hedar.LoadResString(18))
        End If
        If LblSets(82).Text <> Hedar.LoadResString(82) Then
            LblSets(82).Text = CStr(Hedar.LoadResString(82))
        End If
        If LblSets(83).Text <> Hedar.LoadResString(83) Then
            LblSets(83).Text = CStr(Hedar.LoadResString(83))
        End If

    End Sub
    Private Sub Lbl_T2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lbl_T2.Click

    End Sub


    ''' <summary>
    ''' Class that deals with manipulation of a Tab Page
    ''' </summary>
    ''' <remarks> This class IS for manipulation of a Tab Page
    ''' Don't forget to add system.windows.forms code before
    ''' using this class
    ''' Example:   Imports System.Windows.Forms
    ''' Example: Dim ManagerTab as new TabPageManager(NameOfTabControl)
    ''' </remarks>
    Public Class TabPageManager
        ''' <summary>
        ''' Snapshot of the control's pages, taken once in the constructor. The array order is the
        ''' original tab order, and the indexes callers pass refer to it.
        ''' </summary>
        Private _tabPageInfos() As TabPageInfo = Nothing
        Private _tabControl As TabControl = Nothing

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Execution results:TabPageManager
        'Arguments:TabPageManager
        'Param IN:crl 
        'Return values:none
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Sub New(ByVal crl As TabControl)
            _tabControl = crl 'Get the tabcontrol name
            ' Sized to the page count at construction. Pages added to the control later are not
            ' tracked, and the next visibility change would drop them.
            ReDim _tabPageInfos(_tabControl.TabPages.Count - 1)
            'Cycle for adding information for all objects TabControl items
            For iLoop As Integer = 0 To _tabControl.TabPages.Count - 1
                ' Every page starts marked visible, matching the control as it stands when the
                ' manager is created.
                _tabPageInfos(iLoop) = New TabPageInfo(_tabControl.TabPages(iLoop), True)
            Next
        End Sub
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Execution results:Display or removal of a page
        'Arguments:ChangeTabPageVisible
        'Param IN:index , v       Order,Visible or not
        'Return values:none
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Sub ChangeTabPageVisible(ByVal index As Integer, ByVal v As Boolean)

            'If the page already has this visibility, there is no need of processing
            If _tabPageInfos(index).Visible = v Then
                Exit Sub
            End If
            'Otherwise we change the visibility
            'setting of the page
            _tabPageInfos(index).Visible = v
            ' Layout is suspended so that clearing and re-adding pages is laid out once, at
            ' ResumeLayout.
            _tabControl.SuspendLayout()
            'We remove all page and add visibles pages
            _tabControl.TabPages.Clear()
            'Cycle to add adding objects were marked as visible
            For iLoop As Integer = 0 To _tabPageInfos.Length - 1
                If _tabPageInfos(iLoop).Visible Then
                    ' Re-adding in snapshot order restores a shown page to its original position
                    ' among the visible ones.
                    _tabControl.TabPages.Add(_tabPageInfos(iLoop).TabPage)
                End If
            Next
            _tabControl.ResumeLayout()
        End Sub

        ''' <summary>
        ''' Class information for tab
        ''' </summary>
        ''' <remarks> Private Class</remarks>
        Private Class TabPageInfo
            ''' <summary>
            ''' Holds the page object itself, not its index, because indexes in TabPages shift as
            ''' pages are hidden and shown.
            ''' </summary>
            Public TabPage As TabPage
            Public Visible As Boolean

            Public Sub New(ByVal page As TabPage, ByVal v As Boolean)
                Me.TabPage = page
                Me.Visible = v
            End Sub
        End Class

    End Class

End Class

' Startup routine for a channel-monitoring program. It holds a named mutex so only one copy runs,
' creates its working folders and builds a time-stamped history file name. It then steps through
' setup forms, waiting on the shared StepEnd flag after each one. Next it fills the 95-channel
' name, unit, chart-trace and colour tables, either from built-in defaults in demo mode or from
' settings files and the registry. Finally it converts the stored colours, opens communication and
' loops on the main display until monitorEnd is set, with any runtime error skipped by the handler
' at Lerr.
Option Strict Off
Option Explicit On
Imports System.Math
Imports System.IO
Imports Shinkocomm
Partial Module Hedar

                                    '**   AdNo.1   2012/09/27 車載 AI付加
                                    '**   AdNo.2   2013/2/1   英語版作成
    <STAThread()>
    Sub Main()
        Dim fileAttr As FileAttribute
        Dim i As Int32
        Dim buf As String
        Dim regmode As String
        Dim Password As String
        Dim filenumber As Integer
        Dim FileDir As String
        Dim newAttr As FileAttribute

        ' DevFlg ends up True only when the device-selection form ran or the device list was
        ' loaded from DataFile.
        DevFlg = False
        ' Lerr does Resume Next, so a failing statement is skipped and startup carries on. For
        ' example, a missing or short settings file leaves the affected table entries with
        ' whatever values they already had instead of stopping the program.
        On Error GoTo Lerr
        ' The mutex name is REGNAME2, so a second instance finds the name already held.
        objMutex = New System.Threading.Mutex(False, REGNAME2)

        ' WaitOne(0, False) returns at once. False means another process owns the mutex, so the
        ' message is shown and End terminates this process.
        If objMutex.WaitOne(0, False) = False Then
            MessageBox.Show(My.Resources.msg011)
            objMutex.Close()
            End
        End If

        FileDir = Application.StartupPath
        ' Moving the current drive and folder to the program folder makes the relative Dir checks
        ' below look there.
        ChDrive(My.Application.Info.DirectoryPath)
        ChDir(My.Application.Info.DirectoryPath)
        If Dir("Logging", vbDirectory) = "" Then
            MkDir(My.Application.Info.DirectoryPath & "\Logging")
        End If
        If Dir("Setdata", vbDirectory) = "" Then
            MkDir(My.Application.Info.DirectoryPath & "\Setdata")
        End If

        If Dir("History", vbDirectory) = "" Then
            MkDir(My.Application.Info.DirectoryPath & "\History")
        End If

        If Dir("SetPara", vbDirectory) = "" Then
            MkDir(My.Application.Info.DirectoryPath & "\Setpara")
        End If

        ' Date parts are joined without zero padding, so month 2 gives "_2_" rather than "_02_".
        historyname = My.Application.Info.DirectoryPath & "\History\"
        historyname = historyname & Date.Now.Year & "_" & Date.Now.Month & "_" & Date.Now.Day
        historyname = historyname & "_" & Date.Now.Hour & "_" & Date.Now.Minute & "_" & Date.Now.Second & ".txt"

        ' Each setup form is shown non-modally and the loop pumps messages until the form sets
        ' StepEnd. StepEnd is then reset to False so the next wait does not pass at once.
        If StartCheck() = 0 Then
            StartSelect.Show()
            Do
                Application.DoEvents()
            Loop Until StepEnd
            StepEnd = False
            ' StartSelectflg False means a fresh setup: communication settings first, then a
            ' question whether to choose devices by hand.
            If StartSelectflg = False Then
                SubDisp_Com.Show()
                Do
                    Application.DoEvents()
                Loop Until StepEnd
                StepEnd = False
                buf = My.Resources.msg017
                ' regmode is a String. With Option Strict Off it is converted when compared with
                ' vbYes.
                regmode = MsgBox(buf, MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
                If regmode = vbYes Then
                    SubDisp_Device.Show()
                    Do
                        Application.DoEvents()
                    Loop Until StepEnd
                    StepEnd = False
                    DevFlg = True
                Else
                    ' Without manual selection, AutoFlg is set and all 95 Devicechk entries are
                    ' marked: 2 in demo mode, 1 otherwise.
                    AutoFlg = True
                    For i = 0 To 94
                        If Demoflg = True Then
                            Devicechk(i) = 2
                        Else
                            Devicechk(i) = 1
                        End If
                    Next i
                End If
            ElseIf StartSelectflg = True Then
                ' Reuses the saved device list. Dir$ returns "" when DataFile is absent, and the
                ' program then ends after the message.
                buf = Dir$(DataFile)
                If buf <> "" Then
                    filenumber = FreeFile()
                    FileOpen(filenumber, DataFile, OpenMode.Input)
                    For i = 0 To 94
                        ' Values are read in file order into Devicechk(0) to Devicechk(94).
                        Input(filenumber, Devicechk(i))
                    Next
                    FileClose(filenumber)
                Else
                    MsgBox(My.Resources.msg012 & My.Resources.msg041)
                    End
                End If
                DevFlg = True
            End If
        Else
            ' A nonzero StartCheck result skips the start-selection form and runs the same
            ' fresh-setup sequence directly.
            SubDisp_Com.Show()
            Do
                Application.DoEvents()
            Loop Until StepEnd
            StepEnd = False
            buf = My.Resources.msg017
            regmode = MsgBox(buf, MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
            If regmode = vbYes Then
                SubDisp_Device.Show()
                Do
                    Application.DoEvents()
                Loop Until StepEnd
                StepEnd = False
                DevFlg = True
            Else
                AutoFlg = True
                For i = 0 To 94
                    If Demoflg = True Then
                        Devicechk(i) = 2
                    Else
                        Devicechk(i) = 1
                    End If
                Next i
            End If
        End If
        i = 0
        ' In demo mode nothing is read from the settings files or the registry; every table gets
        ' the defaults below.
        If Demoflg = True Then
            For i = 0 To 94
                ' Format with "00" pads the number to two digits, so channel 7 is named msg044
                ' followed by "07".
                Chname(i) = My.Resources.msg044 & Format(i, "00")
                ChTemp(i) = "%"
                ChTemp2(i) = "%"
                CH1PVCheck(i) = 0
                CH1SVCheck(i) = 0
                CH1MVCheck(i) = 0
                CH1MV2Check(i) = 0
                CH2PVCheck(i) = 0
                CH2SVCheck(i) = 0
                CH2MVCheck(i) = 0
                CH1PVColor(i) = RGB(199, 21, 133)
                CH1SVColor(i) = RGB(0, 128, 0)
                CH1MVColor(i) = RGB(135, 206, 235)
                CH1MV2Color(i) = RGB(255, 215, 0)
                CH2PVColor(i) = RGB(255, 20, 147)
                CH2SVColor(i) = RGB(0, 255, 127)
                CH2MVColor(i) = RGB(30, 144, 255)
            Next
            ' These event colours match the defaults used when EVTColorFile is missing.
            EVTColor_UP = RGB(255, 0, 0)
            EVTColor_DOWN = RGB(255, 0, 0)
            EVTColor_HB = RGB(255, 0, 0)
            EVTColor_ALM = RGB(255, 0, 0)
            EVTColor_LOOP = RGB(255, 0, 0)
            EVTColor_AT = RGB(255, 255, 0)
            EVTColor_OUT1 = RGB(0, 255, 0)
            EVTColor_OUT2 = RGB(0, 255, 0)
            EVTColor_ComErr = RGB(255, 0, 0)
            ' These chart values match the defaults written to DataFile1 when that file is
            ' missing.
            Chart_Xmode = 1
            Chart_Xtime = 5
            Chart_YSH = 400
            Chart_YSL = 0
            Chart_Y = 4
            Chart_Synchro = 0
            Chart_Synchro2 = 0

        Else
            ' Outside demo mode, each settings file is read only if Dir$ finds it; otherwise
            ' defaults are used. Input reads the comma-separated fields in a fixed order, so the
            ' file layout must match the loop order.
            buf = Dir$(NameOpenFile)
            If buf <> "" Then
                filenumber = (FreeFile())
                FileOpen(filenumber, NameOpenFile, OpenMode.Input)
                For i = 0 To 94
                    Input(filenumber, Chname(i))
                Next
                FileClose(filenumber)
            Else
                For i = 0 To 94
                    Chname(i) = My.Resources.msg044 & Format(i, "00")
                Next
            End If

            i = 0
            buf = Dir$(TemperatureFile)
            If buf <> "" Then
                filenumber = FreeFile()
                FileOpen(filenumber, TemperatureFile, OpenMode.Input)
                For i = 0 To 94
                    Input(filenumber, ChTemp(i))
                Next
                FileClose(filenumber)
            Else
                For i = 0 To 94
                    ChTemp(i) = "%"
                Next
            End If
            i = 0
            buf = Dir$(Temperature2File)
            If buf <> "" Then
                filenumber = FreeFile()
                FileOpen(filenumber, Temperature2File, OpenMode.Input)
                For i = 0 To 94
                    Input(filenumber, ChTemp2(i))
                Next
                FileClose(filenumber)
            Else
                For i = 0 To 94
                    ChTemp2(i) = "%"
                Next
            End If
            i = 0
            ' The mail files have no defaults. When a file is absent, MailUser or MailSelect keeps
            ' its earlier contents.
            buf = Dir$(MailUserFile)
            If buf <> "" Then
                filenumber = FreeFile()
                FileOpen(filenumber, MailUserFile, OpenMode.Input)
                For i = 0 To 5
                    Input(filenumber, MailUser(i))
                Next
                FileClose(filenumber)
            End If
            i = 0
            buf = Dir$(MailSelectFile)
            If buf <> "" Then
                filenumber = FreeFile()
                FileOpen(filenumber, MailSelectFile, OpenMode.Input)
                For i = 0 To 23
                    Input(filenumber, MailSelect(i))
                Next
                FileClose(filenumber)
            End If
            i = 0
            ' EVTColorFile holds nine values. Indexes 0 to 8 map to UP, DOWN, HB, ALM, LOOP, AT,
            ' OUT1, OUT2 and ComErr.
            buf = Dir$(EVTColorFile)
            If buf <> "" Then
                filenumber = FreeFile()
                FileOpen(filenumber, EVTColorFile, OpenMode.Input)
                For i = 0 To 8
                    Input(filenumber, EVTColorSet(i))
                Next
                FileClose(filenumber)
                EVTColor_UP = EVTColorSet(0)
                EVTColor_DOWN = EVTColorSet(1)
                EVTColor_HB = EVTColorSet(2)
                EVTColor_ALM = EVTColorSet(3)
                EVTColor_LOOP = EVTColorSet(4)
                EVTColor_AT = EVTColorSet(5)
                EVTColor_OUT1 = EVTColorSet(6)
                EVTColor_OUT2 = EVTColorSet(7)
                EVTColor_ComErr = EVTColorSet(8)

            Else
                EVTColor_UP = RGB(255, 0, 0)
                EVTColor_DOWN = RGB(255, 0, 0)
                EVTColor_HB = RGB(255, 0, 0)
                EVTColor_ALM = RGB(255, 0, 0)
                EVTColor_LOOP = RGB(255, 0, 0)
                EVTColor_AT = RGB(255, 255, 0)
                EVTColor_OUT1 = RGB(0, 255, 0)
                EVTColor_OUT2 = RGB(0, 255, 0)
                EVTColor_ComErr = RGB(255, 0, 0)
                ' Dir$ without an attribute argument does not list hidden or system files, so the
                ' file can still exist here. Its read-only flag is cleared so it can be opened for
                ' output.
                If File.Exists(EVTColorFile) Then
                    '「読み取り専用」属性を外す
                    fileAttr = GetAttr(EVTColorFile)
                    newAttr = fileAttr And Not FileAttribute.ReadOnly
                    File.SetAttributes(EVTColorFile, newAttr)
                End If

                ' Write emits comma-separated values that the Input reads above can load back in
                ' the same order.
                filenumber = (FreeFile())
                FileOpen(filenumber, EVTColorFile, OpenMode.Output)
                Write(filenumber, EVTColor_UP)
                Write(filenumber, EVTColor_DOWN)
                Write(filenumber, EVTColor_HB)
                Write(filenumber, EVTColor_ALM)
                Write(filenumber, EVTColor_LOOP)
                Write(filenumber, EVTColor_AT)
                Write(filenumber, EVTColor_OUT1)
                Write(filenumber, EVTColor_OUT2)
                Write(filenumber, EVTColor_ComErr)
                FileClose(filenumber)
                ' SetAttributes replaces all attributes, so afterwards only ReadOnly is set on the
                ' file.
                File.SetAttributes(EVTColorFile, FileAttributes.ReadOnly)
            End If

            i = 0
            ' Each chart trace file interleaves a check value and a Win32 colour for each channel,
            ' 190 values in all. Unlike the event colours, these defaults are not written back to
            ' disk.
            buf = Dir$(ChartCH1PVFile)
            If buf <> "" Then
                filenumber = (FreeFile())
                FileOpen(filenumber, ChartCH1PVFile, OpenMode.Input)
                For i = 0 To 94
                    Input(filenumber, CH1PVCheck(i))
                    Input(filenumber, CH1PVColor(i))
                Next
                FileClose(filenumber)
            Else
                For i = 0 To 94
                    CH1PVCheck(i) = 0
                    CH1PVColor(i) = RGB(199, 21, 133)
                Next
            End If

            i = 0
            buf = Dir$(ChartCH1SVFile)
            If buf <> "" Then
                filenumber = (FreeFile())
                FileOpen(filenumber, ChartCH1SVFile, OpenMode.Input)
                For i = 0 To 94
                    Input(filenumber, CH1SVCheck(i))
                    Input(filenumber, CH1SVColor(i))
                Next
                FileClose(filenumber)
            Else
                For i = 0 To 94
                    CH1SVCheck(i) = 0
                    CH1SVColor(i) = RGB(0, 128, 0)
                Next
            End If

            i = 0
            buf = Dir$(ChartCH1MVFile)
            If buf <> "" Then
                filenumber = (FreeFile())
                FileOpen(filenumber, ChartCH1MVFile, OpenMode.Input)
                For i = 0 To 94
                    Input(filenumber, CH1MVCheck(i))
                    Input(filenumber, CH1MVColor(i))
                Next
                FileClose(filenumber)
            Else
                For i = 0 To 94
                    CH1MVCheck(i) = 0
                    CH1MVColor(i) = RGB(135, 206, 235)
                Next
            End If

            i = 0
            buf = Dir$(ChartCH1MV2File)
            If buf <> "" Then
                filenumber = (FreeFile())
                FileOpen(filenumber, ChartCH1MV2File, OpenMode.Input)
                For i = 0 To 94
                    Input(filenumber, CH1MV2Check(i))
                    Input(filenumber, CH1MV2Color(i))
                Next
                FileClose(filenumber)
            Else
                For i = 0 To 94
                    CH1MV2Check(i) = 0
                    CH1MV2Color(i) = RGB(255, 215, 0)
                Next
            End If

            i = 0
            buf = Dir$(ChartCH2PVFile)
            If buf <> "" Then
                filenumber = (FreeFile())
                FileOpen(filenumber, ChartCH2PVFile, OpenMode.Input)
                For i = 0 To 94
                    Input(filenumber, CH2PVCheck(i))
                    Input(filenumber, CH2PVColor(i))
                Next
                FileClose(filenumber)
            Else
                For i = 0 To 94
                    CH2PVCheck(i) = 0
                    CH2PVColor(i) = RGB(255, 20, 147)
                Next
            End If

            i = 0
            buf = Dir$(ChartCH2SVFile)
            If buf <> "" Then
                filenumber = (FreeFile())
                FileOpen(filenumber, ChartCH2SVFile, OpenMode.Input)
                For i = 0 To 94
                    Input(filenumber, CH2SVCheck(i))
                    Input(filenumber, CH2SVColor(i))
                Next
                FileClose(filenumber)
            Else
                For i = 0 To 94
                    CH2SVCheck(i) = 0
                    CH2SVColor(i) = RGB(0, 255, 127)
                Next
            End If

            i = 0
            buf = Dir$(ChartCH2MVFile)
            If buf <> "" Then
                filenumber = (FreeFile())
                FileOpen(filenumber, ChartCH2MVFile, OpenMode.Input)
                For i = 0 To 94
                    Input(filenumber, CH2MVCheck(i))
                    Input(filenumber, CH2MVColor(i))
                Next
                FileClose(filenumber)
            Else
                For i = 0 To 94
                    CH2MVCheck(i) = 0
                    CH2MVColor(i) = RGB(30, 144, 255)
                Next
            End If

            i = 0
            buf = Dir$(DataFile1)
            If buf <> "" Then
                filenumber = (FreeFile())
                FileOpen(filenumber, DataFile1, OpenMode.Input)
                For i = 0 To 6
                    Input(filenumber, Chart_Item(i))
                Next
                FileClose(filenumber)
                ' Chart_Item indexes 0 to 6 map to X mode, X time, Y scale high, Y scale low, Y
                ' divisions and the two synchro flags.
                Chart_Xmode = Chart_Item(0)
                Chart_Xtime = Chart_Item(1)
                Chart_YSH = Chart_Item(2)
                Chart_YSL = Chart_Item(3)
                Chart_Y = Chart_Item(4)
                Chart_Synchro = Chart_Item(5)
                Chart_Synchro2 = Chart_Item(6)
            Else
                Chart_Xmode = 1
                Chart_Xtime = 5
                Chart_YSH = 400
                Chart_YSL = 0
                Chart_Y = 4
                Chart_Synchro = 0
                Chart_Synchro2 = 0
                ' Writing the defaults back means the next start reads DataFile1 instead of
                ' rebuilding it. The file is then marked read-only.
                filenumber = (FreeFile())
                FileOpen(filenumber, DataFile1, OpenMode.Output)
                Write(filenumber, Chart_Xmode)
                Write(filenumber, Chart_Xtime)
                Write(filenumber, Chart_YSH)
                Write(filenumber, Chart_YSL)
                Write(filenumber, Chart_Y)
                Write(filenumber, Chart_Synchro)
                Write(filenumber, Chart_Synchro2)
                FileClose(filenumber)
                File.SetAttributes(DataFile1, FileAttributes.ReadOnly)

            End If
            ' Serial settings come from the registry under REGNAME1 and REGNAME2. The defaults are
            ' COM1, 9600, 7 data bits, EVEN parity and 1 stop bit, while Timeout is always 150.
            CommPort = GetSetting(REGNAME1, REGNAME2, "Port", "COM1")
            Speed = GetSetting(REGNAME1, REGNAME2, "Speed", "9600")
            Databit = GetSetting(REGNAME1, REGNAME2, "Databit", "7")
            Parity = GetSetting(REGNAME1, REGNAME2, "Parity", "EVEN")
            Stopbit = GetSetting(REGNAME1, REGNAME2, "Stopbit", "1")
            Timeout = 150
            Send = GetSetting(REGNAME1, REGNAME2, "Send", "0")
            WCLPass = GetSetting(REGNAME1, REGNAME2, "Password", "")
            MailPass = GetSetting(REGNAME1, REGNAME2, "MailPass", "")
        End If

        i = 0
        ' DataFile2 is read in both modes with no existence check. It fills inifile_data(1)
        ' through inifile_data(165), so index 0 is never filled here.
        filenumber = FreeFile()
        FileOpen(filenumber, DataFile2, OpenMode.Input)
        For i = 1 To 164 + 1
            Input(filenumber, inifile_data(i))
        Next i
        FileClose(filenumber)
        i = 0
        For i = 0 To 94
            ' FromWin32 reads the stored integer as a COLORREF, the same form RGB() builds. For
            ' example, RGB(199, 21, 133) becomes a Color with red 199, green 21 and blue 133.
            CH1PVco(i) = System.Drawing.ColorTranslator.FromWin32(CH1PVColor(i))
            CH1SVco(i) = System.Drawing.ColorTranslator.FromWin32(CH1SVColor(i))
            CH1MVco(i) = System.Drawing.ColorTranslator.FromWin32(CH1MVColor(i))
            CH1MV2co(i) = System.Drawing.ColorTranslator.FromWin32(CH1MV2Color(i))
            CH2PVco(i) = System.Drawing.ColorTranslator.FromWin32(CH2PVColor(i))
            CH2SVco(i) = System.Drawing.ColorTranslator.FromWin32(CH2SVColor(i))
            CH2MVco(i) = System.Drawing.ColorTranslator.FromWin32(CH2MVColor(i))
        Next i
        ' co1 to co9 follow the same order as the nine event colours in EVTColorFile.
        co1 = System.Drawing.ColorTranslator.FromWin32(EVTColor_UP)
        co2 = System.Drawing.ColorTranslator.FromWin32(EVTColor_DOWN)
        co3 = System.Drawing.ColorTranslator.FromWin32(EVTColor_HB)
        co4 = System.Drawing.ColorTranslator.FromWin32(EVTColor_ALM)
        co5 = System.Drawing.ColorTranslator.FromWin32(EVTColor_LOOP)
        co6 = System.Drawing.ColorTranslator.FromWin32(EVTColor_AT)
        co7 = System.Drawing.ColorTranslator.FromWin32(EVTColor_OUT1)
        co8 = System.Drawing.ColorTranslator.FromWin32(EVTColor_OUT2)
        co9 = System.Drawing.ColorTranslator.FromWin32(EVTColor_ComErr)
        ' Refresh paints the opening form at once, since the communication setup that follows runs
        ' without pumping messages.
        Opning.Show()
        Opning.Refresh()

        ' The serial port is opened only outside demo mode, so a demo run never touches it.
        STDCom = New STDCommClass
        STDCom.ComMsgCheck = True
        If Demoflg = False Then
            STDCom.PortOpen()
        End If
        ' These flags are cleared before communicate and DeviceConectcreat run, because the main
        ' loop below depends on monitorEnd.
        monitorEnd = False
        datachangeflg = False
        CommState = 0
        communicate()
        DeviceConectcreat()
        MainDisp.Show()
        ' Each pass refreshes the main display and mail history, then handles pending window
        ' messages. The loop has no delay and stops only when monitorEnd becomes True.
        Do
            MainDisp.MainDisplay()
            MainDisp.MailHistory()
            Application.DoEvents()
        Loop Until monitorEnd = True
' Every runtime error in Main comes here, and Resume Next continues at the statement after the one
' that failed.
Lerr:
        Resume Next

    End Sub


End Module

' The start-up dialogs and the controllers' scan, run from Sub Main through the
' Shinkocomm stand-in, answering the dialogs as a user would.
Public Class StartupTests
    Inherits FirstRun

    ' A later run: a port is saved and Devicechk.dat lists these values, written as the program does.
    Private Shared Sub SavedUnits(ByVal marks() As Short)
        SaveSetting(Hedar.REGNAME1, Hedar.REGNAME2, "Port", "COM1")
        Dim n As Integer = FreeFile()
        FileOpen(n, IO.Path.Combine(AppDir, Hedar.DataFile), OpenMode.Output)
        For i As Integer = 0 To 94
            WriteLine(n, If(i < marks.Length, marks(i), 0S))
        Next
        FileClose(n)
    End Sub

    ' The names in the main window's unit list, and the names of these units.
    Private Shared Function Listed() As String()
        Return Forms.MainDisp.CmbCH.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray()
    End Function

    Private Shared Function Names(ByVal ParamArray units() As Integer) As String()
        Return units.Select(Function(i) Hedar.Chname(i)).ToArray()
    End Function

    <Fact>
    Public Sub FirstStartWithoutPickingListsThePresentUnits()
        Controllers("0 3 7")
        ' The splash and the scan's window are up too briefly for the watch's timer: they note when shown.
        Dim shown As New List(Of String)
        Dim seen = Start(Sub()
                             Assert.Equal(Names(0, 3, 7), Listed())
                             Assert.Equal(Enumerable.Range(0, 95).Select(Function(i) If(i = 0 Or i = 3 Or i = 7, 1S, 0S)), Hedar.Devicechk.Take(95))
                             Assert.Equal("COM1", GetSetting(Hedar.REGNAME1, Hedar.REGNAME2, "Port"))
                         End Sub, answer:=Function(f As Form)
                                              If TypeOf f Is SubDisp_Com Then
                                                  AddHandler Forms.Opning.VisibleChanged, Sub(s, e) If CType(s, Form).Visible Then shown.Add("Opning")
                                                  AddHandler Forms.ReadDisp.VisibleChanged, Sub(s, e) If CType(s, Form).Visible Then shown.Add("ReadDisp")
                                              End If
                                              Return False
                                          End Function)
        Assert.Subset(seen, New HashSet(Of String) From {"SubDisp_Com", ZALLALIO.My.Resources.Resources.msg017, "MainDisp"})
        Assert.Equal({"Opning", "ReadDisp"}, shown)
    End Sub

    <Fact>
    Public Sub FirstStartListsTheUnitsPicked()
        Controllers("0 3 7")
        Start(Sub() Assert.Equal(Names(3, 7), Listed()), pick:={3, 7})
    End Sub

    <Fact>
    Public Sub LaterStartScansTheSavedUnitsAndKeepsAMissingOneAsNotAnswering()
        Controllers("0 2 4")
        SavedUnits({1, 0, 1, 0, 0, 0, 0, 0, 0, 1})
        Dim seen = Start(Sub()
                             Assert.Equal(Names(0, 2, 9), Listed())
                             Assert.Equal({1S, 1S, 0S, -1S}, {Hedar.Devicechk(0), Hedar.Devicechk(2), Hedar.Devicechk(4), Hedar.Devicechk(9)})
                             Assert.Single(Forms.MainDisp.DataGridView1.Rows.Cast(Of DataGridViewRow), Function(r) Equals(r.Cells(1).Value, ZALLALIO.My.Resources.Resources.Errmsg001))
                         End Sub)
        Assert.Empty(seen.Except({"StartSelect", "Opning", "ReadDisp", "MainDisp"}))
    End Sub

    <Fact>
    Public Sub DemoModeChosenInSubDispComListsTheDemoUnitsWithoutOpeningThePort()
        Controllers("0 1")
        Start(Sub(m)
                  Assert.True(Hedar.Demoflg)
                  Assert.Equal(Names(Enumerable.Range(0, 95).ToArray()), Listed())
                  Assert.Equal("", Hedar.STDCom.RWcomm(" ", " ", " ", "0000", ""))
                  ' The main window is laid out from its resx: tabs, grid, chart and menus.
                  With m
                      Assert.True(.ClientRectangle.Contains(.TabControl1.Bounds))
                      Assert.True(.TabMain.ClientRectangle.Contains(.DataGridView1.Bounds))
                      Assert.True(.DataGridView1.ClientSize.Height >= 20 * 19)
                      Assert.Equal(New Size(700, 250), .PictureBox1.Size)
                      Assert.NotEqual(.TabMain.Text, .TabChannel.Text)
                      Assert.NotEmpty(.Menu_File.Text)
                  End With
              End Sub, demo:=True)
    End Sub

    <Fact>
    Public Sub MenuCommunicationSavesTheSettingsThatTheNextStartUses()
        Controllers("0 1")
        SavedUnits({1, 1})
        Start(Sub(m) m.CommunicationToolStripMenuItem.PerformClick(),
              answer:=Function(f)
                          If Not (f.Modal AndAlso TypeOf f Is SubDisp_Com) Then Return False
                          With CType(f, SubDisp_Com)
                              .CmbPort.Text = "COM3"
                              .CmbSpeed.SelectedItem = "19200"
                              .NudTimeout.Value = 500
                              .BtnOK.PerformClick()
                          End With
                          Return True
                      End Function)
        Assert.Equal({"COM3", "19200", "500"}, {"Port", "Speed", "Timeout"}.Select(Function(k) GetSetting(Hedar.REGNAME1, Hedar.REGNAME2, k)))
        Start(Sub() Assert.Equal({"COM3", "19200"}, {Hedar.STDCom.Port, Hedar.STDCom.BaudRate}))
    End Sub

    <Fact>
    Public Sub MenuConnectedChangesTheListedUnits()
        ' The answer ticks the units of pick as they are when SubDisp_Device shows.
        Dim pick() As Integer = {1, 4, 4, 4}
        Controllers("1 4 8 23", "8 0080 0042", "23 0080 0017")
        Start(Sub(m)
                  Assert.Equal(Names(1, 4), Listed())
                  pick(1) = 8
                  pick(2) = 23
                  pick(3) = 30
                  ' On a real line each exchange takes milliseconds, so Timer1 ticks while the new
                  ' units' settings are read.
                  Hedar.STDCom = CType(New SlowLine(Hedar.STDCom).GetTransparentProxy(), Shinkocomm.STDComm)
                  m.ConnectedToolStripMenuItem.PerformClick()
                  WaitFor(Function() Not Application.OpenForms.OfType(Of SubDisp_Device).Any())
                  Assert.Equal(Names(1, 8, 23, 30), Listed())
                  Assert.Equal({1S, 0S, 1S, 1S, -1S}, {Hedar.Devicechk(1), Hedar.Devicechk(4), Hedar.Devicechk(8), Hedar.Devicechk(23), Hedar.Devicechk(30)})
                  m.RBtnChannel1.PerformClick()
                  RunUntil(Function() Cell(8, 2) = "66" AndAlso Cell(4, 0) = "")
                  m.TabCHNo.SelectedIndex = 1
                  RunUntil(Function() Cell(3, 2) = "23" AndAlso Cell(10, 1) = Res("Errmsg001"))
              End Sub, pick:=pick)
    End Sub

    <Fact>
    Public Sub ExitAsksWritesTheUnitsAndEnds()
        Dim start As New ProcessStartInfo("mono", """" & GetType(StartupTests).Assembly.Location & """ exit") With {.UseShellExecute = False}
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        start.EnvironmentVariables("SHINKOCOMM_UNITS") = "0 2"
        Using child As Process = Process.Start(start)
            Assert.True(child.WaitForExit(120000))
            Assert.Equal(0, child.ExitCode)
        End Using
        Dim marks() As String = File.ReadAllLines(IO.Path.Combine(AppDir, Hedar.DataFile))
        Assert.Equal(Enumerable.Range(0, 95).Select(Function(i) If(i = 0 Or i = 2, "1", "0")), marks)
    End Sub

    ' The stand-in's line with the time that each exchange takes on a real one.
    Private Class SlowLine
        Inherits Runtime.Remoting.Proxies.RealProxy

        Private ReadOnly line As Shinkocomm.STDComm

        Public Sub New(ByVal line As Shinkocomm.STDComm)
            MyBase.New(GetType(Shinkocomm.STDComm))
            Me.line = line
        End Sub

        Public Overrides Function Invoke(ByVal msg As Runtime.Remoting.Messaging.IMessage) As Runtime.Remoting.Messaging.IMessage
            Dim c As Runtime.Remoting.Messaging.IMethodCallMessage = CType(msg, Runtime.Remoting.Messaging.IMethodCallMessage)
            If c.MethodName = "RWcomm" Then Thread.Sleep(3)
            Return New Runtime.Remoting.Messaging.ReturnMessage(c.MethodBase.Invoke(line, c.Args), c.Args, c.ArgCount, c.LogicalCallContext, c)
        End Function

    End Class

    ' The scan keeps a unit only for model 1526 with version 1 to 3, and says why it drops one; a
    ' unit listed but silent stays listed as -1 (a silent unit not chosen is dropped: see the first
    ' test).
    <Fact>
    Public Sub ScanAcceptsModel1526WithVersions1To3()
        Controllers("0 1 2 3 4", "1 00A0 0100", "2 00A0 0201", "3 0000 04D2", "4 00A0 0400")
        SavedUnits({1, 1, 1, 1, 1, 1})
        Dim seen = Start(Sub() Assert.Equal({1S, 1S, 1S, 0S, 0S, -1S}, Hedar.Devicechk.Take(6)))
        Dim head As String = ZALLALIO.My.Resources.Resources.msg016
        Assert.Subset(seen, New HashSet(Of String) From {head & Str(3) & ZALLALIO.My.Resources.Resources.msg014, head & Str(4) & ZALLALIO.My.Resources.Resources.msg013})
    End Sub

    ' A later start whose listed units do not answer asks again for the settings (SubDisp_Com from
    ' SetSpeed, after the splash has let communicate go on) and then polls all units.
    <Fact>
    Public Sub NoUnitAnsweringAsksForTheSettingsAgain()
        Controllers("4")
        SavedUnits({0, 1})
        Dim seen = Start(Sub() Assert.Equal(Names(4), Listed()))
        Assert.Subset(seen, New HashSet(Of String) From {"StartSelect", "SubDisp_Com", ZALLALIO.My.Resources.Resources.msg017})
    End Sub

End Class

' Issue 3: the start-up dialogs and the controllers' scan, run from Sub Main through the
' Shinkocomm stand-in, answering the dialogs as a user would.
Public Class StartupTests

    Private Shared ReadOnly Property Forms() As ZALLALIO.My.MyProject.MyForms
        Get
            Return ZALLALIO.My.MyProject.Forms
        End Get
    End Property

    ' A first run (or, with keepSaved, a new start that keeps the saved settings and files) with
    ' the given units answering, and the globals a start leaves behind cleared.
    Friend Shared Sub Fresh(ByVal units As String, Optional ByVal keepSaved As Boolean = False)
        If keepSaved Then
            Hedar.Demoflg = False
            Hedar.StepEnd = False
            Array.Clear(Hedar.Devicechk, 0, Hedar.Devicechk.Length)
            Hedar.AutoFlg = False
            Hedar.WaitData = 0
        Else
            Reset()
        End If
        Environment.SetEnvironmentVariable("SHINKOCOMM_UNITS", units)
    End Sub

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

    ' Clicks the message box button with this caption.
    Private Shared Sub Press(ByVal box As Form, ByVal caption As String)
        box.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = caption).PerformClick()
    End Sub

    ' Answers the start as a user would: StartSelect with the saved units, OK in SubDisp_Com (demo
    ' mode as given), the unit question (msg017) with No when pick is Nothing, else Yes and exactly
    ' the units of pick ticked in SubDisp_Device, the exit question (msg042) with Yes, and any
    ' other message box with OK.
    Friend Shared Function Answer(ByVal f As Form, ByVal demo As Boolean, ByVal pick() As Integer) As Boolean
        If TypeOf f Is StartSelect Then
            CType(f, StartSelect).BtnReuse.PerformClick()
        ElseIf TypeOf f Is SubDisp_Com Then
            CType(f, SubDisp_Com).ChkDemo.Checked = demo
            CType(f, SubDisp_Com).BtnOK.PerformClick()
        ElseIf TypeOf f Is SubDisp_Device Then
            For i As Integer = 0 To 94
                CType(f.Controls("MyCheckBox" & i), CheckBox).Checked = pick.Contains(i)
            Next
            CType(f, SubDisp_Device).BtnOK.PerformClick()
        ElseIf MessageText(f) = ZALLALIO.My.Resources.Resources.msg017 Then
            Press(f, If(pick Is Nothing, "No", "Yes"))
        ElseIf MessageText(f) = ZALLALIO.My.Resources.Resources.msg042 Then
            Press(f, "Yes")
        ElseIf MessageText(f) IsNot Nothing Then
            Press(f, "OK")
        Else
            Return False
        End If
        Return True
    End Function

    ' Runs the program from Sub Main on a UI thread with these units answering (and, when saved is
    ' given, a later start with this Devicechk.dat; registers are the stand-in's starting register
    ' lines), answers with answer, calls check once the main window shows, and clears what the run
    ' saved. Gives the names of the forms and the texts of the
    ' message boxes that showed.
    Private Shared Function Start(ByVal units As String, ByVal answer As Func(Of Form, Boolean), ByVal check As Action, Optional ByVal saved() As Short = Nothing, Optional ByVal registers() As String = Nothing) As HashSet(Of String)
        Dim seen As New HashSet(Of String)
        Dim registerFile As String = IO.Path.Combine(AppDir, "registers.txt")
        RunSta(Sub()
                   Fresh(units)
                   If saved IsNot Nothing Then SavedUnits(saved)
                   If registers IsNot Nothing Then
                       IO.File.WriteAllLines(registerFile, registers)
                       Environment.SetEnvironmentVariable("SHINKOCOMM_REGISTERS", registerFile)
                   End If
                   Try
                       Using Watch(Function(f)
                                       seen.Add(If(MessageText(f), f.Name))
                                       Return answer(f)
                                   End Function)
                           RunMain(check)
                       End Using
                   Finally
                       Reset()
                       IO.File.Delete(registerFile)
                   End Try
               End Sub)
        Return seen
    End Function

    ' The names in the main window's unit list, and the names of these units.
    Private Shared Function Listed() As String()
        Return Forms.MainDisp.CmbCH.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray()
    End Function

    Private Shared Function Names(ByVal ParamArray units() As Integer) As String()
        Return units.Select(Function(i) Hedar.Chname(i)).ToArray()
    End Function

    <Fact>
    Public Sub FirstStartWithoutPickingListsThePresentUnits()
        Dim seen = Start("0 3 7", Function(f) Answer(f, False, Nothing),
                         Sub()
                             Assert.Equal(Names(0, 3, 7), Listed())
                             Assert.Equal(Enumerable.Range(0, 95).Select(Function(i) If(i = 0 Or i = 3 Or i = 7, 1S, 0S)), Hedar.Devicechk.Take(95))
                             Assert.Equal("COM1", GetSetting(Hedar.REGNAME1, Hedar.REGNAME2, "Port"))
                         End Sub)
        Assert.Subset(seen, New HashSet(Of String) From {"SubDisp_Com", ZALLALIO.My.Resources.Resources.msg017, "Opning", "ReadDisp", "MainDisp"})
    End Sub

    <Fact>
    Public Sub FirstStartListsTheUnitsPicked()
        Start("0 3 7", Function(f) Answer(f, False, {3, 7}), Sub() Assert.Equal(Names(3, 7), Listed()))
    End Sub

    <Fact>
    Public Sub LaterStartScansTheSavedUnitsAndKeepsAMissingOneAsNotAnswering()
        Dim seen = Start("0 2 4", Function(f) Answer(f, False, Nothing),
                         Sub()
                             Assert.Equal(Names(0, 2, 9), Listed())
                             Assert.Equal({1S, 1S, 0S, -1S}, {Hedar.Devicechk(0), Hedar.Devicechk(2), Hedar.Devicechk(4), Hedar.Devicechk(9)})
                             Assert.Single(Forms.MainDisp.DataGridView1.Rows.Cast(Of DataGridViewRow), Function(r) Equals(r.Cells(1).Value, ZALLALIO.My.Resources.Resources.Errmsg001))
                         End Sub, {1, 0, 1, 0, 0, 0, 0, 0, 0, 1})
        Assert.Empty(seen.Except({"StartSelect", "Opning", "ReadDisp", "MainDisp"}))
    End Sub

    <Fact>
    Public Sub DemoModeChosenInSubDispComListsTheDemoUnitsWithoutOpeningThePort()
        Start("0 1", Function(f) Answer(f, True, Nothing),
              Sub()
                  Assert.True(Hedar.Demoflg)
                  Assert.Equal(Names(Enumerable.Range(0, 95).ToArray()), Listed())
                  Assert.Equal("", Hedar.STDCom.RWcomm(" ", " ", " ", "0000", ""))
                  ' The main window is laid out from its resx: tabs, grid, chart and menus.
                  With Forms.MainDisp
                      Assert.True(.ClientRectangle.Contains(.TabControl1.Bounds))
                      Assert.True(.TabMain.ClientRectangle.Contains(.DataGridView1.Bounds))
                      Assert.True(.DataGridView1.ClientSize.Height >= 20 * 19)
                      Assert.Equal(New Size(700, 250), .PictureBox1.Size)
                      Assert.NotEqual(.TabMain.Text, .TabChannel.Text)
                      Assert.NotEmpty(.Menu_File.Text)
                  End With
              End Sub)
    End Sub

    <Fact>
    Public Sub MenuCommunicationSavesTheSettingsThatTheNextStartUses()
        Dim answer As Func(Of Form, Boolean) = Function(f)
                                                   If Not f.Modal Then Return StartupTests.Answer(f, False, Nothing)
                                                   With CType(f, SubDisp_Com)
                                                       .CmbPort.Text = "COM3"
                                                       .CmbSpeed.SelectedItem = "19200"
                                                       .NudTimeout.Value = 500
                                                       .BtnOK.PerformClick()
                                                   End With
                                                   Return True
                                               End Function
        RunSta(Sub()
                   Fresh("0 1")
                   SavedUnits({1, 1})
                   Using Watch(answer)
                       RunMain(Sub() Forms.MainDisp.CommunicationToolStripMenuItem.PerformClick())
                   End Using
               End Sub)
        Assert.Equal({"COM3", "19200", "500"}, {"Port", "Speed", "Timeout"}.Select(Function(k) GetSetting(Hedar.REGNAME1, Hedar.REGNAME2, k)))
        RunSta(Sub()
                   Fresh("0 1", True)
                   Using Watch(answer)
                       RunMain(Sub() Assert.Equal({"COM3", "19200"}, {Hedar.STDCom.Port, Hedar.STDCom.BaudRate}))
                   End Using
                   Reset()
               End Sub)
    End Sub

    <Fact>
    Public Sub MenuConnectedChangesTheListedUnits()
        Dim pick() As Integer = {0, 1}
        Start("0 1 2 3", Function(f) Answer(f, False, pick),
              Sub()
                  Assert.Equal(Names(0, 1), Listed())
                  pick = {0, 3}
                  Forms.MainDisp.ConnectedToolStripMenuItem.PerformClick()
                  WaitFor(Function() Not Application.OpenForms.OfType(Of SubDisp_Device).Any())
                  Assert.Equal(Names(0, 3), Listed())
                  Assert.Equal({1S, 0S, 0S, 1S}, Hedar.Devicechk.Take(4))
              End Sub)
    End Sub

    <Fact>
    Public Sub ExitAsksWritesTheUnitsAndEnds()
        Reset()
        Dim start As New ProcessStartInfo("mono", """" & GetType(StartupTests).Assembly.Location & """ exit") With {.UseShellExecute = False}
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        start.EnvironmentVariables("SHINKOCOMM_UNITS") = "0 2"
        Using child As Process = Process.Start(start)
            Assert.True(child.WaitForExit(120000))
            Assert.Equal(0, child.ExitCode)
        End Using
        Dim marks() As String = File.ReadAllLines(IO.Path.Combine(AppDir, Hedar.DataFile))
        Assert.Equal(Enumerable.Range(0, 95).Select(Function(i) If(i = 0 Or i = 2, "1", "0")), marks)
        Reset()
    End Sub

    ' The scan keeps a unit only for model 1526 with version 1 to 3, and says why it drops one; a
    ' unit listed but silent stays listed as -1 (a silent unit not chosen is dropped: see the first
    ' test).
    <Fact>
    Public Sub ScanAcceptsModel1526WithVersions1To3()
        Dim seen = Start("0 1 2 3 4", Function(f) Answer(f, False, Nothing),
                         Sub() Assert.Equal({1S, 1S, 1S, 0S, 0S, -1S}, Hedar.Devicechk.Take(6)),
                         {1, 1, 1, 1, 1, 1}, {"1 00A0 0100", "2 00A0 0201", "3 0000 04D2", "4 00A0 0400"})
        Dim head As String = ZALLALIO.My.Resources.Resources.msg016
        Assert.Subset(seen, New HashSet(Of String) From {head & Str(3) & ZALLALIO.My.Resources.Resources.msg014, head & Str(4) & ZALLALIO.My.Resources.Resources.msg013})
    End Sub

    ' A later start whose listed units do not answer asks again for the settings (SubDisp_Com from
    ' SetSpeed, after the splash has let communicate go on) and then polls all units.
    <Fact>
    Public Sub NoUnitAnsweringAsksForTheSettingsAgain()
        Dim seen = Start("4", Function(f) Answer(f, False, Nothing), Sub() Assert.Equal(Names(4), Listed()), {0, 1})
        Assert.Subset(seen, New HashSet(Of String) From {"StartSelect", "SubDisp_Com", ZALLALIO.My.Resources.Resources.msg017})
    End Sub

End Class

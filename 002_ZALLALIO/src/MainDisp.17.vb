' Handles the main form's chart settings controls and redraws the chart grid and axis labels. The
' three setting buttons share one flow. Each loads the SettingDisp1 dialog with the current value,
' sets an allowed range in High_lim and Low_lim and a code in setflgSH, and shows the dialog
' modally. It then reads the result back from the form's label into a Chart_ variable. Every
' setting change, including the X mode buttons and the two synchro check boxes, rewrites
' WCLChart.dat with the same seven values in a fixed order unless Demoflg is set. The setting and
' X mode handlers also reset Dotcount and call ScaleSet, which derives the Y scale, draws the grid
' and fills the X labels.
Option Strict Off
Option Explicit On
Imports System.IO

Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Changes the chart's low scale limit. The old high and low are first kept in OldChtSH and
    ''' OldChtSL. The upper limit passed in High_lim is one below the current high, so a high of 100
    ''' gives j = 99 and the range text "-1999 to 99".
    ''' </summary>
    Private Sub Cmd_SL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd_SL.Click
        Beep()

        OldChtSH = Val(Lbl_High1.Text)
        OldChtSL = Val(Lbl_Low1.Text)
        setflgSH = 1
        ' Both input fields are blanked so no earlier entry shows, and Label2 shows the value now
        ' in force.
        SettingDisp1.DispSetdata.Text = ""
        SettingDisp1.ChangeData.Text = ""
        SettingDisp1.Label2.Text = Lbl_Low1.Text
        Dim j As Integer
        j = Val(Lbl_High1.Text) - 1

        SettingDisp1.Label4.Text = "-1999 to " & Format$(j, "")
        High_lim = j
        Low_lim = -1999

        ' ShowDialog is modal, so the lines below run only after it closes, and Finally disposes
        ' the dialog even if ShowDialog throws.
        Try
            SettingDisp1.ShowDialog()
        Finally
            If SettingDisp1 IsNot Nothing Then
                SettingDisp1.Dispose()
            End If
        End Try

        ' The new low is read from Lbl_Low1 as it stands once the dialog has closed.
        Chart_YSL = Val(Lbl_Low1.Text)
        ' Clearing Dotcount and calling ScaleSet wipes the picture and redraws grid and labels for
        ' the new range.
        Dotcount = 0
        Call ScaleSet()

        Dim attr As FileAttribute
        ' In demo mode nothing is saved. Otherwise the read-only attribute is cleared first,
        ' because opening a read-only file with OpenMode.Output fails, and the file is then
        ' rewritten whole.
        If Demoflg = False Then
            If File.Exists("WCLChart.dat") = True Then
                attr = GetAttr("WCLChart.dat")
                File.SetAttributes("WCLChart.dat", attr And Not FileAttribute.ReadOnly)
            End If

            Dim fnum As Integer = FreeFile()

            FileOpen(fnum, "WCLChart.dat", OpenMode.Output)
            ' The same seven values go out in this same order in every handler of this file, so
            ' any change must be made in all of them.
            Write(fnum, Chart_Xmode)
            Write(fnum, Chart_Xtime)
            Write(fnum, Chart_YSH)
            Write(fnum, Chart_YSL)
            Write(fnum, Chart_Y)
            Write(fnum, Chart_Synchro)
            Write(fnum, Chart_Synchro2)
            FileClose(fnum)

            ' Attribute value 1 is FileAttributes.ReadOnly, so the file is marked read-only again
            ' until the next save.
            File.SetAttributes("WCLChart.dat", 1)

        End If

    End Sub

    ''' <summary>
    ''' Sets the X time value within 1 to 60. ScaleSet later reads it from Lbl_T2 to scale the X
    ''' labels.
    ''' </summary>
    Private Sub Cmd_Time_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd_Time.Click
        Beep()
        setflgSH = 2
        SettingDisp1.DispSetdata.Text = ""
        SettingDisp1.ChangeData.Text = ""
        SettingDisp1.Label2.Text = Lbl_T2.Text
        SettingDisp1.Label4.Text = "1 to 60"
        High_lim = 60
        Low_lim = 1

        Try
            SettingDisp1.ShowDialog()
        Finally
            If SettingDisp1 IsNot Nothing Then
                SettingDisp1.Dispose()
            End If
        End Try
        ' The result is taken back from Lbl_T2 into Chart_Xtime, then saved with the same steps as
        ' in Cmd_SL_Click.
        Chart_Xtime = Val(Lbl_T2.Text)
        Dotcount = 0
        Call ScaleSet()

        Dim attr As FileAttribute
        If Demoflg = False Then
            If File.Exists("WCLChart.dat") = True Then
                attr = GetAttr("WCLChart.dat")
                File.SetAttributes("WCLChart.dat", attr And Not FileAttribute.ReadOnly)
            End If

            Dim fnum As Integer = FreeFile()

            FileOpen(fnum, "WCLChart.dat", OpenMode.Output)
            Write(fnum, Chart_Xmode)
            Write(fnum, Chart_Xtime)
            Write(fnum, Chart_YSH)
            Write(fnum, Chart_YSL)
            Write(fnum, Chart_Y)
            Write(fnum, Chart_Synchro)
            Write(fnum, Chart_Synchro2)
            FileClose(fnum)

            File.SetAttributes("WCLChart.dat", 1)

        End If


    End Sub

    ''' <summary>
    ''' Sets Chart_Y, the number of horizontal grid bands that ScaleSet draws. The range text reads
    ''' 2 to 10, while the upper limit in High_lim comes from ALM2.
    ''' </summary>
    Private Sub Cmd_Division_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd_Division.Click
        Beep()
        setflgSH = 3
        SettingDisp1.DispSetdata.Text = ""
        SettingDisp1.ChangeData.Text = ""
        SettingDisp1.Label2.Text = Lbl_Division1.Text
        SettingDisp1.Label4.Text = "2 to 10"
        High_lim = ALM2
        Low_lim = 2

        Try
            SettingDisp1.ShowDialog()
        Finally
            If SettingDisp1 IsNot Nothing Then
                SettingDisp1.Dispose()
            End If
        End Try
        Chart_Y = Val(Lbl_Division1.Text)
        Dotcount = 0
        Call ScaleSet()

        Dim attr As FileAttribute
        If Demoflg = False Then
            If File.Exists("WCLChart.dat") = True Then
                attr = GetAttr("WCLChart.dat")
                File.SetAttributes("WCLChart.dat", attr And Not FileAttribute.ReadOnly)
            End If

            Dim fnum As Integer = FreeFile()

            FileOpen(fnum, "WCLChart.dat", OpenMode.Output)
            Write(fnum, Chart_Xmode)
            Write(fnum, Chart_Xtime)
            Write(fnum, Chart_YSH)
            Write(fnum, Chart_YSL)
            Write(fnum, Chart_Y)
            Write(fnum, Chart_Synchro)
            Write(fnum, Chart_Synchro2)
            FileClose(fnum)

            File.SetAttributes("WCLChart.dat", 1)

        End If

    End Sub

    ''' <summary>
    ''' One handler for all seven color buttons. The sender is compared with each button to store
    ''' its number, 1 to 7, in ChartSelect. SubDisp_ChartSelect is then shown modeless, so this
    ''' method returns without waiting for it.
    ''' </summary>
    Private Sub Cmd_Color1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd_Color1.Click, Cmd_Color2.Click, Cmd_Color3.Click, Cmd_Color4.Click, Cmd_Color5.Click, Cmd_Color6.Click, Cmd_Color7.Click
        If sender Is Cmd_Color1 Then
            ChartSelect = 1
        ElseIf sender Is Cmd_Color2 Then
            ChartSelect = 2
        ElseIf sender Is Cmd_Color3 Then
            ChartSelect = 3
        ElseIf sender Is Cmd_Color4 Then
            ChartSelect = 4
        ElseIf sender Is Cmd_Color5 Then
            ChartSelect = 5
        ElseIf sender Is Cmd_Color6 Then
            ChartSelect = 6
        ElseIf sender Is Cmd_Color7 Then
            ChartSelect = 7
        End If
        SubDisp_ChartSelect.Show()

    End Sub

    ''' <summary>
    ''' The flags are set before either routine runs. LoggingSet is called ahead of TraceSet when
    ''' synchro 1 is on and tracing has not started, or when synchro 2 is on and tracing has
    ''' started; otherwise only TraceSet runs.
    ''' </summary>
    Private Sub CmdTrace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdTrace.Click
        TraceBtnflg = True
        LogBtnflg = False

        If Chart_Synchro = 1 And TraceStartflg = False Then
            Call LoggingSet()
        ElseIf Chart_Synchro2 = 1 And TraceStartflg = True Then
            Call LoggingSet()
        End If

        Call TraceSet()

    End Sub

    ''' <summary>
    ''' Mirrors CmdTrace_Click with the roles swapped: TraceSet may run first, depending on the
    ''' synchro settings and LogStartflg, and LoggingSet always runs last.
    ''' </summary>
    Private Sub CmdLogging_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdLogging.Click
        TraceBtnflg = False
        LogBtnflg = True

        If Chart_Synchro = 1 And LogStartflg = False Then
            Call TraceSet()
        ElseIf Chart_Synchro2 = 1 And LogStartflg = True Then
            Call TraceSet()
        End If

        Call LoggingSet()

    End Sub

    ''' <summary>
    ''' Shared by the three X mode buttons. The character at position 6 of the sender's name picks
    ''' the case; for example, "Opt_02" gives "2", which sets Chart_Xmode to 1. Opt_01, Opt_02 and
    ''' Opt_03 map to modes 0, 1 and 2.
    ''' </summary>
    Private Sub Opt_01_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Opt_01.Click, Opt_02.Click, Opt_03.Click

        Dim namerb As String, Rbnumber As Short

        Dotcount = 0

        namerb = DirectCast(sender, RadioButton).Name
        Rbnumber = Val(Mid(namerb, 6, 1))

        Select Case Rbnumber
            Case 1
                ' The Checked test leaves the mode unchanged if the click did not leave that
                ' button checked.
                If Opt_01.Checked = True Then
                    Chart_Xmode = 0
                End If
            Case 2
                If Opt_02.Checked = True Then
                    Chart_Xmode = 1
                End If
            Case 3
                If Opt_03.Checked = True Then
                    Chart_Xmode = 2
                End If
            Case Else
                If Opt_01.Checked = True Then
                    Chart_Xmode = 1
                End If
        End Select

        ' Here the attribute is cleared whether or not Demoflg is set; only the write and the
        ' re-marking depend on it.
        Dim attr As FileAttribute
        If File.Exists("WCLChart.dat") = True Then
            attr = GetAttr("WCLChart.dat")
            File.SetAttributes("WCLChart.dat", attr And Not FileAttribute.ReadOnly)
        End If

        Dim fnum As Integer = FreeFile()

        If Demoflg = False Then
            FileOpen(fnum, "WCLChart.dat", OpenMode.Output)
            Write(fnum, Chart_Xmode)
            Write(fnum, Chart_Xtime)
            Write(fnum, Chart_YSH)
            Write(fnum, Chart_YSL)
            Write(fnum, Chart_Y)
            Write(fnum, Chart_Synchro)
            Write(fnum, Chart_Synchro2)
            FileClose(fnum)

            File.SetAttributes("WCLChart.dat", 1)
        End If

        ' ScaleSet runs after the save, and it picks its X label divisor from whichever button is
        ' now checked.
        Call ScaleSet()

    End Sub

    ''' <summary>
    ''' Shared by both synchro check boxes. Each box stores 1 or 0 in its own variable, which
    ''' CmdTrace_Click and CmdLogging_Click test. The settings are saved, but the chart is not
    ''' redrawn.
    ''' </summary>
    Private Sub CkbSynchro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CkbSynchro.Click, CkbSynchro2.Click
        If sender Is CkbSynchro Then
            If CkbSynchro.Checked = True Then
                Chart_Synchro = 1
            Else
                Chart_Synchro = 0
            End If
        ElseIf sender Is CkbSynchro2 Then
            If CkbSynchro2.Checked = True Then
                Chart_Synchro2 = 1
            Else
                Chart_Synchro2 = 0
            End If
        End If

        Dim attr As FileAttribute
        If Demoflg = False Then
            If File.Exists("WCLChart.dat") = True Then
                attr = GetAttr("WCLChart.dat")
                File.SetAttributes("WCLChart.dat", attr And Not FileAttribute.ReadOnly)
            End If

            Dim fnum As Integer = FreeFile()

            FileOpen(fnum, "WCLChart.dat", OpenMode.Output)
            Write(fnum, Chart_Xmode)
            Write(fnum, Chart_Xtime)
            Write(fnum, Chart_YSH)
            Write(fnum, Chart_YSL)
            Write(fnum, Chart_Y)
            Write(fnum, Chart_Synchro)
            Write(fnum, Chart_Synchro2)
            FileClose(fnum)

            File.SetAttributes("WCLChart.dat", 1)
        End If
    End Sub

    ''' <summary>
    ''' Redraws the chart background and labels from the form's labels and Chart_Y. Drawing goes
    ''' through a Graphics from CreateGraphics, which is disposed once the grid lines are drawn.
    ''' </summary>
    Public Sub ScaleSet()
        Dim j As Integer
        Dim i, YC, Xd, Yd As Short
        Dim g As Graphics = PictureBox1.CreateGraphics

        Dotcount = 0
        g.Clear(Color.White)
        ' j is the Lbl_T2 value times 1000, and the X label formulas divide it by 1000 again.
        j = Val(Lbl_T2.Text) * 1000

        MAXscal = Val((Lbl_High1.Text))
        MINscal = Val((Lbl_Low1.Text))
        Fullscal = MAXscal - MINscal

        ' Scaldot_Y is scale units per pixel of height. With a high of 100, a low of 0 and a 250
        ' pixel box it is 0.4, and the middle Y label reads 50.
        Scaldot_Y = (MAXscal - MINscal) / PictureBox1.Height
        LblYS3.Text = MAXscal
        LblYS2.Text = (Fullscal / 2) + MINscal
        LblYS1.Text = MINscal

        ' Scaldot_X relates the 700 pixel drawing width to the box's maximum width.
        Scaldot_X = 700 / PictureBox1.MaximumSize.Width

        YC = Val(Chart_Y)
        ' Horizontal lines are placed every 250/Chart_Y pixels from the bottom, stopping short of
        ' the top. With Chart_Y 5, Yd is 50, Xd is 200 and the step is 50, giving lines at 50,
        ' 100, 150 and 200; with 3 the step is 83, so lines fall at 83 and 166. A Chart_Y of 1
        ' draws none, and 0 makes the division infinite, so CInt throws.
        Yd = CInt(250 / Val(Chart_Y))
        Xd = Int(250 / Val(Chart_Y) * (Val(Chart_Y) - 1))

        For i = Yd To Xd Step Int(250 / Val(Chart_Y))
            ' Pixel rows grow downward, so a line i pixels above the bottom is drawn at the height
            ' minus i.
            g.DrawLine(Pens.Silver, 0, (PictureBox1.Size.Height) - i, 700, (PictureBox1.Size.Height) - i)
        Next i

        ' Nine vertical lines every 70 pixels split the 700 pixel width into ten columns.
        For i = 1 To 9
            g.DrawLine(Pens.Silver, (i * 70), 0, (i * 70), 250)
        Next i
        g.Dispose()


        ' X label k, for k from 0 to 9, is the time value × k × maximum width ÷ a divisor of
        ' 27000, 1800 or 600 for the three modes. For example, with Lbl_T2 at 10, a maximum width
        ' of 700 and Opt_03 checked, LblXS2 is Round(10 × 700 / 600) = 12. The last label uses
        ' ALM2 in place of 10. Math.Round rounds halves to even, and if no button is checked the
        ' labels keep their old text.
        If Opt_01.Checked = True Then
            LblXS1.Text = Math.Round(j / 1000 * ((0 * PictureBox1.MaximumSize.Width) / 27000))
            LblXS2.Text = Math.Round(j / 1000 * ((1 * PictureBox1.MaximumSize.Width) / 27000))
            LblXS3.Text = Math.Round(j / 1000 * ((2 * PictureBox1.MaximumSize.Width) / 27000))
            LblXS4.Text = Math.Round(j / 1000 * ((3 * PictureBox1.MaximumSize.Width) / 27000))
            LblXS5.Text = Math.Round(j / 1000 * ((4 * PictureBox1.MaximumSize.Width) / 27000))
            LblXS6.Text = Math.Round(j / 1000 * ((5 * PictureBox1.MaximumSize.Width) / 27000))
            LblXS7.Text = Math.Round(j / 1000 * ((6 * PictureBox1.MaximumSize.Width) / 27000))
            LblXS8.Text = Math.Round(j / 1000 * ((7 * PictureBox1.MaximumSize.Width) / 27000))
            LblXS9.Text = Math.Round(j / 1000 * ((8 * PictureBox1.MaximumSize.Width) / 27000))
            LblXS10.Text = Math.Round(j / 1000 * ((9 * PictureBox1.MaximumSize.Width) / 27000))
            LblXS11.Text = Math.Round(j / 1000 * ((ALM2 * PictureBox1.MaximumSize.Width) / 27000))

        ElseIf Opt_02.Checked = True Then
            LblXS1.Text = Math.Round(j / 1000 * ((0 * PictureBox1.MaximumSize.Width) / 1800))
            LblXS2.Text = Math.Round(j / 1000 * ((1 * PictureBox1.MaximumSize.Width) / 1800))
            LblXS3.Text = Math.Round(j / 1000 * ((2 * PictureBox1.MaximumSize.Width) / 1800))
            LblXS4.Text = Math.Round(j / 1000 * ((3 * PictureBox1.MaximumSize.Width) / 1800))
            LblXS5.Text = Math.Round(j / 1000 * ((4 * PictureBox1.MaximumSize.Width) / 1800))
            LblXS6.Text = Math.Round(j / 1000 * ((5 * PictureBox1.MaximumSize.Width) / 1800))
            LblXS7.Text = Math.Round(j / 1000 * ((6 * PictureBox1.MaximumSize.Width) / 1800))
            LblXS8.Text = Math.Round(j / 1000 * ((7 * PictureBox1.MaximumSize.Width) / 1800))
            LblXS9.Text = Math.Round(j / 1000 * ((8 * PictureBox1.MaximumSize.Width) / 1800))
            LblXS10.Text = Math.Round(j / 1000 * ((9 * PictureBox1.MaximumSize.Width) / 1800))
            LblXS11.Text = Math.Round(j / 1000 * ((ALM2 * PictureBox1.MaximumSize.Width) / 1800))

        ElseIf Opt_03.Checked = True Then
            LblXS1.Text = Math.Round(j / 1000 * ((0 * PictureBox1.MaximumSize.Width) / 600))
            LblXS2.Text = Math.Round(j / 1000 * ((1 * PictureBox1.MaximumSize.Width) / 600))
            LblXS3.Text = Math.Round(j / 1000 * ((2 * PictureBox1.MaximumSize.Width) / 600))
            LblXS4.Text = Math.Round(j / 1000 * ((3 * PictureBox1.MaximumSize.Width) / 600))
            LblXS5.Text = Math.Round(j / 1000 * ((4 * PictureBox1.MaximumSize.Width) / 600))
            LblXS6.Text = Math.Round(j / 1000 * ((5 * PictureBox1.MaximumSize.Width) / 600))
            LblXS7.Text = Math.Round(j / 1000 * ((6 * PictureBox1.MaximumSize.Width) / 600))
            LblXS8.Text = Math.Round(j / 1000 * ((7 * PictureBox1.MaximumSize.Width) / 600))
            LblXS9.Text = Math.Round(j / 1000 * ((8 * PictureBox1.MaximumSize.Width) / 600))
            LblXS10.Text = Math.Round(j / 1000 * ((9 * PictureBox1.MaximumSize.Width) / 600))
            LblXS11.Text = Math.Round(j / 1000 * ((ALM2 * PictureBox1.MaximumSize.Width) / 600))

        End If


    End Sub


End Class

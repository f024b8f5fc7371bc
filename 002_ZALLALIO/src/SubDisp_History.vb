' Shows the alarm history grid, prints it in landscape to a chosen printer, and clears it.
' AlarmClear empties the shared AlarmHistory array and the grid rows copied from it, resets ALMCnt
' and builds a new time-stamped history file name. The close button only hides the form, so the
' grid keeps its content.
Imports Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
Imports System.Drawing.Printing

Public Class SubDisp_History

    Private Sub SubDisp_History_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim clm As DataGridViewColumn

        DataGridView1.RowHeadersVisible = False
        For Each clm In DataGridView1.Columns
            ' Header clicks cannot re-sort the rows, so each row keeps the position AlarmClear
            ' indexes it by.
            clm.SortMode = DataGridViewColumnSortMode.NotSortable

        Next

    End Sub

    Private Sub PrintPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPToolStripMenuItem.Click

        'ダイアログで出力、用紙の設定用
        PrintDialog1.PrinterSettings = New PrinterSettings
        PrintDialog1.AllowSelection = True
        Dim dr As DialogResult = PrintDialog1.ShowDialog
        If dr = Windows.Forms.DialogResult.OK Then
            'OK の場合のみ印刷を実行
            Dim prtName As String = PrintDialog1.PrinterSettings.PrinterName
            ' Only the printer name chosen in the dialog is passed to PrintForm1; other dialog
            ' settings are not copied.
            Me.PrintForm1.PrinterSettings.PrinterName = prtName

            MainDisp.WaitTime_2s()


            Me.PrintForm1.PrinterSettings.DefaultPageSettings.Landscape = True

            ' FullWindow prints the entire form, title bar and borders included.
            Me.PrintForm1.Print(Me, PrintOption.FullWindow)

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        AlarmClear()

    End Sub

    Public Sub AlarmClear()

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        ' Capped at 300, so the loops below touch at most indexes 0–300 (301 rows); the grid must
        ' hold at least ALMCnt+1 rows.
        If ALMCnt > 300 Then
            ALMCnt = 300
        End If

        For i = 0 To 3
            For j = 0 To ALMCnt
                AlarmHistory(i, j) = ""
            Next j
        Next i

        With DataGridView1
            ' The grid is refreshed from the now empty array rather than cleared on its own.
            For i = 0 To 3
                For j = 0 To ALMCnt
                    .Rows(j).Cells(i).Value = AlarmHistory(i, j)
                Next j
            Next i
        End With
        ALMCnt = 0

        ' The new file name is built from the current time without zero padding, so month 3 gives
        ' "_3_" rather than "_03_".
        historyname = My.Application.Info.DirectoryPath + "\History\"
        historyname = historyname & CStr(Date.Now.Year) & "_" & CStr(Date.Now.Month) & "_" & CStr(Date.Now.Day)
        historyname = historyname & "_" & CStr(Date.Now.Hour) & "_" & CStr(Date.Now.Minute) & "_" & CStr(Date.Now.Second) & ".txt"

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Hides instead of closing, keeping the form instance and its grid for later use.
        Me.Hide()

    End Sub
End Class

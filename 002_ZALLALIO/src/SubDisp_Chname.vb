''' <summary>
''' Unit names (menu Channel name): one row per unit 0 to 94. Units are picked by name
''' (MainDisp.CmbCH, SubDisp_Set.CmbCH), so OK takes the names only when each is non-empty and
''' unique; it then writes WCLName.dat (95 values, read at the start) and refills both unit
''' combos with the new names, keeping their selection.
''' </summary>
Public Class SubDisp_Chname

    Private Sub SubDisp_Chname_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        For i = 0 To 94
            DataGridView1.Rows.Add(Format(i, "00"), Chname(i))
        Next
    End Sub

    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click, BtnCancel.Click
        Dim names(94) As String
        Dim i As Integer

        If sender Is BtnOK Then
            DataGridView1.EndEdit()
            For i = 0 To 94
                names(i) = CStr(DataGridView1.Rows(i).Cells(1).Value)
                If Trim(names(i)) = "" OrElse Array.IndexOf(names, names(i)) < i Then
                    MsgBox("Each unit needs a name of its own: " & Format(i, "00"), MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            Next
            Array.Copy(names, Chname, 95)
            SaveData(NameOpenFile, Chname, 95)
            Refill(MainDisp.CmbCH)
            If Subdisp_SetFormLoad Then
                Refill(SubDisp_Set.CmbCH)
            End If
        End If
        Me.Close()
    End Sub

    ' Lists the names of the connected units again, in unit order as the combo's owner does, and
    ' selects the same entry as before.
    Private Sub Refill(ByVal cmb As ComboBox)
        Dim sel As Integer = cmb.SelectedIndex
        Dim i As Integer

        cmb.Items.Clear()
        For i = 0 To 94
            If Devicechk(i) <> 0 Then
                cmb.Items.Add(Chname(i))
            End If
        Next
        cmb.SelectedIndex = sel
    End Sub

End Class

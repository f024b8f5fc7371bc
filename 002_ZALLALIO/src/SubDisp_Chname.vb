''' <summary>
''' Unit names (menu Channel name): one row per unit 0 to 94. OK takes the names as typed,
''' writes WCLName.dat (95 values, read at the start) and refills both unit combos
''' (MainDisp.CmbCH, SubDisp_Set.CmbCH) with the new names, keeping their selection.
''' </summary>
Public Class SubDisp_Chname

    Private Sub SubDisp_Chname_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        For i = 0 To 94
            DataGridView1.Rows.Add(Format(i, "00"), Chname(i))
        Next
    End Sub

    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click, BtnCancel.Click
        Dim i As Integer

        If sender Is BtnOK Then
            DataGridView1.EndEdit()
            For i = 0 To 94
                Chname(i) = CStr(DataGridView1.Rows(i).Cells(1).Value)
            Next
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

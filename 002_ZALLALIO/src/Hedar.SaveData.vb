Partial Module Hedar

    ''' <summary>
    ''' Saves the first count values of values to the data file fname as the other writers do:
    ''' nothing in demo mode; otherwise the read-only flag is cleared, the values are written with
    ''' Write (strings quoted, so that Sub Main's Input reads them back) and the file is made
    ''' read-only again.
    ''' </summary>
    Public Sub SaveData(ByVal fname As String, ByVal values As Array, ByVal count As Integer)
        Dim i As Integer
        Dim fnum As Integer

        If Demoflg Then Exit Sub
        If IO.File.Exists(fname) Then
            IO.File.SetAttributes(fname, IO.FileAttributes.Normal)
        End If
        fnum = FreeFile()
        FileOpen(fnum, fname, OpenMode.Output)
        For i = 0 To count - 1
            Write(fnum, values.GetValue(i))
        Next
        FileClose(fnum)
        IO.File.SetAttributes(fname, IO.FileAttributes.ReadOnly)
    End Sub

End Module

' PLACEHOLDER
Partial Module Hedar
    Public Sub Makeranges(ByVal DevNo As Short, ByVal SetNo As Short)
    End Sub
    Public Sub RangesChkTest(ByVal DevNo As Short)
    End Sub
End Module

' Entry point for runs that must end the process: the program's own exit path calls End, so a
' test starts this assembly as a child process with a scenario name and checks what it left.
Module Program
    Function Main(ByVal args() As String) As Integer
        If args.Length > 0 AndAlso args(0) = "exit" Then
            ' A first start with the units of SHINKOCOMM_UNITS, then File > Exit answered Yes: End
            ' ends the process with code 0. Coming back here means it did not end.
            Start(Sub(m) m.Menu_Exit.PerformClick())
            Return 1
        End If
        Return 0
    End Function
End Module

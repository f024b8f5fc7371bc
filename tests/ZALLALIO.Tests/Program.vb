' Entry point for runs that must end the process: the program's own exit path calls End, so a
' test starts this assembly as a child process with a scenario name and checks what it left.
Module Program
    Function Main(ByVal args() As String) As Integer
        Return 0
    End Function
End Module

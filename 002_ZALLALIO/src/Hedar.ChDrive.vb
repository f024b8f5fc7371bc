Partial Module Hedar

    ''' <summary>
    ''' Stands in for the Visual Basic run-time ChDrive, which throws ArgumentException for a path
    ''' without a drive letter, as every path is on Linux. Each caller goes on with ChDir to the
    ''' same full path, which sets the current directory, drive included, so nothing is left to do
    ''' here. Being a member of Hedar, it takes precedence over the imported run-time function.
    ''' </summary>
    Public Sub ChDrive(ByVal Drive As String)
    End Sub

End Module

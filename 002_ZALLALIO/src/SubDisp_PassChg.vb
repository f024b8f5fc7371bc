''' <summary>
''' Sets the password of the Parameters window and keeps it in the registry; an empty password
''' means none.
''' </summary>
Public Class SubDisp_PassChg

    Protected Overrides Sub Accept(ByVal Entry As String)
        WCLPass = Entry
        SaveSetting(REGNAME1, REGNAME2, "Password", WCLPass)
        Me.Close()
    End Sub

End Class

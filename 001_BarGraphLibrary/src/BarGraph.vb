''' <summary>
''' Each new instance runs InitializeComponent as it is constructed.
''' </summary>
Public Class BarGraph

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

End Class

' Stand-in for the Shinko serial communication component (a Windows COM control, not to be had
' here) and for the controllers on its line (a device this machine lacks). It keeps the registers
' of each present unit in memory and answers reads and writes as the program's callers expect.
'
' Settings (environment variables):
'   SHINKOCOMM_UNITS      unit numbers (0..94) that answer, separated by commas or spaces;
'                         units 0 and 1 when unset.
'   SHINKOCOMM_REGISTERS  path of a text file with starting register values, one per line:
'                         "unit item value", item and value as 4 hex digits, e.g. "0 0080 00FA".
'                         Lines starting with # are skipped.
' A read answers Chr(6) plus the 4 hex digits of the value; a write ("P") stores the value and
' answers Chr(6); an absent unit, or a closed port, answers "". A write of 0001 to register 007F
' clears bit 8000 of the status registers 0083 and 0093.
Namespace Shinkocomm

    Public Interface _STDComm
        Property EventsCheck() As Boolean
        Property ComMsgCheck() As Boolean
        Property Sendwait() As Short
        Property TimeOut() As Integer
        Property Port() As String
        Property BaudRate() As String
        Property SelectProtocol() As Short
        Property Pality() As String
        Property DataBit() As String
        Property StopBit() As String
        Sub RecvBufClear()
        Sub SendBufClear()
        Sub PortClose()
        Function PortOpen() As Boolean
        Function RWcomm(ByVal adr As String, ByVal subadr As String, ByVal cmdType As String, ByVal item As String, ByVal data As String, Optional ByVal retn As Short = 3) As String
        Function GetNData(ByVal reply As String, Optional ByVal n As Short = 1) As String
    End Interface

    Public Interface STDComm
        Inherits _STDComm
    End Interface

    Public Class STDCommClass
        Implements STDComm

        Private Const MODEL As Integer = &H5F6
        Private Const VERSION As Integer = &H300
        Private ReadOnly units As New Dictionary(Of Integer, Dictionary(Of Integer, Integer))
        Private opened As Boolean

        Public Property EventsCheck() As Boolean Implements _STDComm.EventsCheck
        Public Property ComMsgCheck() As Boolean Implements _STDComm.ComMsgCheck
        Public Property Sendwait() As Short Implements _STDComm.Sendwait
        Public Property TimeOut() As Integer Implements _STDComm.TimeOut
        Public Property Port() As String Implements _STDComm.Port
        Public Property BaudRate() As String Implements _STDComm.BaudRate
        Public Property SelectProtocol() As Short Implements _STDComm.SelectProtocol
        Public Property Pality() As String Implements _STDComm.Pality
        Public Property DataBit() As String Implements _STDComm.DataBit
        Public Property StopBit() As String Implements _STDComm.StopBit

        Public Sub New()
            Dim list As String = Environment.GetEnvironmentVariable("SHINKOCOMM_UNITS")
            If String.IsNullOrEmpty(list) Then list = "0 1"
            For Each s As String In list.Split(New Char() {","c, " "c}, StringSplitOptions.RemoveEmptyEntries)
                Dim regs As New Dictionary(Of Integer, Integer)
                regs(&H0) = MODEL
                regs(&HA0) = VERSION
                units(CInt(s)) = regs
            Next
            Dim file As String = Environment.GetEnvironmentVariable("SHINKOCOMM_REGISTERS")
            If String.IsNullOrEmpty(file) Then Return
            For Each line As String In IO.File.ReadAllLines(file)
                Dim f() As String = line.Split(New Char() {","c, " "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                If f.Length >= 3 AndAlso Not f(0).StartsWith("#") AndAlso units.ContainsKey(CInt(f(0))) Then
                    units(CInt(f(0)))(Convert.ToInt32(f(1), 16)) = Convert.ToInt32(f(2), 16) And &HFFFF
                End If
            Next
        End Sub

        Public Sub RecvBufClear() Implements _STDComm.RecvBufClear
        End Sub

        Public Sub SendBufClear() Implements _STDComm.SendBufClear
        End Sub

        Public Sub PortClose() Implements _STDComm.PortClose
            opened = False
        End Sub

        Public Function PortOpen() As Boolean Implements _STDComm.PortOpen
            opened = Not String.IsNullOrEmpty(Port)
            Return opened
        End Function

        ' adr is Chr(32 + unit); cmdType " " reads, "P" writes data (4 hex digits) to item.
        Public Function RWcomm(ByVal adr As String, ByVal subadr As String, ByVal cmdType As String, ByVal item As String, ByVal data As String, Optional ByVal retn As Short = 3) As String Implements _STDComm.RWcomm
            Dim regs As Dictionary(Of Integer, Integer) = Nothing
            If Not opened OrElse String.IsNullOrEmpty(adr) OrElse Not units.TryGetValue(AscW(adr) - 32, regs) Then Return ""
            Dim reg As Integer = Convert.ToInt32(item, 16)
            If cmdType = "P" Then
                Dim value As Integer = Convert.ToInt32(data, 16)
                If reg = &H7F AndAlso value = 1 Then
                    For Each status As Integer In New Integer() {&H83, &H93}
                        If regs.ContainsKey(status) Then regs(status) = regs(status) And Not &H8000
                    Next
                End If
                ' Register 0000 holds the model; writing it (the key unlock) changes nothing.
                If reg <> &H0 Then regs(reg) = value
                Return ChrW(6)
            End If
            Dim read As Integer = 0
            regs.TryGetValue(reg, read)
            Return ChrW(6) & read.ToString("X4")
        End Function

        ' The data field of an ACK reply to a read, as 4 hex digits; "" for any other reply.
        Public Function GetNData(ByVal reply As String, Optional ByVal n As Short = 1) As String Implements _STDComm.GetNData
            If reply Is Nothing OrElse reply.Length < 5 OrElse reply(0) <> ChrW(6) Then Return ""
            Return reply.Substring(1, 4)
        End Function

    End Class

End Namespace

''' <summary>
''' Stand-in for the shaker (this machine has none); it is not the device's firmware. It reads the
''' program's commands from standard input, each ended by a carriage return, keeps the state that
''' the set commands give it and answers the queries from that state, each reply ended by a line
''' feed. Commands that the program sends without reading a reply get none. Each command received
''' is written to standard error. Arguments: a query name is answered "u" and the query (the
''' device lacks that part); name=value answers that query with the value instead of its setting.
''' socat puts it on a serial line: see README.md.
''' </summary>
Module ShakerStandIn
    ReadOnly Settings As New Dictionary(Of String, String) From {
        {"getDescription", "Shaker stand-in"}, {"getVersion", "1.0"}, {"getSerial", "0001"},
        {"getShakeMaxRpm", "3000.0"}, {"getTempMax", "99.0"}}
    ReadOnly Unavailable As New List(Of String)
    Dim Speed, TempSetpoint As Double
    Dim Shaking, Heating As Boolean
    Dim RuntimeEnd As Date
    Dim ElmState As String = "locked"
    Dim LifterState As String = "down"
    ReadOnly Errors As New List(Of String)

    Sub Main(ByVal args() As String)
        For Each arg As String In args
            Dim pair() As String = Split(arg, "=", 2)
            If pair.Length = 2 Then Settings(pair(0)) = pair(1) Else Unavailable.Add(arg)
        Next
        Dim input As IO.Stream = Console.OpenStandardInput()
        Dim output As IO.Stream = Console.OpenStandardOutput()
        Dim line As New Text.StringBuilder
        Do
            Dim b As Integer = input.ReadByte()
            If b < 0 Then Exit Do
            If b = 10 Then Continue Do
            If b <> 13 Then
                line.Append(ChrW(b))
                Continue Do
            End If
            Dim command As String = line.ToString()
            line.Clear()
            Console.Error.WriteLine(command)
            Dim reply As String = Answer(command)
            If reply IsNot Nothing Then
                Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes(reply & vbLf)
                output.Write(bytes, 0, bytes.Length)
                output.Flush()
            End If
        Loop
    End Sub

    ''' <summary>Applies one command and gives its reply, or Nothing where the device sends none.</summary>
    Function Answer(ByVal command As String) As String
        If Unavailable.Contains(command) Then Return "u " & command
        If Settings.ContainsKey(command) Then Return Settings(command)
        Dim name As String = command.TrimEnd("0123456789.,-".ToCharArray())
        Dim value As Double
        Double.TryParse(command.Substring(name.Length), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, value)
        Select Case name
            Case "ssts" : Speed = value
            Case "son" : Shaking = True
            Case "soff", "shakeEmergencyOff", "sgh" : Shaking = False : RuntimeEnd = Date.MinValue
            Case "shakeOnWithRuntime" : RuntimeEnd = Date.Now.AddSeconds(value)
            Case "setShakeAcceleration", "A"
            Case "stt" : TempSetpoint = value / 10
            Case "ton" : Heating = True
            Case "toff" : Heating = False
            Case "setElmLockPos" : ElmState = "locked"
            Case "setElmUnlockPos" : ElmState = "unlocked"
            Case "setLifterUpPos" : LifterState = "up"
            Case "setLifterDownPos" : LifterState = "down"
            Case "getShakeActualSpeed" : Return If(Shaking OrElse Date.Now < RuntimeEnd, Speed, 0).ToString(Globalization.CultureInfo.InvariantCulture)
            Case "getTempActual" : Return If(Heating, TempSetpoint, 0).ToString("0.0", Globalization.CultureInfo.InvariantCulture)
            Case "getElmState" : Return ElmState
            Case "getLifterState" : Return LifterState
            Case "getErrorList" : Return If(Errors.Count = 0, "no errors", String.Join("; ", Errors))
            Case "setEcoMode" : Return "eco mode on"
            Case "leaveEcoMode" : Return "eco mode off"
            Case "reset"
                Shaking = False : Heating = False : RuntimeEnd = Date.MinValue : Errors.Clear()
                Return "reset done"
            Case Else
                Errors.Add("unknown command " & command)
                Return "u " & command
        End Select
        Return Nothing
    End Function
End Module

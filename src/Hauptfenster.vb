' Drives a shaker device attached to a serial port from a form. The handlers that talk to the
' device each build a fresh SerialPort on the name chosen in cb_COMAuswahl (9600 baud, 8 data
' bits, no parity, one stop bit, no handshake), write carriage-return-terminated text commands,
' optionally read one reply line, and close the port again. No port stays open between events, so
' handlers share only the form's controls, COMPortname and CommandMode. Load disables the device
' controls; choosing a port runs a probe that queries the device, enables what it reports and sets
' CommandMode to 1. Button captions act as state, and two timers poll temperature and re-enable
' controls after a timed shake.
Imports System.IO.Ports
Imports System.Threading
Public Class Hauptfenster
    ''' <summary>
    ''' Overwritten from cb_COMAuswahl.Text by each device handler just before use, so it only holds
    ''' the name most recently used.
    ''' </summary>
    Dim COMPortname As String
    ''' <summary>
    ''' Stays 0 until the port probe completes, then is set to 1. The acceleration handlers use it
    ''' to pick a command spelling, and with any value other than 1 or 2 they send nothing.
    ''' </summary>
    Dim CommandMode As Integer
    ''' <summary>
    ''' Opens the port; where it is gone or fails with an I/O error, says so and gives False.
    ''' </summary>
    Private Function OpenPort(ByVal s As SerialPort) As Boolean
        ' Only IOException is caught here. Other exceptions from Open, such as
        ' UnauthorizedAccessException for a busy port, pass to the caller, and only the
        ' port-selection handler catches that one.
        Try
            s.Open()
        Catch ex As IO.IOException
            MsgBox("The Com Port could not be opened.", vbExclamation)
            Return False
        End Try
        Return True
    End Function
    Private Sub Hauptfenster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The list holds the port names present when the form loads.
        For Each sp As String In My.Computer.Ports.SerialPortNames ' Add the existing COM Ports to the list
            cb_COMAuswahl.Items.Add(sp)
        Next
        
        ' Device controls start disabled. The probe in cb_COMAuswahl_SelectedIndexChanged enables
        ' only those the device's replies allow.
        cb_rpm.Enabled = False
        cmd_son.Enabled = False
        cb_Temp.Enabled = False
        cmd_ton.Enabled = False
        cmd_elmUnlock.Enabled = False
        cmd_ShakeGoHome.Enabled = False
        cmd_reset.Enabled = False
        cmd_EOff.Enabled = False
        txt_ACC.Enabled = False
        txt_runtime.Enabled = False
        cmd_shake_with_runtime.Enabled = False
        cmd_Lift_Up_Down.Enabled = False
        cmd_send_command.Enabled = False
        cmd_eco_Mode.Enabled = False
        cmd_reset.Enabled = False
        cmd_get_Error_List.Enabled = False
        'Zeigt die richtige comversion am Start an 
        txt_SWVersion.Text = "Version:" + My.Application.Info.Version.ToString

    End Sub
    Private Sub ComPort_öffnen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComPort_öffnen.Click
        ' In VB, comparing a string with Nothing treats an empty string as equal, so an empty
        ' selection also takes the Else branch.
        If Not cb_COMAuswahl.Text = Nothing Then

            'define the new comport name ***************************************************
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One

            ' On failure OpenPort has already shown its message and the port never opened, so the
            ' handler just returns.
            If Not OpenPort(s) Then Return
            s.ReadTimeout = 1000
            ' Commands end in a carriage return, while ReadLine waits for the port's NewLine,
            ' which is a line feed unless it is set. A reply must therefore end in a line feed
            ' within the one-second timeout.
            s.Write("getDescription" & vbCr)
            Try
                ' The description reply is shown in txt_Version here.
                txt_Version.Text = s.ReadLine
            Catch timeoutEx As TimeoutException
                s.Close()
                MsgBox("The Shaker is not answering. Maybe it is not connected.", vbExclamation)
                Return
            End Try
            s.Close()

        Else
            MsgBox("There is no COM Port choosed.", vbExclamation)
        End If
    End Sub
    Private Sub cb_rpm_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_rpm.ValueChanged
        If Not cb_COMAuswahl.Text = Nothing Then
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            ' Sends the new speed at once with no reply read. For example, a Value of 250 gives
            ' "ssts250" followed by CR.
            s.Write("ssts" & cb_rpm.Value & vbCr)
            s.Close()
        End If
    End Sub
    Private Sub cmd_son_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_son.Click
        If Not cb_COMAuswahl.Text = Nothing Then
            'define the new comport name ***************************************************
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return

            ' schön warte selbst grad 1 sek
            s.Write("setShakeAcceleration" & txt_ACC.Value & vbCr)
            ' The acceleration is sent in both branches, and the handler then waits one second on
            ' the form's thread before the start or stop command.
            Thread.Sleep(1000)

            ' The caption is the shake state: "Shake Start" means the shaker is stopped and this
            ' click starts it.
            If cmd_son.Text = "Shake Start" Then
                ' Sends the speed first, then waits 100 ms before "son", so the device has the
                ' current setpoint when it starts.
                s.Write("ssts" & cb_rpm.Value & vbCr)
                System.Threading.Thread.Sleep(100)
                s.Write("son" & vbCr)
                cmd_son.Text = "Shake Stop"
                cmd_elmUnlock.Enabled = False
                cmd_ShakeGoHome.Enabled = False
                cmd_EOff.Enabled = True
                cmd_shake_with_runtime.Enabled = False
                cmd_eco_Mode.Enabled = False
                If cmd_elmUnlock.Text <> "elm not available" Then
                    cmd_elmUnlock.Enabled = False
                End If
                If cmd_Lift_Up_Down.Text <> "Lift not available" Then
                    cmd_Lift_Up_Down.Enabled = False
                End If
            Else
                s.Write("soff" & vbCr)
                ''aus
                cmd_son.Text = "Shake Start"
                cmd_ShakeGoHome.Enabled = True
                cmd_EOff.Enabled = False
                cmd_shake_with_runtime.Enabled = True
                cmd_eco_Mode.Enabled = True
                ' The probe renames the elm and lift buttons to the "not available" captions, so
                ' only buttons with other captions are re-enabled.
                If cmd_elmUnlock.Text <> "elm not available" Then
                    cmd_elmUnlock.Enabled = True
                End If
                If cmd_Lift_Up_Down.Text <> "Lift not available" Then
                    cmd_Lift_Up_Down.Enabled = True
                End If

            End If
            s.Close()
        End If
    End Sub
    Private Sub cb_COMAuswahl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_COMAuswahl.SelectedIndexChanged
        If Not cb_COMAuswahl.Text = Nothing Then
            Dim ANTWORT As String
            'define the new comport name ***************************************************
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            ' Open raises UnauthorizedAccessException when the port is already in use; OpenPort
            ' itself says so when the port is gone or fails to open.
            Try
                ' OpenPort is called inside this Try so the busy-port exception that OpenPort does
                ' not catch is handled here.
                If Not OpenPort(s) Then Return
            Catch ex As UnauthorizedAccessException
                s.Close()
                MsgBox("The Com Port is already open or blocked by another application.", vbExclamation)
                Return

            End Try


            ' Every handler that reads a reply waits one second for it.
            s.ReadTimeout = 1000
            ' Queries run in a fixed order and each reply is read before the next command, so
            ' every reply pairs with its command. Any timeout returns early, which leaves the
            ' controls not yet enabled still disabled and CommandMode unchanged.
            s.Write("getDescription" & vbCr)
            Try
                txt_Description.Text = s.ReadLine
                txt_Description.Visible = True
                s.Write("getVersion" & vbCr)
                txt_Version.Text = s.ReadLine
                txt_Version.Visible = True
            Catch timeoutEx As TimeoutException
                s.Close()
                MsgBox("The Shaker is not answering. Maybe it is not connected.", vbExclamation)
                Return
            End Try
            s.Write("getSerial" & vbCr)
            Try
                txt_Serial.Text = "#" & s.ReadLine
                txt_Serial.Visible = True

            Catch timeoutEx As TimeoutException
                s.Close()
                MsgBox("The Shaker is not answering. Maybe it is not connected.", vbExclamation)
                Return
            End Try
            s.Write("getShakeMaxRpm" & vbCr)
            Try
                ANTWORT = s.ReadLine()
            Catch timeoutEx As TimeoutException
                s.Close()
                MsgBox("The Shaker is not answering. Maybe it is not connected.", vbExclamation)
                Return
            End Try
            ' The integer part of the reply becomes the speed limit. For example, "1500.00" splits
            ' into "1500" and "00", and "1500" is assigned to Maximum.
            Dim rpmSplit() As String = Split(ANTWORT, ".", 2)
            ' Only the first space-separated word is tested. A reply such as "u x" yields "u" and
            ' leaves the shake controls disabled.
            If Split(ANTWORT, " ", 2)(0) <> "u" Then
                cb_rpm.Maximum = rpmSplit(0)
                cb_rpm.Enabled = True
                cmd_son.Enabled = True
                cmd_elmUnlock.Enabled = True
                cmd_ShakeGoHome.Enabled = True
                cmd_reset.Enabled = True
                txt_ACC.Enabled = True
                txt_runtime.Enabled = True
                cmd_shake_with_runtime.Enabled = True
                cmd_Lift_Up_Down.Enabled = True

            End If
            s.Write("getTempMax" & vbCr)
            Try
                ANTWORT = s.ReadLine()

            Catch timeoutEx As TimeoutException
                s.Close()
                MsgBox("The Shaker is not answering. Maybe it is not connected.", vbExclamation)
                Return
            End Try
            Dim tempSplit() As String
            ' This uses the same "u" test as the speed reply, but here the integer part must also
            ' equal 99 before the temperature controls are enabled.
            If Split(ANTWORT, " ", 2)(0) <> "u" Then
                tempSplit = Split(ANTWORT, ".", 2)
                cb_Temp.Maximum = tempSplit(0)
                ' For example, "99.0" gives a Maximum of 99 and enables heating, while "50.0" sets
                ' the Maximum but leaves cb_Temp and cmd_ton disabled.
                If cb_Temp.Maximum = 99 Then
                    cb_Temp.Enabled = True
                    cmd_ton.Enabled = True
                End If
            End If
            s.Write("getElmState" & vbCr)
            Try
                ANTWORT = s.ReadLine()
            Catch timeoutEx As TimeoutException
                s.Close()
                MsgBox("The Shaker is not answering. Maybe it is not connected.", vbExclamation)
                Return
            End Try
            ANTWORT = Split(ANTWORT, " ", 2)(0)
            If ANTWORT = "u" Then
                ''ELM auslesen und Gehäuse checken. Nur 3.1er nicht hier ist es eine Versionsfrage
                cmd_elmUnlock.Enabled = False
                ' Other handlers compare against this exact caption to keep the button disabled,
                ' so a change to the text must be matched there.
                cmd_elmUnlock.Text = "elm not available"
            End If
            s.Write("getLifterState" & vbCr)
            Try
                ANTWORT = s.ReadLine()
            Catch timeoutEx As TimeoutException
                s.Close()
                MsgBox("The Shaker is not answering. Maybe it is not connected.", vbExclamation)
                Return
            End Try
            ANTWORT = Split(ANTWORT, " ", 2)(0)
            If ANTWORT = "u" Then
                ''Lift Up Down auslesen und löschen des Commandos. Nur 3.2er nicht hier ist es eine Versionsfrage
                cmd_Lift_Up_Down.Enabled = False
                ' Other handlers compare against this caption, just as they do for the elm button.
                cmd_Lift_Up_Down.Text = "Lift not available"

            End If
            ' These are enabled once all queries have answered, whatever the rpm and temperature
            ' replies were.
            cmd_send_command.Enabled = True
            cmd_eco_Mode.Enabled = True
            cmd_reset.Enabled = True
            cmd_get_Error_List.Enabled = True
            CommandMode = 1
            s.Close()
        End If
    End Sub
    Private Sub cmd_elmUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_elmUnlock.Click
        If Not cb_COMAuswahl.Text = Nothing Then

            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            ' The caption holds the state. Unlocking disables shake start, homing and timed shake,
            ' and locking enables them again.
            If cmd_elmUnlock.Text = "elm Unlock" Then
                s.Write("setElmUnlockPos" & vbCr)

                cmd_elmUnlock.Text = "elm Lock"
                cmd_son.Enabled = False
                cmd_ShakeGoHome.Enabled = False
                cmd_shake_with_runtime.Enabled = False
            Else
                s.Write("setElmLockPos" & vbCr)
                cmd_elmUnlock.Text = "elm Unlock"
                cmd_son.Enabled = True
                cmd_ShakeGoHome.Enabled = True
                cmd_shake_with_runtime.Enabled = True
            End If
            s.Close()
        End If
    End Sub
    ''' <summary>
    ''' Reads one reply line for the current speed into txt_act_speed.
    ''' </summary>
    Private Sub GetActualSpeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not cb_COMAuswahl.Text = Nothing Then
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            s.ReadTimeout = 1000
            s.Write("getShakeActualSpeed" & vbCr)
            Try
                txt_act_speed.Text = s.ReadLine
            Catch timeoutEx As TimeoutException
                s.Close()
                MsgBox("The Shaker is not answering. Maybe it is not connected.", vbExclamation)
                Return
            End Try

            s.Close()
        End If
    End Sub
    Private Sub cmd_ShakeGoHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ShakeGoHome.Click
        If Not cb_COMAuswahl.Text = Nothing Then
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            ' No reply is read. The port is closed before the elm button is re-enabled, and that
            ' happens only if the probe did not mark it unavailable.
            s.Write("sgh" & vbCr)
            s.Close()
            If cmd_elmUnlock.Text <> "elm not available" Then
                cmd_elmUnlock.Enabled = True
            End If
        End If
    End Sub
    Private Sub cmd_reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_reset.Click
        If Not cb_COMAuswahl.Text = Nothing Then
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            s.ReadTimeout = 1000
            ' The device's reply to the reset is shown in txt_advanced_Answer.
            s.Write("reset" & vbCr)
            Try
                txt_advanced_Answer.Text = s.ReadLine
            Catch timeoutEx As TimeoutException
                s.Close()
                MsgBox("The Shaker is not answering. Maybe it is not connected.", vbExclamation)
                Return
            End Try

            s.Close()
        End If
    End Sub
    Private Sub cmd_eco_Mode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_eco_Mode.Click
        If Not cb_COMAuswahl.Text = Nothing Then
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            s.ReadTimeout = 1000
            ' The caption names the action: "ECO Mode ON" means this click enters eco mode and
            ' disables the shake and elm controls.
            If cmd_eco_Mode.Text = "ECO Mode ON" Then

                s.Write("setEcoMode" & vbCr)
                cmd_eco_Mode.Text = "ECO Mode OFF"
                cmd_son.Enabled = False
                cmd_ShakeGoHome.Enabled = False
                cmd_shake_with_runtime.Enabled = False
                If Not cmd_elmUnlock.Text = "elm not available" Then
                    cmd_elmUnlock.Enabled = False
                End If
            Else
                s.Write("leaveEcoMode" & vbCr)
                cmd_eco_Mode.Text = "ECO Mode ON"
                cmd_son.Enabled = True
                cmd_ShakeGoHome.Enabled = True
                cmd_shake_with_runtime.Enabled = True
                If Not cmd_elmUnlock.Text = "elm not available" Then
                    cmd_elmUnlock.Enabled = True
                End If
            End If

            ' The reply is read only after the captions and controls have been switched, so a
            ' timeout leaves them in their new state.
            Try
                txt_advanced_Answer.Text = s.ReadLine
            Catch timeoutEx As TimeoutException
                s.Close()
                MsgBox("The Shaker is not answering. Maybe it is not connected.", vbExclamation)
                Return
            End Try
            s.Close()
        End If
    End Sub
    Private Sub cmd_send_command_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_send_command.Click
        If Not cb_COMAuswahl.Text = Nothing Then
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            s.ReadTimeout = 1000
            ' Sends the user's text exactly as typed, plus CR, and shows one reply line.
            s.Write(txt_send_command.Text & vbCr)
            Try
                txt_advanced_Answer.Text = s.ReadLine
            Catch timeoutEx As TimeoutException
                s.Close()
                MsgBox("The Shaker is not answering. Maybe it is not connected.", vbExclamation)
                Return
            End Try


            s.Close()
        End If
    End Sub
    Private Sub TimerTemp_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerTemp.Tick
        ' Polls only while cmd_ton shows "Temp Stop", that is, after heating was started. VB's And
        ' evaluates both operands.
        If Not cb_COMAuswahl.Text = Nothing And cmd_ton.Text = "Temp Stop" Then
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)
            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            s.ReadTimeout = 1000
            s.Write("getTempActual" & vbCr)
            Try
                txt_actual_Temp.Text = s.ReadLine
            Catch timeoutEx As TimeoutException
                s.Close()
                ' Each tick that times out shows its own message box.
                MsgBox("The Shaker is not answering. Maybe it is not connected.", vbExclamation)
                Return
            End Try
            s.Close()
        End If
    End Sub
    Private Sub cmd_get_Error_List_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_get_Error_List.Click
        If Not cb_COMAuswahl.Text = Nothing Then
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            s.ReadTimeout = 1000
            s.Write("getErrorList" & vbCr)
            Try
                txt_advanced_Answer.Text = s.ReadLine
            Catch timeoutEx As TimeoutException
                s.Close()
                MsgBox("The Shaker is not answering. Maybe it is not connected.", vbExclamation)
                Return
            End Try


            s.Close()
        End If
    End Sub
    Private Sub cmd_EOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_EOff.Click
        If Not cb_COMAuswahl.Text = Nothing Then
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            ' Acts only while the shake runs; otherwise the port is opened and closed without
            ' sending anything.
            If cmd_son.Text = "Shake Stop" Then
                s.Write("shakeEmergencyOff" & vbCr)
                cmd_son.Text = "Shake Start"
                cmd_ShakeGoHome.Enabled = True
                cmd_EOff.Enabled = False
                cmd_shake_with_runtime.Enabled = True
                cmd_eco_Mode.Enabled = True
            End If

            s.Close()
        End If
    End Sub
    Private Sub cmd_set_ACC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not cb_COMAuswahl.Text = Nothing Then
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            s.ReadTimeout = 1000
            ' CommandMode picks the spelling. For example, a Value of 5 sends
            ' "setShakeAcceleration5" in mode 1 or "A5" in mode 2.
            If CommandMode = 1 Then
                s.Write("setShakeAcceleration" & txt_ACC.Value & vbCr)
            ElseIf CommandMode = 2 Then
                s.Write("A" & txt_ACC.Value & vbCr)
            End If

            Try
                txt_advanced_Answer.Text = s.ReadLine
            Catch timeoutEx As TimeoutException
                s.Close()
                MsgBox("The Shaker is not answering. Maybe it is not connected.", vbExclamation)
                Return
            End Try
            s.Close()
        End If
    End Sub
    Private Sub cmd_shake_with_runtime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_shake_with_runtime.Click
        If Not cb_COMAuswahl.Text = Nothing Then
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            ' Starts only when the shaker is stopped. The three commands are separated by 100 ms
            ' pauses.
            If cmd_son.Text = "Shake Start" Then
                s.Write("setShakeAcceleration" & txt_ACC.Value & vbCr)
                System.Threading.Thread.Sleep(100)
                s.Write("ssts" & cb_rpm.Value & vbCr)
                System.Threading.Thread.Sleep(100)
                s.Write("shakeOnWithRuntime" & txt_runtime.Text & vbCr)
                'Warte mit dem nächsten Command bis der Shaker zurück ist. Minimalwartezeit 1.5 Sekunden später. Jetzt müssen wir immer noch 2-3 neue befehle starten.
                TimerSpeed.Interval = ((CDbl(txt_runtime.Text) + txt_ACC.Value * 2) * 1000) + 1500
                TimerSpeed.Enabled = True
                ' These stay disabled until TimerSpeed_Tick runs. cmd_EOff is not enabled in this
                ' path.
                cmd_son.Enabled = False
                cmd_elmUnlock.Enabled = False
                cmd_ShakeGoHome.Enabled = False
                cmd_shake_with_runtime.Enabled = False
                cmd_eco_Mode.Enabled = False
                If cmd_Lift_Up_Down.Text <> "Lift not available" Then
                    cmd_Lift_Up_Down.Enabled = False
                End If

            End If
            s.Close()
        End If
    End Sub
    Private Sub txt_ACC_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_ACC.ValueChanged
        If Not cb_COMAuswahl.Text = Nothing Then
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            ' Fires on every change of the value. Before the probe, CommandMode is 0, so the port
            ' is opened and closed without any write.
            If CommandMode = 1 Then
                s.Write("setShakeAcceleration" & txt_ACC.Value & vbCr)
            ElseIf CommandMode = 2 Then
                s.Write("A" & txt_ACC.Value & vbCr)
            End If
            s.Close()
        End If
    End Sub
    Private Sub TimerSpeed_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSpeed.Tick
        ' Re-enables the controls blocked by a timed shake, keeping the elm and lift buttons
        ' disabled if the probe marked them unavailable.
        cmd_son.Enabled = True
        If cmd_elmUnlock.Text <> "elm not available" Then
            cmd_elmUnlock.Enabled = True
        End If
        cmd_ShakeGoHome.Enabled = True
        cmd_shake_with_runtime.Enabled = True
        cmd_eco_Mode.Enabled = True
        If cmd_Lift_Up_Down.Text <> "Lift not available" Then
            cmd_Lift_Up_Down.Enabled = True
        End If
        ' Turning the timer off makes it fire once per timed shake.
        TimerSpeed.Enabled = False
    End Sub
    Private Sub cmd_ton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ton.Click
        If Not cb_COMAuswahl.Text = Nothing Then
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            If cmd_ton.Text = "Temp Start" Then
                ' The target is sent in tenths. For example, 37 gives "stt370". The target is sent
                ' 100 ms before "ton".
                s.Write("stt" & cb_Temp.Value * 10 & vbCr)
                System.Threading.Thread.Sleep(100)
                s.Write("ton" & vbCr)
                cmd_ton.Text = "Temp Stop"
                ' The caption now reads "Temp Stop", which lets TimerTemp_Tick start polling.
                txt_Temp.Visible = True
            Else
                s.Write("toff" & vbCr)
                cmd_ton.Text = "Temp Start"
                ' Clears the last reading, because polling stops once the caption returns to "Temp
                ' Start".
                txt_actual_Temp.Text = ""
                txt_Temp.Visible = False
            End If
            s.Close()
        End If
    End Sub
    Private Sub cb_Temp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_Temp.ValueChanged
        If Not cb_COMAuswahl.Text = Nothing Then
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            ' Sends the new target in tenths whether or not heating is on, and reads no reply.
            s.Write("stt" & cb_Temp.Value * 10 & vbCr)
            s.Close()
        End If
    End Sub
    Private Sub cmd_Lift_Up_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Lift_Up_Down.Click
        If Not cb_COMAuswahl.Text = Nothing Then
            COMPortname = cb_COMAuswahl.Text
            Dim s As SerialPort = New SerialPort(COMPortname)

            s.BaudRate = 9600
            s.DataBits = 8
            s.Parity = Parity.None
            s.Handshake = Handshake.None
            s.StopBits = StopBits.One
            If Not OpenPort(s) Then Return
            ' The caption holds the lifter state. Raising it disables the shake, elm and homing
            ' controls until it is lowered.
            If cmd_Lift_Up_Down.Text = "Lift Up" Then
                s.Write("setLifterUpPos" & vbCr)
                cmd_Lift_Up_Down.Text = "Lift Down"
                cmd_son.Enabled = False
                cmd_elmUnlock.Enabled = False
                cmd_shake_with_runtime.Enabled = False
                cmd_ShakeGoHome.Enabled = False
                cmd_Lift_Up_Down.Enabled = False
                ' The handler waits ten seconds with the port still open before the button is
                ' enabled again.
                Threading.Thread.Sleep(10000)
                cmd_Lift_Up_Down.Enabled = True

            Else
                s.Write("setLifterDownPos" & vbCr)
                cmd_Lift_Up_Down.Text = "Lift Up"
                cmd_Lift_Up_Down.Enabled = False
                Threading.Thread.Sleep(10000)
                cmd_Lift_Up_Down.Enabled = True
                ' After the ten-second wait, the shake controls are re-enabled, and the elm button
                ' only if the probe did not mark it unavailable.
                cmd_son.Enabled = True
                cmd_ShakeGoHome.Enabled = True
                If cmd_elmUnlock.Text <> "elm not available" Then
                    cmd_elmUnlock.Enabled = True
                End If
                cmd_shake_with_runtime.Enabled = True
                cmd_ShakeGoHome.Enabled = True
            End If

            s.Close()
        End If
    End Sub
End Class

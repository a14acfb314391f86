''' <summary>
''' Each job of Hauptfenster, run from the window as My.Forms shows it, against the shaker stand-in
''' that socat puts on /dev/ttyUSB0. The stand-in writes each command it receives to standard error,
''' where these tests read what reached the device. They need a display and stubs/serial-line.sh.
''' </summary>
Public Class HauptfensterTests
    Implements IDisposable
    ''' <summary>
    ''' Socat links its pty here, so the path exists exactly while a device is on the port;
    ''' StartDevice and StopDevice wait on that.
    ''' </summary>
    Const Port As String = "/dev/ttyUSB0"
    ''' <summary>
    ''' Exact texts of the window's message boxes, compared with what MessageOf returns.
    ''' </summary>
    Const NoAnswer As String = "The Shaker is not answering. Maybe it is not connected."
    Const PortGone As String = "The Com Port could not be opened."
    ''' <summary>
    ''' Filled by the error-data handler on a background thread and read by AssertSent on the test
    ''' thread, so both lock it. It is never cleared, so lines from an earlier device stay in it.
    ''' </summary>
    ReadOnly received As New List(Of String)
    ''' <summary>
    ''' Nothing while no device is on the port, so Dispose stops one only if a test left it running.
    ''' </summary>
    Dim device As Process
    Dim window As Hauptfenster

    Private Sub Open()
        ' A fresh window for each test; showing it fills the port list, so a device must already
        ' be on the port when this runs.
        window = New Hauptfenster()
        window.Show()
    End Sub

    ''' <summary>Puts a device on the port: socat joins a pty linked there to the socat address given.</summary>
    Private Sub StartDevice(ByVal address As String)
        device = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & Port & " " & address) With {.UseShellExecute = False, .RedirectStandardError = True})
        AddHandler device.ErrorDataReceived, Sub(sender, e)
                                                 SyncLock received
                                                     ' A Nothing Data marks the end of the stream and is
                                                     ' skipped.
                                                     If e.Data IsNot Nothing Then received.Add(e.Data)
                                                 End SyncLock
                                             End Sub
        ' Without this the handler never receives any lines.
        device.BeginErrorReadLine()
        ' Socat creates the link some time after it starts; a missing link after the wait fails
        ' the test here rather than later in the window.
        Assert.True(Wait(Function() IO.File.Exists(Port)))
    End Sub

    ''' <summary>Opens the window and chooses the port with the stand-in on it, which runs the detection.</summary>
    Private Sub Connect(ByVal ParamArray settings() As String)
        Dim standIn As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ShakerStandIn.exe")
        ' A name=value setting overrides that query's reply, and a bare name makes it answered "u
        ' name". The inner quotes keep the whole EXEC address one socat argument despite its
        ' spaces.
        StartDevice("""EXEC:mono " & standIn & " " & String.Join(" ", settings) & """")
        Open()
        ' Changing the selection runs the detection, which then sends the seven queries that
        ' AssertSent checks in the detection test.
        window.cb_COMAuswahl.SelectedItem = Port
    End Sub

    ''' <summary>Takes the device off the port, as pulling its cable does: socat removes the port.</summary>
    Private Sub StopDevice()
        ' kill only sends the signal, so the test then waits up to five seconds for socat itself
        ' to end.
        Process.Start("kill", device.Id.ToString()).WaitForExit()
        device.WaitForExit(5000)
        device = Nothing
        ' Waiting for the link to go makes any later open of the port fail, as the PortGone checks
        ' need.
        Assert.True(Wait(Function() Not IO.File.Exists(Port)))
    End Sub

    ''' <summary>
    ''' xUnit makes one instance per test and disposes it after; the window goes first, then any
    ''' device still running.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If window IsNot Nothing Then window.Dispose()
        If device IsNot Nothing Then StopDevice()
    End Sub

    ''' <summary>Lets the window handle its events until the condition holds, for the given seconds at most.</summary>
    Private Function Wait(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 3) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        ' Polls every 20 ms, and DoEvents lets the window's handlers and timers run on this thread
        ' meanwhile. It gives False on timeout instead of throwing, so callers wrap it in
        ' Assert.True.
        Do Until condition()
            If Date.Now > deadline Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>Checks that the device received these commands one after the other.</summary>
    Private Sub AssertSent(ByVal ParamArray commands() As String)
        Dim log As Func(Of String) = Function()
                                         SyncLock received
                                             ' The bars make only whole, adjacent lines match:
                                             ' received son then shakeEmergencyOff gives
                                             ' "|son|shakeEmergencyOff|", which contains
                                             ' "|son|shakeEmergencyOff|", but never matches
                                             ' "|so|".
                                             Return "|" & String.Join("|", received) & "|"
                                         End SyncLock
                                     End Function
        Assert.True(Wait(Function() log().Contains("|" & String.Join("|", commands) & "|")), "received " & log())
    End Sub

    ''' <summary>Clicks a button on its tab, as a user would after choosing that tab.</summary>
    Private Sub Click(ByVal button As Button)
        ' Choosing the tab first shows the button, as a user would see it before clicking. The
        ' cast assumes the button sits directly on a tab page.
        window.TabControl1.SelectedTab = CType(button.Parent, TabPage)
        button.PerformClick()
    End Sub

    ''' <summary>Runs the action and gives the text of the message box that it shows, closing the box.</summary>
    Private Function MessageOf(ByVal action As Action) As String
        Dim text As String = Nothing
        ' Its ticks run on the UI thread while the box's modal loop runs inside action, and every
        ' 100 ms any open form other than the window is taken as the box.
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms
                                        If box IsNot window Then
                                            ' The text is read from the box's private msgbox_text
                                            ' field by reflection.
                                            text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                                            ' Stopped before closing, so a later tick never looks
                                            ' again; closing the box lets action return.
                                            closer.Stop()
                                            box.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        closer.Start()
        Try
            action()
        Finally
            ' Disposed even if action throws, so no tick reaches later steps; if no box appeared,
            ' text stays Nothing.
            closer.Dispose()
        End Try
        Return text
    End Function

    ''' <summary>
    ''' Clicks a two-state button twice: the first click sends the first command, shows the first text
    ''' and disables Shake Start; the second sends the second command, shows the second text and enables it.
    ''' </summary>
    Private Sub AssertTogglesAndHoldsShaking(ByVal button As Button, ByVal firstCommand As String, ByVal firstText As String, ByVal secondCommand As String, ByVal secondText As String)
        Click(button)
        AssertSent(firstCommand)
        Assert.Equal(firstText, button.Text)
        Assert.False(window.cmd_son.Enabled)
        Click(button)
        AssertSent(secondCommand)
        Assert.Equal(secondText, button.Text)
        Assert.True(window.cmd_son.Enabled)
    End Sub

    ''' <summary>
    ''' The controls that must start disabled and that a full detection enables; cmd_EOff is left
    ''' out because it is enabled only while shaking.
    ''' </summary>
    Private Function DeviceControls() As Control()
        Return {window.cb_rpm, window.cmd_son, window.cb_Temp, window.cmd_ton, window.cmd_elmUnlock, window.cmd_ShakeGoHome,
                window.cmd_reset, window.txt_ACC, window.txt_runtime, window.cmd_shake_with_runtime, window.cmd_Lift_Up_Down,
                window.cmd_send_command, window.cmd_eco_Mode, window.cmd_get_Error_List}
    End Function

    <Fact>
    Public Sub Start_lists_the_ports_disables_the_device_controls_and_shows_the_version()
        Open()
        Assert.True(window.Visible)
        ' Both lists are sorted, so only the names count, not their order.
        Assert.Equal(SerialPort.GetPortNames().OrderBy(Function(name) name), window.cb_COMAuswahl.Items.Cast(Of String)().OrderBy(Function(name) name))
        Assert.All(DeviceControls(), Sub(control) Assert.False(control.Enabled, control.Name))
        Assert.Equal("Version:" & GetType(Hauptfenster).Assembly.GetName().Version.ToString(), window.txt_SWVersion.Text)
    End Sub

    <Fact>
    Public Sub Detection_shows_the_device_and_enables_its_controls()
        Connect("getShakeMaxRpm=2500.0")
        AssertSent("getDescription", "getVersion", "getSerial", "getShakeMaxRpm", "getTempMax", "getElmState", "getLifterState")
        Assert.Equal("Shaker stand-in", window.txt_Description.Text)
        Assert.Equal("1.0", window.txt_Version.Text)
        ' The serial "0001" is shown with a leading "#".
        Assert.Equal("#0001", window.txt_Serial.Text)
        ' The 2500.0 given to Connect becomes the speed maximum.
        Assert.Equal(2500D, window.cb_rpm.Maximum)
        Assert.All(DeviceControls(), Sub(control) Assert.True(control.Enabled, control.Name))
    End Sub

    <Fact>
    Public Sub Detection_keeps_missing_lock_lifter_and_heating_disabled()
        ' The two bare names make those queries answered "u getElmState" and "u getLifterState".
        Connect("getElmState", "getLifterState", "getTempMax=60.0")
        Assert.Equal("elm not available", window.cmd_elmUnlock.Text)
        Assert.False(window.cmd_elmUnlock.Enabled)
        Assert.Equal("Lift not available", window.cmd_Lift_Up_Down.Text)
        Assert.False(window.cmd_Lift_Up_Down.Enabled)
        Assert.Equal(60D, window.cb_Temp.Maximum)
        Assert.False(window.cmd_ton.Enabled)
        Assert.True(window.cmd_son.Enabled)
    End Sub

    <Fact>
    Public Sub Detection_of_a_silent_device_or_a_gone_port_says_so_and_keeps_the_controls_disabled()
        ' sleep keeps the pty open but never replies, so the detection gets no answer.
        StartDevice("""EXEC:sleep 60""")
        Open()
        Assert.Equal(NoAnswer, MessageOf(Sub() window.cb_COMAuswahl.SelectedItem = Port))
        Assert.All(DeviceControls(), Sub(control) Assert.False(control.Enabled, control.Name))
        StopDevice()
        ' Clearing the selection first makes choosing the same port again a change, so the
        ' detection runs again.
        window.cb_COMAuswahl.SelectedIndex = -1
        Assert.Equal(PortGone, MessageOf(Sub() window.cb_COMAuswahl.SelectedItem = Port))
    End Sub

    <Fact>
    Public Sub Each_control_says_so_when_the_port_is_gone()
        Connect()
        ' The controls were enabled by the detection, and now every action meets a port that is
        ' gone.
        StopDevice()
        For Each button As Button In {window.cmd_son, window.cmd_ShakeGoHome, window.cmd_elmUnlock, window.cmd_shake_with_runtime, window.cmd_Lift_Up_Down,
                                      window.cmd_ton, window.cmd_send_command, window.cmd_reset, window.cmd_eco_Mode, window.cmd_get_Error_List}
            Assert.Equal(PortGone, MessageOf(Sub() Click(button)))
        Next
        ' Value changes send commands too, so they must report the gone port as the buttons do.
        Assert.Equal(PortGone, MessageOf(Sub() window.cb_rpm.Value = 1200))
        Assert.Equal(PortGone, MessageOf(Sub() window.txt_ACC.Value = 3))
        Assert.Equal(PortGone, MessageOf(Sub() window.cb_Temp.Value = 37))
    End Sub

    <Fact>
    Public Sub Speed_change_sends_the_setpoint()
        Connect()
        window.cb_rpm.Value = 1200
        AssertSent("ssts1200")
    End Sub

    <Fact>
    Public Sub Acceleration_change_sends_the_acceleration()
        Connect()
        window.txt_ACC.Value = 3
        AssertSent("setShakeAcceleration3")
    End Sub

    <Fact>
    Public Sub Shake_start_and_stop()
        Connect()
        Click(window.cmd_son)
        ' Starting first sends the current acceleration and speed, 0 and 200 here, then son.
        AssertSent("setShakeAcceleration0", "ssts200", "son")
        Assert.Equal("Shake Stop", window.cmd_son.Text)
        Assert.True(window.cmd_EOff.Enabled)
        Assert.False(window.cmd_elmUnlock.Enabled)
        Click(window.cmd_son)
        AssertSent("soff")
        Assert.Equal("Shake Start", window.cmd_son.Text)
        Assert.False(window.cmd_EOff.Enabled)
        Assert.True(window.cmd_elmUnlock.Enabled)
    End Sub

    <Fact>
    Public Sub Emergency_stop_while_shaking()
        Connect()
        Click(window.cmd_son)
        Click(window.cmd_EOff)
        AssertSent("son", "shakeEmergencyOff")
        Assert.Equal("Shake Start", window.cmd_son.Text)
        Assert.False(window.cmd_EOff.Enabled)
    End Sub

    <Fact>
    Public Sub Go_to_homing_position()
        Connect()
        Click(window.cmd_ShakeGoHome)
        AssertSent("sgh")
    End Sub

    <Fact>
    Public Sub Elm_unlock_and_lock()
        Connect()
        AssertTogglesAndHoldsShaking(window.cmd_elmUnlock, "setElmUnlockPos", "elm Lock", "setElmLockPos", "elm Unlock")
    End Sub

    <Fact>
    Public Sub Time_shake_locks_the_controls_until_the_runtime_is_over()
        Connect()
        Click(window.cmd_shake_with_runtime)
        ' Five seconds of runtime, so the wait below allows ten for the controls to come back.
        AssertSent("setShakeAcceleration0", "ssts200", "shakeOnWithRuntime5")
        Assert.False(window.cmd_son.Enabled)
        Assert.False(window.cmd_shake_with_runtime.Enabled)
        Assert.True(Wait(Function() window.cmd_son.Enabled, 10))
        Assert.True(window.cmd_shake_with_runtime.Enabled)
        Assert.False(window.TimerSpeed.Enabled)
    End Sub

    <Fact>
    Public Sub Temperature_change_sends_the_setpoint_in_tenths()
        Connect()
        window.cb_Temp.Value = 37
        AssertSent("stt370")
    End Sub

    <Fact>
    Public Sub Temp_start_polls_the_actual_temperature_until_temp_stop()
        Connect()
        Click(window.cmd_ton)
        AssertSent("stt250", "ton")
        Assert.Equal("Temp Stop", window.cmd_ton.Text)
        Assert.True(Wait(Function() window.txt_actual_Temp.Text = "25.0"))
        Click(window.cmd_ton)
        AssertSent("toff")
        Assert.Equal("Temp Start", window.cmd_ton.Text)
        Assert.Equal("", window.txt_actual_Temp.Text)
    End Sub

    <Fact>
    Public Sub Temp_poll_says_so_when_the_device_stops_answering_and_when_its_port_is_gone()
        Connect()
        Click(window.cmd_ton)
        Assert.True(Wait(Function() window.txt_actual_Temp.Text = "25.0"))
        ' One tick at a time, as the timer gives them: a message box opened by a tick that fires in
        ' DoEvents does not close under Mono.
        window.TimerTemp.Stop()
        ' OnTick is protected, so reflection raises a single Tick directly on the test thread.
        Dim tick As Action = Sub() GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(window.TimerTemp, {EventArgs.Empty})
        StopDevice()
        ' A silent device on the same path makes the next tick time out.
        StartDevice("""EXEC:sleep 60""")
        Assert.Equal(NoAnswer, MessageOf(tick))
        StopDevice()
        Assert.Equal(PortGone, MessageOf(tick))
    End Sub

    <Fact>
    Public Sub Lift_up_and_down()
        Connect()
        AssertTogglesAndHoldsShaking(window.cmd_Lift_Up_Down, "setLifterUpPos", "Lift Down", "setLifterDownPos", "Lift Up")
    End Sub

    <Fact>
    Public Sub Send_command_shows_the_reply()
        Connect()
        window.txt_send_command.Text = "getSerial"
        Click(window.cmd_send_command)
        Assert.Equal("0001", window.txt_advanced_Answer.Text)
        window.txt_send_command.Text = "frobnicate"
        Click(window.cmd_send_command)
        Assert.Equal("u frobnicate", window.txt_advanced_Answer.Text)
    End Sub

    <Fact>
    Public Sub Send_command_that_gets_no_reply_says_so()
        Connect()
        window.txt_send_command.Text = "son"
        Assert.Equal(NoAnswer, MessageOf(Sub() Click(window.cmd_send_command)))
    End Sub

    <Fact>
    Public Sub Reset_eco_mode_and_error_list_show_the_replies()
        Connect()
        Click(window.cmd_reset)
        Assert.Equal("reset done", window.txt_advanced_Answer.Text)
        Click(window.cmd_eco_Mode)
        Assert.Equal("eco mode on", window.txt_advanced_Answer.Text)
        Assert.Equal("ECO Mode OFF", window.cmd_eco_Mode.Text)
        ' Shake Start stays disabled while eco mode is on.
        Assert.False(window.cmd_son.Enabled)
        Click(window.cmd_eco_Mode)
        Assert.Equal("eco mode off", window.txt_advanced_Answer.Text)
        Assert.True(window.cmd_son.Enabled)
        Click(window.cmd_get_Error_List)
        Assert.Equal("no errors", window.txt_advanced_Answer.Text)
    End Sub
End Class

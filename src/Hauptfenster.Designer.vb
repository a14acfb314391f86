<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Hauptfenster
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Hauptfenster))
        Me.cb_COMAuswahl = New System.Windows.Forms.ComboBox()
        Me.ComPort_öffnen = New System.Windows.Forms.Button()
        Me.txt_Version = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TimerSpeed = New System.Windows.Forms.Timer(Me.components)
        Me.TimerTemp = New System.Windows.Forms.Timer(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tab_Advanced = New System.Windows.Forms.TabPage()
        Me.txt_SWVersion = New System.Windows.Forms.Label()
        Me.cmd_get_Error_List = New System.Windows.Forms.Button()
        Me.txt_advanced_Answer = New System.Windows.Forms.Label()
        Me.cmd_send_command = New System.Windows.Forms.Button()
        Me.txt_send_command = New System.Windows.Forms.TextBox()
        Me.cmd_eco_Mode = New System.Windows.Forms.Button()
        Me.cmd_reset = New System.Windows.Forms.Button()
        Me.tab_Temp = New System.Windows.Forms.TabPage()
        Me.txt_Temp = New System.Windows.Forms.Label()
        Me.txt_actual_Temp = New System.Windows.Forms.Label()
        Me.cmd_ton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cb_Temp = New System.Windows.Forms.NumericUpDown()
        Me.tab_Shake = New System.Windows.Forms.TabPage()
        Me.cmd_Lift_Up_Down = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_runtime = New System.Windows.Forms.NumericUpDown()
        Me.txt_ACCTime = New System.Windows.Forms.Label()
        Me.txt_Accelaration = New System.Windows.Forms.Label()
        Me.txt_ACC = New System.Windows.Forms.NumericUpDown()
        Me.cmd_shake_with_runtime = New System.Windows.Forms.Button()
        Me.cmd_EOff = New System.Windows.Forms.Button()
        Me.cmd_ShakeGoHome = New System.Windows.Forms.Button()
        Me.txt_act_speed = New System.Windows.Forms.Label()
        Me.cmd_son = New System.Windows.Forms.Button()
        Me.cb_rpm = New System.Windows.Forms.NumericUpDown()
        Me.cmd_elmUnlock = New System.Windows.Forms.Button()
        Me.txt_Answer = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.txt_Serial = New System.Windows.Forms.Label()
        Me.txt_Description = New System.Windows.Forms.Label()
        Me.tab_Advanced.SuspendLayout()
        Me.tab_Temp.SuspendLayout()
        CType(Me.cb_Temp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_Shake.SuspendLayout()
        CType(Me.txt_runtime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_ACC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb_rpm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cb_COMAuswahl
        '
        Me.cb_COMAuswahl.FormattingEnabled = True
        Me.cb_COMAuswahl.Location = New System.Drawing.Point(338, 58)
        Me.cb_COMAuswahl.Name = "cb_COMAuswahl"
        Me.cb_COMAuswahl.Size = New System.Drawing.Size(86, 21)
        Me.cb_COMAuswahl.Sorted = True
        Me.cb_COMAuswahl.TabIndex = 2
        '
        'ComPort_öffnen
        '
        Me.ComPort_öffnen.Location = New System.Drawing.Point(303, 82)
        Me.ComPort_öffnen.Name = "ComPort_öffnen"
        Me.ComPort_öffnen.Size = New System.Drawing.Size(121, 23)
        Me.ComPort_öffnen.TabIndex = 3
        Me.ComPort_öffnen.Text = "detection"
        Me.ComPort_öffnen.UseVisualStyleBackColor = True
        Me.ComPort_öffnen.Visible = False
        '
        'txt_Version
        '
        Me.txt_Version.AutoSize = True
        Me.txt_Version.Location = New System.Drawing.Point(11, 60)
        Me.txt_Version.Name = "txt_Version"
        Me.txt_Version.Size = New System.Drawing.Size(42, 13)
        Me.txt_Version.TabIndex = 6
        Me.txt_Version.Text = "Version"
        Me.txt_Version.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(281, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Please choose the COM Port"
        '
        'TimerSpeed
        '
        Me.TimerSpeed.Interval = 1000
        '
        'TimerTemp
        '
        Me.TimerTemp.Enabled = True
        Me.TimerTemp.Interval = 1000
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.3!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label4.Location = New System.Drawing.Point(9, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(405, 33)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "This software is intended to demonstrate the performance of BioShake, HeatPlate a" & _
    "nd ColdPlate by JalriVio GmbH"
        '
        'tab_Advanced
        '
        Me.tab_Advanced.Controls.Add(Me.txt_SWVersion)
        Me.tab_Advanced.Controls.Add(Me.cmd_get_Error_List)
        Me.tab_Advanced.Controls.Add(Me.txt_advanced_Answer)
        Me.tab_Advanced.Controls.Add(Me.cmd_send_command)
        Me.tab_Advanced.Controls.Add(Me.txt_send_command)
        Me.tab_Advanced.Controls.Add(Me.cmd_eco_Mode)
        Me.tab_Advanced.Controls.Add(Me.cmd_reset)
        Me.tab_Advanced.Location = New System.Drawing.Point(4, 22)
        Me.tab_Advanced.Name = "tab_Advanced"
        Me.tab_Advanced.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Advanced.Size = New System.Drawing.Size(404, 183)
        Me.tab_Advanced.TabIndex = 1
        Me.tab_Advanced.Text = "Advanced"
        Me.tab_Advanced.UseVisualStyleBackColor = True
        '
        'txt_SWVersion
        '
        Me.txt_SWVersion.AutoSize = True
        Me.txt_SWVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.txt_SWVersion.Location = New System.Drawing.Point(13, 159)
        Me.txt_SWVersion.Name = "txt_SWVersion"
        Me.txt_SWVersion.Size = New System.Drawing.Size(0, 13)
        Me.txt_SWVersion.TabIndex = 21
        Me.txt_SWVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmd_get_Error_List
        '
        Me.cmd_get_Error_List.Location = New System.Drawing.Point(10, 74)
        Me.cmd_get_Error_List.Name = "cmd_get_Error_List"
        Me.cmd_get_Error_List.Size = New System.Drawing.Size(101, 25)
        Me.cmd_get_Error_List.TabIndex = 6
        Me.cmd_get_Error_List.Text = "Get Error List"
        Me.cmd_get_Error_List.UseVisualStyleBackColor = True
        '
        'txt_advanced_Answer
        '
        Me.txt_advanced_Answer.AutoSize = True
        Me.txt_advanced_Answer.Location = New System.Drawing.Point(121, 42)
        Me.txt_advanced_Answer.Name = "txt_advanced_Answer"
        Me.txt_advanced_Answer.Size = New System.Drawing.Size(0, 13)
        Me.txt_advanced_Answer.TabIndex = 5
        '
        'cmd_send_command
        '
        Me.cmd_send_command.Location = New System.Drawing.Point(10, 12)
        Me.cmd_send_command.Name = "cmd_send_command"
        Me.cmd_send_command.Size = New System.Drawing.Size(101, 25)
        Me.cmd_send_command.TabIndex = 4
        Me.cmd_send_command.Text = "send Command"
        Me.cmd_send_command.UseVisualStyleBackColor = True
        '
        'txt_send_command
        '
        Me.txt_send_command.Location = New System.Drawing.Point(117, 15)
        Me.txt_send_command.Name = "txt_send_command"
        Me.txt_send_command.Size = New System.Drawing.Size(281, 20)
        Me.txt_send_command.TabIndex = 3
        '
        'cmd_eco_Mode
        '
        Me.cmd_eco_Mode.Location = New System.Drawing.Point(10, 105)
        Me.cmd_eco_Mode.Name = "cmd_eco_Mode"
        Me.cmd_eco_Mode.Size = New System.Drawing.Size(101, 25)
        Me.cmd_eco_Mode.TabIndex = 1
        Me.cmd_eco_Mode.Text = "ECO Mode ON"
        Me.cmd_eco_Mode.UseVisualStyleBackColor = True
        '
        'cmd_reset
        '
        Me.cmd_reset.Location = New System.Drawing.Point(10, 43)
        Me.cmd_reset.Name = "cmd_reset"
        Me.cmd_reset.Size = New System.Drawing.Size(101, 25)
        Me.cmd_reset.TabIndex = 0
        Me.cmd_reset.Text = "Reset"
        Me.cmd_reset.UseVisualStyleBackColor = True
        '
        'tab_Temp
        '
        Me.tab_Temp.Controls.Add(Me.txt_Temp)
        Me.tab_Temp.Controls.Add(Me.txt_actual_Temp)
        Me.tab_Temp.Controls.Add(Me.cmd_ton)
        Me.tab_Temp.Controls.Add(Me.Label3)
        Me.tab_Temp.Controls.Add(Me.cb_Temp)
        Me.tab_Temp.Location = New System.Drawing.Point(4, 22)
        Me.tab_Temp.Name = "tab_Temp"
        Me.tab_Temp.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Temp.Size = New System.Drawing.Size(404, 183)
        Me.tab_Temp.TabIndex = 2
        Me.tab_Temp.Text = "Temperature"
        Me.tab_Temp.UseVisualStyleBackColor = True
        '
        'txt_Temp
        '
        Me.txt_Temp.AutoSize = True
        Me.txt_Temp.Location = New System.Drawing.Point(10, 92)
        Me.txt_Temp.Name = "txt_Temp"
        Me.txt_Temp.Size = New System.Drawing.Size(131, 13)
        Me.txt_Temp.TabIndex = 28
        Me.txt_Temp.Text = "Actual Temperature in °C :"
        Me.txt_Temp.Visible = False
        '
        'txt_actual_Temp
        '
        Me.txt_actual_Temp.AutoSize = True
        Me.txt_actual_Temp.Location = New System.Drawing.Point(144, 92)
        Me.txt_actual_Temp.Name = "txt_actual_Temp"
        Me.txt_actual_Temp.Size = New System.Drawing.Size(0, 13)
        Me.txt_actual_Temp.TabIndex = 27
        '
        'cmd_ton
        '
        Me.cmd_ton.Location = New System.Drawing.Point(10, 56)
        Me.cmd_ton.Name = "cmd_ton"
        Me.cmd_ton.Size = New System.Drawing.Size(75, 23)
        Me.cmd_ton.TabIndex = 26
        Me.cmd_ton.Text = "Temp Start"
        Me.cmd_ton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(101, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "°C"
        '
        'cb_Temp
        '
        Me.cb_Temp.Location = New System.Drawing.Point(10, 20)
        Me.cb_Temp.Maximum = New Decimal(New Integer() {999, 0, 0, 65536})
        Me.cb_Temp.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.cb_Temp.Name = "cb_Temp"
        Me.cb_Temp.Size = New System.Drawing.Size(85, 20)
        Me.cb_Temp.TabIndex = 24
        Me.cb_Temp.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'tab_Shake
        '
        Me.tab_Shake.Controls.Add(Me.cmd_Lift_Up_Down)
        Me.tab_Shake.Controls.Add(Me.Label5)
        Me.tab_Shake.Controls.Add(Me.txt_runtime)
        Me.tab_Shake.Controls.Add(Me.txt_ACCTime)
        Me.tab_Shake.Controls.Add(Me.txt_Accelaration)
        Me.tab_Shake.Controls.Add(Me.txt_ACC)
        Me.tab_Shake.Controls.Add(Me.cmd_shake_with_runtime)
        Me.tab_Shake.Controls.Add(Me.cmd_EOff)
        Me.tab_Shake.Controls.Add(Me.cmd_ShakeGoHome)
        Me.tab_Shake.Controls.Add(Me.txt_act_speed)
        Me.tab_Shake.Controls.Add(Me.cmd_son)
        Me.tab_Shake.Controls.Add(Me.cb_rpm)
        Me.tab_Shake.Controls.Add(Me.cmd_elmUnlock)
        Me.tab_Shake.Controls.Add(Me.txt_Answer)
        Me.tab_Shake.Controls.Add(Me.Label1)
        Me.tab_Shake.Location = New System.Drawing.Point(4, 22)
        Me.tab_Shake.Name = "tab_Shake"
        Me.tab_Shake.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Shake.Size = New System.Drawing.Size(404, 183)
        Me.tab_Shake.TabIndex = 0
        Me.tab_Shake.Text = "Shake"
        Me.tab_Shake.UseVisualStyleBackColor = True
        '
        'cmd_Lift_Up_Down
        '
        Me.cmd_Lift_Up_Down.Location = New System.Drawing.Point(237, 140)
        Me.cmd_Lift_Up_Down.Name = "cmd_Lift_Up_Down"
        Me.cmd_Lift_Up_Down.Size = New System.Drawing.Size(147, 23)
        Me.cmd_Lift_Up_Down.TabIndex = 28
        Me.cmd_Lift_Up_Down.Text = "Lift Up"
        Me.cmd_Lift_Up_Down.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(265, 138)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Version2"
        '
        'txt_runtime
        '
        Me.txt_runtime.Location = New System.Drawing.Point(338, 43)
        Me.txt_runtime.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.txt_runtime.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txt_runtime.Name = "txt_runtime"
        Me.txt_runtime.Size = New System.Drawing.Size(46, 20)
        Me.txt_runtime.TabIndex = 26
        Me.txt_runtime.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'txt_ACCTime
        '
        Me.txt_ACCTime.AutoSize = True
        Me.txt_ACCTime.Location = New System.Drawing.Point(241, 50)
        Me.txt_ACCTime.Name = "txt_ACCTime"
        Me.txt_ACCTime.Size = New System.Drawing.Size(91, 13)
        Me.txt_ACCTime.TabIndex = 25
        Me.txt_ACCTime.Text = "Shaking Time in s"
        '
        'txt_Accelaration
        '
        Me.txt_Accelaration.AutoSize = True
        Me.txt_Accelaration.Location = New System.Drawing.Point(247, 24)
        Me.txt_Accelaration.Name = "txt_Accelaration"
        Me.txt_Accelaration.Size = New System.Drawing.Size(85, 13)
        Me.txt_Accelaration.TabIndex = 24
        Me.txt_Accelaration.Text = "Accelaration in s"
        '
        'txt_ACC
        '
        Me.txt_ACC.Location = New System.Drawing.Point(338, 17)
        Me.txt_ACC.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txt_ACC.Name = "txt_ACC"
        Me.txt_ACC.Size = New System.Drawing.Size(46, 20)
        Me.txt_ACC.TabIndex = 23
        Me.txt_ACC.ThousandsSeparator = True
        '
        'cmd_shake_with_runtime
        '
        Me.cmd_shake_with_runtime.Location = New System.Drawing.Point(283, 82)
        Me.cmd_shake_with_runtime.Name = "cmd_shake_with_runtime"
        Me.cmd_shake_with_runtime.Size = New System.Drawing.Size(101, 23)
        Me.cmd_shake_with_runtime.TabIndex = 21
        Me.cmd_shake_with_runtime.Text = "Time Shake"
        Me.cmd_shake_with_runtime.UseVisualStyleBackColor = True
        '
        'cmd_EOff
        '
        Me.cmd_EOff.Location = New System.Drawing.Point(11, 82)
        Me.cmd_EOff.Name = "cmd_EOff"
        Me.cmd_EOff.Size = New System.Drawing.Size(147, 23)
        Me.cmd_EOff.TabIndex = 20
        Me.cmd_EOff.Text = "Emergency Stop"
        Me.cmd_EOff.UseVisualStyleBackColor = True
        '
        'cmd_ShakeGoHome
        '
        Me.cmd_ShakeGoHome.Location = New System.Drawing.Point(11, 111)
        Me.cmd_ShakeGoHome.Name = "cmd_ShakeGoHome"
        Me.cmd_ShakeGoHome.Size = New System.Drawing.Size(147, 23)
        Me.cmd_ShakeGoHome.TabIndex = 18
        Me.cmd_ShakeGoHome.Text = "go to Homing Position"
        Me.cmd_ShakeGoHome.UseVisualStyleBackColor = True
        '
        'txt_act_speed
        '
        Me.txt_act_speed.AutoSize = True
        Me.txt_act_speed.Location = New System.Drawing.Point(10, 169)
        Me.txt_act_speed.Name = "txt_act_speed"
        Me.txt_act_speed.Size = New System.Drawing.Size(13, 13)
        Me.txt_act_speed.TabIndex = 17
        Me.txt_act_speed.Text = "0"
        Me.txt_act_speed.Visible = False
        '
        'cmd_son
        '
        Me.cmd_son.Location = New System.Drawing.Point(10, 43)
        Me.cmd_son.Name = "cmd_son"
        Me.cmd_son.Size = New System.Drawing.Size(75, 23)
        Me.cmd_son.TabIndex = 8
        Me.cmd_son.Text = "Shake Start"
        Me.cmd_son.UseVisualStyleBackColor = True
        '
        'cb_rpm
        '
        Me.cb_rpm.Location = New System.Drawing.Point(11, 17)
        Me.cb_rpm.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.cb_rpm.Minimum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.cb_rpm.Name = "cb_rpm"
        Me.cb_rpm.Size = New System.Drawing.Size(85, 20)
        Me.cb_rpm.TabIndex = 4
        Me.cb_rpm.ThousandsSeparator = True
        Me.cb_rpm.Value = New Decimal(New Integer() {200, 0, 0, 0})
        '
        'cmd_elmUnlock
        '
        Me.cmd_elmUnlock.Location = New System.Drawing.Point(11, 140)
        Me.cmd_elmUnlock.Name = "cmd_elmUnlock"
        Me.cmd_elmUnlock.Size = New System.Drawing.Size(147, 23)
        Me.cmd_elmUnlock.TabIndex = 16
        Me.cmd_elmUnlock.Text = "elm Unlock"
        Me.cmd_elmUnlock.UseVisualStyleBackColor = True
        '
        'txt_Answer
        '
        Me.txt_Answer.AutoSize = True
        Me.txt_Answer.Location = New System.Drawing.Point(35, 125)
        Me.txt_Answer.Name = "txt_Answer"
        Me.txt_Answer.Size = New System.Drawing.Size(0, 13)
        Me.txt_Answer.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(100, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "rpm"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tab_Shake)
        Me.TabControl1.Controls.Add(Me.tab_Temp)
        Me.TabControl1.Controls.Add(Me.tab_Advanced)
        Me.TabControl1.Location = New System.Drawing.Point(12, 101)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(412, 209)
        Me.TabControl1.TabIndex = 18
        '
        'txt_Serial
        '
        Me.txt_Serial.AutoSize = True
        Me.txt_Serial.Location = New System.Drawing.Point(11, 81)
        Me.txt_Serial.Name = "txt_Serial"
        Me.txt_Serial.Size = New System.Drawing.Size(74, 13)
        Me.txt_Serial.TabIndex = 21
        Me.txt_Serial.Text = "Seriennummer"
        Me.txt_Serial.Visible = False
        '
        'txt_Description
        '
        Me.txt_Description.AutoSize = True
        Me.txt_Description.Location = New System.Drawing.Point(11, 45)
        Me.txt_Description.Name = "txt_Description"
        Me.txt_Description.Size = New System.Drawing.Size(60, 13)
        Me.txt_Description.TabIndex = 22
        Me.txt_Description.Text = "Description"
        Me.txt_Description.Visible = False
        '
        'Hauptfenster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(447, 324)
        Me.Controls.Add(Me.cb_COMAuswahl)
        Me.Controls.Add(Me.txt_Description)
        Me.Controls.Add(Me.txt_Serial)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_Version)
        Me.Controls.Add(Me.ComPort_öffnen)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Hauptfenster"
        Me.Text = "Q-COM"
        Me.tab_Advanced.ResumeLayout(False)
        Me.tab_Advanced.PerformLayout()
        Me.tab_Temp.ResumeLayout(False)
        Me.tab_Temp.PerformLayout()
        CType(Me.cb_Temp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_Shake.ResumeLayout(False)
        Me.tab_Shake.PerformLayout()
        CType(Me.txt_runtime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_ACC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb_rpm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cb_COMAuswahl As System.Windows.Forms.ComboBox
    Friend WithEvents ComPort_öffnen As System.Windows.Forms.Button
    Friend WithEvents txt_Version As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TimerSpeed As System.Windows.Forms.Timer
    Friend WithEvents TimerTemp As System.Windows.Forms.Timer
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tab_Advanced As System.Windows.Forms.TabPage
    Friend WithEvents cmd_get_Error_List As System.Windows.Forms.Button
    Friend WithEvents txt_advanced_Answer As System.Windows.Forms.Label
    Friend WithEvents cmd_send_command As System.Windows.Forms.Button
    Friend WithEvents txt_send_command As System.Windows.Forms.TextBox
    Friend WithEvents cmd_eco_Mode As System.Windows.Forms.Button
    Friend WithEvents cmd_reset As System.Windows.Forms.Button
    Friend WithEvents tab_Temp As System.Windows.Forms.TabPage
    Friend WithEvents txt_Temp As System.Windows.Forms.Label
    Friend WithEvents txt_actual_Temp As System.Windows.Forms.Label
    Friend WithEvents cmd_ton As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cb_Temp As System.Windows.Forms.NumericUpDown
    Friend WithEvents tab_Shake As System.Windows.Forms.TabPage
    Friend WithEvents cmd_Lift_Up_Down As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_runtime As System.Windows.Forms.NumericUpDown
    Friend WithEvents txt_ACCTime As System.Windows.Forms.Label
    Friend WithEvents txt_Accelaration As System.Windows.Forms.Label
    Friend WithEvents txt_ACC As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmd_shake_with_runtime As System.Windows.Forms.Button
    Friend WithEvents cmd_EOff As System.Windows.Forms.Button
    Friend WithEvents cmd_ShakeGoHome As System.Windows.Forms.Button
    Friend WithEvents txt_act_speed As System.Windows.Forms.Label
    Friend WithEvents cmd_son As System.Windows.Forms.Button
    Friend WithEvents cb_rpm As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmd_elmUnlock As System.Windows.Forms.Button
    Friend WithEvents txt_Answer As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents txt_Serial As System.Windows.Forms.Label
    Friend WithEvents txt_Description As System.Windows.Forms.Label
    Friend WithEvents txt_SWVersion As System.Windows.Forms.Label

End Class

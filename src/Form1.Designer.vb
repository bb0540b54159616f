<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label27 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox19 = New System.Windows.Forms.CheckBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox20 = New System.Windows.Forms.CheckBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox17 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox18 = New System.Windows.Forms.CheckBox
        Me.CheckBox15 = New System.Windows.Forms.CheckBox
        Me.CheckBox14 = New System.Windows.Forms.CheckBox
        Me.CheckBox13 = New System.Windows.Forms.CheckBox
        Me.CheckBox16 = New System.Windows.Forms.CheckBox
        Me.CheckBox28 = New System.Windows.Forms.CheckBox
        Me.CheckBox27 = New System.Windows.Forms.CheckBox
        Me.CheckBox26 = New System.Windows.Forms.CheckBox
        Me.CheckBox25 = New System.Windows.Forms.CheckBox
        Me.TextBox17 = New System.Windows.Forms.TextBox
        Me.CheckBox24 = New System.Windows.Forms.CheckBox
        Me.CheckBox23 = New System.Windows.Forms.CheckBox
        Me.CheckBox22 = New System.Windows.Forms.CheckBox
        Me.CheckBox21 = New System.Windows.Forms.CheckBox
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label38 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToPdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SimlightInterfaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SimboxInterfaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SimboxLCDInterfaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WormOnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Race07ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Gtr2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.XSimToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer6 = New System.Windows.Forms.Timer(Me.components)
        Me.comport = New System.IO.Ports.SerialPort(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMenuItem, Me.SettingsToPdToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.TabIndex = 0
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SimlightInterfaceToolStripMenuItem, Me.SimboxInterfaceToolStripMenuItem, Me.SimboxLCDInterfaceToolStripMenuItem, Me.WormOnToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'SimlightInterfaceToolStripMenuItem
        '
        Me.SimlightInterfaceToolStripMenuItem.Name = "SimlightInterfaceToolStripMenuItem"
        Me.SimlightInterfaceToolStripMenuItem.Text = "Simlight interface"
        '
        'SimboxInterfaceToolStripMenuItem
        '
        Me.SimboxInterfaceToolStripMenuItem.Name = "SimboxInterfaceToolStripMenuItem"
        Me.SimboxInterfaceToolStripMenuItem.Text = "Simbox interface"
        '
        'SimboxLCDInterfaceToolStripMenuItem
        '
        Me.SimboxLCDInterfaceToolStripMenuItem.Name = "SimboxLCDInterfaceToolStripMenuItem"
        Me.SimboxLCDInterfaceToolStripMenuItem.Text = "Simbox LCD interface"
        '
        'WormOnToolStripMenuItem
        '
        Me.WormOnToolStripMenuItem.Name = "WormOnToolStripMenuItem"
        Me.WormOnToolStripMenuItem.Text = "Worm on"
        '
        'SettingsToPdToolStripMenuItem
        '
        Me.SettingsToPdToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMenuItem1, Me.Race07ToolStripMenuItem, Me.Gtr2ToolStripMenuItem, Me.XSimToolStripMenuItem, Me.NoneToolStripMenuItem})
        Me.SettingsToPdToolStripMenuItem.Name = "SettingsToPdToolStripMenuItem"
        Me.SettingsToPdToolStripMenuItem.Text = "Settings to Pd"
        '
        'SettingsToolStripMenuItem1
        '
        Me.SettingsToolStripMenuItem1.Name = "SettingsToolStripMenuItem1"
        Me.SettingsToolStripMenuItem1.Text = "Settings"
        '
        'Race07ToolStripMenuItem
        '
        Me.Race07ToolStripMenuItem.Name = "Race07ToolStripMenuItem"
        Me.Race07ToolStripMenuItem.Text = "Race 07"
        '
        'Gtr2ToolStripMenuItem
        '
        Me.Gtr2ToolStripMenuItem.Name = "Gtr2ToolStripMenuItem"
        Me.Gtr2ToolStripMenuItem.Text = "GTR2"
        '
        'XSimToolStripMenuItem
        '
        Me.XSimToolStripMenuItem.Name = "XSimToolStripMenuItem"
        Me.XSimToolStripMenuItem.Text = "X-Sim"
        '
        'NoneToolStripMenuItem
        '
        Me.NoneToolStripMenuItem.Name = "NoneToolStripMenuItem"
        Me.NoneToolStripMenuItem.Text = "None"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "RPM"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(110, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Max RPM"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(110, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Gear"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(110, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "-"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 83)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Speed"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(110, 83)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 100)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Pits"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(110, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "-"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 117)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Limiter"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(110, 117)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "OFF"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 134)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Ignition"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(110, 134)
        Me.Label37.Name = "Label37"
        Me.Label37.TabIndex = 14
        Me.Label37.Text = "OFF"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 151)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "Fuel left"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(110, 151)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 16
        Me.Label19.Text = "0.00"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 168)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 17
        Me.Label16.Text = "Last lap's use"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(110, 168)
        Me.Label25.Name = "Label25"
        Me.Label25.TabIndex = 18
        Me.Label25.Text = "N/A"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 185)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 19
        Me.Label18.Text = "Average use"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(110, 185)
        Me.Label28.Name = "Label28"
        Me.Label28.TabIndex = 20
        Me.Label28.Text = "N/A"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(8, 202)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 21
        Me.Label20.Text = "Laps averaged"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(110, 202)
        Me.Label30.Name = "Label30"
        Me.Label30.TabIndex = 22
        Me.Label30.Text = "0"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 219)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 23
        Me.Label21.Text = "Laps of fuel left"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(110, 219)
        Me.Label40.Name = "Label40"
        Me.Label40.TabIndex = 24
        Me.Label40.Text = "N/A"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 236)
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 25
        Me.Label22.Text = "This lap's use"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(110, 236)
        Me.Label42.Name = "Label42"
        Me.Label42.TabIndex = 26
        Me.Label42.Text = "N/A"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 253)
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 27
        Me.Label23.Text = "Interface status"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(110, 253)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 28
        Me.Label17.Text = "N/A"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(8, 270)
        Me.Label24.Name = "Label24"
        Me.Label24.TabIndex = 29
        Me.Label24.Text = "Game status"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(110, 270)
        Me.Label32.Name = "Label32"
        Me.Label32.TabIndex = 30
        Me.Label32.Text = "Game Staus Non"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.TextBox2)
        Me.Panel1.Controls.Add(Me.Label34)
        Me.Panel1.Controls.Add(Me.TextBox4)
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Location = New System.Drawing.Point(5, 292)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(228, 128)
        Me.Panel1.TabIndex = 31
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(3, 6)
        Me.Label27.Name = "Label27"
        Me.Label27.TabIndex = 32
        Me.Label27.Text = "RPM gauge scale %"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(150, 3)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(60, 20)
        Me.TextBox1.TabIndex = 33
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(3, 29)
        Me.Label29.Name = "Label29"
        Me.Label29.TabIndex = 34
        Me.Label29.Text = "Speed gauge scale %"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(150, 26)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(60, 20)
        Me.TextBox2.TabIndex = 35
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(3, 52)
        Me.Label34.Name = "Label34"
        Me.Label34.TabIndex = 36
        Me.Label34.Text = "Gauge max RPM"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(150, 49)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(60, 20)
        Me.TextBox4.TabIndex = 37
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(3, 72)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(115, 20)
        Me.RadioButton1.TabIndex = 38
        Me.RadioButton1.Text = "Halve above max"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(120, 72)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(105, 20)
        Me.RadioButton2.TabIndex = 39
        Me.RadioButton2.Text = "Scale to max"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(3, 100)
        Me.Label26.Name = "Label26"
        Me.Label26.TabIndex = 40
        Me.Label26.Text = "Simbox data sent"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(150, 100)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 41
        Me.Label15.Text = "NO"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Location = New System.Drawing.Point(5, 292)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(228, 128)
        Me.Panel2.TabIndex = 42
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(3, 6)
        Me.Label33.Name = "Label33"
        Me.Label33.TabIndex = 43
        Me.Label33.Text = "Simlight: LED 1 on RTS, LED 2 on DTR"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(240, 30)
        Me.Label35.Name = "Label35"
        Me.Label35.TabIndex = 44
        Me.Label35.Text = "LED row           Red Blue Yel  Ext  RPM / limit"
        '
        'CheckBox9
        '
        Me.CheckBox9.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox9.Location = New System.Drawing.Point(240, 47)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(104, 20)
        Me.CheckBox9.TabIndex = 45
        Me.CheckBox9.Text = "Shift 1"
        '
        'CheckBox8
        '
        Me.CheckBox8.Location = New System.Drawing.Point(352, 47)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox8.TabIndex = 46
        '
        'CheckBox7
        '
        Me.CheckBox7.Location = New System.Drawing.Point(374, 47)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox7.TabIndex = 47
        '
        'CheckBox19
        '
        Me.CheckBox19.Location = New System.Drawing.Point(396, 47)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox19.TabIndex = 48
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(420, 47)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(50, 20)
        Me.TextBox3.TabIndex = 49
        '
        'CheckBox12
        '
        Me.CheckBox12.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox12.Location = New System.Drawing.Point(240, 68)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(104, 20)
        Me.CheckBox12.TabIndex = 50
        Me.CheckBox12.Text = "Shift 2"
        '
        'CheckBox11
        '
        Me.CheckBox11.Location = New System.Drawing.Point(352, 68)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox11.TabIndex = 51
        '
        'CheckBox10
        '
        Me.CheckBox10.Location = New System.Drawing.Point(374, 68)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox10.TabIndex = 52
        '
        'CheckBox20
        '
        Me.CheckBox20.Location = New System.Drawing.Point(396, 68)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox20.TabIndex = 53
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(420, 68)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(50, 20)
        Me.TextBox5.TabIndex = 54
        '
        'CheckBox6
        '
        Me.CheckBox6.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox6.Location = New System.Drawing.Point(240, 89)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(104, 20)
        Me.CheckBox6.TabIndex = 55
        Me.CheckBox6.Text = "Pit"
        '
        'CheckBox5
        '
        Me.CheckBox5.Location = New System.Drawing.Point(352, 89)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox5.TabIndex = 56
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(374, 89)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox4.TabIndex = 57
        '
        'CheckBox17
        '
        Me.CheckBox17.Location = New System.Drawing.Point(396, 89)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox17.TabIndex = 58
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.Location = New System.Drawing.Point(240, 110)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(104, 20)
        Me.CheckBox1.TabIndex = 59
        Me.CheckBox1.Text = "Limiter"
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(352, 110)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox2.TabIndex = 60
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(374, 110)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox3.TabIndex = 61
        '
        'CheckBox18
        '
        Me.CheckBox18.Location = New System.Drawing.Point(396, 110)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox18.TabIndex = 62
        '
        'CheckBox15
        '
        Me.CheckBox15.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox15.Location = New System.Drawing.Point(240, 131)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(104, 20)
        Me.CheckBox15.TabIndex = 63
        Me.CheckBox15.Text = "Ignition"
        '
        'CheckBox14
        '
        Me.CheckBox14.Location = New System.Drawing.Point(352, 131)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox14.TabIndex = 64
        '
        'CheckBox13
        '
        Me.CheckBox13.Location = New System.Drawing.Point(374, 131)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox13.TabIndex = 65
        '
        'CheckBox16
        '
        Me.CheckBox16.Location = New System.Drawing.Point(396, 131)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox16.TabIndex = 66
        '
        'CheckBox28
        '
        Me.CheckBox28.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox28.Location = New System.Drawing.Point(240, 152)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Size = New System.Drawing.Size(104, 20)
        Me.CheckBox28.TabIndex = 67
        Me.CheckBox28.Text = "Temperature"
        '
        'CheckBox27
        '
        Me.CheckBox27.Location = New System.Drawing.Point(352, 152)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox27.TabIndex = 68
        '
        'CheckBox26
        '
        Me.CheckBox26.Location = New System.Drawing.Point(374, 152)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox26.TabIndex = 69
        '
        'CheckBox25
        '
        Me.CheckBox25.Location = New System.Drawing.Point(396, 152)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox25.TabIndex = 70
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(420, 152)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(50, 20)
        Me.TextBox17.TabIndex = 71
        '
        'CheckBox24
        '
        Me.CheckBox24.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox24.Location = New System.Drawing.Point(240, 173)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(104, 20)
        Me.CheckBox24.TabIndex = 72
        Me.CheckBox24.Text = "Low fuel"
        '
        'CheckBox23
        '
        Me.CheckBox23.Location = New System.Drawing.Point(352, 173)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox23.TabIndex = 73
        '
        'CheckBox22
        '
        Me.CheckBox22.Location = New System.Drawing.Point(374, 173)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox22.TabIndex = 74
        '
        'CheckBox21
        '
        Me.CheckBox21.Location = New System.Drawing.Point(396, 173)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(18, 20)
        Me.CheckBox21.TabIndex = 75
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(420, 173)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(50, 20)
        Me.TextBox16.TabIndex = 76
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(240, 197)
        Me.Label36.Name = "Label36"
        Me.Label36.TabIndex = 77
        Me.Label36.Text = "Shift 1 offsets, gears 1 to 5"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(240, 213)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(42, 20)
        Me.TextBox11.TabIndex = 78
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(286, 213)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(42, 20)
        Me.TextBox12.TabIndex = 79
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(332, 213)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(42, 20)
        Me.TextBox13.TabIndex = 80
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(378, 213)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(42, 20)
        Me.TextBox14.TabIndex = 81
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(424, 213)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(42, 20)
        Me.TextBox15.TabIndex = 82
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(240, 239)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(74, 23)
        Me.Button2.TabIndex = 83
        Me.Button2.Text = "LED 1"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(318, 239)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(74, 23)
        Me.Button3.TabIndex = 84
        Me.Button3.Text = "LED 2"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(396, 239)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(74, 23)
        Me.Button4.TabIndex = 85
        Me.Button4.Text = "LED 3"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(240, 272)
        Me.Label38.Name = "Label38"
        Me.Label38.TabIndex = 86
        Me.Label38.Text = "Serial port"
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(310, 269)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(75, 21)
        Me.ComboBox1.TabIndex = 87
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(390, 269)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(80, 43)
        Me.ListBox1.TabIndex = 88
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(240, 320)
        Me.Label31.Name = "Label31"
        Me.Label31.TabIndex = 89
        Me.Label31.Text = "Pd port"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(310, 317)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(50, 20)
        Me.TextBox6.TabIndex = 90
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(365, 315)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(105, 23)
        Me.Button1.TabIndex = 91
        Me.Button1.Text = "Connect"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(240, 345)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(112, 23)
        Me.Button5.TabIndex = 92
        Me.Button5.Text = "Start Race 07 Pd"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(358, 345)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(112, 23)
        Me.Button6.TabIndex = 93
        Me.Button6.Text = "Start GTR2 Pd"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(240, 373)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(230, 23)
        Me.Button7.TabIndex = 94
        Me.Button7.Text = "X-Sim polling"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 100
        '
        'Timer4
        '
        Me.Timer4.Interval = 100
        '
        'Timer5
        '
        Me.Timer5.Interval = 100
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(474, 428)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox15)
        Me.Controls.Add(Me.TextBox14)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.TextBox16)
        Me.Controls.Add(Me.CheckBox21)
        Me.Controls.Add(Me.CheckBox22)
        Me.Controls.Add(Me.CheckBox23)
        Me.Controls.Add(Me.CheckBox24)
        Me.Controls.Add(Me.TextBox17)
        Me.Controls.Add(Me.CheckBox25)
        Me.Controls.Add(Me.CheckBox26)
        Me.Controls.Add(Me.CheckBox27)
        Me.Controls.Add(Me.CheckBox28)
        Me.Controls.Add(Me.CheckBox16)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.CheckBox14)
        Me.Controls.Add(Me.CheckBox15)
        Me.Controls.Add(Me.CheckBox18)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CheckBox17)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.CheckBox20)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.CheckBox11)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.CheckBox19)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.CheckBox9)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox28 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox27 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox26 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox25 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents SettingsToPdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WormOnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Race07ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Gtr2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XSimToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents Timer6 As System.Windows.Forms.Timer
    Friend WithEvents comport As System.IO.Ports.SerialPort
End Class

Imports System.IO.Ports
Imports System.Windows.Forms
Imports WindowsApplication1
Imports Xunit

Public Class SerialTests
    ''' <summary>
    ''' Each port probed for a Simbox receives this text; the echoing Device sends it back after 200
    ''' ms.
    ''' </summary>
    Const Probe = "A0100000000000Q"

    Private Shared Function Port(f As Form1) As SerialPort
        ' comport is read by reflection to check its rate, name, open state and handshake lines.
        Return CType(Field(f, "comport"), SerialPort)
    End Function

    ' A started form with Simlight stored as chosen on the device's port, and shift stage 1 at
    ' 8000 so that no shift light is lit before data arrives.
    Private Shared Function SimlightOn(light As Device) As Form1
        ' The settings are saved before the form is made because the form reads them when it
        ' loads.
        SaveSetting("Simbox", "Myini", "COMPORT", light.Link)
        SaveSetting("Simbox", "Myini", "SIMLIGHT", "True")
        SaveSetting("Simbox", "Myini", "MAXRPM", "8000")
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub SimboxOnTheStoredPortAnswersTheProbe()
        FreshSettings()
        Using box As New Device("/dev/ttyUSB7", True), boxes As New BoxCloser, f As New Form1
            SaveSetting("Simbox", "Myini", "COMPORT", box.Link)
            f.Show()
            ' The menu probes the stored port at 19200, and the echo within 200 ms brings the
            ' Simbox 2 message.
            Menu(f, "SimboxInterfaceToolStripMenuItem").PerformClick()
            Assert.Equal("SIMBOX 2 On Line.", Ctl(f, "Label17").Text)
            Assert.Equal(19200, Port(f).BaudRate)
            Assert.Equal(Probe, box.Received())
        End Using
    End Sub

    <Fact>
    Public Sub SearchKeepsTheEchoingPortAndSavesIt()
        FreshSettings()
        ' ttyUSB9 does not exist, so the ports that are present are searched: the silent ttyUSB6
        ' and the echoing ttyUSB7.
        SaveSetting("Simbox", "Myini", "COMPORT", "/dev/ttyUSB9")
        Using silent As New Device("/dev/ttyUSB6", False), box As New Device("/dev/ttyUSB7", True), boxes As New BoxCloser
            Dim f As New Form1
            f.Show()
            Menu(f, "SimboxInterfaceToolStripMenuItem").PerformClick()
            Assert.Equal("SIMBOX Online", Ctl(f, "Label17").Text)
            Assert.True(Port(f).IsOpen)
            Assert.Equal(box.Link, Port(f).PortName)
            ' The form is closed by hand while both devices still exist, and the stored COMPORT is
            ' read after that.
            f.Close()
            Assert.Equal(box.Link, GetSetting("Simbox", "Myini", "COMPORT"))
        End Using
    End Sub

    <Fact>
    Public Sub SearchWithNoAnswerShowsNoSimboxFound()
        FreshSettings()
        SaveSetting("Simbox", "Myini", "COMPORT", "/dev/ttyUSB9")
        Using silent As New Device("/dev/ttyUSB6", False), boxes As New BoxCloser, f As New Form1
            f.Show()
            Menu(f, "SimboxInterfaceToolStripMenuItem").PerformClick()
            ' The silent device never answers, so the search ends with the SIMBOX MISSING box,
            ' which BoxCloser shuts and records.
            Assert.Equal({"SIMBOX MISSING"}, boxes.Titles)
            Assert.Equal("NO SIMBOX FOUND !", Field(f, "msg"))
            Assert.Equal(Probe, silent.Received())
            Assert.False(Port(f).IsOpen)
            ' A second search tries the ports there are now: the added one, not the one gone.
            silent.Dispose()
            Using box As New Device("/dev/ttyUSB7", True)
                Menu(f, "SimboxInterfaceToolStripMenuItem").PerformClick()
                Assert.Equal(box.Link, Port(f).PortName)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SimlightOnAMissingPortSaysSo()
        FreshSettings()
        SaveSetting("Simbox", "Myini", "COMPORT", "/dev/ttyUSB9")
        Using boxes As New BoxCloser, f As New Form1
            f.Show()
            ' The Simlight menu uses the stored port directly; a missing port leaves the form with
            ' no interface, TextBox1 disabled and Panel2 shown.
            Menu(f, "SimlightInterfaceToolStripMenuItem").PerformClick()
            Assert.Equal("SELECTED COMPORT MISSING !", Field(f, "msg"))
            Assert.Equal({"COMERROR"}, boxes.Titles)
            Assert.Equal("N/A", Ctl(f, "Label17").Text)
            Assert.False(Ctl(f, "TextBox1").Enabled)
            Assert.True(Ctl(f, "Panel2").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SimlightStartsWithTimer1SendingLightsThenZero()
        FreshSettings()
        Using light As New Device("/dev/ttyUSB7", False)
            Using f = SimlightOn(light)
                ' Simlight runs at 9600, unlike the 19200 probe and the 38400 Simbox frames.
                Assert.Equal(9600, Port(f).BaudRate)
                Pump(1500)
                ' Load's UpdateDashboard sends the worm bit (64) as one character, Timer1 the same as text,
                ' and its tenth tick 0.
                Assert.StartsWith("A" & ChrW(64) & "QA64Q", light.Received())
                ' Within the 1.5 s pumped, Timer1 reaches the tick that sends 0.
                Assert.EndsWith("A64QA0Q", light.Received())
                ' With no LED lit, both handshake lines stay low.
                Assert.False(Port(f).RtsEnable Or Port(f).DtrEnable)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LedButtonsLightTheirBitsUntilClickedAgain()
        FreshSettings()
        Using light As New Device("/dev/ttyUSB7", False)
            Using f = SimlightOn(light)
                Dim led1 = CType(Ctl(f, "Button2"), Button), led2 = CType(Ctl(f, "Button3"), Button)
                ' Lets the startup sending finish before the LEDs are clicked.
                Pump(1200)
                led1.PerformClick()
                Assert.Equal(Drawing.Color.Green, led1.BackColor)
                Assert.False(Menu(f, "WormOnToolStripMenuItem").Checked)
                Pump(300)
                ' LED 1 (bit 1) alone raises RTS; adding LED 2 (bit 2) raises DTR as well and
                ' sends the value 3 as one character.
                Assert.True(Port(f).RtsEnable)
                Assert.False(Port(f).DtrEnable)
                led2.PerformClick()
                Pump(300)
                Assert.True(Port(f).RtsEnable And Port(f).DtrEnable)
                Assert.EndsWith("A" & ChrW(3) & "Q", light.Received())
                led1.PerformClick()
                ' Clicking LED 1 again restores its colour and clears bit 1, leaving only LED 2's
                ' DTR.
                Assert.Equal(Drawing.SystemColors.Control, led1.BackColor)
                Assert.False(Port(f).RtsEnable)
                Assert.True(Port(f).DtrEnable)
                ' LED 3 makes 2 + 4 = 6, which drives neither line.
                CType(Ctl(f, "Button4"), Button).PerformClick()
                Pump(300)
                Assert.False(Port(f).RtsEnable Or Port(f).DtrEnable)
                ' Worm adds 64 to the 6 of LEDs 2 and 3, so the next pass sends character 70.
                Menu(f, "WormOnToolStripMenuItem").PerformClick()
                UpdateDashboard(f)
                Assert.EndsWith("A" & ChrW(70) & "Q", light.Received())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SimboxFrameCarriesLightsGearAndGauges()
        FreshSettings()
        Using box As New Device("/dev/ttyUSB7", True), boxes As New BoxCloser
            SaveSetting("Simbox", "Myini", "COMPORT", box.Link)
            SaveSetting("Simbox", "Myini", "SIMBOX", "True")
            Using f As New Form1
                f.Show()
                SetField(f, "RPM", 6000)
                SetField(f, "MAXRPM", 9000)
                SetField(f, "SPEED", 150)
                SetField(f, "GEAR", "3")
                ' The worked frame is ChrW(64) for the light byte with only bit 64 set, gear 3
                ' sent as 4, RPM 6000 of 9000 as 060, speed 150 as 050, then zeros.
                UpdateDashboard(f)
                ' The stored SIMBOX setting opens the port at 38400.
                Assert.Equal(38400, Port(f).BaudRate)
                Assert.EndsWith("A" & ChrW(64) & "4060050" & "00000Q", box.Received())
                Assert.Equal("YES", Ctl(f, "Label15").Text)
                ' Reverse goes out as 0; at scale 1000 an RPM gauge of 1200 keeps "200".
                SetField(f, "GEAR", "-1")
                Ctl(f, "TextBox1").Text = "1000"
                SetField(f, "RPM", 12000)
                SetField(f, "MAXRPM", 12000)
                Ctl(f, "TextBox4").Text = "20000"
                UpdateDashboard(f)
                ' Shift stage 1 (MAXRPM - 180 with no gear offset in reverse) lights LED 1.
                Assert.EndsWith("A" & ChrW(65) & "0200050" & "00000Q", box.Received())
                Assert.Equal("R", Ctl(f, "Label4").Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LcdInterfaceTogglesTheTallForm()
        FreshSettings()
        Using box As New Device("/dev/ttyUSB7", True), boxes As New BoxCloser, f As New Form1
            SaveSetting("Simbox", "Myini", "COMPORT", box.Link)
            SaveSetting("Simbox", "Myini", "SIMBOX", "True")
            f.Show()
            Dim lcd = Menu(f, "SimboxLCDInterfaceToolStripMenuItem")
            ' The LCD item also turns the Simbox interface on; a second click returns the form to
            ' 466 high.
            lcd.PerformClick()
            Assert.Equal(New Drawing.Size(490, 630), f.Size)
            Assert.True(Menu(f, "SimboxInterfaceToolStripMenuItem").Checked)
            lcd.PerformClick()
            Assert.Equal(New Drawing.Size(490, 466), f.Size)
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingAPortOpensItAndAVanishedOneSaysSo()
        FreshSettings()
        ' gone exists when the form fills ComboBox1, so its link can still be chosen after the
        ' device is removed.
        Dim gone As New Device("/dev/ttyUSB6", False)
        Using box As New Device("/dev/ttyUSB7", True), boxes As New BoxCloser, f As New Form1
            f.Show()
            Dim ports = CType(Ctl(f, "ComboBox1"), ComboBox)
            ports.SelectedItem = box.Link
            ' Choosing an item opens that port at once.
            Assert.True(Port(f).IsOpen)
            Assert.Equal(box.Link, Port(f).PortName)
            gone.Dispose()
            ' Choosing the vanished link raises the COMERROR box and leaves no interface.
            ports.SelectedItem = gone.Link
            Assert.Equal({"COMERROR"}, boxes.Titles)
            Assert.Equal("SELECTED COMPORT MISSING !", Field(f, "msg"))
            Assert.Equal("N/A", Ctl(f, "Label17").Text)
        End Using
    End Sub
End Class

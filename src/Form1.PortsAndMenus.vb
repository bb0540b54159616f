' Drives the serial link to the lamp hardware and the form's menus. ApplyInterface, run from the
' Simlight and Simbox menu handlers, lays out the form for the ticked interface and opens the
' shared comport: at 9600 baud for Simlight, or at 19200 8N1 for Simbox, followed by a probe
' string whose exact echo marks the box as online; if that fails, Findcom tries each serial port
' in turn with the same probe. COMSELE, comerror, SIMBOXON and the connect/disconnect flags are
' form-wide state that these handlers write and other code reads. Timer1 pushes the Simlight lamp
' value out on each tick, and the Race07 and Gtr2 items start a stored executable and lock the
' buttons until None is chosen. Closing the form waits for Timer6, closes the port and saves the
' settings under the Simbox/Myini keys.
Imports System
Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Net.NetworkInformation
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Lays out the form for the ticked interface menu item and opens comport for it. The LCD item
    ''' is disabled first and re-enabled only in Simbox mode, so it cannot be clicked while Simlight
    ''' is active. Open failures of the three caught exception types become comerror: the Simlight
    ''' branch shows a message box, and the Simbox branch falls through to Findcom without one.
    ''' </summary>
    Private Sub ApplyInterface()
        SimboxLCDInterfaceToolStripMenuItem.Enabled = False
        Dim countText As String
        ' These are the same two sizes the LCD menu handler uses, so both paths give the same
        ' layout.
        If SimboxLCDInterfaceToolStripMenuItem.Checked = True Then
            Me.Size = New Size(490, 630)
        Else
            Me.Size = New Size(490, 466)
        End If

        If SimboxInterfaceToolStripMenuItem.Checked = True Then
            Panel1.Visible = True
            Panel2.Visible = False
            SimboxLCDInterfaceToolStripMenuItem.Enabled = True
        End If
        ' Simlight mode locks the inputs saved as SCALE, SCALE2 and RPMSCALE and both radio
        ' buttons. It then opens the port at 9600 baud with whatever other line settings comport
        ' already holds.
        If SimlightInterfaceToolStripMenuItem.Checked = True Then
            TextBox2.Enabled = False
            TextBox1.Enabled = False
            TextBox4.Enabled = False
            RadioButton1.Enabled = False
            RadioButton2.Enabled = False

            Panel1.Visible = False
            Panel2.Visible = True
            ' comerror is cleared before the attempt, so only a failure of this Open marks the
            ' port as bad.
            comerror = False
            comport.BaudRate = 9600
            Try
                comport.Open()

                If comport.IsOpen = True Then
                    ' This 1000 ms ReadTimeout also bounds the reply wait in the Simbox probe
                    ' below.
                    comport.ReadTimeout = 1000
                Else
                    comport.Close()
                    msg = "COMPORT BUSY !"
                    style = MsgBoxStyle.OkOnly
                    title = "COMERROR"
                    response = MsgBox(msg, style, title)
                    comerror = True
                End If

            Catch ex As System.InvalidOperationException
                msg = "COMPORT FAULT !"
                style = MsgBoxStyle.OkOnly
                title = "COMERROR"
                response = MsgBox(msg, style, title)
                comerror = True
            Catch ex As UnauthorizedAccessException
                msg = "SELECTED COMPORT BUSY !"
                style = MsgBoxStyle.OkOnly
                title = "COMERROR"
                response = MsgBox(msg, style, title)
                comerror = True
            Catch ex As IO.IOException
                msg = "SELECTED COMPORT MISSING !"
                style = MsgBoxStyle.OkOnly
                title = "COMERROR"
                response = MsgBox(msg, style, title)
                comerror = True
                ' Only a missing port (IOException) is dropped from ListBox1 and resets the status
                ' label. Busy or faulty ports stay listed.
                ListBox1.Items.Remove(COMSELE)
                Label17.Text = "N/A"
            End Try
        Else
            ' Any interface other than Simlight unlocks the inputs that Simlight disabled and
            ' shows Panel1.
            TextBox2.Enabled = True
            TextBox1.Enabled = True
            TextBox4.Enabled = True
            RadioButton1.Enabled = True
            RadioButton2.Enabled = True
            Panel1.Visible = True
            Panel2.Visible = False
        End If
        If SimboxInterfaceToolStripMenuItem.Checked = True Then
            ' Simbox needs 8 data bits, no parity, one stop bit, no handshake and 19200 baud.
            ' These settings stay on comport, so Findcom probes with them if this attempt fails.
            comport.DataBits = 8
            comport.Parity = Parity.None
            comport.StopBits = StopBits.One
            comport.Handshake = Handshake.None
            comport.BaudRate = 19200
            Try
                comport.Open()

                If comport.IsOpen = True Then
                    comport.ReadTimeout = 1000

                Else
                    comport.Close()
                    comerror = True
                End If

            Catch ex As System.InvalidOperationException
                ' Failures here are silent: each catch and the Else close the port and set
                ' comerror, which sends control to Findcom below instead of showing a message box.
                comport.Close()
                comerror = True

            Catch ex As UnauthorizedAccessException
                comport.Close()
                comerror = True

            Catch ex As IO.IOException
                comport.Close()
                comerror = True

            End Try

            If comerror = False Then
                ' The probe is a fixed 15-character string, and the box counts as present only
                ' when it sends back exactly those characters. For example, a reply of
                ' A0100000000000Q sets SIMBOXON, while a partial reply or one with extra bytes
                ' sets comerror.
                comport.Write("A0100000000000Q")
                Timecom = 0
                ' sent records the write time, so the time-out in the loop is measured from the
                ' probe rather than from the end of the count.
                Dim sent As Date = Now
                ' The reply wait is a counted busy loop, and the UI does not repaint meanwhile.
                ' ReadExisting returns only bytes already received, so after the count the loop
                ' goes on until the 15 bytes of the echo are in or ReadTimeout has passed.
                Do
                    Timecom = Timecom + 1
                    countText = Timecom
                Loop Until Timecom >= 542000 AndAlso (comport.BytesToRead >= 15 OrElse Now >= sent.AddMilliseconds(comport.ReadTimeout))
                ' Mono's ReadExisting waits out ReadTimeout and throws when nothing has arrived, so
                ' an empty buffer is taken as an empty reply, as ReadExisting gives on Windows.
                returndata = ""
                If comport.BytesToRead > 0 Then returndata = comport.ReadExisting()
                If returndata = "A0100000000000Q" Then
                    Label17.Text = "SIMBOX 2 On Line."
                    SIMBOXON = "ON"
                Else
                    comerror = True
                End If
            End If

            ' Any failure, whether from Open or from a wrong echo, hands over to Findcom, which
            ' rescans every port and may replace COMSELE.
            If comerror = True Then
                Findcom()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Shutdown first stops Timer1's lamp output, raises disconnect, and gives Timer6 a 200 ms
    ''' interval. It then pumps messages until Time6 turns True. DoEvents is what lets Timer ticks
    ''' run while this handler holds the UI thread. The port is closed and the settings are written
    ''' only after that wait.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closing
        Timer1.Enabled = False
        disconnect = True
        Timer6.Interval = 200
        Timer6.Enabled = True
        Do Until Time6 = True
            Application.DoEvents()
        Loop

        Try
            If comport.IsOpen = True Then
                comport.Close()
            End If
            ' comerror is set True even after a clean close, so any later check of it treats the
            ' port as unusable.
            comerror = True
        Catch exc As System.InvalidOperationException
            comport.Close()
            comerror = True
        Catch exc As UnauthorizedAccessException
            comport.Close()
            comerror = True
        Catch exc As IO.IOException
            comport.Close()
            comerror = True
        End Try

        ' SaveSetting writes each value as a string under application Simbox, section Myini.
        ' CheckState goes in as its number (0 unchecked, 1 checked, 2 indeterminate), and Checked
        ' values go in as True or False text. Key names do not follow the control numbers (PITRED
        ' is CheckBox6, PITYEL is CheckBox4), so the loading code must use the same key-to-control
        ' pairs.
        SaveSetting("Simbox", "Myini", "SCALE", TextBox1.Text)
        SaveSetting("Simbox", "Myini", "SCALE2", TextBox2.Text)
        SaveSetting("Simbox", "Myini", "MAXRPM", TextBox3.Text)
        SaveSetting("Simbox", "Myini", "RPMSCALE", TextBox4.Text)
        SaveSetting("Simbox", "Myini", "MAXRPM2", TextBox5.Text)
        SaveSetting("Simbox", "Myini", "PORT", TextBox6.Text)

        SaveSetting("Simbox", "Myini", "SPEDLIMRED", CheckBox1.CheckState)
        SaveSetting("Simbox", "Myini", "SPEDLIMBLU", CheckBox2.CheckState)
        SaveSetting("Simbox", "Myini", "SPEDLIMYEL", CheckBox3.CheckState)
        SaveSetting("Simbox", "Myini", "PITRED", CheckBox6.CheckState)
        SaveSetting("Simbox", "Myini", "PITBLU", CheckBox5.CheckState)
        SaveSetting("Simbox", "Myini", "PITYEL", CheckBox4.CheckState)
        SaveSetting("Simbox", "Myini", "SH1RED", CheckBox9.CheckState)
        SaveSetting("Simbox", "Myini", "SH1BLU", CheckBox8.CheckState)
        SaveSetting("Simbox", "Myini", "SH1YEL", CheckBox7.CheckState)
        SaveSetting("Simbox", "Myini", "SH2RED", CheckBox12.CheckState)
        SaveSetting("Simbox", "Myini", "SH2BLU", CheckBox11.CheckState)
        SaveSetting("Simbox", "Myini", "SH2YEL", CheckBox10.CheckState)
        SaveSetting("Simbox", "Myini", "IGNRED", CheckBox15.CheckState)
        SaveSetting("Simbox", "Myini", "IGNBLU", CheckBox14.CheckState)
        SaveSetting("Simbox", "Myini", "IGNYEL", CheckBox13.CheckState)

        SaveSetting("Simbox", "Myini", "GEARRPM1", TextBox11.Text)
        SaveSetting("Simbox", "Myini", "GEARRPM2", TextBox12.Text)
        SaveSetting("Simbox", "Myini", "GEARRPM3", TextBox13.Text)
        SaveSetting("Simbox", "Myini", "GEARRPM4", TextBox14.Text)
        SaveSetting("Simbox", "Myini", "GEARRPM5", TextBox15.Text)

        SaveSetting("Simbox", "Myini", "button1", RadioButton1.Checked)
        SaveSetting("Simbox", "Myini", "button2", RadioButton2.Checked)
        SaveSetting("Simbox", "Myini", "SIMLIGHT", SimlightInterfaceToolStripMenuItem.Checked)
        SaveSetting("Simbox", "Myini", "SIMBOX", SimboxInterfaceToolStripMenuItem.Checked)
        SaveSetting("Simbox", "Myini", "SIMBOXLCD", SimboxLCDInterfaceToolStripMenuItem.Checked)
        ' COMSELE is set by ComboBox1 and by Findcom. After a failed scan it holds the last port
        ' Findcom tried, even though no box answered there.
        SaveSetting("Simbox", "Myini", "COMPORT", COMSELE)

        SaveSetting("Simbox", "Myini", "SPEDLIMEXLED", CheckBox18.CheckState)
        SaveSetting("Simbox", "Myini", "PITEXLED", CheckBox17.CheckState)
        SaveSetting("Simbox", "Myini", "IGNEXLED", CheckBox16.CheckState)
        SaveSetting("Simbox", "Myini", "SH1EXLED", CheckBox19.CheckState)
        SaveSetting("Simbox", "Myini", "SH2EXLED", CheckBox20.CheckState)
        SaveSetting("Simbox", "Myini", "FUELRED", CheckBox24.CheckState)
        SaveSetting("Simbox", "Myini", "FUELBLU", CheckBox23.CheckState)
        SaveSetting("Simbox", "Myini", "FUELYEL", CheckBox22.CheckState)
        SaveSetting("Simbox", "Myini", "FUELEXLED", CheckBox21.CheckState)
        SaveSetting("Simbox", "Myini", "TEMPRED", CheckBox28.CheckState)
        SaveSetting("Simbox", "Myini", "TEMPBLU", CheckBox27.CheckState)
        SaveSetting("Simbox", "Myini", "TEMPYEL", CheckBox26.CheckState)
        SaveSetting("Simbox", "Myini", "TEMPEXLED", CheckBox25.CheckState)

        SaveSetting("Simbox", "Myini", "SELGTR2", Gtr2ToolStripMenuItem.Checked)
        SaveSetting("Simbox", "Myini", "SELRACE07", Race07ToolStripMenuItem.Checked)
        SaveSetting("Simbox", "Myini", "SELNONE", NoneToolStripMenuItem.Checked)
        SaveSetting("Simbox", "Myini", "WORMON", WormOnToolStripMenuItem.Checked)

        SaveSetting("Simbox", "Myini", "LOWFUEL", TextBox16.Text)
        SaveSetting("Simbox", "Myini", "MAXTEMP", TextBox17.Text)
        SaveSetting("Simbox", "Myini", "SELXSIM", XSimToolStripMenuItem.Checked)

    End Sub
    ''' <summary>
    ''' Scans the serial ports for a Simbox. It rebuilds ListBox1 from the system's port names, then
    ''' walks the list by index: it opens each port with comport's current line settings, sends the
    ''' probe and checks for the exact echo. On the first match it leaves that port open in COMSELE
    ''' and returns; otherwise each port is closed, and after the last one a NO SIMBOX FOUND box is
    ''' shown. Example with two ports: nextpos 0 fails and becomes 1; if that port fails too,
    ''' nextpos reaches 2 and endpos 2 &lt;= 2 ends the loop.
    ''' </summary>
    Private Sub Findcom()

        ListBox1.Items.Clear()
        For Each sp As String In My.Computer.Ports.SerialPortNames
            ListBox1.Items.Add(sp)
        Next

        ' The port must be closed here because PortName cannot be changed on an open SerialPort,
        ' and the loop sets it for each candidate.
        If comport.IsOpen = True Then
            comport.Close()
        End If
        nextpos = 0
        ' endpos is read from the system again rather than from ListBox1, so both must report the
        ' same count for Items.Item(nextpos) to stay in range.
        endpos = My.Computer.Ports.SerialPortNames.Count
        ' With no ports at all, only the message is shown, and COMSELE and SIMBOXON keep their
        ' earlier values.
        If endpos = 0 Then
            msg = "COMPORT MISSING !"
            style = MsgBoxStyle.OkOnly
            title = "COMPORT"
            response = MsgBox(msg, style, title)
        Else
            Do
                ' comerror is reset for each port, so one port's failure does not carry over to
                ' the next.
                comerror = False
                COMSELE = ListBox1.Items.Item(nextpos)
                comport.PortName = COMSELE
                Try
                    comport.Open()

                    If comport.IsOpen = True Then
                        comport.ReadTimeout = 1000
                    Else
                        comport.Close()
                        comerror = True
                    End If

                Catch exc As System.InvalidOperationException
                    comport.Close()
                    comerror = True
                Catch exc As UnauthorizedAccessException
                    comport.Close()
                    comerror = True
                Catch exc As IO.IOException
                    comport.Close()
                    comerror = True
                End Try

                If comerror = False Then
                    Timecom = 0
                    ' Bytes already waiting from before the probe are drained first so they cannot
                    ' mix into the echo. returndata is cleared again before the real read.
                    If comport.BytesToRead > 0 Then returndata = comport.ReadExisting()

                    comport.Write("A0100000000000Q")
                    Dim sent As Date = Now

                    ' This is the same counted wait as in ApplyInterface: at least 542000 passes,
                    ' then until 15 bytes arrive or ReadTimeout (1000 ms) has passed since the
                    ' write.
                    Do
                        Timecom = Timecom + 1
                        DUMMY = Timecom
                    Loop Until Timecom >= 542000 AndAlso (comport.BytesToRead >= 15 OrElse Now >= sent.AddMilliseconds(comport.ReadTimeout))
                    returndata = ""
                    If comport.BytesToRead > 0 Then returndata = comport.ReadExisting()
                    If returndata = "A0100000000000Q" Then
                        Label17.Text = "SIMBOX Online"
                        SIMBOXON = "ON"
                        ' Exit Sub leaves comport open on the matched port and skips the not-found
                        ' message.
                        Exit Sub
                    Else
                        comerror = True
                    End If
                End If

                ' A port that opened but gave no valid echo is closed before the next one is
                ' tried, because PortName cannot change while the port is open.
                If comport.IsOpen = True Then
                    comport.Close()
                End If

                nextpos = nextpos + 1
            Loop Until endpos <= nextpos
            msg = "NO SIMBOX FOUND !"
            style = MsgBoxStyle.OkOnly
            title = "SIMBOX MISSING"
            response = MsgBox(msg, style, title)

        End If


    End Sub
    ''' <summary>
    ''' Toggles the connection after stopping Timer3 and resetting Button7's colour. Connecting
    ''' clears disconnect, shows a blue Connecting button and hands over to ConnectOnline.
    ''' Disconnecting sets disconnect, stops Timer5 and sets discontimer back to zero.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Timer3.Enabled = True Then
            Timer3.Enabled = False
            Button7.BackColor = System.Drawing.SystemColors.Control
        End If
        If connect = False Then
            disconnect = False
            Button1.Text = "Connecting"
            Button1.BackColor = Color.Blue
            connect = True

            ConnectOnline()

        Else
            connect = False
            disconnect = True
            Button1.Text = "Connect"
            Button1.BackColor = System.Drawing.SystemColors.Control
            Timer5.Enabled = False
            discontimer = 0
        End If
    End Sub
    ''' <summary>
    ''' Simlight unticks both Simbox items, including LCD, before ApplyInterface lays out the form
    ''' and opens the port.
    ''' </summary>
    Private Sub SimlightInterfaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimlightInterfaceToolStripMenuItem.Click
        SimlightInterfaceToolStripMenuItem.Checked = True
        SimboxInterfaceToolStripMenuItem.Checked = False
        SimboxLCDInterfaceToolStripMenuItem.Checked = False

        ApplyInterface()
    End Sub
    ''' <summary>
    ''' The LCD item keeps its tick here. ApplyInterface then sizes the form from it and enables it
    ''' because Simbox is ticked.
    ''' </summary>
    Private Sub SimboxInterfaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimboxInterfaceToolStripMenuItem.Click
        SimlightInterfaceToolStripMenuItem.Checked = False
        SimboxInterfaceToolStripMenuItem.Checked = True
        ApplyInterface()
    End Sub
    ''' <summary>
    ''' Toggles the LCD view without calling ApplyInterface, so no port is opened here. Ticking it
    ''' also forces Simbox on and Simlight off, while unticking it leaves Simbox ticked.
    ''' </summary>
    Private Sub SimboxLCDInterfaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimboxLCDInterfaceToolStripMenuItem.Click
        If SimboxLCDInterfaceToolStripMenuItem.Checked = False Then
            SimboxLCDInterfaceToolStripMenuItem.Checked = True
            SimlightInterfaceToolStripMenuItem.Checked = False
            SimboxInterfaceToolStripMenuItem.Checked = True
            Me.Size = New Size(490, 630)
        Else
            SimboxLCDInterfaceToolStripMenuItem.Checked = False
            Me.Size = New Size(490, 466)
        End If
    End Sub
    ''' <summary>
    ''' Switches to the port picked in ComboBox1. Any open port is closed first, with close errors
    ''' ignored, because PortName cannot change while the port is open. The new port opens with
    ''' comport's current settings and no probe is sent, so SIMBOXON is not touched here.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If comport.IsOpen = True Then
            Try
                comport.Close()
            Catch ex As System.InvalidOperationException

            Catch ex As UnauthorizedAccessException

            Catch ex As IO.IOException

            End Try

        End If
        ' SelectedItem is converted to a String into COMSELE, and the combo text is set to match
        ' it.
        COMSELE = ComboBox1.SelectedItem
        ComboBox1.Text = COMSELE

        comport.PortName = COMSELE
        Try
            comport.Open()

            If comport.IsOpen = True Then
                comport.ReadTimeout = 1000
            Else
                comport.Close()
                msg = "COMPORT BUSY !"
                style = MsgBoxStyle.OkOnly
                title = "COMERROR"
                response = MsgBox(msg, style, title)
                comerror = True
            End If

        Catch ex As System.InvalidOperationException
            msg = "COMPORT FAULT !"
            style = MsgBoxStyle.OkOnly
            title = "COMERROR"
            response = MsgBox(msg, style, title)
            comerror = True
        Catch ex As UnauthorizedAccessException
            msg = "SELECTED COMPORT BUSY !"
            style = MsgBoxStyle.OkOnly
            title = "COMERROR"
            response = MsgBox(msg, style, title)
            comerror = True
        Catch ex As IO.IOException
            msg = "SELECTED COMPORT MISSING !"
            style = MsgBoxStyle.OkOnly
            title = "COMERROR"
            response = MsgBox(msg, style, title)
            comerror = True
            ' As in ApplyInterface, a missing port is removed from ListBox1; ComboBox1's items are
            ' left as they are.
            ListBox1.Items.Remove(COMSELE)
            Label17.Text = "N/A"
        End Try
    End Sub
    ''' <summary>
    ''' Switching an LED button on starts Timer4, paints the button green and unticks WormOn.
    ''' Switching it off restores the colour and calls UpdateDashboard.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        If led1on = False Then
            led1on = True
            ' Timer4 is shared by the three LED buttons, so it stops only when none of them is on.
            Timer4.Enabled = True
            Button2.BackColor = Color.Green
            WormOnToolStripMenuItem.Checked = False
        Else
            ' Worked case: with LED 2 still on, led2on Or led3on is True and Timer4 keeps running.
            ' With both other LEDs off, Timer4 stops.
            Timer4.Enabled = led2on Or led3on
            led1on = False
            Button2.BackColor = System.Drawing.SystemColors.Control
            UpdateDashboard()
        End If

    End Sub
    ''' <summary>
    ''' This is the same pattern as Button2, applied to led2on, with the other two flags deciding
    ''' Timer4.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        If led2on = False Then
            led2on = True
            Timer4.Enabled = True
            Button3.BackColor = Color.Green
            WormOnToolStripMenuItem.Checked = False
        Else
            Timer4.Enabled = led1on Or led3on
            led2on = False
            Button3.BackColor = System.Drawing.SystemColors.Control
            UpdateDashboard()
        End If

    End Sub
    ''' <summary>
    ''' This is the same pattern as Button2, applied to led3on.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        If led3on = False Then
            led3on = True
            Timer4.Enabled = True
            Button4.BackColor = Color.Green
            WormOnToolStripMenuItem.Checked = False
        Else
            Timer4.Enabled = led1on Or led2on
            led3on = False
            Button4.BackColor = System.Drawing.SystemColors.Control
            UpdateDashboard()
        End If

    End Sub
    ''' <summary>
    ''' In Simlight mode, each tick sends the lamp value LIGHTS as "A" &amp; value &amp; "Q" and
    ''' mirrors it on the modem lines. TIMERCOUNT is compared with =, so the reset happens only on
    ''' the tick where it reaches exactly 10. That tick still sends, which turns every lamp off
    ''' before Timer1 stops.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick


        TIMERCOUNT = TIMERCOUNT + 1


        If SimlightInterfaceToolStripMenuItem.Checked = True Then
            If TIMERCOUNT = 10 Then
                LIGHTS = 0
                Timer1.Enabled = False
            End If

            LIGHTSSET = LIGHTS


            If comport.IsOpen = True Then
                ' The baud rate is set on every tick, which keeps Simlight at 9600 even if the
                ' port was last opened at Simbox's 19200.
                comport.BaudRate = 9600
                comport.Write("A" & LIGHTSSET & "Q")


                ' LIGHTS acts as two bits: 1 raises RTS, 2 raises DTR, 3 raises both, and 0 or any
                ' other value drops both. For LIGHTS = 3, the string sent is A3Q and both lines go
                ' high.
                If LIGHTS = 1 Or LIGHTS = 3 Then
                    comport.RtsEnable = True
                Else
                    comport.RtsEnable = False
                End If

                If LIGHTS = 2 Or LIGHTS = 3 Then
                    comport.DtrEnable = True
                Else
                    comport.DtrEnable = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Switches to the Race07 game; an active connection is first torn down with Disconnectsub. The
    ''' executable path comes from the DIRRACE07 setting. If it is empty, Form2 is shown and the
    ''' menu ticks stay unchanged. Otherwise the program at that path is started and CONNECTSIM is
    ''' called. Race07 then becomes the only ticked game, and Button1, 5, 6 and 7 are disabled; the
    ''' None item re-enables them.
    ''' </summary>
    Private Sub Race07ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Race07ToolStripMenuItem.Click
        If Timer3.Enabled = True Then
            Timer3.Enabled = False
            Button7.BackColor = System.Drawing.SystemColors.Control
        End If
        If connect = True Then
            Disconnectsub()
            connect = False
            MsgBox("Close OLD PD First", MsgBoxStyle.OkOnly, "Pd Error")
        End If
        Button1.Text = "Connect"
        Button1.BackColor = System.Drawing.SystemColors.Control
        ' GetSetting returns the "" default when the key was never saved, so an unset path takes
        ' the Form2 branch.
        RACE07DIR = GetSetting("Simbox", "Myini", "DIRRACE07", "")
        If RACE07DIR = "" Then
            Form2.Show()
        Else
            Process.Start(RACE07DIR)
            CONNECTSIM()
            Race07ToolStripMenuItem.Checked = True
            Gtr2ToolStripMenuItem.Checked = False
            XSimToolStripMenuItem.Checked = False
            NoneToolStripMenuItem.Checked = False
            Button1.Enabled = False
            Button1.Enabled = False

            Button5.Enabled = False
            Button6.Enabled = False
            Button7.Enabled = False
        End If


    End Sub
    Private Sub SettingsToPdToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToPdToolStripMenuItem.Click
    End Sub
    ''' <summary>
    ''' Show opens Form2 modelessly, so the main form stays usable while it is open.
    ''' </summary>
    Private Sub SettingsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem1.Click
        Form2.Show()
    End Sub
    ''' <summary>
    ''' Follows the same flow as the Race07 item, using the DIRGTR2 setting and ticking the Gtr2
    ''' item.
    ''' </summary>
    Private Sub Gtr2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Gtr2ToolStripMenuItem.Click
        If Timer3.Enabled = True Then
            Timer3.Enabled = False
            Button7.BackColor = System.Drawing.SystemColors.Control
        End If
        If connect = True Then
            Disconnectsub()
            connect = False
            MsgBox("Close OLD PD First", MsgBoxStyle.OkOnly, "Pd Error")
        End If
        Button1.Text = "Connect"
        Button1.BackColor = System.Drawing.SystemColors.Control
        GTR2DIR = GetSetting("Simbox", "Myini", "DIRGTR2", "")
        If GTR2DIR = "" Then
            Form2.Show()
        Else
            Process.Start(GTR2DIR)
            CONNECTSIM()
            Race07ToolStripMenuItem.Checked = False
            Gtr2ToolStripMenuItem.Checked = True
            NoneToolStripMenuItem.Checked = False
            XSimToolStripMenuItem.Checked = False
            Button1.Enabled = False
            Button5.Enabled = False
            Button6.Enabled = False
            Button7.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Returns to no game. It stops Timer3 and calls Disconnectsub even when not connected, unlike
    ''' the game items. It then unticks every game item except None and re-enables Button1, 5, 6 and
    ''' 7.
    ''' </summary>
    Private Sub NoneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoneToolStripMenuItem.Click
        Timer3.Enabled = False
        Button7.BackColor = System.Drawing.SystemColors.Control
        Label32.Text = "Game Staus Non"
        connect = False
        Disconnectsub()

        Button1.Text = "Connect"
        Button1.BackColor = System.Drawing.SystemColors.Control


        Race07ToolStripMenuItem.Checked = False
        Gtr2ToolStripMenuItem.Checked = False
        XSimToolStripMenuItem.Checked = False
        NoneToolStripMenuItem.Checked = True
        Button1.Enabled = True

        Button5.Enabled = True
        Button6.Enabled = True
        Button7.Enabled = True
    End Sub
End Class

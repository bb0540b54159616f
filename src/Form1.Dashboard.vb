' Turns live telemetry held in form-level fields (speed, RPM, gear, fuel, temperatures, pit,
' limiter and ignition flags) into on-screen labels and a lamp bit mask, then writes that state to
' the shared serial port in one of two frame formats. UpdateDashboard keeps state between calls: a
' blink counter, the fuel level and lap count seen last, and a running fuel-per-lap sum. Each lamp
' condition can only switch lamps on, so the mask is the union of every active condition.
' Form1_Load restores settings with GetSetting, fills the port list, may start an external program
' and connect, then calls ApplyInterface and UpdateDashboard once.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call advances the blink counter, so the blink rate of the warnings below follows how
    ''' often this method is called.
    ''' </summary>
    Private Sub UpdateDashboard()


        ' Readings above 400 or below 1 both become 0, so a value such as 0.5 shows as 0 and
        ' drives the speed gauge to zero.
        If SPEED > 400 Then
            SPEED = 0
        End If
        If SPEED < 1 Then
            SPEED = 0
        End If

        ' Count runs 1, 2, then 3, where it resets to 0 and Counton flips. So Counton changes
        ' every third call, and warnings gated on it are lit for three calls and dark for three.
        Count = Count + 1
        If Count > 2 Then
            Count = 0
            If Counton = False Then
                Counton = True
            Else

                Counton = False
            End If
        End If

        ' Val takes the leading number and gives 0 for text that does not start with one, so an
        ' empty scale box sends the gauge to zero.
        Scaleadju = Val(TextBox1.Text)
        SpeScaleadju = Val(TextBox2.Text)

        Label19.Text = String.Format("{0:N2}", literleft)
        ' In cultures that use a comma as the decimal mark this forces a dot, e.g. "12,50" becomes
        ' "12.50".
        Label19.Text = Label19.Text.Replace(",", ".")
        nyttvarav = Val(lapcount)

        ' A rise in fuel since the last stored reading is treated as a refuel. The lap average
        ' restarts and the new level becomes the baseline.
        If literleft > literleftold Then
            count2 = 0
            Label30.Text = "0"
            literavg = 0
            literleftold = literleft
            Label25.Text = "N/A"
            Label28.Text = "N/A"
        End If

        ' A lap count lower than the last one seen clears all lap and fuel history, including the
        ' baseline.
        If nyttvaravold > nyttvarav Then
            nyttvaravold = 0
            literleftold = 0
            count2 = 0
            literavg = 0
            literavglap = 0
            Label30.Text = "0"
            Label28.Text = "N/A"
        End If
        ' Runs once per new lap. If fuel did not drop, tracking restarts. Otherwise the lap's
        ' usage is the baseline minus the current fuel, e.g. 50.0 then 47.2 shows 2.80.
        If nyttvarav > nyttvaravold Then
            nyttvaravold = nyttvarav
            If literleft >= literleftold Then
                count2 = 0
                Label30.Text = "0"
                literavg = 0
                literavglap = 0
                literleftold = literleft
                Label25.Text = "N/A"
                Label28.Text = "N/A"
                Label30.Text = "0"
            Else
                literavglap = literleftold - literleft
                Label25.Text = String.Format("{0:N2}", literavglap)
                ' The first measured lap after a reset has count2 = 0, so it is shown but left out
                ' of the average. Later laps are summed, and count2 at the division equals the
                ' number of laps summed. For usages 2.8, 2.6 and 2.4 the average is (2.6 + 2.4) /
                ' 2 = 2.50.
                If count2 > 0 Then
                    literavg = literavg + (literleftold - literleft)
                    Label28.Text = String.Format("{0:N2}", literavg / count2)
                    Label30.Text = count2
                End If
                count2 = count2 + 1
                literleftold = literleft
            End If
        End If
        Label28.Text = Label28.Text.Replace(",", ".")
        Label25.Text = Label25.Text.Replace(",", ".")

        ' Laps remaining is the fuel left divided by the last lap's usage, e.g. 47.2 / 2.8 shows
        ' 16.9. It shows N/A until a lap with a drop in fuel has been measured.
        If literavglap > 0 Then
            Label40.Text = String.Format("{0:N1}", literleft / literavglap)
        Else
            Label40.Text = "N/A"
        End If
        ' The baseline moves to the current fuel at every new lap, so this shows the fuel used
        ' since the current lap began.
        If literleft < literleftold Then
            Label42.Text = String.Format("{0:N2}", literleftold - literleft)
        Else
            Label42.Text = "N/A"
        End If
        Label42.Text = Label42.Text.Replace(",", ".")
        Label40.Text = Label40.Text.Replace(",", ".")


        Label3.Text = String.Format("{0:0}", Val(MAXRPM))

        ' The mask is rebuilt from zero on every call, and each TMPSHIFTLITE local starts False,
        ' so no lamp carries over from the previous call.
        LIGHTS = 0
        Dim BPCAL As Integer

        Dim TMPSHIFTLITE1 As Boolean
        Dim TMPSHIFTLITE2 As Boolean
        Dim TMPSHIFTLITE3 As Boolean
        Dim TMPSHIFTLITE4 As Boolean
        ' The per-gear RPM offset is chosen by the gear text. Any gear other than "1" to "5"
        ' leaves BPCAL at 0. With the default of 200 for first gear, the first shift stage lights
        ' 200 RPM later.
        Select Case GEAR
            Case "1"
                BPCAL = Val(TextBox11.Text)
            Case "2"
                BPCAL = Val(TextBox12.Text)
            Case "3"
                BPCAL = Val(TextBox13.Text)
            Case "4"
                BPCAL = Val(TextBox14.Text)
            Case "5"
                BPCAL = Val(TextBox15.Text)
        End Select


        ' First shift stage. With TextBox3 empty the threshold is MAXRPM + offset − 180, otherwise
        ' the typed value + offset. For example, MAXRPM 8000 in first gear with offset 200 lights
        ' above 8020.
        If TextBox3.Text = "" Then
            If RPM > MAXRPM + BPCAL - 180 Then

                If CheckBox9.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE1 = True
                End If
                If CheckBox8.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE2 = True
                End If
                If CheckBox7.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE3 = True
                End If
                If CheckBox19.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE4 = True
                End If
            End If
        Else
            Maxrpmset = Val(TextBox3.Text)
            If RPM > Maxrpmset + BPCAL Then

                If CheckBox9.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE1 = True
                End If
                If CheckBox8.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE2 = True
                End If
                If CheckBox7.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE3 = True
                End If
                If CheckBox19.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE4 = True
                End If
            End If
        End If

        ' The second shift stage ignores the gear offset. It uses MAXRPM − 180 when TextBox5 is
        ' empty, otherwise the typed RPM.
        If TextBox5.Text = "" Then
            If RPM > MAXRPM - 180 Then

                If CheckBox12.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE1 = True
                End If
                If CheckBox11.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE2 = True
                End If
                If CheckBox10.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE3 = True
                End If
                If CheckBox20.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE4 = True
                End If
            End If

        ElseIf RPM > Val(TextBox5.Text) Then

            If CheckBox12.CheckState = CheckState.Checked Then
                TMPSHIFTLITE1 = True
            End If
            If CheckBox11.CheckState = CheckState.Checked Then
                TMPSHIFTLITE2 = True
            End If
            If CheckBox10.CheckState = CheckState.Checked Then
                TMPSHIFTLITE3 = True
            End If
            If CheckBox20.CheckState = CheckState.Checked Then
                TMPSHIFTLITE4 = True
            End If

        End If

        ' Pit lamps stay lit steadily while PIT equals 1.
        If PIT = 1 Then
            Label5.Text = "Pits"

            If CheckBox6.CheckState = CheckState.Checked Then
                TMPSHIFTLITE1 = True
            End If
            If CheckBox5.CheckState = CheckState.Checked Then
                TMPSHIFTLITE2 = True
            End If
            If CheckBox4.CheckState = CheckState.Checked Then
                TMPSHIFTLITE3 = True
            End If
            If CheckBox17.CheckState = CheckState.Checked Then
                TMPSHIFTLITE4 = True
            End If
        Else
            Label5.Text = "-"
        End If

        ' The label shows ON steadily, but the limiter lamps light only while Counton is True, so
        ' they blink.
        If PITSLIM <> 0 Then
            Label11.Text = " ON"
            If Counton = True Then

                If CheckBox1.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE1 = True
                End If
                If CheckBox2.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE2 = True
                End If
                If CheckBox3.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE3 = True
                End If
                If CheckBox18.CheckState = CheckState.Checked Then
                    TMPSHIFTLITE4 = True
                End If
            End If
        Else
            Label11.Text = "OFF"
        End If

        ' The ignition lamps stay lit steadily, without the blink gate.
        If ign = 1 Then
            If CheckBox15.CheckState = CheckState.Checked Then
                TMPSHIFTLITE1 = True
            End If
            If CheckBox14.CheckState = CheckState.Checked Then
                TMPSHIFTLITE2 = True
            End If
            If CheckBox13.CheckState = CheckState.Checked Then
                TMPSHIFTLITE3 = True
            End If
            If CheckBox16.CheckState = CheckState.Checked Then
                TMPSHIFTLITE4 = True
            End If
            Label37.Text = " ON"
        Else
            Label37.Text = "OFF"
        End If
        ' Water or oil temperature over the limit lights during the Counton blink phase.
        If (WATEMP > Val(TextBox17.Text) Or OLTEMP > Val(TextBox17.Text)) And Counton = True Then
            If CheckBox28.CheckState = CheckState.Checked Then
                TMPSHIFTLITE1 = True
            End If
            If CheckBox27.CheckState = CheckState.Checked Then
                TMPSHIFTLITE2 = True
            End If
            If CheckBox26.CheckState = CheckState.Checked Then
                TMPSHIFTLITE3 = True
            End If
            If CheckBox25.CheckState = CheckState.Checked Then
                TMPSHIFTLITE4 = True
            End If

        End If

        ' Fuel below the low-fuel value blinks with Counton. An empty TextBox16 gives a threshold
        ' of 0.
        If literleft < Val(TextBox16.Text) And Counton = True Then
            If CheckBox24.CheckState = CheckState.Checked Then
                TMPSHIFTLITE1 = True
            End If
            If CheckBox23.CheckState = CheckState.Checked Then
                TMPSHIFTLITE2 = True
            End If
            If CheckBox22.CheckState = CheckState.Checked Then
                TMPSHIFTLITE3 = True
            End If
            If CheckBox21.CheckState = CheckState.Checked Then
                TMPSHIFTLITE4 = True
            End If
        End If

        ' Lamp bits are 1, 2, 4 and 8, and the led1on–led4on fields force lamps on regardless of
        ' conditions. The menu flag adds 64. Lamps 1 and 3 with the flag give 1 + 4 + 64 = 69.
        If TMPSHIFTLITE1 = True Or led1on = True Then
            LIGHTS = LIGHTS + 1
        End If
        If TMPSHIFTLITE2 = True Or led2on = True Then
            LIGHTS = LIGHTS + 2
        End If
        If TMPSHIFTLITE3 = True Or led3on = True Then
            LIGHTS = LIGHTS + 4
        End If
        If TMPSHIFTLITE4 = True Or led4on = True Then
            LIGHTS = LIGHTS + 8
        End If
        If WormOnToolStripMenuItem.Checked = True Then
            LIGHTS = LIGHTS + 64
        End If
        ' The largest possible mask is 1 + 2 + 4 + 8 + 64 = 79, so the mask always fits in a
        ' single ASCII character of the frame.
        LIGHTSSET = ChrW(LIGHTS)
        Label1.Text = String.Format("{0:0}", Val(RPM))
        ' Shifting by one maps reverse (-1) to 0 and neutral (0) to 1, so the gear value sent is
        ' never negative.
        GEARSET = GEAR + 1
        ' The label shows the gear number, "-" for neutral and "R" for reverse.
        If GEAR > 0 Then
            Label4.Text = GEAR
        End If
        If GEAR = "0" Then
            Label4.Text = "-"
        End If
        If GEAR = "-1" Then
            Label4.Text = "R"
        End If

        ' fact only changes when MAXRPM exceeds the gauge range in TextBox4. Option 1 halves the
        ' needle. Option 2 divides by MAXRPM / range, e.g. 13200 / 11000 = 1.2.
        fact = 1
        If MAXRPM > Val(TextBox4.Text) Then
            If RadioButton1.Checked = True Then
                fact = 2
            End If
            If RadioButton2.Checked = True Then
                fact = MAXRPM / (Val(TextBox4.Text))
            End If
        End If

        ' Example with fact 1 and scale 100: RPM 6000 gives 60, padded to "060". fact divides once,
        ' so with "scale to max" MAXRPM reaches the gauge's top, TextBox4.
        rpmGaugeCal = RPM / 100
        rpmGaugeCal = rpmGaugeCal * Scaleadju / 100 / fact
        ' CInt rounds to the nearest whole number, and ties go to the even one. The
        ' three-character padding below keeps the last three digits, so the field is always three
        ' characters wide.
        rpmGaugeCal = CInt(rpmGaugeCal)
        rpmGauge = rpmGaugeCal
        rpmGauge = "000" + rpmGauge
        rpmGauge = Microsoft.VisualBasic.Right(rpmGauge, 3)
        SPEEDKmh = SPEED
        Label13.Text = Val(SPEEDKmh)
        SpeGaugeCal = SPEEDKmh
        SpeGaugeCal = SpeGaugeCal * SpeScaleadju / 100
        ' The speed is scaled by percent and then divided by 3. For example, 240 km/h at scale 100
        ' gives 80, sent as "080".
        SpeGaugeCal = CInt(SpeGaugeCal / 3)

        SpeGauge = SpeGaugeCal
        SpeGauge = "000" + SpeGauge
        SpeGauge = Microsoft.VisualBasic.Right(SpeGauge, 3)



        ' Sent only while SIMBOXON is "ON" and the menu item is checked. The frame is "A", the
        ' mask character, the gear, three RPM digits, three speed digits, "00000" and "Q", at
        ' 38400 baud. The baud rate is set before each write because the other interface below
        ' uses the same port at a different rate.
        If SIMBOXON = "ON" And (SimboxInterfaceToolStripMenuItem.Checked = True) Then
            If comport.IsOpen = True Then
                comport.BaudRate = 38400
                comport.Write("A" + LIGHTSSET + GEARSET + rpmGauge + SpeGauge + "00000Q")
            End If
            Label15.Text = "YES"
        Else
            Label15.Text = "NO"
        End If
        ' If both interfaces are checked, both frames go out in the same call, and the baud rate
        ' switches between them.
        If SimlightInterfaceToolStripMenuItem.Checked = True Then
            If comport.IsOpen = True Then
                comport.BaudRate = 9600
                comport.Write("A" + LIGHTSSET + "Q")
                ' RTS follows lamp 1 and DTR follows lamp 2, but only when the mask is exactly 1,
                ' 2 or 3. Any other bit, including the menu flag 64, turns both lines off. For
                ' example, a mask of 3 sets both lines, while 65 clears both.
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
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Turns off the Windows Forms check that raises an exception when controls are touched
        ' from a thread other than the one that created them.
        Control.CheckForIllegalCrossThreadCalls = False

        ' The port name falls back to "COM1", while the combo box shows empty text when no port
        ' was saved.
        COMSELE = GetSetting("Simbox", "Myini", "COMPORT", "COM1")
        ComboBox1.Text = GetSetting("Simbox", "Myini", "COMPORT", "")
        ' CInt raises an error if the stored scale is not numeric, and that error stops the rest
        ' of the load.
        Scaleadju = CInt(GetSetting("Simbox", "Myini", "SCALE", "100"))
        SpeScaleadju = CInt(GetSetting("Simbox", "Myini", "SCALE2", "100"))
        RPMSAVE = GetSetting("Simbox", "Myini", "MAXRPM", "")
        ' Saved check states are numbers, with 0 for unchecked and 1 for checked.
        CheckBox1.CheckState = CInt(GetSetting("Simbox", "Myini", "SPLSHLED", "1"))
        CheckBox2.CheckState = CInt(GetSetting("Simbox", "Myini", "SPLPILED", "0"))

        TextBox3.Text = RPMSAVE
        TextBox4.Text = GetSetting("Simbox", "Myini", "RPMSCALE", "11000")
        TextBox5.Text = GetSetting("Simbox", "Myini", "MAXRPM2", "")
        TextBox6.Text = GetSetting("Simbox", "Myini", "PORT", "1001")
        TextBox11.Text = GetSetting("Simbox", "Myini", "GEARRPM1", "200")
        TextBox12.Text = GetSetting("Simbox", "Myini", "GEARRPM2", "100")
        TextBox13.Text = GetSetting("Simbox", "Myini", "GEARRPM3", "000")
        TextBox14.Text = GetSetting("Simbox", "Myini", "GEARRPM4", "-100")
        TextBox15.Text = GetSetting("Simbox", "Myini", "GEARRPM5", "-200")


        TextBox1.Text = Scaleadju
        TextBox2.Text = SpeScaleadju
        ' CBool accepts the saved text "True" or "False" in any letter case.
        RadioButton1.Checked = CBool(GetSetting("Simbox", "Myini", "button1", "TRUE"))
        RadioButton2.Checked = CBool(GetSetting("Simbox", "Myini", "button2", "FALSE"))
        CheckBox1.CheckState = GetSetting("Simbox", "Myini", "SPEDLIMRED", "0")
        CheckBox2.CheckState = GetSetting("Simbox", "Myini", "SPEDLIMBLU", "0")
        CheckBox3.CheckState = GetSetting("Simbox", "Myini", "SPEDLIMYEL", "1")
        CheckBox6.CheckState = GetSetting("Simbox", "Myini", "PITRED", "0")
        CheckBox5.CheckState = GetSetting("Simbox", "Myini", "PITBLU", "1")
        CheckBox4.CheckState = GetSetting("Simbox", "Myini", "PITYEL", "0")
        CheckBox9.CheckState = GetSetting("Simbox", "Myini", "SH1RED", "1")
        CheckBox8.CheckState = GetSetting("Simbox", "Myini", "SH1BLU", "0")
        CheckBox7.CheckState = GetSetting("Simbox", "Myini", "SH1YEL", "0")
        CheckBox12.CheckState = GetSetting("Simbox", "Myini", "SH2RED", "0")
        CheckBox11.CheckState = GetSetting("Simbox", "Myini", "SH2BLU", "0")
        CheckBox10.CheckState = GetSetting("Simbox", "Myini", "SH2YEL", "0")
        CheckBox12.CheckState = GetSetting("Simbox", "Myini", "SH2RED", "0")
        CheckBox11.CheckState = GetSetting("Simbox", "Myini", "SH2BLU", "0")
        CheckBox10.CheckState = GetSetting("Simbox", "Myini", "SH2YEL", "0")
        CheckBox15.CheckState = GetSetting("Simbox", "Myini", "IGNRED", "0")
        CheckBox14.CheckState = GetSetting("Simbox", "Myini", "IGNBLU", "0")
        CheckBox13.CheckState = GetSetting("Simbox", "Myini", "IGNYEL", "0")

        CheckBox18.CheckState = GetSetting("Simbox", "Myini", "SPEDLIMEXLED", "0")
        CheckBox17.CheckState = GetSetting("Simbox", "Myini", "PITEXLED", "0")
        CheckBox16.CheckState = GetSetting("Simbox", "Myini", "IGNEXLED", "0")
        CheckBox19.CheckState = GetSetting("Simbox", "Myini", "SH1EXLED", "0")
        CheckBox20.CheckState = GetSetting("Simbox", "Myini", "SH2EXLED", "0")
        CheckBox24.CheckState = GetSetting("Simbox", "Myini", "FUELRED", "0")
        CheckBox23.CheckState = GetSetting("Simbox", "Myini", "FUELBLU", "0")
        CheckBox22.CheckState = GetSetting("Simbox", "Myini", "FUELYEL", "0")
        CheckBox21.CheckState = GetSetting("Simbox", "Myini", "FUELEXLED", "0")
        CheckBox28.CheckState = GetSetting("Simbox", "Myini", "TEMPRED", "0")
        CheckBox27.CheckState = GetSetting("Simbox", "Myini", "TEMPBLU", "0")
        CheckBox26.CheckState = GetSetting("Simbox", "Myini", "TEMPYEL", "0")
        CheckBox25.CheckState = GetSetting("Simbox", "Myini", "TEMPEXLED", "0")

        Gtr2ToolStripMenuItem.Checked = GetSetting("Simbox", "Myini", "SELGTR2", "False")
        Race07ToolStripMenuItem.Checked = GetSetting("Simbox", "Myini", "SELRACE07", "False")
        NoneToolStripMenuItem.Checked = GetSetting("Simbox", "Myini", "SELNONE", "True")
        WormOnToolStripMenuItem.Checked = GetSetting("Simbox", "Myini", "WORMON", "True")
        RACE07DIR = GetSetting("Simbox", "Myini", "DIRRACE07", "")
        GTR2DIR = GetSetting("Simbox", "Myini", "DIRGTR2", "")
        TextBox16.Text = GetSetting("Simbox", "Myini", "LOWFUEL", "10")
        TextBox17.Text = GetSetting("Simbox", "Myini", "MAXTEMP", "101")
        SimlightInterfaceToolStripMenuItem.Checked = GetSetting("Simbox", "Myini", "SIMLIGHT", "FALSE")
        SimboxInterfaceToolStripMenuItem.Checked = GetSetting("Simbox", "Myini", "SIMBOX", "FALSE")
        SimboxLCDInterfaceToolStripMenuItem.Checked = GetSetting("Simbox", "Myini", "SIMBOXLCD", "FALSE")
        XSimToolStripMenuItem.Checked = GetSetting("Simbox", "Myini", "SELXSIM", "FALSE")
        ' A source whose program path is empty cannot stay selected. When both paths are empty,
        ' "none" is forced on.
        If RACE07DIR = "" Then
            Race07ToolStripMenuItem.Checked = False
        End If
        If GTR2DIR = "" Then
            Gtr2ToolStripMenuItem.Checked = False
        End If
        If GTR2DIR = "" And RACE07DIR = "" Then
            NoneToolStripMenuItem.Checked = True
        End If
        ' While any telemetry source is selected, the four buttons are disabled. They are enabled
        ' only when none is selected.
        If Gtr2ToolStripMenuItem.Checked = True Or Race07ToolStripMenuItem.Checked = True Or XSimToolStripMenuItem.Checked = True Then
            Button1.Enabled = False
            Button5.Enabled = False
            Button6.Enabled = False
            Button7.Enabled = False
        Else
            Button5.Enabled = True
            Button6.Enabled = True
            Button7.Enabled = True
            Button1.Enabled = True
        End If
        Me.Text = "SIMBOX Connect GTR2,Race 07 Pd and X-Sim Ver R2A Bye Q.Northwind"
        Dim portnavn As String
        ' The combo box lists the serial ports present on this computer when the form loads.
        For Each portnavn In My.Computer.Ports.SerialPortNames
            ComboBox1.Items.Add(portnavn)
        Next

        ' Only the port name is set here. The writes in UpdateDashboard happen only if the port is
        ' already open.
        comport.PortName = COMSELE
        Label25.Text = "N/A"

        ' Starts the program at the stored path and then connects. If both sources are selected,
        ' both programs start and CONNECTSIM runs twice.
        If Gtr2ToolStripMenuItem.Checked = True And GTR2DIR <> "" Then
            System.Diagnostics.Process.Start(GTR2DIR)
            CONNECTSIM()
        End If
        If Race07ToolStripMenuItem.Checked = True And RACE07DIR <> "" Then
            System.Diagnostics.Process.Start(RACE07DIR)
            CONNECTSIM()
        End If
        ' Timer3 is started with a one-second interval only for the third source.
        If XSimToolStripMenuItem.Checked = True Then
            Timer3.Interval = 1000
            Timer3.Enabled = True

        End If

        Panel2.Visible = True
        ' UpdateDashboard runs last, after every control holds its restored value, so the first
        ' labels and frame use the loaded settings.
        ApplyInterface()
        UpdateDashboard()

    End Sub
End Class

Imports System.Windows.Forms
Imports WindowsApplication1
Imports Xunit

' The rules in UpdateDashboard, run as the socket reader runs them: fields set, then one pass.
Public Class RulesTests
    ''' <summary>
    ''' Clears the stored settings first, so each test's form starts from the default boxes and
    ''' values; Show raises Load before any field is set.
    ''' </summary>
    Private Shared Function Started() As Form1
        FreshSettings()
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Stands for one reading from the game: lapcount goes in as text and literleft as a Single,
    ''' then a single UpdateDashboard pass applies the fuel rules to them.
    ''' </summary>
    Private Shared Function Lap(f As Form1, lapcount As Integer, fuel As Single) As Form1
        SetField(f, "lapcount", lapcount.ToString())
        SetField(f, "literleft", fuel)
        UpdateDashboard(f)
        Return f
    End Function

    ''' <summary>
    ''' The mask keeps the low four light bits and drops higher ones, such as the 64 that
    ''' SerialTests sees sent along with the lights.
    ''' </summary>
    Private Shared Function Lights(f As Form1) As Integer
        UpdateDashboard(f)
        Return CInt(Field(f, "LIGHTS")) And 15
    End Function

    ' Six passes: the lights of each, with the blink phase (Counton) it ran in.
    Private Shared Function SixPasses(f As Form1) As List(Of (Integer, Boolean))
        ' Lights runs before Field inside each tuple, so Counton is read after that pass has set
        ' it.
        Return Enumerable.Range(0, 6).Select(Function(i) (Lights(f), CBool(Field(f, "Counton")))).ToList()
    End Function

    <Fact>
    Public Sub FuelUsePerLapAverageAndLapsLeft()
        Using f = Started()
            ' Lap 1 at 50 and lap 2 at 47 give a last-lap use of 3.00 on Label25, but that first
            ' measured lap is a baseline, so Label28 has no average yet.
            Lap(f, 1, 50)
            Lap(f, 2, 47)
            Assert.Equal("3.00", Ctl(f, "Label25").Text)
            Assert.Equal("N/A", Ctl(f, "Label28").Text)
            ' Lap 3 at 44 gives an average of 3.00 over 1 counted lap, and 44 / 3.00 = 14.67 laps
            ' of fuel, shown as 14.7.
            Lap(f, 3, 44)
            Assert.Equal("3.00", Ctl(f, "Label28").Text)
            Assert.Equal("1", Ctl(f, "Label30").Text)
            Assert.Equal("14.7", Ctl(f, "Label40").Text)
            ' Still in lap 3, fuel going from 44 to 42.5 shows 1.50 used so far on Label42.
            Lap(f, 3, 42.5)
            Assert.Equal("1.50", Ctl(f, "Label42").Text)
            ' Lap 4 at 40 used 4, so the two counted laps average (3 + 4) / 2 = 3.50.
            Lap(f, 4, 40)
            Assert.Equal("3.50", Ctl(f, "Label28").Text)
            Assert.Equal("2", Ctl(f, "Label30").Text)
        End Using
    End Sub

    <Fact>
    Public Sub RefuelAndNewSessionClearTheStatistics()
        Using f = Started()
            Lap(f, 1, 50) : Lap(f, 2, 47) : Lap(f, 3, 44)
            ' Fuel rising from 44 to 60 within lap 3 counts as a refuel and clears the last-lap
            ' use, the average and the count.
            Lap(f, 3, 60)
            Assert.Equal("N/A", Ctl(f, "Label25").Text)
            Assert.Equal("N/A", Ctl(f, "Label28").Text)
            Assert.Equal("0", Ctl(f, "Label30").Text)
            ' After a refuel the next lap is a baseline again, kept out of the average.
            Lap(f, 4, 57)
            Assert.Equal("3.00", Ctl(f, "Label25").Text)
            Assert.Equal("N/A", Ctl(f, "Label28").Text)
            ' The lap count dropping from 5 to 1 is taken as a new session: the average and its
            ' count are cleared although the fuel is unchanged.
            Lap(f, 5, 54) : Lap(f, 1, 54)
            Assert.Equal("N/A", Ctl(f, "Label28").Text)
            Assert.Equal("0", Ctl(f, "Label30").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ShiftStagesUseTheGearOffsetOnStageOneOnly()
        Using f = Started()
            ' Stage 1 lights red (CheckBox9), stage 2 here blue (CheckBox11).
            CType(Ctl(f, "CheckBox11"), CheckBox).Checked = True
            SetField(f, "MAXRPM", 8000)
            SetField(f, "GEAR", "1")
            ' Left empty, stage 2 fires above MAXRPM - 180 and stage 1 above that plus 200 in gear 1.
            SetField(f, "RPM", 8020)
            ' At 8020 the RPM is not above 7820 + 200 = 8020, so only stage 2 (bit 2) lights; at
            ' 8030 stage 1 (bit 1) joins it to make 3.
            Assert.Equal(2, Lights(f))
            SetField(f, "RPM", 8030)
            Assert.Equal(3, Lights(f))
            ' With typed thresholds, gear 2 moves stage 1 up by 100: 7100 stays dark, 7101 lights
            ' bit 1, and stage 2 at 7501 takes no offset.
            Ctl(f, "TextBox3").Text = "7000"
            Ctl(f, "TextBox5").Text = "7500"
            SetField(f, "GEAR", "2")
            SetField(f, "RPM", 7100)
            Assert.Equal(0, Lights(f))
            SetField(f, "RPM", 7101)
            Assert.Equal(1, Lights(f))
            SetField(f, "RPM", 7501)
            Assert.Equal(3, Lights(f))
            ' Neutral has no offset.
            SetField(f, "GEAR", "0")
            SetField(f, "RPM", 7001)
            Assert.Equal(1, Lights(f))
        End Using
    End Sub

    <Fact>
    Public Sub LimiterAndTemperaturesBlink()
        Using f = Started()
            SetField(f, "MAXRPM", 8000)
            CType(Ctl(f, "CheckBox1"), CheckBox).Checked = True
            CType(Ctl(f, "CheckBox27"), CheckBox).Checked = True
            SetField(f, "PITSLIM", 1)
            Dim blinks = SixPasses(f)
            ' Red (ticked here) and yellow (ticked by default).
            Assert.All(blinks, Sub(b) Assert.Equal(If(b.Item2, 5, 0), b.Item1))
            ' Half of the six passes fall in the on phase.
            Assert.Equal(3, blinks.Where(Function(b) b.Item2).Count())
            Assert.Equal(" ON", Ctl(f, "Label11").Text)
            SetField(f, "PITSLIM", 0)
            ' An oil temperature of 102 blinks bit 2 alone; a water temperature of 102 does the
            ' same once the oil is back at 0.
            SetField(f, "OLTEMP", 102)
            blinks = SixPasses(f)
            Assert.All(blinks, Sub(b) Assert.Equal(If(b.Item2, 2, 0), b.Item1))
            SetField(f, "OLTEMP", 0)
            SetField(f, "WATEMP", 102)
            blinks = SixPasses(f)
            Assert.All(blinks, Sub(b) Assert.Equal(If(b.Item2, 2, 0), b.Item1))
        End Using
    End Sub

    <Fact>
    Public Sub LowFuelBlinksAndPitAndIgnitionLight()
        Using f = Started()
            SetField(f, "MAXRPM", 8000)
            SetField(f, "literleft", 50)
            CType(Ctl(f, "CheckBox22"), CheckBox).Checked = True
            CType(Ctl(f, "CheckBox15"), CheckBox).Checked = True
            ' Fuel starts at 50 before the boxes are ticked; 9 litres then blinks bit 4 alone.
            SetField(f, "literleft", 9)
            Dim blinks = SixPasses(f)
            Assert.All(blinks, Sub(b) Assert.Equal(If(b.Item2, 4, 0), b.Item1))
            SetField(f, "literleft", 50)
            ' With the fuel back at 50, pit and ignition together give 3 in one pass and set their
            ' labels.
            SetField(f, "PIT", 1)
            SetField(f, "ign", 1)
            Assert.Equal(3, Lights(f))
            Assert.Equal("Pits", Ctl(f, "Label5").Text)
            Assert.Equal(" ON", Ctl(f, "Label37").Text)
        End Using
    End Sub

    <Fact>
    Public Sub GaugeScalesFollowTheFieldsAndRadioButtons()
        Using f = Started()
            ' With the defaults, 6000 RPM reads 060 and a speed of 150 reads 050; halving TextBox1
            ' to 50 halves the RPM gauge to 030, and TextBox2 at 200 raises the speed gauge to
            ' 100.
            SetField(f, "MAXRPM", 9000)
            SetField(f, "RPM", 6000)
            SetField(f, "SPEED", 150)
            UpdateDashboard(f)
            Assert.Equal("060", Field(f, "rpmGauge"))
            Assert.Equal("050", Field(f, "SpeGauge"))
            Ctl(f, "TextBox1").Text = "50"
            Ctl(f, "TextBox2").Text = "200"
            UpdateDashboard(f)
            Assert.Equal("030", Field(f, "rpmGauge"))
            Assert.Equal("100", Field(f, "SpeGauge"))
            ' Above the gauge's top (TextBox4) the first button halves, the second fits MAXRPM to it.
            Ctl(f, "TextBox1").Text = "100"
            SetField(f, "MAXRPM", 16000)
            SetField(f, "RPM", 16000)
            Ctl(f, "TextBox4").Text = "8000"
            ' At 16000 RPM against a top of 8000, halving gives 8000, read as 080; with
            ' RadioButton2, MAXRPM is fitted to 11000 and the RPM at MAXRPM reads 110.
            UpdateDashboard(f)
            Assert.Equal("080", Field(f, "rpmGauge"))
            CType(Ctl(f, "RadioButton2"), RadioButton).Checked = True
            Ctl(f, "TextBox4").Text = "11000"
            UpdateDashboard(f)
            Assert.Equal("110", Field(f, "rpmGauge"))
            ' Speeds above 400 read 0.
            SetField(f, "SPEED", 401)
            UpdateDashboard(f)
            Assert.Equal("000", Field(f, "SpeGauge"))
            Assert.Equal("0", Ctl(f, "Label13").Text)
        End Using
    End Sub
End Class

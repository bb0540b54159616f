Imports System.IO
Imports System.Windows.Forms
Imports WindowsApplication1
Imports Xunit

' X-Sim's shared slot, written by the tests where the kernel32 stand-in reads it.
Public Class XSimTests
    Const Slot = "/dev/shm/Global\xsimgaugeslot"

    Private Shared Sub WriteSlot(ParamArray values As Integer())
        ' The slot is 836 bytes; values go in as 4-byte integers from offset 436, so the first
        ' fills 436 to 439 and the tenth 472 to 475, and the rest stays zero; more than 100 values
        ' would run past the end and make CopyTo throw.
        Dim data(835) As Byte
        For i = 0 To values.Length - 1
            BitConverter.GetBytes(values(i)).CopyTo(data, 436 + 4 * i)
        Next
        File.WriteAllBytes(Slot, data)
    End Sub

    Private Shared Function Timer3(f As Form1) As Timer
        Return CType(Field(f, "Timer3"), Timer)
    End Function

    <Fact>
    Public Sub XSimMenuPollsUntilTheSlotExistsThenShowsIt()
        FreshSettings()
        File.Delete(Slot)
        Using f As New Form1
            f.Show()
            Menu(f, "XSimToolStripMenuItem").PerformClick()
            Pump(300)
            ' While the slot file is missing, Timer3 polls every 1000 ms and the three link
            ' buttons stay disabled; once the file appears the interval drops to 120 ms, and it
            ' returns to 1000 after deletion.
            Assert.True(Timer3(f).Enabled)
            Assert.Equal(1000, Timer3(f).Interval)
            Assert.False(Ctl(f, "Button1").Enabled Or Ctl(f, "Button5").Enabled Or Ctl(f, "Button7").Enabled)
            WriteSlot(6500, 3, 150, 1, 0, 1, 44, 90, 95, 3)
            Pump(1200)
            Assert.Equal(120, Timer3(f).Interval)
            Assert.Equal("X-SIM OnLine", Ctl(f, "Label32").Text)
            Assert.Equal(Drawing.Color.Green, Ctl(f, "Button7").BackColor)
            ' Unlike Pd's field 6, slot values show as they stand: the first value gives 6500, the
            ' second the gear, the third Label13, and 44 shows as 44.00.
            Assert.Equal("6500", Ctl(f, "Label1").Text)
            Assert.Equal("3", Ctl(f, "Label4").Text)
            Assert.Equal("150", Ctl(f, "Label13").Text)
            Assert.Equal("44.00", Ctl(f, "Label19").Text)
            Assert.Equal("Pits", Ctl(f, "Label5").Text)
            Assert.Equal(" ON", Ctl(f, "Label37").Text)
            ' Each tick closes the mapping handle that it opened.
            Dim descriptors = Directory.GetFiles("/proc/self/fd").Length
            ' At 120 ms, 1200 ms is about ten ticks, so a handle left open on each tick would add
            ' about ten descriptors, more than the two allowed.
            Pump(1200)
            Assert.InRange(Directory.GetFiles("/proc/self/fd").Length, 0, descriptors + 2)
            File.Delete(Slot)
            Pump(300)
            Assert.Equal(1000, Timer3(f).Interval)
        End Using
    End Sub

    <Fact>
    Public Sub Button7TogglesThePolling()
        FreshSettings()
        Using server As New PdServer, f As New Form1
            f.Show()
            Dim button7 = CType(Ctl(f, "Button7"), Button)
            button7.PerformClick()
            Assert.True(Timer3(f).Enabled)
            ' Button7 turns polling on (blue) and off (system control colour); pressed while
            ' Button1's link is up, it also ends that link.
            Assert.Equal(Drawing.Color.Blue, button7.BackColor)
            button7.PerformClick()
            Assert.False(Timer3(f).Enabled)
            Assert.Equal(Drawing.SystemColors.Control, button7.BackColor)
            ' Pressed while the socket link is connected, it ends that link.
            Ctl(f, "TextBox6").Text = server.Port.ToString()
            CType(Ctl(f, "Button1"), Button).PerformClick()
            button7.PerformClick()
            Pump(500)
            Assert.True(server.Dropped)
        End Using
    End Sub

    <Fact>
    Public Sub XSimStoredAsChosenPollsFromTheStart()
        FreshSettings()
        SaveSetting("Simbox", "Myini", "SELXSIM", "True")
        WriteSlot(7200, 4)
        Using f As New Form1
            f.Show()
            Assert.True(Timer3(f).Enabled)
            Pump(1200)
            Assert.Equal("X-SIM OnLine", Ctl(f, "Label32").Text)
            Assert.Equal("7200", Ctl(f, "Label1").Text)
        End Using
        ' The slot is deleted after the form is gone so it does not remain for later tests.
        File.Delete(Slot)
    End Sub
End Class

Imports System.Windows.Forms
Imports WindowsApplication1
Imports Xunit

Public Class TcpTests
    ' A started form whose Pd port is the server's, connected through Button1.
    Private Shared Function Connected(server As PdServer) As Form1
        ' The server's port is typed into TextBox6 after Show and before the click, so Button1
        ' connects to the test server instead of the default 1001; the caller owns and disposes
        ' the returned form.
        Dim f As New Form1
        f.Show()
        Ctl(f, "TextBox6").Text = server.Port.ToString()
        CType(Ctl(f, "Button1"), Button).PerformClick()
        Pump(300)
        Return f
    End Function

    ' An executable that only records that it was started, standing for a Pd path.
    Private Shared Function PdProgram() As String
        Dim path = IO.Path.GetTempFileName()
        ' Running the script touches a file named after itself plus .started, which File.Exists
        ' can check; chmod is awaited so the file is executable before any form starts it.
        IO.File.WriteAllText(path, "#!/bin/sh" & vbLf & "touch " & path & ".started" & vbLf)
        Process.Start("chmod", "+x " & path).WaitForExit()
        Return path
    End Function

    <Fact>
    Public Sub ConnectShowsConnectedAndTheLabelsFollowTheFeed()
        FreshSettings()
        Using server As New PdServer, f = Connected(server)
            ' Fields are sent as number=value pairs: field 6 must show times ten (650 to 6500),
            ' field 10 with two decimals (44.5 to 44.50), and field 14 as the gear, with -1 shown
            ' as R.
            server.Line = "6=650 7=800 14=3 31=150 32=148 10=44.5 9=3 40=0 41=1 8=1 3=90 2=95"
            Pump(400)
            Dim button1 = Ctl(f, "Button1")
            Assert.Equal("Connected", button1.Text)
            Assert.Equal(Drawing.Color.Green, button1.BackColor)
            Assert.Equal("6500", Ctl(f, "Label1").Text)
            Assert.Equal("8000", Ctl(f, "Label3").Text)
            Assert.Equal("3", Ctl(f, "Label4").Text)
            ' Label13 follows the larger of fields 31 and 32 in both lines: 150 over 148 here,
            ' then 160 over 150.
            Assert.Equal("150", Ctl(f, "Label13").Text)
            Assert.Equal("44.50", Ctl(f, "Label19").Text)
            Assert.Equal("Pits", Ctl(f, "Label5").Text)
            ' The leading space in " ON" is part of the expected text; Label11 follows field 40,
            ' OFF for 0 here and ON for 1 in the next line.
            Assert.Equal(" ON", Ctl(f, "Label37").Text)
            Assert.Equal("OFF", Ctl(f, "Label11").Text)
            server.Line = "6=650 7=800 14=-1 31=150 32=160 40=1"
            Pump(400)
            Assert.Equal("R", Ctl(f, "Label4").Text)
            Assert.Equal("160", Ctl(f, "Label13").Text)
            Assert.Equal(" ON", Ctl(f, "Label11").Text)
            ' A second click on the connected Button1 ends the link: its text goes back to Connect
            ' and the server sees the drop.
            CType(button1, Button).PerformClick()
            Pump(500)
            Assert.Equal("Connect", button1.Text)
            Assert.True(server.Dropped)
        End Using
    End Sub

    <Fact>
    Public Sub NothingListeningShowsDeniedAndNoConnected()
        FreshSettings()
        Dim server As New PdServer
        ' Disposing the server first leaves its port with no listener, so the connect attempt
        ' fails and exactly one box, titled CONNECT ERROR, must appear.
        server.Dispose()
        Using boxes As New BoxCloser, f As New Form1
            f.Show()
            Ctl(f, "TextBox6").Text = server.Port.ToString()
            CType(Ctl(f, "Button1"), Button).PerformClick()
            Pump(500)
            Assert.Equal({"CONNECT ERROR"}, boxes.Titles)
            Assert.NotEqual("Connected", Ctl(f, "Button1").Text)
        End Using
    End Sub

    <Fact>
    Public Sub WatchdogShowsDisconnectedWhenTheDataStops()
        FreshSettings()
        Using server As New PdServer, f = Connected(server)
            server.Paused = True
            ' With the feed paused, Button1 must still read Connected after 4000 ms and must show
            ' the exact text DisConneted on red by 6500 ms.
            Pump(4000)
            Assert.Equal("Connected", Ctl(f, "Button1").Text)
            Pump(2500)
            Assert.Equal("DisConneted", Ctl(f, "Button1").Text)
            Assert.Equal(Drawing.Color.Red, Ctl(f, "Button1").BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub StartButtonsStartTheStoredPdAndConnect()
        FreshSettings()
        Dim pd = PdProgram()
        SaveSetting("Simbox", "Myini", "DIRRACE07", pd)
        Using server As New PdServer, f As New Form1
            ' PORT is stored after the form is built but before Show, and TextBox6 is never typed
            ' into, so the test server is reached only through this setting.
            SaveSetting("Simbox", "Myini", "PORT", server.Port.ToString())
            f.Show()
            ' No GTR2 path is stored: nothing starts.
            CType(Ctl(f, "Button6"), Button).PerformClick()
            ' Button6 with no DIRGTR2 stored starts nothing and leaves the link unconnected;
            ' Button5 uses the stored DIRRACE07 and must both run the script and connect.
            Assert.Equal("Connect", Ctl(f, "Button1").Text)
            CType(Ctl(f, "Button5"), Button).PerformClick()
            Assert.Equal("Connected", Ctl(f, "Button1").Text)
            Assert.True(IO.File.Exists(pd & ".started"))
        End Using
    End Sub

    <Fact>
    Public Sub GameMenuStartsThePdAndNoneReleasesTheButtons()
        FreshSettings()
        SaveSetting("Simbox", "Myini", "DIRRACE07", PdProgram())
        Using server As New PdServer, f As New Form1
            SaveSetting("Simbox", "Myini", "PORT", server.Port.ToString())
            f.Show()
            Menu(f, "Gtr2ToolStripMenuItem").PerformClick()
            Dim form2 = Application.OpenForms.OfType(Of Form2)().Single()
            form2.Close()
            Menu(f, "Race07ToolStripMenuItem").PerformClick()
            Assert.Equal("Connected", Ctl(f, "Button1").Text)
            Assert.True(Menu(f, "Race07ToolStripMenuItem").Checked)
            Assert.False(Menu(f, "NoneToolStripMenuItem").Checked)
            ' While a game is chosen, Button1, Button5 and Button7 are all disabled; choosing None
            ' must drop the link, clear the Race07 tick and enable all three again.
            Assert.False(Ctl(f, "Button1").Enabled Or Ctl(f, "Button5").Enabled Or Ctl(f, "Button7").Enabled)
            Menu(f, "NoneToolStripMenuItem").PerformClick()
            Pump(300)
            Assert.True(server.Dropped)
            Assert.False(Menu(f, "Race07ToolStripMenuItem").Checked)
            Assert.True(Ctl(f, "Button1").Enabled And Ctl(f, "Button5").Enabled And Ctl(f, "Button7").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub GameStoredAsChosenStartsWithTheProgram()
        FreshSettings()
        Dim pd = PdProgram()
        SaveSetting("Simbox", "Myini", "DIRGTR2", pd)
        SaveSetting("Simbox", "Myini", "SELGTR2", "True")
        Using server As New PdServer, f As New Form1
            SaveSetting("Simbox", "Myini", "PORT", server.Port.ToString())
            f.Show()
            Assert.Equal("Connected", Ctl(f, "Button1").Text)
            Assert.True(IO.File.Exists(pd & ".started"))
            ' With SELGTR2 stored as True, Show alone must run the DIRGTR2 program and connect,
            ' and Button6 stays disabled.
            Assert.False(Ctl(f, "Button6").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Form2SavesTheChosenPdAndCancelKeepsTheStoredOne()
        FreshSettings()
        Dim pd = PdProgram()
        SaveSetting("Simbox", "Myini", "DIRGTR2", "/old/Pd.exe")
        Using answer As New DialogAnswer With {.Path = pd}, f As New Form2
            f.Show()
            ' answer.Path is the path the file dialog returns: Button1 saves it under DIRRACE07,
            ' then Path is cleared so Button2 leaves DIRGTR2 at /old/Pd.exe.
            CType(f.Controls("Button1"), Button).PerformClick()
            answer.Path = Nothing
            CType(f.Controls("Button2"), Button).PerformClick()
        End Using
        Assert.Equal(pd, GetSetting("Simbox", "Myini", "DIRRACE07"))
        Assert.Equal("/old/Pd.exe", GetSetting("Simbox", "Myini", "DIRGTR2"))
        Using f As New Form2
            f.Show()
            Assert.Equal(pd, f.Controls("Button1").Text)
            Assert.Equal("/old/Pd.exe", f.Controls("Button2").Text)
        End Using
    End Sub

    <Fact>
    Public Sub OnlyPacketsOf381To511CharactersAndAtLeast56FieldsAreRead()
        FreshSettings()
        Using server As New PdServer, f = Connected(server)
            ' Each rejected packet must leave Label1 at the 6500 shown before: 380 and 512
            ' characters fall outside 381 to 511, and 55 fields is one short of 56; only the
            ' 511-character packet is read, showing 700 as 7000.
            server.Raw = PdServer.Packet("6=700", 380)
            Pump(300)
            Assert.Equal("6500", Ctl(f, "Label1").Text)
            server.Raw = PdServer.Packet("6=700", 512)
            Pump(300)
            Assert.Equal("6500", Ctl(f, "Label1").Text)
            server.Raw = PdServer.Packet("6=700", 400, 55)
            Pump(300)
            Assert.Equal("6500", Ctl(f, "Label1").Text)
            server.Raw = PdServer.Packet("6=700", 511)
            Pump(300)
            Assert.Equal("7000", Ctl(f, "Label1").Text)
        End Using
    End Sub
End Class

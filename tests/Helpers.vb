Imports System.Reflection
Imports System.Windows.Forms
Imports WindowsApplication1
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Helpers
    ' Clears what earlier tests saved under "Simbox", "Myini", so the next Form1 starts from defaults.
    Sub FreshSettings()
        Try
            DeleteSetting("Simbox")
        Catch ex As ArgumentException
        End Try
    End Sub

    Function Ctl(f As Form, name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    ' A private field of Form1, or a WithEvents member (those are properties).
    Function Field(f As Form1, name As String) As Object
        Dim fi = GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        If fi IsNot Nothing Then Return fi.GetValue(f)
        Return GetType(Form1).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    Sub SetField(f As Form1, name As String, value As Object)
        GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, value)
    End Sub

    Function Menu(f As Form1, name As String) As ToolStripMenuItem
        Return CType(Field(f, name), ToolStripMenuItem)
    End Function

    ' Runs the private UpdateDashboard once, as the timers and the socket reader do.
    Sub UpdateDashboard(f As Form1)
        GetType(Form1).GetMethod("UpdateDashboard", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
    End Sub

    ' Lets the form's timers and events run for the given time.
    Sub Pump(ms As Integer)
        Dim until = Now.AddMilliseconds(ms)
        Do While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub
End Module

' Serial devices for the tests: a pseudo-terminal from socat on a /dev/ttyUSB link. The device
' either echoes what it receives 200 ms later (a Simbox, as late as one behind a slow adapter may
' answer) or stays silent; either way what it receives goes to Log at once.
Class Device
    Implements IDisposable
    Public ReadOnly Link As String
    Public ReadOnly Log As String = IO.Path.GetTempFileName()
    Private ReadOnly proc As Process

    Sub New(link As String, echoes As Boolean)
        Me.Link = link
        Dim chunk = Log & ".echo"
        Dim cmd = If(echoes, "tee " & Log & " | while dd bs=64 count=1 of=" & chunk & " 2>/dev/null && [ -s " & chunk &
                      " ]; do sleep 0.2; cat " & chunk & "; done", "cat > " & Log)
        proc = Process.Start("socat", "PTY,link=" & link & ",raw,echo=0 SYSTEM:'" & cmd & "'")
        Do Until IO.File.Exists(link)
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Function Received() As String
        Threading.Thread.Sleep(200)
        Return IO.File.ReadAllText(Log, Text.Encoding.GetEncoding(28591))
    End Function

    Sub Dispose() Implements IDisposable.Dispose
        Try
            proc.Kill()
            proc.WaitForExit()
        Catch ex As InvalidOperationException
        End Try
        IO.File.Delete(Link)
    End Sub
End Class

' Closes every message box that opens while it lives and keeps the boxes' titles.
Class BoxCloser
    Implements IDisposable
    Public ReadOnly Titles As New List(Of String)
    Private WithEvents timer As New Timer With {.Interval = 50, .Enabled = True}

    Private Sub Tick(sender As Object, e As EventArgs) Handles timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Titles.Add(f.Text)
                f.Close()
            End If
        Next
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class

' The game's Pd program as the tests serve it: on a free loopback port, to one client, a packet
' about every 100 ms made from Line (field=value pairs, the other fields 0), or Raw as it is.
Class PdServer
    Implements IDisposable
    Public Line As String = "6=650 7=800 14=3"
    Public Raw As String
    Public Paused As Boolean
    Public Dropped As Boolean
    Public ReadOnly Port As Integer
    Private ReadOnly listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)

    Sub New()
        listener.Start()
        Port = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        Dim worker As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        worker.Start()
    End Sub

    Private Sub Serve()
        Try
            Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                Do
                    If Not Paused Then
                        Dim data = Text.Encoding.ASCII.GetBytes(If(Raw, Packet(Line)))
                        stream.Write(data, 0, data.Length)
                    End If
                    Threading.Thread.Sleep(100)
                Loop
            End Using
        Catch ex As Exception
            Dropped = True
        End Try
    End Sub

    ' The fields of line joined by NULs, fieldCount of them, the last padded with zeros to length.
    Shared Function Packet(line As String, Optional length As Integer = 381, Optional fieldCount As Integer = 56) As String
        Dim fields = Enumerable.Repeat("0", fieldCount).ToArray()
        For Each pair In line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            fields(CInt(pair.Split("="c)(0))) = pair.Split("="c)(1)
        Next
        Dim joined = String.Join(vbNullChar, fields)
        Return joined.Substring(0, joined.Length - 1) & New String("0"c, Math.Max(1, length - joined.Length + 1))
    End Function

    Sub Dispose() Implements IDisposable.Dispose
        listener.Stop()
    End Sub
End Class

' Answers each file dialog that opens while it lives: types Path and presses Open, or cancels
' when Path is Nothing.
Class DialogAnswer
    Implements IDisposable
    Public Path As String
    Private WithEvents timer As New Timer With {.Interval = 100, .Enabled = True}

    Private Sub Tick(sender As Object, e As EventArgs) Handles timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "DialogForm" Then
                Dim buttons = All(f).OfType(Of Button)()
                If Path Is Nothing Then
                    buttons.First(Function(b) b.Text = "Cancel").PerformClick()
                Else
                    ' The file name box, not the one that lists the filters.
                    All(f).OfType(Of ComboBox)().First(Function(c) Not c.Text.Contains("*")).Text = Path
                    buttons.First(Function(b) b.Text = "Open").PerformClick()
                End If
            End If
        Next
    End Sub

    Private Shared Function All(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class

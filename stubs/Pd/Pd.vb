' Stand-in for a game's Pd program (the telemetry server that runs beside Race 07 or GTR2), not
' part of the program. It listens on 127.0.0.1 at the port in PD_PORT (1001 when unset) and sends
' each client one packet about every 100 ms, made from the lines of the feed file named by
' PD_FEED. A line gives field values by index, e.g. "6=650 7=800 14=3 31=150 10=44.5 9=3"; the
' other fields are 0. The fields are joined by NUL characters, at least 56 of them and at least
' 381 characters in all, as the program reads them. Each client gets the lines in turn, then the
' last line again and again.
Imports System.Collections.Generic
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Pd
    Sub Main()
        Dim feed = Environment.GetEnvironmentVariable("PD_FEED")
        If String.IsNullOrEmpty(feed) Then
            Console.Error.WriteLine("Pd stand-in: PD_FEED names no feed file")
            Environment.Exit(1)
        End If
        Dim lines = IO.File.ReadAllLines(feed)
        Dim port = If(Environment.GetEnvironmentVariable("PD_PORT"), "1001")
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(port))
        listener.Start()
        Do
            Dim client = listener.AcceptTcpClient()
            Dim sender As New Thread(Sub() Serve(client, lines))
            sender.IsBackground = True
            sender.Start()
        Loop
    End Sub

    Function Packet(line As String) As Byte()
        Dim fields As New List(Of String)
        For Each pair In line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim parts = pair.Split("="c)
            Dim index = CInt(parts(0))
            Do While fields.Count <= index
                fields.Add("0")
            Loop
            fields(index) = parts(1)
        Next
        Do While fields.Count < 56 OrElse String.Join(vbNullChar, fields).Length < 381
            fields.Add("0")
        Loop
        Return Text.Encoding.ASCII.GetBytes(String.Join(vbNullChar, fields))
    End Function

    Sub Serve(client As TcpClient, lines As String())
        Using client
            Dim stream = client.GetStream()
            Dim n = 0
            Try
                Do
                    Dim data = Packet(lines(Math.Min(n, lines.Length - 1)))
                    stream.Write(data, 0, data.Length)
                    n += 1
                    Thread.Sleep(100)
                Loop
            Catch ex As IO.IOException
            End Try
        End Using
    End Sub
End Module

' Feeds the form's shared telemetry fields (RPM, GEAR, SPEED and the rest) from one of two
' sources, then calls UpdateDashboard. One source is a TCP server on the local machine.
' ConnectOnline waits a second, then connects asynchronously. ReceiveCallback then re-arms itself
' after each read, splitting the text on null characters and copying chosen fields. The other
' source is a named shared-memory block that Timer3 polls and copies through SLOTSTRUCT. Handlers
' share the connect and disconnect flags: closing is only requested through disconnect, and Timer5
' counts ticks without parsed data so it can request a close itself.
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.Text
Imports System.Threading.Thread
Imports System.Runtime.InteropServices
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Launches the program at RACE07DIR and starts a connection. A live link is first flagged for
    ''' closing and connect is cleared, so CONNECTSIM takes its connect branch rather than toggling
    ''' off. Nothing is launched when the path is empty, and X-SIM polling is stopped either way.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If connect = True Then ' IF RACE07 IS ON
            Disconnectsub()
            connect = False
            MsgBox("Close OLD PD First", MsgBoxStyle.OkOnly, "Pd Error")


        End If

        If RACE07DIR <> "" Then
            Process.Start(RACE07DIR)
            CONNECTSIM()
        End If
        If Timer3.Enabled = True Then
            Timer3.Enabled = False
            Button7.BackColor = SystemColors.Control
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Same sequence as Button5_Click, but for the program stored in GTR2DIR.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If connect = True Then ' IF RACE07 IS ON
            Disconnectsub()
            connect = False
            MsgBox("Close OLD PD First", MsgBoxStyle.OkOnly, "Pd Error")

        End If

        If GTR2DIR <> "" Then
            Process.Start(GTR2DIR)
            CONNECTSIM()
        End If
        If Timer3.Enabled = True Then
            Timer3.Enabled = False
            Button7.BackColor = SystemColors.Control
        End If

        Exit Sub
    End Sub
    ''' <summary>
    ''' Toggles the TCP link. Connecting calls ConnectOnline, which blocks this handler for at least
    ''' a second while still pumping messages, so other handlers can run before it returns.
    ''' Disconnecting only sets flags and resets the button.
    ''' </summary>
    Private Sub CONNECTSIM()
        If connect = False Then
            Button1.Text = "Connecting"
            Button1.BackColor = Color.Blue
            ' Set before ConnectOnline runs; ConnectOnline clears it again if the attempt fails.
            connect = True
            ConnectOnline()
        Else
            connect = False
            disconnect = True
            Button1.Text = "Connect"
            Button1.BackColor = SystemColors.Control
        End If
    End Sub

    ''' <summary>
    ''' Only the check mark changes here; no other state is touched.
    ''' </summary>
    Private Sub WormOnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WormOnToolStripMenuItem.Click
        If WormOnToolStripMenuItem.Checked = False Then
            WormOnToolStripMenuItem.Checked = True

        Else
            WormOnToolStripMenuItem.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Switches the source to X-SIM shared memory. Any TCP link is flagged to close, the other
    ''' source items are unchecked and Timer3 starts polling. The connect and launch buttons are
    ''' disabled, so those buttons cannot start the TCP path alongside it.
    ''' </summary>
    Private Sub XSimToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XSimToolStripMenuItem.Click
        If connect = True Then
            disconnect = True
            connect = False
            Button1.Text = "Connect"
            Button1.BackColor = SystemColors.Control
        End If
        Race07ToolStripMenuItem.Checked = False
        Gtr2ToolStripMenuItem.Checked = False
        XSimToolStripMenuItem.Checked = True
        NoneToolStripMenuItem.Checked = False
        Timer3.Enabled = True
        Button1.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        Button7.Enabled = False
        Exit Sub
    End Sub
    ''' <summary>
    ''' Polls the named mapping. Once it exists, each tick copies one snapshot into the shared
    ''' fields and calls UpdateDashboard.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Dim xsimslot As SLOTSTRUCT
        ' The mapping is opened afresh on every tick and closed again below. No handle is held
        ' between ticks, and a mapping created after polling began is found on the next tick.
        mappingHandle = OpenFileMappingA(2, -1, "Global\xsimgaugeslot")
        If mappingHandle <> 0 Then ' it exist
            ' A size of 0 maps the whole block. The struct is copied out before the view is
            ' unmapped, so its fields stay usable after UnmapViewOfFile.
            inputmmf = MapViewOfFile(mappingHandle, 2, 0, 0, 0)
            xsimslot = Marshal.PtrToStructure(inputmmf, GetType(SLOTSTRUCT))
            UnmapViewOfFile(inputmmf)
            CloseHandle(mappingHandle)
            ' Only slotdata30 to slotdata39 are used. They land in the same fields the TCP path
            ' fills, so UpdateDashboard works the same whichever source is active.
            RPM = xsimslot.slotdata30
            GEAR = xsimslot.slotdata31
            SPEED = xsimslot.slotdata32
            PIT = xsimslot.slotdata33
            PITSLIM = xsimslot.slotdata34
            ign = xsimslot.slotdata35
            literleft = xsimslot.slotdata36
            WATEMP = xsimslot.slotdata37
            OLTEMP = xsimslot.slotdata38
            lapcount = xsimslot.slotdata39

            ' Fast polling while the mapping exists, falling back to once a second while it is
            ' missing. Label32 and Button7 show the source as online from the first successful
            ' read.
            Timer3.Interval = 120
            Label32.Text = "X-SIM OnLine"
            Button7.BackColor = Color.Green
            setonce = True
            UpdateDashboard()
        Else
            Timer3.Interval = 1000
        End If
    End Sub
    ''' <summary>
    ''' Toggles X-SIM polling by hand, flagging any TCP link to close first. Button7 turns blue
    ''' while waiting and goes green in Timer3_Tick once the mapping is read.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If connect = True Then
            connect = False
            disconnect = True
            Button1.BackColor = SystemColors.Control

        End If
        If Timer3.Enabled = False Then
            Timer3.Enabled = True
            Button7.BackColor = Color.Blue
        Else
            Timer3.Enabled = False
            Button7.BackColor = SystemColors.Control
        End If
    End Sub


    ''' <summary>
    ''' Runs on a background thread when BeginConnect finishes. Success sets connectDone, which
    ''' ConnectOnline waits on for up to 500 ms. On refusal the socket is closed, a message is shown
    ''' and connectDone stays unset, so that wait times out. ObjectDisposedException, raised when
    ''' the socket was already closed, is ignored.
    ''' </summary>
    Public Sub ConnectCallback(ByVal ar As IAsyncResult)
        ' Retrieve the socket from the state object.
        Dim Client As Socket = CType(ar.AsyncState, Socket)
        Try
            Client.EndConnect(ar)
            Console.WriteLine("Socket connected to {0}", _
            Client.RemoteEndPoint.ToString())
            connectDone.Set()
        Catch e As SocketException
            Client.Close()
            msg = "HOST COMPUTER DENIED ACCESS" & vbLf & "START REMOTE PROGRAM OR OPEN FIRE-VALLE"
            style = MsgBoxStyle.OkOnly
            title = "CONNECT ERROR"
            response = MsgBox(msg, style, title)

        Catch e As ObjectDisposedException

        End Try
    End Sub

    ''' <summary>
    ''' Starts the first asynchronous read with a fresh StateObject; from then on ReceiveCallback
    ''' re-arms itself with that same object.
    ''' </summary>
    Public Sub Receive(ByVal client As Socket)
        ' Create the state object. 
        Dim state As New StateObject
        state.workSocket = client
        ' Begin receiving the data from the remote device. 
        Try
            ' The buffer array has BufferSize + 1 elements, since Visual Basic array bounds are
            ' upper bounds, but each read fills at most BufferSize bytes.
            client.BeginReceive(state.buffer, 0, StateObject.BufferSize, SocketFlags.None, _
            New AsyncCallback(AddressOf ReceiveCallback), state)
        Catch e As SocketException

        End Try
    End Sub

    ' Receive callback
    Public Sub ReceiveCallback(ByVal ar As IAsyncResult)
        ' Cleared on every completed read and set again only when a read is split into fields.
        ' Timer5 treats a value above 1 as proof that data is still flowing.
        Quantitat = 0
        ' Retrieve the state object and the client socket 
        ' from the asynchronous state object.
        Dim state As StateObject = CType(ar.AsyncState, StateObject)
        Dim client As Socket = state.workSocket
        ' A disconnect request is carried out only here, when the next read completes.
        ' Disconnectsub, CONNECTSIM, XSim, Button7 and Timer5 just set the flag, and the EndReceive below
        ' then meets the closed socket and exits.
        If disconnect = True Then
            client.Shutdown(SocketShutdown.Both)
            client.Close()
            disconnect = False
            CONNECTED = False
        End If
        ' Read data from the remote device.
        Dim bytesRead As Integer
        Try
            ' Throws here if the socket was closed above or by ConnectOnline after its wait
            ' expired. Both handlers mark the link down and return without starting another read,
            ' which ends the receive loop.
            bytesRead = client.EndReceive(ar)
        Catch e As SocketException ' Here is Disconected 
            client.Close()
            CONNECTED = False
            Exit Sub

        Catch ex As ObjectDisposedException
            client.Close()
            CONNECTED = False

            Exit Sub
        End Try
        ' A zero-byte result means the remote side closed the connection. No further read is
        ' started, so receiving stops without changing CONNECTED.
        If bytesRead > 0 Then
            ' There might be more data, so store the data received so far.
            state.sb.Append(Encoding.ASCII.GetString(state.buffer, 0, bytesRead))
            ' All the data has arrived; put it in response.
            If state.sb.Length > 0 Then
                ' UBound gives one less than the field count: three fields joined by two null
                ' characters fill Dades(0) to Dades(2) and set Quantitat to 2.
                Dades = Split(state.sb.ToString, vbNullChar)
                Quantitat = UBound(Dades)
                Dim NRBytes As Integer = state.sb.Length
                ' The builder is emptied right after the split, so each read is parsed on its own
                ' and nothing carries into the next one.
                state.sb.Remove(0, NRBytes)
                ' Only reads of 381 to 511 bytes with at least 56 fields are applied. Anything
                ' else is dropped, but its Quantitat still reaches Timer5.
                If NRBytes < 512 And NRBytes > 380 Then
                    If Quantitat > 54 Then
                        ' The strings are converted implicitly into the target fields. RPM and
                        ' MAXRPM are scaled, so a field of "750" gives 7500.
                        WATEMP = Dades(3)
                        OLTEMP = Dades(2) 'Honda super cars
                        ign = Dades(8)
                        RPM = Dades(6) * 10
                        MAXRPM = Dades(7) * 10
                        GEAR = Dades(14)
                        PIT = Dades(41)
                        PITSLIM = Dades(40)
                        SPEED = Dades(31)
                        literleft = Dades(10)
                        lapcount = Dades(9)
                        ' SPEED ends as the larger of fields 31 and 32: values of 120 and 125 give
                        ' 125.
                        If Dades(32) > SPEED Then SPEED = Dades(32)
                        UpdateDashboard()
                    End If

                End If

            End If
            ' Get the rest of the data, once this read is parsed, so that two reads never share
            ' the buffer and the string builder.
            client.BeginReceive(state.buffer, 0, StateObject.BufferSize, SocketFlags.None, _
            New AsyncCallback(AddressOf ReceiveCallback), state)
            ' Signalled after every read that carried data; ConnectOnline only waits for the first
            ' one, within 500 ms of connecting.
            receiveDone.Set()
        End If
    End Sub

    Public Sub ConnectOnline()
        ' Clears a disconnect request left from an earlier link, so ReceiveCallback does not close
        ' the new socket on its first pass.
        disconnect = False
        Timer6.Interval = 1000
        Timer6.Enabled = True
        Time6 = False
        Do Until Time6 = True
            Application.DoEvents()
        Loop
        ' Val returns 0 for text that does not start with a number, which gives port 0.
        Port = Val(TextBox6.Text)
        Dim sIP() As Byte = {127, 0, 0, 1}
        Dim EPserverAddress As IPAddress = New IPAddress(sIP)
        Dim EPserver As New IPEndPoint(EPserverAddress, Port)
        Dim Socket As New System.Net.Sockets.Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim ConnectOK As Boolean
        Dim ReceiveOK As Boolean
        Socket.BeginConnect(EPserver, New AsyncCallback(AddressOf ConnectCallback), Socket)
        Socket.ReceiveTimeout = 1000
        If connectDone.WaitOne(500, False) = True Then
            ConnectOK = True
            Receive(Socket)
            If receiveDone.WaitOne(500, False) = True Then
                ReceiveOK = True
            Else
                ' The socket is closed while its read is still pending; that read then completes
                ' in ReceiveCallback with ObjectDisposedException.
                Socket.Shutdown(SocketShutdown.Receive)
                Socket.Close()

            End If
        Else
            Socket.Close()

        End If
        If ConnectOK And ReceiveOK Then
            ' discontimer restarts so the watchdog counts from the moment of connection.
            discontimer = 0
            Timer5.Enabled = True
            CONNECTED = True
            Button1.BackColor = Color.Green
            Button1.Text = "Connected"
        Else
            ' A failed attempt leaves the button ready to connect again.
            connect = False
            Button1.Text = "Connect"
            Button1.BackColor = SystemColors.Control
        End If

    End Sub
    ''' <summary>
    ''' Redraws from the shared fields on its own interval, whichever source last wrote them.
    ''' </summary>
    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        UpdateDashboard()
    End Sub

    ''' <summary>
    ''' Watchdog for the TCP link. Each tick adds one unless a read was split into fields since the
    ''' last tick. After 51 such ticks in a row it requests a disconnect and stops itself.
    ''' </summary>
    Private Sub Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer5.Tick

        discontimer += 1
        If Quantitat > 1 Then
            discontimer = 0
        End If
        ' Cleared so the next tick only sees reads that complete after this one.
        Quantitat = 0
        If discontimer > 50 Then
            disconnect = True
            Button1.Text = "DisConneted"
            Button1.BackColor = Color.Red
            Timer5.Enabled = False
            discontimer = 0
        End If
    End Sub
    ''' <summary>
    ''' One-shot timer: it disables itself on the first tick and releases ConnectOnline's wait loop.
    ''' </summary>
    Private Sub Timer6_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer6.Tick
        Timer6.Enabled = False
        Time6 = True
    End Sub
    ''' <summary>
    ''' Requests a disconnect and stops the watchdog; the socket itself closes in ReceiveCallback.
    ''' It leaves connect unchanged, so callers clear it themselves.
    ''' </summary>
    Private Sub Disconnectsub()
        discontimer = 0
        disconnect = True
        Button1.Text = "DisConneted"
        Button1.BackColor = SystemColors.Control
        Timer5.Enabled = False
    End Sub

    ' State object for receiving data from remote device.
    Public Class StateObject
        ' Client socket.
        Public workSocket As Socket = Nothing
        ' Size of receive buffer.
        Public Const BufferSize As Integer = 1024
        ' Receive buffer.
        Public buffer(BufferSize) As Byte
        ' Received data string.
        Public sb As New System.Text.StringBuilder
    End Class 'StateObject

    ''' <summary>
    ''' Mirrors the shared-memory block as 209 consecutive 4-byte integers, 836 bytes in all, laid
    ''' out in declaration order. PtrToStructure copies by position, so adding, removing or
    ''' reordering a field shifts every later one. For example, slotdata30 follows 109 integers and
    ''' so sits at byte offset 436.
    ''' </summary>
    Public Structure SLOTSTRUCT
        Dim slotstarted0 As System.Int32
        Dim slotstarted1 As System.Int32
        Dim slotstarted2 As System.Int32
        Dim slotstarted3 As System.Int32
        Dim slotstarted4 As System.Int32
        Dim slotstarted5 As System.Int32
        Dim slotstarted6 As System.Int32
        Dim slotstarted7 As System.Int32
        Dim slotstarted8 As System.Int32
        Dim slotstarted9 As System.Int32
        Dim slotstarted10 As System.Int32
        Dim slotstarted11 As System.Int32
        Dim slotstarted12 As System.Int32
        Dim slotstarted13 As System.Int32
        Dim slotstarted14 As System.Int32
        Dim slotstarted15 As System.Int32
        Dim slotstarted16 As System.Int32
        Dim slotstarted17 As System.Int32
        Dim slotstarted18 As System.Int32
        Dim slotstarted19 As System.Int32
        Dim slotstarted20 As System.Int32
        Dim slotstarted21 As System.Int32
        Dim slotstarted22 As System.Int32
        Dim slotstarted23 As System.Int32
        Dim slotstarted24 As System.Int32
        Dim slotstarted25 As System.Int32
        Dim slotstarted26 As System.Int32
        Dim slotstarted27 As System.Int32
        Dim slotstarted28 As System.Int32
        Dim slotstarted29 As System.Int32
        Dim slotstarted30 As System.Int32
        Dim slotstarted31 As System.Int32
        Dim slotstarted32 As System.Int32
        Dim slotstarted33 As System.Int32
        Dim slotstarted34 As System.Int32
        Dim slotstarted35 As System.Int32
        Dim slotstarted36 As System.Int32
        Dim slotstarted37 As System.Int32
        Dim slotstarted38 As System.Int32
        Dim slotstarted39 As System.Int32
        Dim remoteshutdown0 As System.Int32
        Dim remoteshutdown1 As System.Int32
        Dim remoteshutdown2 As System.Int32
        Dim remoteshutdown3 As System.Int32
        Dim remoteshutdown4 As System.Int32
        Dim remoteshutdown5 As System.Int32
        Dim remoteshutdown6 As System.Int32
        Dim remoteshutdown7 As System.Int32
        Dim remoteshutdown8 As System.Int32
        Dim remoteshutdown9 As System.Int32
        Dim remoteshutdown10 As System.Int32
        Dim remoteshutdown11 As System.Int32
        Dim remoteshutdown12 As System.Int32
        Dim remoteshutdown13 As System.Int32
        Dim remoteshutdown14 As System.Int32
        Dim remoteshutdown15 As System.Int32
        Dim remoteshutdown16 As System.Int32
        Dim remoteshutdown17 As System.Int32
        Dim remoteshutdown18 As System.Int32
        Dim remoteshutdown19 As System.Int32
        Dim remoteshutdown20 As System.Int32
        Dim remoteshutdown21 As System.Int32
        Dim remoteshutdown22 As System.Int32
        Dim remoteshutdown23 As System.Int32
        Dim remoteshutdown24 As System.Int32
        Dim remoteshutdown25 As System.Int32
        Dim remoteshutdown26 As System.Int32
        Dim remoteshutdown27 As System.Int32
        Dim remoteshutdown28 As System.Int32
        Dim remoteshutdown29 As System.Int32
        Dim remoteshutdown30 As System.Int32
        Dim remoteshutdown31 As System.Int32
        Dim remoteshutdown32 As System.Int32
        Dim remoteshutdown33 As System.Int32
        Dim remoteshutdown34 As System.Int32
        Dim remoteshutdown35 As System.Int32
        Dim remoteshutdown36 As System.Int32
        Dim remoteshutdown37 As System.Int32
        Dim remoteshutdown38 As System.Int32
        Dim remoteshutdown39 As System.Int32
        Dim slotdata1 As System.Int32
        Dim slotdata2 As System.Int32
        Dim slotdata3 As System.Int32
        Dim slotdata4 As System.Int32
        Dim slotdata5 As System.Int32
        Dim slotdata6 As System.Int32
        Dim slotdata7 As System.Int32
        Dim slotdata8 As System.Int32
        Dim slotdata9 As System.Int32
        Dim slotdata10 As System.Int32
        Dim slotdata11 As System.Int32
        Dim slotdata12 As System.Int32
        Dim slotdata13 As System.Int32
        Dim slotdata14 As System.Int32
        Dim slotdata15 As System.Int32
        Dim slotdata16 As System.Int32
        Dim slotdata17 As System.Int32
        Dim slotdata18 As System.Int32
        Dim slotdata19 As System.Int32
        Dim slotdata20 As System.Int32
        Dim slotdata21 As System.Int32
        Dim slotdata22 As System.Int32
        Dim slotdata23 As System.Int32
        Dim slotdata24 As System.Int32
        Dim slotdata25 As System.Int32
        Dim slotdata26 As System.Int32
        Dim slotdata27 As System.Int32
        Dim slotdata28 As System.Int32
        Dim slotdata29 As System.Int32
        Dim slotdata30 As System.Int32 'RPM
        Dim slotdata31 As System.Int32 'GEAR
        Dim slotdata32 As System.Int32 'SPEED
        Dim slotdata33 As System.Int32 'PIT
        Dim slotdata34 As System.Int32 'PITSLIM
        Dim slotdata35 As System.Int32 'IGN
        Dim slotdata36 As System.Int32 'Float
        Dim slotdata37 As System.Int32 'WATERTEMP
        Dim slotdata38 As System.Int32 'OILTEMP
        Dim slotdata39 As System.Int32 'LAPCOUNT
        Dim slotdata40 As System.Int32
        Dim visualaxis0 As System.Int32
        Dim visualaxis1 As System.Int32
        Dim visualaxis2 As System.Int32
        Dim visualaxis3 As System.Int32
        Dim visualaxis4 As System.Int32
        Dim visualaxis5 As System.Int32
        Dim positionx As System.Int32
        Dim positiony As System.Int32
        Dim saveposition0 As System.Int32
        Dim saveposition1 As System.Int32
        Dim saveposition2 As System.Int32
        Dim saveposition3 As System.Int32
        Dim saveposition4 As System.Int32
        Dim saveposition5 As System.Int32
        Dim saveposition6 As System.Int32
        Dim saveposition7 As System.Int32
        Dim saveposition8 As System.Int32
        Dim saveposition9 As System.Int32
        Dim saveposition10 As System.Int32
        Dim saveposition11 As System.Int32
        Dim saveposition12 As System.Int32
        Dim saveposition13 As System.Int32
        Dim saveposition14 As System.Int32
        Dim saveposition15 As System.Int32
        Dim saveposition16 As System.Int32
        Dim saveposition17 As System.Int32
        Dim saveposition18 As System.Int32
        Dim saveposition19 As System.Int32
        Dim saveposition20 As System.Int32
        Dim saveposition21 As System.Int32
        Dim saveposition22 As System.Int32
        Dim saveposition23 As System.Int32
        Dim saveposition24 As System.Int32
        Dim saveposition25 As System.Int32
        Dim saveposition26 As System.Int32
        Dim saveposition27 As System.Int32
        Dim saveposition28 As System.Int32
        Dim saveposition29 As System.Int32
        Dim saveposition30 As System.Int32
        Dim saveposition31 As System.Int32
        Dim saveposition32 As System.Int32
        Dim saveposition33 As System.Int32
        Dim saveposition34 As System.Int32
        Dim saveposition35 As System.Int32
        Dim saveposition36 As System.Int32
        Dim saveposition37 As System.Int32
        Dim saveposition38 As System.Int32
        Dim saveposition39 As System.Int32
        Dim moveall As System.Int32
        Dim sync0 As System.Int32
        Dim sync1 As System.Int32
        Dim sync2 As System.Int32
        Dim sync3 As System.Int32
        Dim sync4 As System.Int32
        Dim sync5 As System.Int32
        Dim sync6 As System.Int32
        Dim sync7 As System.Int32
        Dim sync8 As System.Int32
        Dim sync9 As System.Int32
        Dim sync10 As System.Int32
        Dim sync11 As System.Int32
        Dim sync12 As System.Int32
        Dim sync13 As System.Int32
        Dim sync14 As System.Int32
        Dim sync15 As System.Int32
        Dim sync16 As System.Int32
        Dim sync17 As System.Int32
        Dim sync18 As System.Int32
        Dim sync19 As System.Int32
        Dim sync20 As System.Int32
        Dim sync21 As System.Int32
        Dim sync22 As System.Int32
        Dim sync23 As System.Int32
        Dim sync24 As System.Int32
        Dim sync25 As System.Int32
        Dim sync26 As System.Int32
        Dim sync27 As System.Int32
        Dim sync28 As System.Int32
        Dim sync29 As System.Int32
        Dim sync30 As System.Int32
        Dim sync31 As System.Int32
        Dim sync32 As System.Int32
        Dim sync33 As System.Int32
        Dim sync34 As System.Int32
        Dim sync35 As System.Int32
        Dim sync36 As System.Int32
        Dim sync37 As System.Int32
        Dim sync38 As System.Int32
        Dim sync39 As System.Int32

    End Structure

    Public Delegate Sub SetTextCallback(ByVal [text] As String)

End Class

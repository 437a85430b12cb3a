' Stand-in for an ARVIGOnano wall panel, a device that can't be had here. It plays one panel: the UDP
' search and set-address packets on port 30718, the setup menu on TCP port 9999, and the calls to its
' remote host (the program's port 23 while it is set up). It prints a line for each thing it takes.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Panel

    Dim SyncObj As New Object
    Dim Address As String = "10.23.5.77"
    Dim Prefix As String = "24"
    Dim Device As String = ""
    Dim Mac As Byte() = {&H0, &H20, &H4A, &H12, &H34, &H56}
    Dim Firmware As String = "ARVIGOnano2Biamp=V1.00"
    Dim RemoteHost As String = "10.23.5.200"
    Dim RemotePort As Integer = 1702
    Dim RemoteChanged As Integer
    Dim SetupMode As Boolean
    ' FB, BB, LB, NS and the levels F1 to F8 in dB
    Dim Settings As New Dictionary(Of String, Integer) From {
        {"FB", 3}, {"BB", 2}, {"LB", 5}, {"NS", 2},
        {"F1", -3}, {"F2", -6}, {"F3", 0}, {"F4", 6}, {"F5", -12}, {"F6", 12}, {"F7", 3}, {"F8", -9}}

    Sub Main(ByVal args As String())
        For i As Integer = 0 To args.Length - 2 Step 2
            Dim value As String = args(i + 1)
            Select Case args(i)
                Case "--ip" : Address = value
                Case "--prefix" : Prefix = value
                Case "--dev" : Device = value
                Case "--mac" : Mac = Array.ConvertAll(value.Split(":"c), Function(h) Convert.ToByte(h, 16))
                Case "--firmware" : Firmware = value
                Case "--dsp" : RemoteHost = value
                Case "--dsp-port" : RemotePort = CInt(value)
                Case "--settings"
                    ' for example FB=1,NS=0,F3=-7
                    For Each pair As String In value.Split(","c)
                        Settings(pair.Split("="c)(0)) = CInt(pair.Split("="c)(1))
                    Next
                Case Else
                    Console.Error.WriteLine("unknown option " & args(i))
                    Environment.Exit(2)
            End Select
        Next
        Log("panel " & Address & " MAC " & BitConverter.ToString(Mac).Replace("-", ":") & ", firmware " & Firmware & ", remote host " & RemoteHost & ":" & RemotePort)
        Dim menu As New Thread(AddressOf ServeMenu) With {.IsBackground = True}
        menu.Start()
        Dim caller As New Thread(AddressOf CallRemote) With {.IsBackground = True}
        caller.Start()
        ServeUdp()
    End Sub

    Sub Log(ByVal text As String)
        SyncLock SyncObj
            Console.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff") & " " & text)
        End SyncLock
    End Sub

    '---------------- UDP 30718: search and IP-SETUP ----------------
    Sub ServeUdp()
        Dim udp As New UdpClient(New IPEndPoint(IPAddress.Any, 30718))
        udp.EnableBroadcast = True
        Do
            Dim sender As New IPEndPoint(IPAddress.Any, 0)
            Dim data As Byte() = udp.Receive(sender)
            If data.Length = 4 AndAlso data(3) = &HF6 Then
                Log("UDP search from " & sender.ToString())
                Dim answer(29) As Byte
                answer(3) = &HF7
                Array.Copy(Mac, 0, answer, 24, 6)
                Try
                    udp.Send(answer, answer.Length, sender)
                    Log("UDP answer sent to " & sender.ToString())
                Catch ex As SocketException
                    Log("UDP answer to " & sender.ToString() & " failed: " & ex.Message)
                End Try
            ElseIf data.Length = 20 AndAlso data(3) = &HFC AndAlso Encoding.ASCII.GetString(data, 4, 8) = "IP-SETUP" Then
                Dim newAddress As String = data(16) & "." & data(17) & "." & data(18) & "." & data(19)
                If data(14) = Mac(4) AndAlso data(15) = Mac(5) Then
                    Log("IP-SETUP: new address " & newAddress)
                    SetAddress(newAddress)
                Else
                    Log("IP-SETUP for another MAC (" & Hex(data(14)) & ":" & Hex(data(15)) & "), ignored")
                End If
            Else
                Log("UDP packet of " & data.Length & " bytes from " & sender.ToString() & ", ignored")
            End If
        Loop
    End Sub

    Sub SetAddress(ByVal newAddress As String)
        If Device <> "" Then
            RunIp("addr del " & Address & "/" & Prefix & " dev " & Device)
            RunIp("addr add " & newAddress & "/" & Prefix & " dev " & Device)
            RunIp("route replace default dev " & Device)
        End If
        Address = newAddress
        Log("address is now " & Address)
    End Sub

    Sub RunIp(ByVal arguments As String)
        Dim p As Process = Process.Start(New ProcessStartInfo("ip", arguments) With {.UseShellExecute = False})
        p.WaitForExit()
        If p.ExitCode <> 0 Then Log("ip " & arguments & " failed")
    End Sub

    '---------------- TCP 9999: the setup menu ----------------
    ReadOnly MenuText As String = vbCr & "Change Setup:" & vbCr & "  0 Server" & vbCr & "  1 Channel 1" & vbCr & "  9 Save and exit" & vbCr & "Your choice ? "

    Sub ServeMenu()
        Dim listener As New TcpListener(IPAddress.Any, 9999)
        listener.Start()
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Log("menu: connection from " & client.Client.RemoteEndPoint.ToString())
                Try
                    RunMenu(client.GetStream())
                Catch ex As Exception
                    Log("menu: " & ex.Message)
                End Try
                Log("menu: connection closed")
            End Using
        Loop
    End Sub

    Sub RunMenu(ByVal stream As NetworkStream)
        Dim host As String() = RemoteHost.Split("."c)
        Dim port As Integer = RemotePort
        ' the prompts of "1": 8 settings, the 4 parts of the remote address, the port, 6 settings
        Dim prompts As New List(Of String)
        For i As Integer = 1 To 8
            prompts.Add("Channel setting " & i & " ? ")
        Next
        For i As Integer = 0 To 3
            prompts.Add("Remote IP Address part " & (i + 1) & " (" & host(i) & ") ? ")
        Next
        prompts.Add("Remote Port (" & port & ") ? ")
        For i As Integer = 9 To 14
            prompts.Add("Channel setting " & i & " ? ")
        Next
        Dim prompt As Integer = -1
        Dim shownMenu As Boolean = False
        Send(stream, "ARVIGOnano setup mode, press Enter to go into setup" & vbCr)
        Do
            Dim line As String = ReadLine(stream)
            If line Is Nothing Then
                Log("menu: closed without saving, nothing changed")
                Return
            End If
            If Not shownMenu Then
                shownMenu = True
                Send(stream, MenuText)
            ElseIf prompt >= 0 Then
                If line <> "" Then
                    If prompt >= 8 AndAlso prompt <= 11 Then host(prompt - 8) = CInt(line).ToString()
                    If prompt = 12 Then port = CInt(line)
                End If
                Log("menu: " & prompts(prompt).Split("("c, "?"c)(0).Trim() & If(line = "", " kept", " = " & line))
                prompt = prompt + 1
                If prompt < prompts.Count Then
                    Send(stream, prompts(prompt))
                Else
                    prompt = -1
                    Send(stream, MenuText)
                End If
            ElseIf line = "1" Then
                Log("menu: 1, remote host " & String.Join(".", host) & ":" & port)
                prompt = 0
                Send(stream, "Remote IP Adr: " & String.Join(".", host) & ", Port " & port & vbCr & prompts(0))
            ElseIf line = "9" Then
                Send(stream, "Parameters stored ..." & vbCr)
                SyncLock SyncObj
                    RemoteHost = String.Join(".", host)
                    RemotePort = port
                    RemoteChanged = RemoteChanged + 1
                End SyncLock
                Log("menu: 9, saved, remote host now " & RemoteHost & ":" & RemotePort)
                Return
            Else
                Log("menu: choice " & line)
                Send(stream, MenuText)
            End If
        Loop
    End Sub

    Function ReadLine(ByVal stream As NetworkStream) As String
        Dim line As New StringBuilder
        Do
            Dim b As Integer = stream.ReadByte()
            If b < 0 Then Return Nothing
            If b = 13 Then Return line.ToString()
            If b <> 10 Then line.Append(ChrW(b))
        Loop
    End Function

    Sub Send(ByVal stream As NetworkStream, ByVal text As String)
        Dim data As Byte() = Encoding.ASCII.GetBytes(text)
        stream.Write(data, 0, data.Length)
    End Sub

    '---------------- calling the remote host ----------------
    Sub CallRemote()
        Do
            Dim host As String, port, changed As Integer
            SyncLock SyncObj
                host = RemoteHost
                port = RemotePort
                changed = RemoteChanged
            End SyncLock
            Using client As New TcpClient()
                Try
                    Dim attempt As IAsyncResult = client.BeginConnect(host, port, Nothing, Nothing)
                    If attempt.AsyncWaitHandle.WaitOne(2000) AndAlso client.Connected Then
                        client.EndConnect(attempt)
                        Log("call: connected to " & host & ":" & port)
                        TakeFrames(client, changed)
                        Log("call: connection to " & host & ":" & port & " ended")
                    End If
                Catch ex As Exception
                End Try
            End Using
            Thread.Sleep(1000)
        Loop
    End Sub

    Sub TakeFrames(ByVal client As TcpClient, ByVal changed As Integer)
        Dim stream As NetworkStream = client.GetStream()
        Dim buffer(4095) As Byte
        Dim pending As String = ""
        Do
            If Not stream.DataAvailable Then
                ' the remote host changed: call the new one
                If RemoteChanged <> changed Then Return
                If client.Client.Poll(100000, SelectMode.SelectRead) AndAlso client.Available = 0 Then Return
                Continue Do
            End If
            Dim count As Integer = stream.Read(buffer, 0, buffer.Length)
            If count = 0 Then Return
            pending = pending & Encoding.ASCII.GetString(buffer, 0, count)
            Do
                Dim start As Integer = pending.IndexOfAny({"&"c, "!"c})
                If start < 0 Then
                    pending = ""
                    Exit Do
                End If
                Dim finish As Integer = pending.IndexOf(If(pending(start) = "&"c, ":"c, "]"c), start)
                If finish < 0 Then
                    pending = pending.Substring(start)
                    Exit Do
                End If
                Dim frame As String = pending.Substring(start, finish - start + 1)
                pending = pending.Substring(finish + 1)
                Dim answer As String = TakeFrame(frame)
                If answer <> "" Then Send(stream, answer)
            Loop
        Loop
    End Sub

    Function TakeFrame(ByVal frame As String) As String
        Log("frame " & frame)
        Select Case frame
            Case "&set1:"
                SetupMode = True
                Log("setup mode on")
                Return ""
            Case "&set0:"
                SetupMode = False
                Log("setup mode off")
                Return ""
            Case "!?]"
                Dim answer As New StringBuilder
                For Each name As String In Settings.Keys
                    answer.Append(name & "=" & Settings(name) & vbCrLf)
                Next
                Return answer.ToString()
            Case "!|]"
                Return Firmware & vbCrLf
            Case "!X]"
                Log("IDENTIFY: the panel flashes its LEDs")
                Return "Identify " & BitConverter.ToString(Mac).Replace("-", ":") & vbCrLf
        End Select
        Dim body As String = frame.Substring(1, frame.Length - 2)
        Dim key As String = ""
        Dim value As Integer
        For Each command As String() In {({"Fader", "FB"}), ({"Button", "BB"}), ({"Led", "LB"}), ({"System", "NS"})}
            If body.StartsWith(command(0)) AndAlso body.Length = command(0).Length + 1 AndAlso Char.IsDigit(body.Last()) Then
                key = command(1)
                value = CInt(body.Substring(command(0).Length))
            End If
        Next
        ' VolumeNLL: fader N (1 to 8), LL 00 to 24 = LL - 12 dB
        If body.StartsWith("Volume") AndAlso body.Length = 9 AndAlso IsNumeric(body.Substring(6)) Then
            key = "F" & body(6)
            value = CInt(body.Substring(7)) - 12
            If Not Settings.ContainsKey(key) OrElse value < -12 OrElse value > 12 Then key = ""
        End If
        If key = "" OrElse (key = "NS" AndAlso value > 4) Then
            Log("unknown frame " & frame & ", ignored")
        ElseIf Not SetupMode Then
            Log("setup mode is off, " & frame & " ignored")
        Else
            Settings(key) = value
            Log("stored " & key & "=" & value)
        End If
        Return ""
    End Function

End Module

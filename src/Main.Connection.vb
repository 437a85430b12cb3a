' Runs the connection life cycle for a device that calls this computer back over TCP. Each
' exchange waits for the device's call on TcpListener23, checks the caller's address against
' IPArvigo, writes one ASCII command, reads whatever arrived after a short pause and closes the
' call. Connect and disconnect each run on a BackgroundWorker while a matching timer fills
' pbProgressBar to 100. Their RunWorkerCompleted handlers then set the buttons from the shared
' success, WrongDevice and Connected fields. Identify and Disconnect are enabled only after a
' successful connect, and they reuse its listener and IPArvigo. Before any processor address is
' read or written, the first three dotted parts of IP and IPArvigo are compared.
Option Explicit On
Option Strict Off
Imports System.ComponentModel
Imports System.IO
Imports System.Net.Dns
Imports System.Net.Sockets
Imports System.Text
Imports System.Net
Imports System.Threading

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Delegate signatures pairing a control with a value, matching the control-and-value arguments
    ''' that AppendTextBoxes, AppendRichTextBoxes and AppendButtons receive from the worker
    ''' handlers.
    ''' </summary>
    Private Delegate Sub AppendTextBoxDelegate(ByVal TB As System.Windows.Forms.TextBox, ByVal txt As String)
    Private Delegate Sub AppendComboBoxDelegate(ByVal TB As System.Windows.Forms.ComboBox, ByVal Nr As Integer)
    Private Delegate Sub AppendRichTextBoxDelegate(ByVal TB As System.Windows.Forms.RichTextBox, ByVal txt As String)
    Private Delegate Sub AppendButtonDelegate(ByVal TB As System.Windows.Forms.Button, ByVal Value As Boolean)

#Region "Vars / Consts"


#End Region

#Region "Funktionen"

    '------------------- BGWorker - Connect to TCP Device ----------------------

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        ' The buttons that could start another exchange on TcpListener23 are disabled while the
        ' worker runs; BWConnect_RunWorkerCompleted sets them again according to WrongDevice and
        ' success.
        DeactivateButtons()
        btnConnect.Enabled = False
        btnDisconnect.Enabled = False
        btnSearchArvigo.Enabled = False
        btnIdentify.Enabled = False
        TimerConnect.Enabled = True
        BWConnect.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Points the panel at this computer (port 23), takes its call to open the setup mode and then
    ''' checks the firmware on its next call. The mirror of BWDisconnect_DoWork.
    ''' </summary>
    Private Sub BWConnect_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BWConnect.DoWork
        ' Both flags are reset first because RunWorkerCompleted reads them, and each early Exit
        ' Sub below must leave success False so the failure branch runs.
        success = False
        WrongDevice = False
        If Multinetwork = False Then
            ' In single-network mode IP ends up as the last IPv4 address the host lists, because
            ' each match overwrites the one before; btnRefreshNetwork switches to Multinetwork so
            ' the user can choose from lbNetworkAdapter instead.
            Dim ipadress() As IPAddress = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName).AddressList
            For Each adapterIP As IPAddress In ipadress
                If adapterIP.AddressFamily.ToString = ProtocolFamily.InterNetwork.ToString Then
                    IP = adapterIP.ToString
                End If
            Next
        End If
        ' Only the first three dot-separated parts are compared, as text, and the fourth is
        ' ignored. A.B.C.10 against A.B.C.200 passes, while A.B.D.10 against A.B.C.200 fails on
        ' the third part and ends the connect with success still False.
        IPArvigoArray = IPArvigo.Split(".")
        IPArray = IP.Split(".")
        If IPArray(0) <> IPArvigoArray(0) Or IPArray(1) <> IPArvigoArray(1) Or IPArray(2) <> IPArvigoArray(2) Then
            If Multinetwork = True Then
                MsgBox("The selected ARVIGO is either in the wrong IP-range or you've selected the wrong Network adapter on the Network setup page.", MsgBoxStyle.Critical, "Wrong IP-range!")
            Else
                MsgBox("The selected ARVIGO is in the wrong IP-range! Please set the IP-address in the same IP-range as your computer.", MsgBoxStyle.Critical, "Wrong IP-range!")
            End If
            Exit Sub
        End If

        ' IPDSP and TCPPort are filled just before setnewDSPIP is called; BWDisconnect_DoWork sets
        ' them to IPDSPSetold and 1702 before its own call.
        IPDSP = IP
        TCPPort = "23"
        If setnewDSPIP() = False Then
            Exit Sub
        End If
        ' tnSocket is closed once setnewDSPIP returns, before this method starts listening for the
        ' device.
        tnSocket.Close()

        TcpListener23.Start()
        ' AcceptTcpClient blocks with no timeout until the device calls; TimerConnect fills the
        ' bar on its own and stops at 100 even while this wait goes on.
        clientTCP = TcpListener23.AcceptTcpClient()
        stream23 = clientTCP.GetStream()
        Dim IPCheck As String = clientTCP.Client.RemoteEndPoint.ToString
        ' RemoteEndPoint text has the form address:port, and InStr gives the 1-based position of
        ' the colon, so Substring(0, position - 1) keeps only the address; with the colon at
        ' position 11, the first 10 characters are kept.
        IPCheck = IPCheck.Substring(0, InStr(IPCheck, ":") - 1)
        If IPArvigo <> IPCheck Then
            MsgBox("The wrong ARVIGO is connected! Please reconfigure the ARVIGO with the IP " & IPCheck & "! Always click on disconnect before removing the ARVIGO!", vbCritical, "Wrong ARVIGO connected!")
            TcpListener23.Stop()
            clientTCP.Close()
            Exit Sub
        End If
        outStream = System.Text.Encoding.ASCII.GetBytes(OpenSetupMode)
        stream23.Write(outStream, 0, outStream.Length)
        ' The half-second pause gives the device time to answer before DataAvailable is tested; a
        ' single Read then takes whatever has arrived, and nothing is read if the reply comes
        ' later.
        Thread.Sleep(500)
        If stream23.DataAvailable = True Then
            Dim Buffer As Integer = stream23.Read(bytes, 0, bytes.Length)
            AppendRichTextBoxes(RichTextBox1, System.Text.Encoding.ASCII.GetString(bytes, 0, Buffer))
        End If
        ' Every exchange ends by closing, so the panel calls again for the next one.
        stream23.Close()
        clientTCP.Close()

        ' Connected and success are set even when GetFWVersion has set WrongDevice, so the
        ' completed handler has to test WrongDevice before success.
        GetFWVersion()
        Connected = True
        success = True
    End Sub

    Private Sub BWConnect_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWConnect.RunWorkerCompleted
        ' Stopping the timer and zeroing time here resets the bar whether or not it had reached
        ' 100 before the worker ended.
        TimerConnect.Enabled = False
        time = 0
        pbProgressBar.Value = 0
        BWConnect.CancelAsync()
        ' WrongDevice takes priority because the connect worker still reports success True after a
        ' firmware mismatch; this branch repeats btnDisconnect_Click so the device is released
        ' through BWDisconnect.
        If WrongDevice = True Then
            MsgBox("This software can't configure this device, please use the right software! Check FW-Version for more information.", MsgBoxStyle.Critical, "Wrong device connected!")
            ControlBox = True
            btnDisconnect.Enabled = False
            btnSendSettings.Enabled = False
            btnGetSettings.Enabled = False
            btnIdentify.Enabled = False
            btnConnect.Enabled = False
            TimerDisconnect.Enabled = True
            Application.DoEvents()
            BWDisconnect.RunWorkerAsync()
        Else
            ' On success the form switches from the network setup view to the device setup view
            ' and hides ControlBox, removing the window's close box while connected; a successful
            ' disconnect shows it again.
            If success = True Then
                btnConnect.Enabled = False
                btnDisconnect.Enabled = True
                btnIdentify.Enabled = True
                ControlBox = False
                MSNetworkSetup.Enabled = False
                gbARVIGOSetup.Visible = True
                gbNetworkSetup.Visible = False
                lbDisconnectInfo1.Visible = True
                lbDisconnectInfo2.Visible = True
                gbFWVersion.Visible = True
                ActivateButtons()
                btnSearchArvigo.Enabled = False
                lbARVIGO.Enabled = False
                gbNetworkAdapter.Visible = False
            Else
                ControlBox = True
                btnConnect.Enabled = True
                btnIdentify.Enabled = False
                btnDisconnect.Enabled = False
                MSNetworkSetup.Enabled = True
                gbFWVersion.Visible = False
                btnSearchArvigo.Enabled = True
                lbARVIGO.Enabled = True
                MsgBox("An Error occured, please try it again.", MsgBoxStyle.Critical, "Error")
            End If
        End If


    End Sub

    
    ''' <summary>
    ''' The bar is full after 100 ticks, when the timer stops itself and resets time, the counter
    ''' that the other progress timers and completed handlers also reset.
    ''' </summary>
    Private Sub TimerConnect_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerConnect.Tick
        time = time + 1
        pbProgressBar.Value = time
        If pbProgressBar.Value = 100 Then
            TimerConnect.Enabled = False
            pbProgressBar.Value = 0
            time = 0
        End If
    End Sub


    '--------------------------------------- Disonnect BG Worker --------------------------------
    Private Sub btnDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisconnect.Click
        ' Mirrors the buttons disabled for connect; DoEvents lets the disabled state paint before
        ' the worker starts.
        btnDisconnect.Enabled = False
        btnSendSettings.Enabled = False
        btnGetSettings.Enabled = False
        btnIdentify.Enabled = False
        btnConnect.Enabled = False
        TimerDisconnect.Enabled = True
        Application.DoEvents()
        BWDisconnect.RunWorkerAsync()
    End Sub

    Private Sub BWDisconnect_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BWDisconnect.DoWork

        ' This local time shadows the form's time field, so the wait counting below leaves the
        ' progress bar's counter alone.
        Dim time As Integer
        ' The loop that follows ends only through GoTo SetupClientTCP, after a completed exchange,
        ' a SocketException or a caller with the wrong address; an IOException jumps to
        ' SetupClientIO at the end of the body, so the exchange is tried again.
        stream23.Flush()
        'GO: CloseSetupMode-------------------------
        While 1 = 1
            'Check if ARVIGO is still connected 
            If clientTCP.Connected Then
                'Go as normal
            Else
                ' When clientTCP is no longer connected, the code pauses 1.5 s, restarts the
                ' listener and polls Pending every 100 ms, then takes the call as the new
                ' clientTCP and stream23.
                Thread.Sleep(1500)
                'Wait for a client to connect

                TcpListener23.Start()

                ' Comparing Pending with 0 works because Option Strict Off lets False convert to
                ' 0; there is no limit on how long this wait lasts.
                While TcpListener23.Pending() = 0
                    Thread.Sleep(100)
                    time = time + 1
                End While
                time = 0
                clientTCP = TcpListener23.AcceptTcpClient()
                stream23 = clientTCP.GetStream()
            End If
            Dim IPCheck As String = ""
            IPCheck = clientTCP.Client.RemoteEndPoint.ToString
            ' Same address:port split as in BWConnect_DoWork, keeping the characters before the
            ' colon.
            Dim lesen As Integer = InStr(IPCheck, ":")
            IPCheck = IPCheck.Substring(0, lesen - 1)
            If IPArvigo = IPCheck Then
                Try

                    Dim Buffer, count As Integer

                    stream23.Flush()

                    outStream = System.Text.Encoding.ASCII.GetBytes(CloseSetupMode)
                    stream23.Write(outStream, 0, outStream.Length)

                    data = Nothing

                    If stream23.DataAvailable = True Then
                        ' Buffer is reused as the scan index, so only the count from Read is
                        ' decoded.
                        count = stream23.Read(bytes, 0, bytes.Length)
                        Buffer = 0
                        While Buffer < bytes.Length
                            ' The listed byte values are overwritten with space (32) across the
                            ' whole buffer, including positions past count; GetString then decodes
                            ' only the first count bytes.
                            If bytes(Buffer) = 0 Or bytes(Buffer) = 1 Or bytes(Buffer) = 3 Or bytes(Buffer) = 255 Or bytes(Buffer) = 251 Then
                                bytes(Buffer) = 32
                            End If
                            Buffer = Buffer + 1
                        End While


                        data = System.Text.Encoding.ASCII.GetString(bytes, 0, count)
                        AppendRichTextBoxes(RichTextBox1, data)

                    End If

                    ' success becomes True only if the stream, the client and the listener all
                    ' close without an exception.
                    stream23.Close()
                    clientTCP.Close()
                    TcpListener23.Stop()
                    success = True
                Catch ex As SocketException

                    ' A SocketException leaves success False but still leaves the loop, so the
                    ' processor address is written back below anyway.
                    success = False

                Catch exIO As IOException
                    ' An IOException leaves success as it was; the next pass tests
                    ' clientTCP.Connected to decide whether to wait for a new call.
                    GoTo SetupClientIO
                End Try
                GoTo SetupClientTCP

            Else
                ' A call from another address stops the listener and ends with success False,
                ' though the address write-back below still runs.
                MsgBox("The wrong ARVIGO is connected! Please reconfigure the ARVIGO with the IP " & IPCheck & "! Always click on disconnect before removing the ARVIGO!", vbCritical, "Wrong ARVIGO connected!")
                TcpListener23.Stop()
                clientTCP.Close()
                success = False

                GoTo SetupClientTCP

            End If


SetupClientIO:
        End While
SetupClientTCP:


        ' Both branches restore IPDSPSetold, which BWSetDSPIP_DoWork updates after a successful
        ' set.
        If IPDSPchanged = True Then
            IPDSP = IPDSPSetold
        Else
            IPDSP = IPDSPSetold
        End If


        TCPPort = "1702"
        ' Port is forced to 1702 before the processor's IP is written back on disconnect, so any
        ' port chosen in cbTCPDSP is not used for this call. A failed close keeps success False.
        success = setnewDSPIP() And success
        ' VB's And evaluates both operands, so setnewDSPIP ran above even when success was already
        ' False; tnSocket is shut down and closed only after that call.
        tnSocket.Shutdown(SocketShutdown.Both)
        tnSocket.Disconnect(True)
        tnSocket.Close()

    End Sub

    Private Sub BWDisconnect_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWDisconnect.RunWorkerCompleted
        ' Connected is cleared whichever way the disconnect ended; on failure Disconnect stays
        ' enabled so the user can retry, while network setup and the device search stay locked.
        TimerDisconnect.Enabled = False
        time = 0
        pbProgressBar.Value = 0
        BWDisconnect.CancelAsync()

        Connected = False

        If success = True Then
            btnConnect.Enabled = True
            btnDisconnect.Enabled = False
            ControlBox = True
            MSNetworkSetup.Enabled = True
            lbDisconnectInfo1.Visible = False
            lbDisconnectInfo2.Visible = False
            btnGetDSPIP.Enabled = True
            gbFWVersion.Visible = False
            btnSearchArvigo.Enabled = True
            lbARVIGO.Enabled = True
            btnIdentify.Enabled = False
        Else
            btnConnect.Enabled = False
            btnDisconnect.Enabled = True
            MSNetworkSetup.Enabled = False
            gbFWVersion.Visible = False
            btnSearchArvigo.Enabled = False
            lbARVIGO.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sets the same button states as BWDisconnect_RunWorkerCompleted once the bar is full, reading
    ''' success as it stands at that tick, which can come before the worker has finished.
    ''' </summary>
    Private Sub TimerDisconnect_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerDisconnect.Tick
        time = time + 1
        pbProgressBar.Value = time
        If pbProgressBar.Value = 100 Then
            TimerDisconnect.Enabled = False
            pbProgressBar.Value = 0
            time = 0
            If success = True Then
                btnConnect.Enabled = True
                btnDisconnect.Enabled = False
                ControlBox = True
                MSNetworkSetup.Enabled = True
                lbDisconnectInfo1.Visible = False
                lbDisconnectInfo2.Visible = False
                btnGetDSPIP.Enabled = True
                gbFWVersion.Visible = False
                btnSearchArvigo.Enabled = True
                lbARVIGO.Enabled = True
            Else
                btnConnect.Enabled = False
                btnDisconnect.Enabled = True
                MSNetworkSetup.Enabled = False
                gbFWVersion.Visible = False
                btnSearchArvigo.Enabled = False
                lbARVIGO.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' GetFWVersion runs here on the UI thread, so the form handles no other events until it
    ''' returns; DoEvents first paints the cleared firmware box.
    ''' </summary>
    Public Sub btnGetFWVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetFWVersion.Click
        DeactivateButtons()
        btnDisconnect.Enabled = False
        btnIdentify.Enabled = False
        AppendTextBoxes(tbFWVersion, "")
        Application.DoEvents()
        ' Clearing WrongDevice means the paths in GetFWVersion that don't set it, a caller with
        ' the wrong address or a SocketException, leave it False.
        WrongDevice = False
        GetFWVersion()
        ActivateButtons()
        btnDisconnect.Enabled = True
        btnIdentify.Enabled = True
    End Sub

    ''' <summary>
    ''' Waits up to ten seconds for the device to connect on the listener, then sends GetFW and
    ''' sets WrongDevice from the reply. Without a connection, as without a reply, WrongDevice is
    ''' set. Callers read WrongDevice rather than the Boolean result.
    ''' </summary>
    Public Function GetFWVersion() As Boolean
        ' bytes(99999) holds 100000 elements, indices 0 to 99999, and the scan below covers them
        ' all.
        Dim bytes(99999) As Byte
        Dim data As String = Nothing

        Dim hostName As String = Dns.GetHostName()
        Dim hostIP As System.Net.IPAddress = System.Net.IPAddress.Parse(IP)


        Dim tcpclnt2 As System.Net.Sockets.TcpClient
        Dim stream2 As System.Net.Sockets.NetworkStream

        TcpListener23.Start()
        For wait As Integer = 1 To 100
            If TcpListener23.Pending() Then Exit For
            Thread.Sleep(100)
        Next
        ' Pending is tested once more after the loop, so a call that arrives during the last 100
        ' ms sleep is still accepted.
        If Not TcpListener23.Pending() Then
            WrongDevice = True
            Exit Function
        End If
        tcpclnt2 = TcpListener23.AcceptTcpClient


        stream2 = tcpclnt2.GetStream
        stream2.Flush()
        ' When the accepted client doesn't report Connected, the method returns with WrongDevice
        ' unchanged.
        If tcpclnt2.Connected = True Then
            Dim IPCheck As String = ""
            IPCheck = tcpclnt2.Client.RemoteEndPoint.ToString
            Dim lesen As Integer = InStr(IPCheck, ":")
            IPCheck = IPCheck.Substring(0, lesen - 1)
            If IPArvigo = IPCheck Then
                Try

                    Dim Buffer, count As Integer

                    Dim outStream As Byte() = System.Text.Encoding.ASCII.GetBytes(GetFW)
                    stream2.Write(outStream, 0, outStream.Length)

                    Thread.Sleep(500)
                    data = Nothing
                    If stream2.DataAvailable = True Then
                        ' Same scrubbing as in BWDisconnect_DoWork; the spaces written here are
                        ' later removed by FWVersionAuswerten, so the listed byte values vanish
                        ' from the stored version.
                        count = stream2.Read(bytes, 0, bytes.Length)
                        Buffer = 0
                        While Buffer < bytes.Length
                            If bytes(Buffer) = 0 Or bytes(Buffer) = 1 Or bytes(Buffer) = 3 Or bytes(Buffer) = 255 Or bytes(Buffer) = 251 Then
                                bytes(Buffer) = 32
                            End If
                            Buffer = Buffer + 1
                        End While
                    End If
                    ' count keeps its default 0 when nothing arrived, so GetString returns an
                    ' empty string, the marker can't be found and FWVersionAuswerten returns
                    ' False.
                    data = System.Text.Encoding.ASCII.GetString(bytes, 0, count)
                    AppendRichTextBoxes(RichTextBox1, data)
                    tcpclnt2.Close()
                    ' Cancellation of BWClient is requested here and again in Finally, and
                    ' tcpclnt2 is closed both here and in Finally.
                    BWClient.CancelAsync()
                    Dim ret As Boolean
                    ret = FWVersionAuswerten(data)
                    If ret = False Then
                        WrongDevice = True
                    Else
                        WrongDevice = False
                    End If
                Catch ex As SocketException
                    ' A SocketException leaves WrongDevice unchanged and re-enables the buttons
                    ' from within this method.
                    BWClient.CancelAsync()
                    ActivateButtons()
                Finally
                    BWClient.CancelAsync()
                    tcpclnt2.Close()
                End Try
            Else
                MsgBox("The wrong ARVIGO is connected! Please reconfigure the ARVIGO with the IP " & IPCheck & "! Always click on disconnect before removing the ARVIGO!", vbCritical, "Wrong ARVIGO connected!")
                ' The listener is stopped after a wrong caller; the next exchange restarts it with
                ' Start.
                TcpListener23.Stop()
                BWClient.CancelAsync()
                tcpclnt2.Close()


            End If

        End If

    End Function
    ''' <summary>
    ''' Searches for the marker in teststrContains before stripping, then stores the reply with
    ''' carriage returns and spaces removed in FWVersion and shows it in tbFWVersion. InStr returns
    ''' 0 when the marker is absent, giving False, and any position from 1 up gives True.
    ''' </summary>
    Public Function FWVersionAuswerten(ByVal FW As String) As Boolean
        Dim teststrContains As String = "ARVIGOnano2Biamp"
        Dim containsString As Integer

        containsString = InStr(FW, teststrContains)
        FW = Replace(FW, vbCr, "")
        FW = Replace(FW, " ", "")
        FWVersion = FW

        AppendTextBoxes(tbFWVersion, FWVersion)

        If containsString = 0 Then
            Return False
        Else
            Return True
        End If


    End Function

    ''' <summary>
    ''' Lists this computer's IPv4 addresses in lbNetworkAdapter and returns how many there are.
    ''' Each address is followed by vbCr, so Split leaves an empty last entry: two addresses give
    ''' three entries and I = 2.
    ''' </summary>
    Public Function CheckNetworkAdapter() As Integer
        Dim ipadress() As IPAddress = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName).AddressList
        Dim TempIP As String = ""
        Dim I As Integer

        lbNetworkAdapter.Items.Clear()

        For Each adapterIP As IPAddress In ipadress
            If adapterIP.AddressFamily.ToString = ProtocolFamily.InterNetwork.ToString Then
                TempIP = TempIP & adapterIP.ToString & vbCr

            End If
        Next
        Dim adapterIPs() As String = Split(TempIP, vbCr)
        lbNetworkAdapter.Items.AddRange(adapterIPs)
        I = lbNetworkAdapter.Items.Count - 1
        lbNetworkAdapter.SelectedIndex = I
        lbNetworkAdapter.Items.Remove(lbNetworkAdapter.SelectedItem)
        Return I

    End Function

    ''' <summary>
    ''' Shared by both list boxes: sender is late-bound under Option Strict Off, so GetItemText and
    ''' Items resolve on whichever ListBox raised the event. Selected rows are filled with a solid
    ''' colour, and when Index is -1, as in an empty list, no text is drawn.
    ''' </summary>
    Private Sub lbNetworkAdapter_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lbNetworkAdapter.DrawItem, lbARVIGO.DrawItem
        ' Draw the background of the ListBox control for each item.
        e.DrawBackground()
        If (e.State And Windows.Forms.DrawItemState.Selected) = Windows.Forms.DrawItemState.Selected Then
            Using myBrush As Brush = New SolidBrush(Color.FromArgb(0, 97, 125))
                e.Graphics.FillRectangle(myBrush, e.Bounds)
            End Using
        End If

        ' Draw the current item text
        Using brush As New SolidBrush(e.ForeColor)
            If e.Index <> -1 Then
                e.Graphics.DrawString(sender.GetItemText(sender.Items(e.Index)), e.Font, brush, e.Bounds)

            End If
        End Using
        ' If the ListBox has focus, draw a focus rectangle around the selected item.
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' IP follows the selected adapter; Connect is enabled only once both IP and IPArvigo are
    ''' non-empty, and IPSelected is set whenever IP is non-empty.
    ''' </summary>
    Private Sub lbNetworkAdapter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbNetworkAdapter.SelectedIndexChanged
        IP = lbNetworkAdapter.SelectedItem
        If IP = "" Then
            Exit Sub
        Else
            IPSelected = True
            If IPArvigo = "" Then
                Exit Sub
            Else
                IPSelected = True
                btnConnect.Enabled = True
            End If
        End If
    End Sub

    '--------------------------------------------------------  BGW Identify--------------------------
    Private Sub TimerIdentify_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerIdentify.Tick, TimerSendSettings.Tick, TimerGetSettings.Tick
        time = time + 1
        pbProgressBar.Value = time
        ' Buttons are re-enabled only when the bar reaches 100, not when the worker completes.
        If pbProgressBar.Value = 100 Then
            ' sender is whichever of TimerIdentify, TimerSendSettings or TimerGetSettings raised
            ' the tick, so only that timer stops, while all three count in the shared time field.
            sender.Enabled = False
            pbProgressBar.Value = 0
            time = 0
            ActivateButtons()
            btnDisconnect.Enabled = True
            btnIdentify.Enabled = True
        End If
    End Sub

    Private Sub btnIdentify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIdentify.Click
        DeactivateButtons()
        btnDisconnect.Enabled = False
        btnIdentify.Enabled = False
        TimerIdentify.Enabled = True
        BWIdentify.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' One exchange: takes the panel's call on TcpListener23 and writes Value to it.
    ''' </summary>
    Public Function SendValue(ByVal Value As String) As Boolean
        Dim bytes(99999) As Byte
        Dim tcpclnt2 As System.Net.Sockets.TcpClient
        Dim stream2 As System.Net.Sockets.NetworkStream

        TcpListener23.Start()
        ' Unlike GetFWVersion, AcceptTcpClient here waits with no time limit for the device's
        ' call.
        tcpclnt2 = TcpListener23.AcceptTcpClient
        stream2 = tcpclnt2.GetStream
        Dim IPCheck As String = tcpclnt2.Client.RemoteEndPoint.ToString
        IPCheck = IPCheck.Substring(0, InStr(IPCheck, ":") - 1)
        If IPArvigo <> IPCheck Then
            MsgBox("The wrong ARVIGO is connected! Please reconfigure the ARVIGO with the IP " & IPCheck & "! Always click on disconnect before removing the ARVIGO!", vbCritical, "Wrong ARVIGO connected!")
            TcpListener23.Stop()
            tcpclnt2.Close()
            Return False
        End If
        ' Finally closes tcpclnt2 on both Return paths; the listener stays started after a good
        ' exchange, while a wrong caller stops it.
        Try
            Dim outStream As Byte() = System.Text.Encoding.ASCII.GetBytes(Value)
            stream2.Write(outStream, 0, outStream.Length)
            Thread.Sleep(500)
            If stream2.DataAvailable = True Then
                Dim Buffer As Integer = stream2.Read(bytes, 0, bytes.Length)
                AppendRichTextBoxes(RichTextBox1, System.Text.Encoding.ASCII.GetString(bytes, 0, Buffer))
            End If
            Return True
        Catch ex As SocketException
            Return False
        Finally
            tcpclnt2.Close()
        End Try
    End Function

    Private Sub BWIdentify_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BWIdentify.DoWork
        ' The buttons come back from TimerIdentify_Tick when its bar reaches 100, whatever the
        ' outcome of this exchange.
        SendValue(Identify)
    End Sub

    Private Sub BWIdentify_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWIdentify.RunWorkerCompleted
        BWIdentify.CancelAsync()
    End Sub
    ''' <summary>
    ''' Replaces TcpListener23 with a new listener on a fixed local endpoint, so later exchanges use
    ''' it. After a first 2 s pause it polls Pending every 2 s, and after three empty polls closes
    ''' clientTCP and restarts the listener before polling on, all on the UI thread until a call
    ''' arrives.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click


        Dim waitsecond As Integer = 0

        localAddr = System.Net.IPAddress.Parse("192.168.1.33")
        TcpListener23 = New System.Net.Sockets.TcpListener(localAddr, 10007)
        TcpListener23.Start()
        System.Threading.Thread.Sleep(2000)
        Do While TcpListener23.Pending() = False
            System.Threading.Thread.Sleep(2000)
            waitsecond = waitsecond + 1
            If waitsecond = 3 Then
                clientTCP.Close()
                TcpListener23.Stop()
                TcpListener23.Start()
                waitsecond = 0
            End If


        Loop

        clientTCP = TcpListener23.AcceptTcpClient()
        stream23 = clientTCP.GetStream()
        If clientTCP.Connected = True Then
            Label2.Text = "Connected"
        End If

    End Sub

    ''' <summary>
    ''' Button2 stays disabled while stream23, clientTCP and the listener are closed, and the label
    ''' changes only after clientTCP reports it is no longer connected.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Button2.Enabled = False

        If stream23.DataAvailable = True Then

        Else
        End If

        stream23.Close()
        clientTCP.Close()
        TcpListener23.Stop()

        Do Until clientTCP.Connected = False
        Loop


        If clientTCP.Connected = False Then
            Label2.Text = "Disconnected"
        End If

        Button2.Enabled = True
    End Sub

    

    ''' <summary>
    ''' Shows the remote endpoint of clientTCP and of tnSocket, or a disconnected text for whichever
    ''' isn't connected.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If clientTCP.Connected = True Then
            Label4.Text = clientTCP.Client.RemoteEndPoint.ToString
        Else
            Label4.Text = "Port 23: Disconnected"
        End If

        If tnSocket.Connected = True Then
            Label5.Text = tnSocket.RemoteEndPoint.ToString
        Else
            Label5.Text = "Port 9999: Disconnected"
        End If
        
    End Sub


    Private Sub WieLange_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WieLange.Tick
        ConnectZeit = ConnectZeit + 1
    End Sub
    Public Function TCPListenerStart() As Boolean

    End Function
    Public Function TCPListenerStop() As Boolean

    End Function

#End Region

#Region "GetSetPUPS-IP"
    '------------------------- Get PUPS-IP --------------------------------------
    Private Sub BWGetIPDSP_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BWGetIPDSP.DoWork
        ' Both boxes are cleared before the read, so nothing from an earlier read remains shown.
        AppendTextBoxes(tbIPDSPSet, "")
        AppendTextBoxes(tbTCPDSPSet, "")
        Application.DoEvents()


        ' Same three-part range test as in BWConnect_DoWork, written as nested Ifs; getDSPIP runs
        ' only when all three parts match, and any mismatch sets WrongAdapater for the message
        ' below. In Multinetwork mode IP is the adapter chosen in lbNetworkAdapter.
        If Multinetwork = True Then
            IPArvigoArray = IPArvigo.Split(".")
            IPArray = IP.Split(".")
            If IPArray(0) = IPArvigoArray(0) Then
                If IPArray(1) = IPArvigoArray(1) Then
                    If IPArray(2) = IPArvigoArray(2) Then
                        'Get PUP_IP
                        WrongAdapater = False
                        getDSPIP()
                    Else
                        WrongAdapater = True
                    End If
                Else
                    WrongAdapater = True
                End If
            Else
                WrongAdapater = True
            End If
        Else
            ' Without Multinetwork, IP is first refreshed from the host entry, keeping the last
            ' IPv4 address, as on connect.
            Dim ipadress() As IPAddress = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName).AddressList
            For Each adapterIP As IPAddress In ipadress
                If adapterIP.AddressFamily.ToString = ProtocolFamily.InterNetwork.ToString Then
                    IP = adapterIP.ToString

                End If
            Next
            IPArvigoArray = IPArvigo.Split(".")
            IPArray = IP.Split(".")
            If IPArray(0) = IPArvigoArray(0) Then
                If IPArray(1) = IPArvigoArray(1) Then
                    If IPArray(2) = IPArvigoArray(2) Then
                        'Get PUP_IP
                        WrongAdapater = False
                        getDSPIP()
                    Else
                        WrongAdapater = True
                    End If
                Else
                    WrongAdapater = True
                End If
            Else
                WrongAdapater = True
            End If
        End If


        ' The message mentions the adapter choice only in Multinetwork mode, where the user picked
        ' IP.
        If WrongAdapater = True Then
            If Multinetwork = True Then
                MsgBox("The selected ARVIGO is either in the wrong IP-range or you've selected the wrong Network adapter on the Network setup page.", MsgBoxStyle.Critical, "Wrong IP-range!")
            Else
                MsgBox("The selected ARVIGO is in the wrong IP-range! Please set the IP-address in the same IP-range as your computer.", MsgBoxStyle.Critical, "Wrong IP-range!")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears the progress state whether or not TimerDSPIP had reached 100.
    ''' </summary>
    Private Sub BWGetIPDSP_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWGetIPDSP.RunWorkerCompleted
        BWGetIPDSP.CancelAsync()
        TimerDSPIP.Enabled = False
        pbProgressBar.Value = 0
        time = 0

    End Sub

    Private Sub TimerDSPIP_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerDSPIP.Tick
        time = time + 1
        pbProgressBar.Value = time
        If pbProgressBar.Value = 100 Then
            TimerDSPIP.Enabled = False
            pbProgressBar.Value = 0
            time = 0
        End If
    End Sub

    '-------------------------------------- Set new PUPS-IP ---------------------------
    Private Sub BWSetDSPIP_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BWSetDSPIP.DoWork

        ' Same range test as in BWGetIPDSP_DoWork; IPDSPchanged is set before setnewDSPIP and
        ' cleared again if that call fails.
        If Multinetwork = True Then
            IPArvigoArray = IPArvigo.Split(".")
            IPArray = IP.Split(".")
            If IPArray(0) = IPArvigoArray(0) Then
                If IPArray(1) = IPArvigoArray(1) Then
                    If IPArray(2) = IPArvigoArray(2) Then
                        'Get PUP_IP
                        WrongAdapater = False
                        IPDSPchanged = True
                        ' Stored only when setnewDSPIP succeeded, so a later disconnect restores
                        ' this value. After a failure the next connect reads the panel's own again.
                        If setnewDSPIP() Then IPDSPSetold = IPDSP Else IPDSPchanged = False
                    Else
                        WrongAdapater = True
                    End If
                Else
                    WrongAdapater = True
                End If
            Else
                WrongAdapater = True
            End If
        Else
            Dim ipadress() As IPAddress = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName).AddressList
            For Each adapterIP As IPAddress In ipadress
                If adapterIP.AddressFamily.ToString = ProtocolFamily.InterNetwork.ToString Then
                    IP = adapterIP.ToString

                End If
            Next
            IPArvigoArray = IPArvigo.Split(".")
            IPArray = IP.Split(".")
            If IPArray(0) = IPArvigoArray(0) Then
                If IPArray(1) = IPArvigoArray(1) Then
                    If IPArray(2) = IPArvigoArray(2) Then
                        'Get PUP_IP
                        WrongAdapater = False
                        IPDSPchanged = True
                        If setnewDSPIP() Then IPDSPSetold = IPDSP Else IPDSPchanged = False
                    Else
                        WrongAdapater = True
                    End If
                Else
                    WrongAdapater = True
                End If
            Else
                WrongAdapater = True
            End If
        End If

   
        If WrongAdapater = True Then
            If Multinetwork = True Then
                MsgBox("The selected ARVIGO is either in the wrong IP-range or you've selected the wrong Network adapter on the Network setup page.", MsgBoxStyle.Critical, "Wrong IP-range!")
            Else
                MsgBox("The selected ARVIGO is in the wrong IP-range! Please set the IP-address in the same IP-range as your computer.", MsgBoxStyle.Critical, "Wrong IP-range!")
            End If
        End If

        ' Both buttons are re-enabled through AppendButtons whether or not the range matched.
        AppendButtons(btnSearchArvigo, True)
        AppendButtons(btnGetDSPIP, True)

    End Sub

    ''' <summary>
    ''' Here tnSocket is shut down and closed on the UI thread after the worker ends, whereas
    ''' BWDisconnect_DoWork closes it inside its worker.
    ''' </summary>
    Private Sub BWSetDSPIP_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWSetDSPIP.RunWorkerCompleted
        BWSetDSPIP.CancelAsync()
        mtbIPDSPNew.Text = ""
        tbIPDSPSet.Text = ""
        TimerDSPIP.Enabled = False
        pbProgressBar.Value = 0
        time = 0
        tnSocket.Shutdown(SocketShutdown.Both)
        tnSocket.Disconnect(True)
        tnSocket.Close()
    End Sub

    ''' <summary>
    ''' TCPPort follows the selected port until BWConnect_DoWork or BWDisconnect_DoWork overwrites
    ''' it with 23 or 1702.
    ''' </summary>
    Private Sub cbTCPDSP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTCPDSP.SelectedIndexChanged
        TCPPort = cbTCPDSP.SelectedItem.ToString
    End Sub

#End Region

#Region "MyRenderer"

    ''' <summary>
    ''' IIf gets the same colour for selected and unselected items, so each menu item background is
    ''' filled in that one colour over a rectangle covering the item's full size from its origin.
    ''' </summary>
    Public Class MyRenderer
        Inherits ToolStripProfessionalRenderer
        Protected Overrides Sub OnRenderMenuItemBackground(ByVal e As ToolStripItemRenderEventArgs)
            Dim rc As New Rectangle(Point.Empty, e.Item.Size)
            Using brush As New SolidBrush(IIf(e.Item.Selected, Color.FromArgb(0, 97, 125), Color.FromArgb(0, 97, 125)))
                e.Graphics.FillRectangle(brush, rc)
            End Using

        End Sub 'OnRenderMenuItemBackground
    End Class 'MyRenderer



#End Region

    Private Sub btnRefreshNetwork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshNetwork.Click

        Dim I As Integer = CheckNetworkAdapter()

        If I >= 2 Then
            btnRefreshNetwork.Visible = True
            Multinetwork = True
            lbNetworkAdapter.SelectedIndex = 0
            gbARVIGOSetup.Visible = False
            gbNetworkSetup.Visible = True
            gbNetworkAdapter.Visible = True
            btnConnect.Visible = False
            btnDisconnect.Visible = False
            btnIdentify.Visible = False

        Else
            Multinetwork = False
        End If

    End Sub


End Class

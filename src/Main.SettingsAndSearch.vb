' Reads a panel's settings text into string fields and combo boxes, finds panels on the local
' network by UDP broadcast on port 30718, changes a panel's IP address, and sends the stored
' settings from a background worker. SettingAuswerten fills the block and fader fields, and
' BWClientSend_DoWork later joins those same fields into one string for SendValue. SearchArvigo
' binds the shared client and sends the query, and WaitForPackets reads the answers, fills the
' panel list and closes the socket. The list lines have a fixed width, and both the selection
' handler and the IP change read addresses back from them by position. Controls reached from other
' threads are set through the Invoke-based Append helpers.
Imports System.IO.Ports
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading.Thread
Partial Public Class Main
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each key's value is the three characters after "XX=" with spaces, LF and CR removed, so
    ''' "FB=2\r\n" gives "2" and "F1=-12" gives "-12". Longer values are cut to three characters.
    ''' The results stay in the fields even when the function returns False, and in that case no
    ''' control is changed.
    ''' </summary>
    Public Function SettingAuswerten(Settings As String) As Boolean
        Dim Pos As Integer
        ' InStr is 1-based, so Pos points at the key's first letter and Substring's 0-based start
        ' Pos + 2 is the first character after "=". For example, "FB=" at the very start gives Pos
        ' 1 and start index 3. Substring throws ArgumentOutOfRangeException when fewer than three
        ' characters follow.
        Pos = InStr(Settings, "FB=")
        FaderBlockSet = Settings.Substring(Pos + 2, 3)
        FaderBlockSet = Replace(FaderBlockSet, " ", "")
        FaderBlockSet = Replace(FaderBlockSet, vbLf, "")
        FaderBlockSet = Replace(FaderBlockSet, vbCr, "")
        Pos = InStr(Settings, "BB=")
        ButtonBlockSet = Settings.Substring(Pos + 2, 3)
        ButtonBlockSet = Replace(ButtonBlockSet, " ", "")
        ButtonBlockSet = Replace(ButtonBlockSet, vbLf, "")
        ButtonBlockSet = Replace(ButtonBlockSet, vbCr, "")
        Pos = InStr(Settings, "LB=")
        LEDBlockSet = Settings.Substring(Pos + 2, 3)
        LEDBlockSet = Replace(LEDBlockSet, " ", "")
        LEDBlockSet = Replace(LEDBlockSet, vbLf, "")
        LEDBlockSet = Replace(LEDBlockSet, vbCr, "")
        Pos = InStr(Settings, "NS=")
        DSPSystemSet = Settings.Substring(Pos + 2, 3)
        DSPSystemSet = Replace(DSPSystemSet, " ", "")
        DSPSystemSet = Replace(DSPSystemSet, vbLf, "")
        DSPSystemSet = Replace(DSPSystemSet, vbCr, "")
        Pos = InStr(Settings, "F1=")
        Fader1max = Settings.Substring(Pos + 2, 3)
        Fader1max = Replace(Fader1max, " ", "")
        Fader1max = Replace(Fader1max, vbLf, "")
        Fader1max = Replace(Fader1max, vbCr, "")
        Pos = InStr(Settings, "F2=")
        Fader2max = Settings.Substring(Pos + 2, 3)
        Fader2max = Replace(Fader2max, " ", "")
        Fader2max = Replace(Fader2max, vbLf, "")
        Fader2max = Replace(Fader2max, vbCr, "")
        Pos = InStr(Settings, "F3=")
        Fader3max = Settings.Substring(Pos + 2, 3)
        Fader3max = Replace(Fader3max, " ", "")
        Fader3max = Replace(Fader3max, vbLf, "")
        Fader3max = Replace(Fader3max, vbCr, "")
        Pos = InStr(Settings, "F4=")
        Fader4max = Settings.Substring(Pos + 2, 3)
        Fader4max = Replace(Fader4max, " ", "")
        Fader4max = Replace(Fader4max, vbLf, "")
        Fader4max = Replace(Fader4max, vbCr, "")
        Pos = InStr(Settings, "F5=")
        Fader5max = Settings.Substring(Pos + 2, 3)
        Fader5max = Replace(Fader5max, " ", "")
        Fader5max = Replace(Fader5max, vbLf, "")
        Fader5max = Replace(Fader5max, vbCr, "")
        Pos = InStr(Settings, "F6=")
        Fader6max = Settings.Substring(Pos + 2, 3)
        Fader6max = Replace(Fader6max, " ", "")
        Fader6max = Replace(Fader6max, vbLf, "")
        Fader6max = Replace(Fader6max, vbCr, "")
        Pos = InStr(Settings, "F7=")
        Fader7max = Settings.Substring(Pos + 2, 3)
        Fader7max = Replace(Fader7max, " ", "")
        Fader7max = Replace(Fader7max, vbLf, "")
        Fader7max = Replace(Fader7max, vbCr, "")
        Pos = InStr(Settings, "F8=")
        Fader8max = Settings.Substring(Pos + 2, 3)
        Fader8max = Replace(Fader8max, " ", "")
        Fader8max = Replace(Fader8max, vbLf, "")
        Fader8max = Replace(Fader8max, vbCr, "")
        ' By this point Pos holds only the "F8=" lookup. An Integer compared with Nothing is
        ' compared with 0, so this is the case where "F8=" was not found.
        If Pos = Nothing Then
            Return False
        End If
        ' Each helper turns its string into a combo box index and applies it through
        ' AppendComboBoxes, so this part also works when called from a worker thread.
        FaderBlock(FaderBlockSet)
        ButtonBlock(ButtonBlockSet)
        LEDBlock(LEDBlockSet)
        DSPSystem(DSPSystemSet)
        FaderMax(Fader1max, 1)
        FaderMax(Fader2max, 2)
        FaderMax(Fader3max, 3)
        FaderMax(Fader4max, 4)
        FaderMax(Fader5max, 5)
        FaderMax(Fader6max, 6)
        FaderMax(Fader7max, 7)
        FaderMax(Fader8max, 8)
        Return True
    End Function

    ''' <summary>
    ''' When called off the UI thread, Invoke reruns this same method on the UI thread synchronously
    ''' with the same arguments, and the Else branch does the work there. The three helpers below
    ''' follow the same pattern. The box's text is replaced, not appended.
    ''' </summary>
    Private Sub AppendTextBoxes(ByVal TB As TextBox, ByVal txt As String)
        If TB.InvokeRequired Then
            TB.Invoke(New AppendTextBoxDelegate(AddressOf AppendTextBoxes), New Object() {TB, txt})
        Else
            TB.Text = txt
        End If
    End Sub

    Private Sub AppendRichTextBoxes(ByVal TB As RichTextBox, ByVal txt As String)
        If TB.InvokeRequired Then
            TB.Invoke(New AppendRichTextBoxDelegate(AddressOf AppendRichTextBoxes), New Object() {TB, txt})
        Else
            ' The new text is RichTextBox1's current text followed by txt, whichever RichTextBox
            ' TB is.
            TB.Text = RichTextBox1.Text + txt
        End If
    End Sub

    Private Sub AppendComboBoxes(ByVal TB As ComboBox, ByVal Nr As Integer)
        If TB.InvokeRequired Then
            TB.Invoke(New AppendComboBoxDelegate(AddressOf AppendComboBoxes), New Object() {TB, Nr})
        Else
            ' Setting SelectedIndex beyond the box's item count throws
            ' ArgumentOutOfRangeException, so the indexes produced by the helpers below have to
            ' fit each box's list.
            TB.SelectedIndex = Nr
        End If
    End Sub

    Private Sub AppendButtons(ByVal TB As Button, ByVal Value As Boolean)
        If TB.InvokeRequired Then
            TB.Invoke(New AppendButtonDelegate(AddressOf AppendButtons), New Object() {TB, Value})
        Else
            TB.Enabled = Value
        End If
    End Sub

    ''' <summary>
    ''' The digits "0" to "9" map to the same index of cbFaderBlock. Any other string leaves BlockNr
    ''' at its default 0 and shows like "0". ButtonBlock and LEDBlock do the same for their own
    ''' boxes.
    ''' </summary>
    Private Sub FaderBlock(ByVal Value As String)
        Dim BlockNr As Integer

        If Value = "0" Then
            BlockNr = 0

        End If
        If Value = "1" Then
            BlockNr = 1

        End If

        If Value = "2" Then
            BlockNr = 2

        End If

        If Value = "3" Then
            BlockNr = 3

        End If

        If Value = "4" Then
            BlockNr = 4

        End If

        If Value = "5" Then
            BlockNr = 5

        End If

        If Value = "6" Then
            BlockNr = 6

        End If

        If Value = "7" Then
            BlockNr = 7

        End If

        If Value = "8" Then
            BlockNr = 8

        End If
        If Value = "9" Then
            BlockNr = 9

        End If
        AppendComboBoxes(cbFaderBlock, BlockNr)

    End Sub
    Private Sub ButtonBlock(ByVal Value As String)
        Dim BlockNr As Integer
        If Value = "0" Then
            BlockNr = 0
        End If
        If Value = "1" Then
            BlockNr = 1
        End If

        If Value = "2" Then
            BlockNr = 2
        End If

        If Value = "3" Then
            BlockNr = 3
        End If

        If Value = "4" Then
            BlockNr = 4
        End If

        If Value = "5" Then
            BlockNr = 5
        End If

        If Value = "6" Then
            BlockNr = 6
        End If

        If Value = "7" Then
            BlockNr = 7
        End If

        If Value = "8" Then
            BlockNr = 8
        End If
        If Value = "9" Then
            BlockNr = 9

        End If
        AppendComboBoxes(cbButtonBlock, BlockNr)
    End Sub
    Private Sub LEDBlock(ByVal Value As String)
        Dim BlockNr As Integer
        If Value = "0" Then
            BlockNr = 0
        End If
        If Value = "1" Then
            BlockNr = 1
        End If

        If Value = "2" Then
            BlockNr = 2
        End If

        If Value = "3" Then
            BlockNr = 3
        End If

        If Value = "4" Then
            BlockNr = 4
        End If

        If Value = "5" Then
            BlockNr = 5
        End If

        If Value = "6" Then
            BlockNr = 6
        End If

        If Value = "7" Then
            BlockNr = 7
        End If
        If Value = "8" Then
            BlockNr = 8
        End If

        If Value = "9" Then
            BlockNr = 9
        End If
        AppendComboBoxes(cbLEDBlock, BlockNr)
    End Sub
    ''' <summary>
    ''' "0" selects index 0 in cbBiampDSP and leaves cbNexiaSystem unchanged. Any other value
    ''' selects index 1 in cbBiampDSP and index Value - 1 in cbNexiaSystem, so "3" gives 2. Values
    ''' outside "1" to "4" keep BlockNr at 1.
    ''' </summary>
    Private Sub DSPSystem(ByVal Value As String)
        Dim BlockNr As Integer
        If Value = "0" Then
            BlockNr = 0
            AppendComboBoxes(cbBiampDSP, BlockNr)
        Else
            BlockNr = 1
            AppendComboBoxes(cbBiampDSP, BlockNr)
            If Value = "1" Then
                BlockNr = 0
            End If
            If Value = "2" Then
                BlockNr = 1
            End If

            If Value = "3" Then
                BlockNr = 2
            End If

            If Value = "4" Then
                BlockNr = 3
            End If

            AppendComboBoxes(cbNexiaSystem, BlockNr)
        End If

    End Sub
    ''' <summary>
    ''' The list index is 12 minus the value, so "-12" gives 24, "0" gives 12 and "12" gives 0; list
    ''' order runs opposite to the value. Any other string leaves Max at 0, the same index as "12".
    ''' Fader selects cbF1 to cbF8, and a number outside 1 to 8 changes no box.
    ''' </summary>
    Private Sub FaderMax(ByVal Value As String, ByVal Fader As Integer)
        Dim Max As Integer
        If Value = "-12" Then
            Max = 24
        End If
        If Value = "-11" Then
            Max = 23
        End If
        If Value = "-10" Then
            Max = 22
        End If
        If Value = "-9" Then
            Max = 21
        End If
        If Value = "-8" Then
            Max = 20
        End If
        If Value = "-7" Then
            Max = 19
        End If
        If Value = "-6" Then
            Max = 18
        End If
        If Value = "-5" Then
            Max = 17
        End If
        If Value = "-4" Then
            Max = 16
        End If
        If Value = "-3" Then
            Max = 15
        End If
        If Value = "-2" Then
            Max = 14
        End If
        If Value = "-1" Then
            Max = 13
        End If
        If Value = "0" Then
            Max = 12
        End If
        If Value = "1" Then
            Max = 11
        End If
        If Value = "2" Then
            Max = 10
        End If
        If Value = "3" Then
            Max = 9
        End If
        If Value = "4" Then
            Max = 8
        End If
        If Value = "5" Then
            Max = 7
        End If
        If Value = "6" Then
            Max = 6
        End If
        If Value = "7" Then
            Max = 5
        End If
        If Value = "8" Then
            Max = 4
        End If
        If Value = "9" Then
            Max = 3
        End If
        If Value = "10" Then
            Max = 2
        End If
        If Value = "11" Then
            Max = 1
        End If
        If Value = "12" Then
            Max = 0
        End If
        If Fader = 1 Then
            AppendComboBoxes(cbF1, Max)
        End If
        If Fader = 2 Then
            AppendComboBoxes(cbF2, Max)
        End If
        If Fader = 3 Then
            AppendComboBoxes(cbF3, Max)
        End If
        If Fader = 4 Then
            AppendComboBoxes(cbF4, Max)
        End If
        If Fader = 5 Then
            AppendComboBoxes(cbF5, Max)
        End If
        If Fader = 6 Then
            AppendComboBoxes(cbF6, Max)
        End If
        If Fader = 7 Then
            AppendComboBoxes(cbF7, Max)
        End If
        If Fader = 8 Then
            AppendComboBoxes(cbF8, Max)
        End If

    End Sub


    Private Sub BWClient_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWClient.RunWorkerCompleted
        BWClient.CancelAsync()
    End Sub

    Private Sub btnSearchArvigo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchArvigo.Click
        SearchArvigo()
    End Sub
    ''' <summary>
    ''' Binds the shared client to UDP port 30718, either on the single adapter address in IP
    ''' (Multinetwork) or on all adapters, then broadcasts a 4-byte query to that same port. The 250
    ''' ms sleep lets answers queue in the socket before WaitForPackets drains it on the same
    ''' thread. The socket stays bound until WaitForPackets closes it, and a second bind to 30718
    ''' while it is open fails.
    ''' </summary>
    Sub SearchArvigo()
        btnSearchArvigo.Enabled = False
        If Multinetwork = True Then
            receivePoint = New IPEndPoint(IPAddress.Parse(IP), 30718)
            client = New UdpClient(receivePoint)
        Else
            receivePoint = New IPEndPoint(IPAddress.Any, 30718)
            client = New UdpClient(30718)
        End If

        Dim send As Byte()
        send = New Byte() {&H0, &H0, &H0, &HF6}
        client.Send(send, send.Length, "255.255.255.255", 30718)

        Sleep(250)
        WaitForPackets()

    End Sub
    Sub WaitForPackets()
        Dim bytesPending As Integer
        Dim receive As Byte()
        Dim Split1() As String
        Dim XPicoNames As String
        Dim XpicoanDevices As Integer
        Dim i, j As Integer
        Dim HexArray(5) As String
        Dim len As Integer
        ' Cleared first so that the found test after the loop sees an empty entry when no panel
        ' answered.
        IP_UDP(1) = ""
        lbARVIGO.Items.Clear()
        bytesPending = client.Available
        ' Available gives every pending byte on Windows but only the next datagram under Mono, so
        ' the datagrams are counted as they are read, until none is left.
        While bytesPending > 0
                ' Receive blocks until a datagram arrives and overwrites receivePoint with the
                ' sender's endpoint.
                receive = client.Receive(receivePoint)
                ' Only a panel's 30-byte answer is parsed for a MAC and counted, so panels are
                ' stored and listed from index 1. The program's own 4-byte query goes to index 0;
                ' a socket bound to one adapter (Multinetwork) doesn't get it back under Linux.
                i = 0
                If receive.Length = 30 Then
                    XpicoanDevices = XpicoanDevices + 1
                    i = XpicoanDevices
                    ' Bytes 24 to 29 of the answer become hex text. For example, bytes 0x00 0x80
                    ' 0xA3 0x1B 0x05 0xFF give "0:80:A3:1B:05:FF". Hex drops leading zeros, which
                    ' is why entries 1 to 5 are padded to two digits below.
                    HexArray(0) = Hex(receive(24))
                    HexArray(1) = Hex(receive(25))
                    HexArray(2) = Hex(receive(26))
                    HexArray(3) = Hex(receive(27))
                    HexArray(4) = Hex(receive(28))
                    HexArray(5) = Hex(receive(29))
                    If HexArray(1).Length < 2 Then
                        HexArray(1) = "0" & HexArray(1)
                    End If
                    If HexArray(2).Length < 2 Then
                        HexArray(2) = "0" & HexArray(2)
                    End If
                    If HexArray(3).Length < 2 Then
                        HexArray(3) = "0" & HexArray(3)
                    End If
                    If HexArray(4).Length < 2 Then
                        HexArray(4) = "0" & HexArray(4)
                    End If
                    If HexArray(5).Length < 2 Then
                        HexArray(5) = "0" & HexArray(5)
                    End If
                    MAC_UDP(i) = HexArray(0) & ":" & HexArray(1) & ":" & HexArray(2) & ":" & HexArray(3) & ":" & HexArray(4) & ":" & HexArray(5)
                End If
                IP_UDP(i) = receivePoint.ToString
                Split1 = Split(IP_UDP(i), ":")
                IP_UDP(i) = Split1(0)
                len = IP_UDP(i).Length
                While len < 17
                    IP_UDP(i) = IP_UDP(i) & " "
                    len = IP_UDP(i).Length
                End While
                bytesPending = client.Available
        End While
        For j = 1 To XpicoanDevices
            XPicoNames = XPicoNames & IP_UDP(j) & "MAC: 0" & MAC_UDP(j) & vbCr
        Next

        ' In VB an empty string compares equal to Nothing, so this is true when no 30-byte answer
        ' arrived.
        If IP_UDP(1) = Nothing Then
            ArvigoFound = False
            DeactivateButtons()
            MsgBox("No ARVIGO has been found in your Network!", MsgBoxStyle.Critical, "No ARVIGO found")
        Else
            ArvigoFound = True
            ArvigoAvailable()
        End If
        ' Because every line ends with vbCr, Split leaves an empty last element, and the next
        ' three lines select the last list item and remove it. With no panel, Split gives a single
        ' empty element and the list ends up empty.
        XpicoDevices = Split(XPicoNames, vbCr)
        lbARVIGO.Items.AddRange(XpicoDevices)
        Dim Devices As Integer = lbARVIGO.Items.Count - 1
        lbARVIGO.SelectedIndex = Devices
        lbARVIGO.Items.Remove(lbARVIGO.SelectedItem)
        ' Closing frees port 30718 so the next search or IP change can bind it again.
        client.Close()
        If ArvigoFound = True Then
            ' Selecting the first panel raises lbArvigo_SelectedIndexChanged, which sets IPArvigo
            ' and enables btnConnect. The checks below run after that handler, so they decide
            ' btnConnect's final state, which in Multinetwork mode depends on IPSelected.
            lbARVIGO.SelectedIndex = 0
            btnDisconnect.Enabled = False
            btnGetDSPIP.Enabled = True
            If Multinetwork = True Then
                If IPSelected = False Then
                    btnConnect.Enabled = False
                Else
                    btnConnect.Enabled = True
                End If
            Else
                btnConnect.Enabled = True
            End If
        Else
            btnConnect.Enabled = False
            btnDisconnect.Enabled = False
            btnGetDSPIP.Enabled = False
        End If
        btnSearchArvigo.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds a 20-byte frame holding the selected panel's last two MAC bytes at 14 and 15 and the
    ''' new address at 16 to 19, and broadcasts it on port 30718. It then waits about six seconds
    ''' while advancing the progress bar, and runs a new search.
    ''' </summary>
    Private Sub btnSetxPicoIP_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSetxPicoIP.Click
        pbProgressBar.Value = 0
        DeactivateButtons()
        If Multinetwork = True Then
            receivePoint = New IPEndPoint(IPAddress.Parse(IP), 30718)
            client = New UdpClient(receivePoint)
        Else
            receivePoint = New IPEndPoint(IPAddress.Any, 30718)
            client = New UdpClient(30718)
        End If
        Dim send As Byte()
        send = New Byte() {&H0, &H0, &H0, &HFC, &H49, &H50, &H2D, &H53, &H45, &H54, &H55, &H50, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        Dim ERIPArray, ERMACArray As String
        Dim IPnewArray(), MACArray() As String
        Dim ERIP1, ERIP2, ERIP3, ERIP4 As Integer
        Dim MAC1, MAC2 As Integer
        Dim NewIP1Byte, NewIP2Byte, NewIP3Byte, NewIP4Byte, MACByte As Byte
        Dim MACByte1 As Byte
        ERIPArray = mtbIPxPicoNew.Text
        IPnewArray = Split(ERIPArray, ".")

        ' Each list line ends with the MAC, so its last five characters are the last two bytes,
        ' such as "05:FF". They are parsed as hex below.
        ERMACArray = lbARVIGO.SelectedItem
        ERMACArray = Microsoft.VisualBasic.Right(ERMACArray, 5)
        MACArray = Split(ERMACArray, ":")

        ' Fewer than four address parts, a part that isn't a number, a MAC part that isn't hex, or
        ' no selected line all throw inside this Try. Convert.ToByte throws OverflowException for
        ' a part above 255.
        Try
            ERIP1 = Convert.ToInt32(IPnewArray(0))
            ERIP2 = Convert.ToInt32(IPnewArray(1))
            ERIP3 = Convert.ToInt32(IPnewArray(2))
            ERIP4 = Convert.ToInt32(IPnewArray(3))

            MAC1 = Convert.ToInt32(MACArray(0), 16)
            MAC2 = Convert.ToInt32(MACArray(1), 16)

            NewIP1Byte = Convert.ToByte(ERIP1)
            NewIP2Byte = Convert.ToByte(ERIP2)
            NewIP3Byte = Convert.ToByte(ERIP3)
            NewIP4Byte = Convert.ToByte(ERIP4)
            MACByte = Convert.ToByte(MAC1)
            MACByte1 = Convert.ToByte(MAC2)
        Catch ex As Exception
            ' Nothing is sent. The port is freed for the next search and the page is set back as
            ' after a completed change.
            client.Close()
            mtbIPxPicoNew.Text = ""
            ActivateButtons()
            ArvigoAvailable()
            AppendButtons(btnGetSettings, False)
            AppendButtons(btnSendSettings, False)
            MsgBox("IP address is not valid!", MsgBoxStyle.Critical, "IP not valid")
            Exit Sub
        End Try

        ' Only bytes 14 to 19 are filled in; the first 14 stay as declared.
        send(14) = MACByte
        send(15) = MACByte1
        send(16) = NewIP1Byte
        send(17) = NewIP2Byte
        send(18) = NewIP3Byte
        send(19) = NewIP4Byte
        client.Send(send, send.Length, "255.255.255.255", 30718)
        Sleep(300)
        pbProgressBar.Value = 5
        client.Close()
        ' After the first 5, nineteen steps of 5 bring the bar to 100. Together with the Sleep
        ' above this takes about 300 + 19 × 300 = 6000 ms, all on the UI thread.
        For I As Integer = 0 To 18
            Sleep(300)
            pbProgressBar.Value = pbProgressBar.Value + 5
        Next
        mtbIPxPicoNew.Text = ""
        ActivateButtons()
        ' client was closed above, so SearchArvigo can bind port 30718 again. Without that Close,
        ' the new UdpClient would throw a SocketException.
        SearchArvigo()
        ' These stay disabled after the search, just as in the Catch branch.
        AppendButtons(btnGetSettings, False)
        AppendButtons(btnSendSettings, False)
        pbProgressBar.Value = 0
    End Sub

    ''' <summary>
    ''' The menu items turn white under the mouse and return to Gainsboro when it leaves.
    ''' </summary>
    Private Sub MSARVIGOSetup_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles MSARVIGOSetup.MouseEnter
        MSARVIGOSetup.ForeColor = Color.White
    End Sub


    Private Sub MSARVIGOSetup_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles MSARVIGOSetup.MouseLeave
        MSARVIGOSetup.ForeColor = Color.Gainsboro
    End Sub

    Private Sub MSNetworkSetup_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles MSNetworkSetup.MouseEnter
        MSNetworkSetup.ForeColor = Color.White
    End Sub

    Private Sub MSNetworkSetup_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles MSNetworkSetup.MouseLeave
        MSNetworkSetup.ForeColor = Color.Gainsboro
    End Sub
    
    Private Sub MSAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MSAbout.Click
        ' The minor version is padded to two digits, so version 1.5 shows as "Version 1.05"; the
        ' lines are joined with vbCr.
        MsgBox(My.Application.Info.Title & vbCr & System.String.Format("Version {0}.{1:00}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor) & vbCr & My.Application.Info.Copyright & vbCr & PIwebpage, MsgBoxStyle.Information, "About")
    End Sub

    Private Sub MSAbout_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles MSAbout.MouseEnter
        MSAbout.ForeColor = Color.White
    End Sub

    Private Sub MSAbout_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles MSAbout.MouseLeave
        MSAbout.ForeColor = Color.Gainsboro
    End Sub

	Private Sub lbArvigo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lbARVIGO.SelectedIndexChanged

		' SelectedItem is Nothing when the selection is cleared, for example by Items.Clear or the
		' Remove in WaitForPackets, and the handler returns early then.
		Dim Line As String = lbARVIGO.SelectedItem
		If Line Is Nothing Then
			Return
		End If
        IPArvigo = Microsoft.VisualBasic.Left(Line, 15)
        IPArvigo = Replace(IPArvigo, " ", "")
        If Line = "" Then
            Return
        End If
        btnConnect.Enabled = True
    End Sub

    ''' <summary>
    ''' Disables the network buttons, starts TimerSendSettings and runs BWClientSend, so the send
    ''' happens off the UI thread.
    ''' </summary>
    Private Sub btnSendSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSendSettings.Click
        DeactivateButtons()
        btnConnect.Enabled = False
        btnDisconnect.Enabled = False
        btnSearchArvigo.Enabled = False
        btnIdentify.Enabled = False
        TimerSendSettings.Enabled = True
        BWClientSend.RunWorkerAsync()
    End Sub

    ' The panel takes several frames in one exchange, so all settings go in one.
    Private Sub BWClientSend_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BWClientSend.DoWork
        ' The values are joined without separators in the order they were parsed. For example,
        ' "2", "1", "0", "3" and then the faders "-3", "0", ... give "2103-30...". This runs on
        ' the worker thread, so control updates made from here have to go through the Invoke
        ' helpers above.
        SendValue(FaderBlockSet & ButtonBlockSet & LEDBlockSet & DSPSystemSet & Fader1max & Fader2max & Fader3max & Fader4max & Fader5max & Fader6max & Fader7max & Fader8max)
    End Sub

    Private Sub BWClientSend_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWClientSend.RunWorkerCompleted
        BWClientSend.CancelAsync()
    End Sub

End Class

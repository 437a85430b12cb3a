' Configures panels through their TCP text menu and reads their settings back, driven by form
' controls. Address boxes are checked on each key release by IsValidIPAddress and normalized by
' IPmodify into shared fields such as IPArvigo, IPArvigoNew, IPDSP and IPXPico, and these checks
' decide which Set buttons are enabled. The Set paths first open tnSocket through Connect on port
' 9999. They then step through the menu one line at a time: each value is sent with a carriage
' return, and the code pauses and drains the reply into returndata and RichTextBox1. Every step
' overwrites the shared Command, SendBytes, inStream and returndata, so exchanges depend on
' running one after another. BWClient_DoWork works in the other direction: it listens for the
' panel to connect in and asks it for all settings.
Imports System.Threading
Imports System.ComponentModel
Imports System.Net.Sockets
Imports System.Net
Imports System.Text

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Private IPQualalio As String
    Private IPQualalioNew As String
    Private QualalioFound As Boolean

    Friend WithEvents mtbIPQualalio As System.Windows.Forms.MaskedTextBox

    ''' <summary>
    ''' Each block index n covers four LEDs, 4n+1 to 4n+4, and is added to LEDCmd with a closing
    ''' bracket to form LEDBlockSet. For example, index 2 gives LEDCmd &amp; "2]" and labels ending
    ''' in LED9 to LED12. An index outside 0 to 9, including -1 when the selection is cleared, still
    ''' rewrites LEDBlockSet but leaves the labels as they were.
    ''' </summary>
    Private Sub cbLEDBlock_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbLEDBlock.SelectedIndexChanged
        LEDBlockSet = LEDCmd + cbLEDBlock.SelectedIndex.ToString + "]"

        Select Case cbLEDBlock.SelectedIndex
            Case 0
                lbLED1.Text = "ARVIGOnLED1"
                lbLED2.Text = "ARVIGOnLED2"
                lbLED3.Text = "ARVIGOnLED3"
                lbLED4.Text = "ARVIGOnLED4"
            Case 1
                lbLED1.Text = "ARVIGOnLED5"
                lbLED2.Text = "ARVIGOnLED6"
                lbLED3.Text = "ARVIGOnLED7"
                lbLED4.Text = "ARVIGOnLED8"
            Case 2
                lbLED1.Text = "ARVIGOnLED9"
                lbLED2.Text = "ARVIGOnLED10"
                lbLED3.Text = "ARVIGOnLED11"
                lbLED4.Text = "ARVIGOnLED12"
            Case 3
                lbLED1.Text = "ARVIGOnLED13"
                lbLED2.Text = "ARVIGOnLED14"
                lbLED3.Text = "ARVIGOnLED15"
                lbLED4.Text = "ARVIGOnLED16"
            Case 4
                lbLED1.Text = "ARVIGOnLED17"
                lbLED2.Text = "ARVIGOnLED18"
                lbLED3.Text = "ARVIGOnLED19"
                lbLED4.Text = "ARVIGOnLED20"
            Case 5
                lbLED1.Text = "ARVIGOnLED21"
                lbLED2.Text = "ARVIGOnLED22"
                lbLED3.Text = "ARVIGOnLED23"
                lbLED4.Text = "ARVIGOnLED24"
            Case 6
                lbLED1.Text = "ARVIGOnLED25"
                lbLED2.Text = "ARVIGOnLED26"
                lbLED3.Text = "ARVIGOnLED27"
                lbLED4.Text = "ARVIGOnLED28"
            Case 7
                lbLED1.Text = "ARVIGOnLED29"
                lbLED2.Text = "ARVIGOnLED30"
                lbLED3.Text = "ARVIGOnLED31"
                lbLED4.Text = "ARVIGOnLED32"
            Case 8
                lbLED1.Text = "ARVIGOnLED33"
                lbLED2.Text = "ARVIGOnLED34"
                lbLED3.Text = "ARVIGOnLED35"
                lbLED4.Text = "ARVIGOnLED36"
            Case 9
                lbLED1.Text = "ARVIGOnLED37"
                lbLED2.Text = "ARVIGOnLED38"
                lbLED3.Text = "ARVIGOnLED39"
                lbLED4.Text = "ARVIGOnLED40"
        End Select
    End Sub

    ''' <summary>
    ''' Index 0 takes the Tesira command string directly and hides the Nexia controls. Index 1 shows
    ''' those controls and lets the Nexia system combo supply DSPSystemSet. Any other index, such as
    ''' -1, changes nothing here.
    ''' </summary>
    Private Sub cbBiampDSP_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbBiampDSP.SelectedIndexChanged
        If cbBiampDSP.SelectedIndex = 0 Then
            DSPSystemSet = DSPTesiraSet
            cbNexiaSystem.Visible = False
            lbNexiaInfo1.Visible = False
            lbNexiaInfo2.Visible = False
            lbNexiaSystem.Visible = False
            Nexia = False
        ElseIf cbBiampDSP.SelectedIndex = 1 Then
            cbNexiaSystem.Visible = True
            ' Assigning index 0 raises cbNexiaSystem_SelectedIndexChanged when the index actually
            ' changes, and that handler sets DSPSystemSet to "!System1]".
            cbNexiaSystem.SelectedIndex = 0
            lbNexiaInfo1.Visible = True
            lbNexiaInfo2.Visible = True
            lbNexiaSystem.Visible = True
            Nexia = True
        End If
    End Sub

    ' Nexia System k is index k - 1 and sends "!Systemk]", as DSPTesiraSet sends "!System0]".
    Private Sub cbNexiaSystem_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbNexiaSystem.SelectedIndexChanged
        DSPNexiaSet = "!System" & (cbNexiaSystem.SelectedIndex + 1) & "]"
        DSPSystemSet = DSPNexiaSet
    End Sub

    ''' <summary>
    ''' Setting the form's Font also changes every control that does not set its own font, since
    ''' WinForms controls inherit the parent's font. Cancel leaves the font unchanged.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If FontDialog1.ShowDialog = DialogResult.OK Then
            Me.Font = FontDialog1.Font
        End If
    End Sub

    Function IsValidIPAddress(ByVal strIPAddress As String) As Boolean
        On Error GoTo E_NotValid
        Dim strArray As Object
        Dim lngIndex As Long
        Dim lngCount As Long
        IsValidIPAddress = False
        strArray = Split(strIPAddress, ".")

        If IsArray(strArray) Then
            For lngIndex = LBound(strArray) To UBound(strArray)
                lngCount = lngCount + 1
                ' Writing the converted Byte back means the first-octet checks below compare
                ' numbers rather than text.
                strArray(lngIndex) = CByte(strArray(lngIndex))
            Next
            '4 Elemente müssen es sein
            IsValidIPAddress = (lngCount = 4)
            If IsValidIPAddress = True Then
                If strArray(0) = 255 Then IsValidIPAddress = False
                If strArray(0) = 0 Then IsValidIPAddress = False
            End If
        End If
' Reached both by falling through and by the error jump. On the error path the result is still the
' False set before the split.
E_NotValid:
        If IsValidIPAddress = False Then
            MsgBox("IP address is not valid!", MsgBoxStyle.Critical, "IP not valid")
        End If

    End Function

    Function IPmodify(ByVal IPaddress As String) As String
        Dim Strings(3) As String
        Dim Numbers(3) As Integer
        Strings = Split(IPaddress, ".", , CompareMethod.Binary)

        For Indexcount As Integer = 0 To 3
            Numbers(Indexcount) = Strings(Indexcount)
        Next
        Return Convert.ToString(Numbers(0)) & "." & Convert.ToString(Numbers(1)) & "." & Convert.ToString(Numbers(2)) & "." & Convert.ToString(Numbers(3))
    End Function

    ''' <summary>
    ''' Runs on every key release, but only a completed mask is validated, so a partial address just
    ''' keeps both Set buttons disabled. A valid current address enables each Set button only when
    ''' its partner box, the new panel address or the new DSP address, is also complete. An invalid
    ''' address is cleared after IsValidIPAddress has shown its message.
    ''' </summary>
    Private Sub mtbIPArvigo_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mtbIPArvigo.KeyUp
        If mtbIPArvigo.MaskCompleted Then
            IPvalid = IsValidIPAddress(mtbIPArvigo.Text)
            If IPvalid = False Then
                mtbIPArvigo.Text = ""
                btnSetIPArvigo.Enabled = False
                btnSetIPDSPnew.Enabled = False
            Else
                IPArvigo = IPmodify(mtbIPArvigo.Text)
                If mtbIPArvigoNew.MaskCompleted Then
                    btnSetIPArvigo.Enabled = True
                Else
                    btnSetIPArvigo.Enabled = False
                End If
                If mtbIPDSPNew.MaskCompleted Then
                    btnSetIPDSPnew.Enabled = True
                Else
                    btnSetIPDSPnew.Enabled = False
                End If
            End If
        Else
            btnSetIPArvigo.Enabled = False
            btnSetIPDSPnew.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the handler for the current address. The new address is stored normalized in
    ''' IPArvigoNew, and the Set button needs both boxes complete.
    ''' </summary>
    Private Sub mtbIPArvigoNew_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mtbIPArvigoNew.KeyUp
        If mtbIPArvigoNew.MaskCompleted Then
            IPvalid = IsValidIPAddress(mtbIPArvigoNew.Text)
            If IPvalid = False Then
                mtbIPArvigoNew.Text = ""
                btnSetIPArvigo.Enabled = False
            Else
                IPArvigoNew = IPmodify(mtbIPArvigoNew.Text)
                If mtbIPArvigo.MaskCompleted Then
                    btnSetIPArvigo.Enabled = True
                Else
                    btnSetIPArvigo.Enabled = False
                End If
            End If
        Else
            btnSetIPArvigo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A valid address alone does not enable the button. ArvigoFound must also be True.
    ''' </summary>
    Private Sub mtbIPDSPNew_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mtbIPDSPNew.KeyUp
        If mtbIPDSPNew.MaskCompleted Then
            IPvalid = IsValidIPAddress(mtbIPDSPNew.Text)
            If IPvalid = False Then
                mtbIPDSPNew.Text = ""
                btnSetIPDSPnew.Enabled = False
            Else
                ' IPDSP is stored even when the button stays disabled, so setnewDSPIP sends
                ' whatever address was last validated here.
                IPDSP = IPmodify(mtbIPDSPNew.Text)
                If ArvigoFound Then
                    btnSetIPDSPnew.Enabled = True
                Else
                    btnSetIPDSPnew.Enabled = False
                End If
            End If
        Else
            btnSetIPDSPnew.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the xPico address, stored normalized in IPXPico. As with the DSP box,
    ''' enabling the button needs ArvigoFound rather than a complete second box.
    ''' </summary>
    Private Sub mtbIPxPicoNew_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mtbIPxPicoNew.KeyUp
        If mtbIPxPicoNew.MaskCompleted Then
            IPvalid = IsValidIPAddress(mtbIPxPicoNew.Text)
            If IPvalid = False Then
                mtbIPxPicoNew.Text = ""
                btnSetxPicoIP.Enabled = False
            Else
                IPXPico = IPmodify(mtbIPxPicoNew.Text)
                If ArvigoFound Then
                    btnSetxPicoIP.Enabled = True
                Else
                    btnSetxPicoIP.Enabled = False
                End If
            End If
        Else
            btnSetxPicoIP.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Changes the panel's own address through its menu on port 9999, connecting at the current
    ''' address IPArvigo. After an initial carriage return it sends "0", then each octet of
    ''' IPArvigoNew as its own line, then thirteen bare carriage returns and "9", logging each reply
    ''' to RichTextBox1. Each send waits 200 ms and then drains whatever has arrived, so every step
    ''' relies on the panel answering within that pause. An exception closes the socket and shows a
    ''' retry message; if it happens before the last reply, IPArvigo keeps the old address.
    ''' </summary>
    Private Sub btnSetIPArvigo_Click(sender As System.Object, e As System.EventArgs) Handles btnSetIPArvigo.Click
        Dim Strings(3) As String
        Try
            Strings = Split(IPArvigoNew, ".", , CompareMethod.Binary)

            Connect(IPArvigo, "9999")
            SendCr9999()

            Command = "0" & Chr(13)
            SendBytes = Encoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, 0)
            Thread.Sleep(200)
            returndata = ""
            ' Replies are drained in chunks. Bytes 0, 1, 3, 251 and 255 in the buffer are replaced
            ' with 32, the ASCII space, before decoding, and returndata keeps only the text of the
            ' last chunk.
            While tnSocket.Available > 0
                Dim count As Int32 = tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, 0)
                For i As Int32 = 0 To 10000
                    If (inStream(i) = 0 Or inStream(i) = 1 Or inStream(i) = 3 Or inStream(i) = 255 Or inStream(i) = 251) Then inStream(i) = 32
                Next
                returndata = Encoding.ASCII.GetString(inStream, 0, count)
            End While
            AppendRichTextBoxes(RichTextBox1, returndata)
            Command = Strings(0) & Chr(13)
            SendBytes = Encoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, 0)
            Thread.Sleep(200)
            returndata = ""
            While tnSocket.Available > 0
                Dim count As Int32 = tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, 0)
                For i As Int32 = 0 To 10000
                    If (inStream(i) = 0 Or inStream(i) = 1 Or inStream(i) = 3 Or inStream(i) = 255 Or inStream(i) = 251) Then inStream(i) = 32
                Next
                returndata = Encoding.ASCII.GetString(inStream, 0, count)
            End While
            AppendRichTextBoxes(RichTextBox1, returndata)
            Command = Strings(1) & Chr(13)
            SendBytes = Encoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, 0)
            Thread.Sleep(200)
            returndata = ""
            While tnSocket.Available > 0
                Dim count As Int32 = tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, 0)
                For i As Int32 = 0 To 10000
                    If (inStream(i) = 0 Or inStream(i) = 1 Or inStream(i) = 3 Or inStream(i) = 255 Or inStream(i) = 251) Then inStream(i) = 32
                Next
                returndata = Encoding.ASCII.GetString(inStream, 0, count)
            End While
            AppendRichTextBoxes(RichTextBox1, returndata)
            Command = Strings(2) & Chr(13)
            SendBytes = Encoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, 0)
            Thread.Sleep(200)
            returndata = ""
            While tnSocket.Available > 0
                Dim count As Int32 = tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, 0)
                For i As Int32 = 0 To 10000
                    If (inStream(i) = 0 Or inStream(i) = 1 Or inStream(i) = 3 Or inStream(i) = 255 Or inStream(i) = 251) Then inStream(i) = 32
                Next
                returndata = Encoding.ASCII.GetString(inStream, 0, count)
            End While
            AppendRichTextBoxes(RichTextBox1, returndata)
            Command = Strings(3) & Chr(13)
            SendBytes = Encoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, 0)
            Thread.Sleep(200)
            returndata = ""
            While tnSocket.Available > 0
                Dim count As Int32 = tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, 0)
                For i As Int32 = 0 To 10000
                    If (inStream(i) = 0 Or inStream(i) = 1 Or inStream(i) = 3 Or inStream(i) = 255 Or inStream(i) = 251) Then inStream(i) = 32
                Next
                returndata = Encoding.ASCII.GetString(inStream, 0, count)
            End While
            AppendRichTextBoxes(RichTextBox1, returndata)
            ' Thirteen bare carriage returns come before "9". Each goes through SendCr9999, which
            ' logs its reply and swallows its own errors.
            For i As Int32 = 1 To 13
                SendCr9999()
            Next
            Command = "9" & Chr(13)
            SendBytes = Encoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, 0)
            Thread.Sleep(200)
            returndata = ""
            While tnSocket.Available > 0
                Dim count As Int32 = tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, 0)
                For i As Int32 = 0 To 10000
                    If (inStream(i) = 0 Or inStream(i) = 1 Or inStream(i) = 3 Or inStream(i) = 255 Or inStream(i) = 251) Then inStream(i) = 32
                Next
                returndata = Encoding.ASCII.GetString(inStream, 0, count)
            End While
            AppendRichTextBoxes(RichTextBox1, returndata)
            IPArvigo = IPArvigoNew
            Strings = Split(IPArvigo, ".", , CompareMethod.Binary)
            Dim k As Integer = 0
            Dim len As Integer
            Do While k <= 3
                len = Strings(k).Length
                If len < 2 Then
                    Strings(k) = "00" & Strings(k)
                ElseIf len < 3 Then
                    Strings(k) = "0" & Strings(k)
                End If
                k = k + 1
            Loop
            mtbIPArvigo.Text = Strings(0) + Strings(1) + Strings(2) + Strings(3)
            tnSocket.Close()
        Catch ex As Exception
            tnSocket.Close()
            MsgBox("An Error occured, please try it again.", MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the remote host address and port the panel uses, through the same menu on port 9999 at
    ''' IPArvigo. It sends "1" and records the current remote address once. It then sends eight bare
    ''' carriage returns, the four octets of IPDSP and TCPPort, and finishes with six carriage
    ''' returns and "9". It returns True when every step completes and False on any exception; as an
    ''' untyped Function it returns Object. DeactivateButtons runs before any network step.
    ''' </summary>
    Function setnewDSPIP()
        Dim Strings(3) As String
        Dim i As Integer

        DeactivateButtons()
        Try

            Strings = Split(IPDSP, ".", , CompareMethod.Binary)

            Connect(IPArvigo, "9999")

            SendCr9999()
            Thread.Sleep(200)
            Command = "1" & Chr(13)
            SendBytes = Encoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, 0)
            Thread.Sleep(300)
            returndata = ""
            ' The whole buffer is decoded here: the length that Substring takes below is an index
            ' into the text, which the rest of the buffer makes room for.
            While tnSocket.Available > 0
                tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, 0)
                For i4 As Int32 = 0 To 10000
                    If (inStream(i4) = 0 Or inStream(i4) = 1 Or inStream(i4) = 3 Or inStream(i4) = 255 Or inStream(i4) = 251) Then inStream(i4) = 32
                Next
                returndata = Encoding.ASCII.GetString(inStream)
            End While
            'IP Address Return sucht
            Dim t As Integer = InStr(returndata, "Remote IP Adr: ")
            If IPDSPchanged = False Then
                IPDSPSetold = returndata.Substring(t + 14, returndata.IndexOf(", P")).Trim
                IPDSPSetold = IPDSPSetold.Split(",")(0) ''get first item from split
            End If
            For i = 1 To 8
                SendCr9999()
            Next
            Command = Strings(0) & Chr(13)
            SendBytes = Encoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, 0)
            Thread.Sleep(200)
            returndata = ""
            While tnSocket.Available > 0
                Dim count As Int32 = tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, 0)
                For i1 As Int32 = 0 To 10000
                    If (inStream(i1) = 0 Or inStream(i1) = 1 Or inStream(i1) = 3 Or inStream(i1) = 255 Or inStream(i1) = 251) Then inStream(i1) = 32
                Next
                returndata = Encoding.ASCII.GetString(inStream, 0, count)
            End While
            Command = Strings(1) & Chr(13)
            SendBytes = Encoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, 0)
            Thread.Sleep(200)
            returndata = ""
            While tnSocket.Available > 0
                Dim count As Int32 = tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, 0)
                For i2 As Int32 = 0 To 10000
                    If (inStream(i2) = 0 Or inStream(i2) = 1 Or inStream(i2) = 3 Or inStream(i2) = 255 Or inStream(i2) = 251) Then inStream(i2) = 32
                Next
                returndata = Encoding.ASCII.GetString(inStream, 0, count)
            End While
            Command = Strings(2) & Chr(13)
            SendBytes = Encoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, 0)
            Thread.Sleep(200)
            returndata = ""
            While tnSocket.Available > 0
                Dim count As Int32 = tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, 0)
                For i3 As Int32 = 0 To 10000
                    If (inStream(i3) = 0 Or inStream(i3) = 1 Or inStream(i3) = 3 Or inStream(i3) = 255 Or inStream(i3) = 251) Then inStream(i3) = 32
                Next
                returndata = Encoding.ASCII.GetString(inStream, 0, count)
            End While
            Command = Strings(3) & Chr(13)
            SendBytes = Encoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, 0)
            Thread.Sleep(200)
            returndata = ""
            While tnSocket.Available > 0
                Dim count As Int32 = tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, 0)
                For i4 As Int32 = 0 To 10000
                    If (inStream(i4) = 0 Or inStream(i4) = 1 Or inStream(i4) = 3 Or inStream(i4) = 255 Or inStream(i4) = 251) Then inStream(i4) = 32
                Next
                returndata = Encoding.ASCII.GetString(inStream, 0, count)
            End While
            ' TCPPort is sent as text after the octets, so it must already hold the port digits.
            Command = TCPPort & Chr(13)
            SendBytes = Encoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, 0)
            Thread.Sleep(200)
            returndata = ""
            While tnSocket.Available > 0
                Dim count As Int32 = tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, 0)
                For i5 As Int32 = 0 To 10000
                    If (inStream(i5) = 0 Or inStream(i5) = 1 Or inStream(i5) = 3 Or inStream(i5) = 255 Or inStream(i5) = 251) Then inStream(i5) = 32
                Next
                returndata = Encoding.ASCII.GetString(inStream, 0, count)
            End While

            For i = 1 To 6
                SendCr9999()
            Next
            Command = "9" & Chr(13)
            SendBytes = Encoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, 0)
            Thread.Sleep(200)
            returndata = ""
            While tnSocket.Available > 0
                Dim count As Int32 = tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, 0)
                For i6 As Int32 = 0 To 10000
                    If (inStream(i6) = 0 Or inStream(i6) = 1 Or inStream(i6) = 3 Or inStream(i6) = 255 Or inStream(i6) = 251) Then inStream(i6) = 32
                Next
                returndata = Encoding.ASCII.GetString(inStream, 0, count)
            End While

            If tnSocket.Connected Then
                Thread.Sleep(1)
            End If
            ' True only means that every send and read returned without an exception. The replies
            ' after the octets are read but not checked.
            Return True
        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Reads the panel's remote host from the reply to "1" in its menu and leaves the menu without
    ''' saving, so nothing changes on the panel.
    ''' </summary>
    Private Sub getDSPIP()
        ' Unlike the other reads, this one replaces no control bytes and decodes only the count
        ' bytes of the last chunk. The label must therefore arrive in the final chunk.
        Connect(IPArvigo, "9999")
        SendCr9999()
        Command = "1" & Chr(13)
        SendBytes = Encoding.ASCII.GetBytes(Command)
        tnSocket.Send(SendBytes, SendBytes.Length, 0)
        Thread.Sleep(300)
        returndata = ""
        While tnSocket.Available > 0
            Dim count As Int32 = tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, 0)
            returndata = Encoding.ASCII.GetString(inStream, 0, count)
        End While
        'Remote IP Adr: a.b.c.d, Port n
        Dim t As Integer = InStr(returndata, "Remote IP Adr: ")
        Dim Remote() As String = returndata.Substring(t + 14).Split(",")
        AppendTextBoxes(tbIPDSPSet, Remote(0).Trim)
        AppendTextBoxes(tbTCPDSPSet, Val(Remote(1).Replace("Port", "")))
        tnSocket.Close()
    End Sub

    ''' <summary>
    ''' Returns at once. The work runs on BWGetIPDSP's background thread while TimerDSPIP ticks on
    ''' the UI thread, and RunWorkerAsync throws if the worker is still busy.
    ''' </summary>
    Private Sub btnGetDSPIP_Click(sender As System.Object, e As System.EventArgs) Handles btnGetDSPIP.Click
        TimerDSPIP.Enabled = True
        BWGetIPDSP.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' DoEvents repaints the cleared boxes before the worker starts. btnSearchArvigo is disabled
    ''' during the work. RunWorkerAsync throws if BWSetDSPIP is already busy.
    ''' </summary>
    Private Sub btnSetIPDSPnew_Click(sender As System.Object, e As System.EventArgs) Handles btnSetIPDSPnew.Click
        AppendTextBoxes(tbIPDSPSet, "")
        AppendTextBoxes(tbTCPDSPSet, "")
        Application.DoEvents()
        btnSearchArvigo.Enabled = False
        TimerDSPIP.Enabled = True
        BWSetDSPIP.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Sends one bare carriage return at the current menu position, waits 200 ms and drains the
    ''' reply into the log. Every exception, including one from a missing or closed socket, is
    ''' swallowed, so the caller's sequence carries on even if this step fails.
    ''' </summary>
    Private Sub SendCr9999()
        Try
            Command = Chr(13)
            SendBytes = Encoding.ASCII.GetBytes(Command)
            tnSocket.Send(SendBytes, SendBytes.Length, 0)
            Thread.Sleep(200)
            returndata = ""
            While tnSocket.Available > 0
                Dim count As Int32 = tnSocket.Receive(inStream, tnSocket.ReceiveBufferSize, 0)
                For i As Int32 = 0 To 10000
                    If (inStream(i) = 0 Or inStream(i) = 1 Or inStream(i) = 3 Or inStream(i) = 255 Or inStream(i) = 251) Then inStream(i) = 32
                Next
                returndata = Encoding.ASCII.GetString(inStream, 0, count)
            End While
            AppendRichTextBoxes(RichTextBox1, returndata)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Tries up to ten times, one second apart, with a new socket on every attempt; a failed socket
    ''' is closed. Only SocketException is retried, and the tenth one propagates to the caller, as
    ''' does a bad address or port text from Parse or CInt.
    ''' </summary>
    Sub Connect(ByVal IP As String, ByVal Port As String)
        ' A newly created Socket reports Connected as False, so every attempt calls Connect. The
        ' one-second sleep after a success comes before the caller's first send.
        Dim counter As Integer = 0
        Do While True
            remoteIPAddress = System.Net.IPAddress.Parse(IP.Trim)
            ep = New System.Net.IPEndPoint(remoteIPAddress, CInt(Port.Trim))
            tnSocket = New System.Net.Sockets.Socket(AddressFamily.InterNetwork, SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
            ' Every Receive in the form passes this size as its count, so inStream must hold at
            ' least that many bytes.
            tnSocket.ReceiveBufferSize = 8196
            Try
                If Not tnSocket.Connected Then
                    tnSocket.Connect(ep)
                    Thread.Sleep(1000)
                End If
            Catch ex As SocketException
                tnSocket.Close()
                counter = counter + 1
                If counter = 10 Then Throw
                Thread.Sleep(1000)
                Continue Do
            End Try
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' Disables the connection buttons, and the rest through DeactivateButtons, before starting
    ''' BWClient, whose work blocks until a panel connects to this PC. TimerGetSettings is started
    ''' alongside it.
    ''' </summary>
    Private Sub btnGetSettings_Click(sender As System.Object, e As System.EventArgs) Handles btnGetSettings.Click
        btnConnect.Enabled = False
        btnDisconnect.Enabled = False
        btnSearchArvigo.Enabled = False
        btnIdentify.Enabled = False

        DeactivateButtons()
        TimerGetSettings.Enabled = True
        BWClient.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Waits on TcpListener23 for a panel to connect in and checks that its address matches
    ''' IPArvigo. It then sends GetAll, reads one reply and hands the text to SettingAuswerten. A
    ''' True result ends the loop; otherwise the Finally block stops the listener and closes the
    ''' client, and the loop starts the listener again and waits for the next connection.
    ''' CancelAsync only sets CancellationPending, which this loop does not read, so Exit Do and
    ''' Exit Sub are what end the work.
    ''' </summary>
    Private Sub BWClient_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BWClient.DoWork
        Dim bytes(99999) As Byte
        Dim data As String = Nothing
        Dim client As System.Net.Sockets.TcpClient
        Dim localAddr As System.Net.IPAddress
        Dim stream As System.Net.Sockets.NetworkStream
        Dim host As String
        Dim SettingsOK As Boolean
        Dim ipFromClient As String

        host = System.Net.Dns.GetHostName()
        localAddr = System.Net.IPAddress.Parse(IP)
        Do
            TcpListener23.Start()
            ' AcceptTcpClient blocks the worker thread until a panel opens a connection to the
            ' listener.
            client = TcpListener23.AcceptTcpClient()
            stream = client.GetStream()
            stream.Flush()
            If client.Connected Then
                ipFromClient = ""
                ipFromClient = client.Client.RemoteEndPoint.ToString()
                Dim strTemp As Integer = InStr(ipFromClient, ":", CompareMethod.Binary)
                ipFromClient = ipFromClient.Substring(0, strTemp - 1)
                ' This is an exact string comparison. The endpoint text has no leading zeros, so
                ' IPArvigo must be in the form IPmodify produces.
                If IPArvigo <> ipFromClient Then
                    ' On a mismatch the listener is stopped and the method returns, so the worker
                    ' ends without reading any settings.
                    MsgBox("The wrong QUALALIO is connected! Please reconfigure the QUALALIO with the IP " & ipFromClient & "! Always click on disconnect before removing the QUALALIO!", MsgBoxStyle.Critical, "Wrong QUALALIO connected!")
                    TcpListener23.Stop()
                    BWClient.CancelAsync()
                    client.Close()
                    Exit Sub
                End If
                Try
                    Dim msg As Byte() = System.Text.Encoding.ASCII.GetBytes(GetAll)
                    stream.Write(msg, 0, msg.Length)
                    ' A single Read after a 500 ms pause takes whatever has arrived, up to the
                    ' 100000-byte buffer. i is the byte count, so only that many bytes are decoded
                    ' after the control bytes become spaces.
                    Thread.Sleep(500)
                    data = Nothing
                    Dim i As Int32 = stream.Read(bytes, 0, bytes.Length)
                    For j As Int32 = 0 To bytes.Length - 1
                        If (bytes(j) = 0 Or bytes(j) = 1 Or bytes(j) = 3 Or bytes(j) = 255 Or bytes(j) = 251) Then bytes(j) = 32
                    Next
                    data = System.Text.Encoding.ASCII.GetString(bytes, 0, i)
                    AppendRichTextBoxes(RichTextBox1, data)

                    client.Close()
                    BWClient.CancelAsync()

                    ' Only a True result from SettingAuswerten leaves the loop; on False, control
                    ' goes back to Start and Accept. Finally also runs on Exit Do, so the listener
                    ' is stopped and the client closed on both paths.
                    SettingsOK = SettingAuswerten(data)
                    If SettingsOK = True Then
                        Exit Do
                    End If
                Catch ex2 As SocketException
                    ' A socket failure during the exchange reactivates the buttons and ends the
                    ' worker, and Finally still stops the listener and closes the client.
                    BWClient.CancelAsync()
                    ActivateButtons()
                    Exit Sub
                Finally
                    TcpListener23.Stop()
                    BWClient.CancelAsync()
                    client.Close()
                End Try
            Else
                ' A client that reports itself as not connected right after Accept ends the work
                ' without any exchange.
                Exit Do
            End If
        Loop
    End Sub


End Class

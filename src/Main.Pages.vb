' Handles the main form's startup and page switching, and turns combo box choices into command
' strings kept in fields of Main. On load the form fits itself to the screen, gives both IP masked
' boxes the same culture, and stacks the ARVIGO and network group boxes at one spot so that
' visibility decides which page shows. Setting the combo boxes to index 0 during load fires their
' SelectedIndexChanged handlers, which relabel controls and fill FaderBlockSet, Fader1max to
' Fader8max and ButtonBlockSet. DeactivateButtons, ArvigoAvailable and ActivateButtons put the
' device controls into three enable states. The Multinetwork flag set at load decides whether the
' network page shows the adapter group.
Imports System.Globalization

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets any method of Main attach to this combo box's events through a Handles
    ''' clause.
    ''' </summary>
    Public WithEvents cbNexiaSystem As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Runs once when the form first loads, before it is shown. It reads Multinetwork's source,
    ''' CheckNetworkAdapter, only here, so adapter changes after startup are not reflected by this
    ''' method.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' WorkingArea is the primary screen minus taskbars and docked bars, so a form sized to it
        ' stays fully visible.
        Dim r As Rectangle = My.Computer.Screen.WorkingArea
        ' If either dimension is too big, both are replaced. For example, a 1200x800 form on a
        ' 1366x728 working area becomes 1366x728, which is wider than before. AutoScroll then
        ' gives scroll bars for controls placed beyond the new client area.
        If (r.Width < Me.Width OrElse r.Height < Me.Height) Then
            Me.Size = New Size(r.Width, r.Height)
            Me.AutoScroll = True
        Else
            ' When the form already fits, scroll bars are turned off so none appear for controls
            ' near the edge.
            Me.AutoScroll = False
        End If

        'German region / country needed to validate the masked textboxes
        cultInfo = CultureInfo.CreateSpecificCulture("de-ch")
        ' Both IP boxes share one culture object, so they read culture-sensitive mask characters
        ' the same way when MaskCompleted is checked in ActivateButtons.
        mtbIPxPicoNew.Culture = cultInfo
        mtbIPDSPNew.Culture = cultInfo

        ' Both group boxes occupy the same point, so only their Visible flags decide which page
        ' the user sees. Moving one without the other would show them side by side or overlapping.
        gbARVIGOSetup.Location = New Point(12, 137)
        gbNetworkSetup.Location = New Point(12, 137)
        ' The ARVIGO page is the default. The multi-adapter branch below may switch to the network
        ' page before the form appears.
        gbARVIGOSetup.Visible = True
        gbNetworkSetup.Visible = False

        'Initialise the comboboxes to 0
        cbFaderBlock.SelectedIndex = 0

        ' Each combo box starts at -1, so setting 0 changes the index and raises
        ' SelectedIndexChanged. The cbF1 to cbF8 handlers therefore run here and build Fader1max
        ' to Fader8max from whatever FaderCmd holds at this moment. cbFaderBlock, set just above,
        ' likewise sets FaderBlockSet to "!Fader0]" and the first eight level labels.
        cbF1.SelectedIndex = 0
        cbF2.SelectedIndex = 0
        cbF3.SelectedIndex = 0
        cbF4.SelectedIndex = 0
        cbF5.SelectedIndex = 0
        cbF6.SelectedIndex = 0
        cbF7.SelectedIndex = 0
        cbF8.SelectedIndex = 0
        ' cbBiampDSP, cbLEDBlock and cbTCPDSP have no handler in this class part, so this line
        ' only sets their initial selection.
        cbBiampDSP.SelectedIndex = 0
        ' Fires cbButtonBlock_SelectedIndexChanged, which sets ButtonBlockSet to ButtonCmd
        ' followed by "0]" and labels the buttons ARVIGOnBtn1 to ARVIGOnBtn4.
        cbButtonBlock.SelectedIndex = 0
        cbLEDBlock.SelectedIndex = 0
        cbTCPDSP.SelectedIndex = 0

        'Place the logo in the back 
        Me.PictureBox1.SendToBack()

        'Initialise the menu strip
        MSMenu.Renderer = New MyRenderer

        ' The branch below treats a result of 2 or more as several adapters, as the message says.
        ' Any lower result takes the single-adapter path.
        Dim netcheck As Integer = CheckNetworkAdapter()
        If netcheck >= 2 Then
            btnRefreshNetwork.Visible = True
            ' MSNetworkSetup_Click reads this flag later to decide whether to show the adapter
            ' group.
            Multinetwork = True
            ' The message box blocks Load until it is closed, so the page switch below happens
            ' only after the user acknowledges it. SystemModal keeps the box above other windows.
            MsgBox("Your computer has got more than one Network adapter. Please choose in the Network setup page the one you're using to communicate with the ARVIGO.", MsgBoxStyle.SystemModal, "Choose your Network adapter")
            ' Preselects the first entry so the adapter list never starts with no selection.
            lbNetworkAdapter.SelectedIndex = 0
            ' Produces the same page state as MSNetworkSetup_Click with Multinetwork set. The
            ' connect-related buttons stay hidden until the user picks the ARVIGO Setup menu item.
            gbARVIGOSetup.Visible = False
            gbNetworkSetup.Visible = True
            gbNetworkAdapter.Visible = True
            btnConnect.Visible = False
            btnDisconnect.Visible = False
            btnIdentify.Visible = False
        Else
            ' The flag is set explicitly here, so MSNetworkSetup_Click always reads a value set at
            ' load.
            Multinetwork = False
        End If

    End Sub

    ''' <summary>
    ''' Puts every device action into the disabled state, including both IP entry boxes. btnConnect
    ''' and btnDisconnect are left as they were, so callers decide separately how connecting is
    ''' offered.
    ''' </summary>
    Private Sub DeactivateButtons()

        btnSetxPicoIP.Enabled = False
        btnSetIPDSPnew.Enabled = False
        btnGetSettings.Enabled = False
        btnSendSettings.Enabled = False
        btnGetDSPIP.Enabled = False
        btnIdentify.Enabled = False
        mtbIPDSPNew.Enabled = False
        mtbIPxPicoNew.Enabled = False
    End Sub

    ''' <summary>
    ''' This only opens the way to connecting. The settings and IP buttons stay as DeactivateButtons
    ''' left them until ActivateButtons runs.
    ''' </summary>
    Private Sub ArvigoAvailable()

        ' Only Connect is offered. Disconnect stays off, and the IP boxes become editable so an
        ' address can be typed before ActivateButtons checks it.
        btnConnect.Enabled = True
        btnDisconnect.Enabled = False
        mtbIPDSPNew.Enabled = True
        mtbIPxPicoNew.Enabled = True
    End Sub

    ''' <summary>
    ''' Enables the device actions. The two set-IP buttons are enabled only if their address box is
    ''' fully filled at the moment of the call.
    ''' </summary>
    Private Sub ActivateButtons()

        ' MaskCompleted is true only when every required mask position holds a valid character. A
        ' partly typed address leaves its button disabled, and later typing does not re-enable it
        ' unless this method runs again.
        If mtbIPxPicoNew.MaskCompleted = True Then
            btnSetxPicoIP.Enabled = True
        Else
            btnSetxPicoIP.Enabled = False
        End If

        If mtbIPDSPNew.MaskCompleted = True Then
            btnSetIPDSPnew.Enabled = True
        Else
            btnSetIPDSPnew.Enabled = False
        End If

        ' These four are enabled without any input check, unlike the two set-IP buttons above.
        btnGetSettings.Enabled = True
        btnSendSettings.Enabled = True
        btnGetDSPIP.Enabled = True
        btnIdentify.Enabled = True

    End Sub

    ''' <summary>
    ''' Shows the ARVIGO page and restores the connect-related buttons that the network page and the
    ''' multi-adapter branch of Main_Load hide. It changes only visibility, so enabled states set by
    ''' the button helpers are kept.
    ''' </summary>
    Private Sub MSARVIGOSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MSARVIGOSetup.Click

        ' The adapter group is hidden unconditionally here, whatever Multinetwork holds.
        gbNetworkSetup.Visible = False
        gbARVIGOSetup.Visible = True
        gbNetworkAdapter.Visible = False
        btnConnect.Visible = True
        btnDisconnect.Visible = True
        btnIdentify.Visible = True

    End Sub

    ''' <summary>
    ''' Shows the network page. The connect, disconnect and identify buttons are hidden while it is
    ''' visible, and MSARVIGOSetup_Click shows them again.
    ''' </summary>
    Private Sub MSNetworkSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MSNetworkSetup.Click

        gbARVIGOSetup.Visible = False
        gbNetworkSetup.Visible = True
        ' The adapter picker is shown only when Main_Load found two or more adapters.
        If Multinetwork = True Then
            gbNetworkAdapter.Visible = True
        Else
            gbNetworkAdapter.Visible = False
        End If
        btnConnect.Visible = False
        btnDisconnect.Visible = False
        btnIdentify.Visible = False

    End Sub

    ''' <summary>
    ''' Maps the chosen fader block to the eight level labels and to FaderBlockSet. Block k shows
    ''' labels ARVIGOnLvl(8k+1) through ARVIGOnLvl(8k+8). For example, index 3 gives ARVIGOnLvl25 to
    ''' ARVIGOnLvl32 and FaderBlockSet "!Fader3]".
    ''' </summary>
    Private Sub cbFaderBlock_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFaderBlock.SelectedIndexChanged

        ' Only indexes 0 to 9 are handled. Any other index, including -1 when the selection is
        ' cleared, leaves the labels and FaderBlockSet unchanged.
        Select Case cbFaderBlock.SelectedIndex
            Case 0
                lbFaderNr1.Text = "ARVIGOnLvl1"
                lbFaderNr2.Text = "ARVIGOnLvl2"
                lbFaderNr3.Text = "ARVIGOnLvl3"
                lbFaderNr4.Text = "ARVIGOnLvl4"
                lbFaderNr5.Text = "ARVIGOnLvl5"
                lbFaderNr6.Text = "ARVIGOnLvl6"
                lbFaderNr7.Text = "ARVIGOnLvl7"
                lbFaderNr8.Text = "ARVIGOnLvl8"
                ' The "!Fader" prefix is written literally here, while the per-fader handlers
                ' below use FaderCmd.
                FaderBlockSet = "!Fader0" + "]"
            Case 1
                lbFaderNr1.Text = "ARVIGOnLvl9"
                lbFaderNr2.Text = "ARVIGOnLvl10"
                lbFaderNr3.Text = "ARVIGOnLvl11"
                lbFaderNr4.Text = "ARVIGOnLvl12"
                lbFaderNr5.Text = "ARVIGOnLvl13"
                lbFaderNr6.Text = "ARVIGOnLvl14"
                lbFaderNr7.Text = "ARVIGOnLvl15"
                lbFaderNr8.Text = "ARVIGOnLvl16"
                FaderBlockSet = "!Fader1" + "]"
            Case 2
                lbFaderNr1.Text = "ARVIGOnLvl17"
                lbFaderNr2.Text = "ARVIGOnLvl18"
                lbFaderNr3.Text = "ARVIGOnLvl19"
                lbFaderNr4.Text = "ARVIGOnLvl20"
                lbFaderNr5.Text = "ARVIGOnLvl21"
                lbFaderNr6.Text = "ARVIGOnLvl22"
                lbFaderNr7.Text = "ARVIGOnLvl23"
                lbFaderNr8.Text = "ARVIGOnLvl24"
                FaderBlockSet = "!Fader2" + "]"
            Case 3
                lbFaderNr1.Text = "ARVIGOnLvl25"
                lbFaderNr2.Text = "ARVIGOnLvl26"
                lbFaderNr3.Text = "ARVIGOnLvl27"
                lbFaderNr4.Text = "ARVIGOnLvl28"
                lbFaderNr5.Text = "ARVIGOnLvl29"
                lbFaderNr6.Text = "ARVIGOnLvl30"
                lbFaderNr7.Text = "ARVIGOnLvl31"
                lbFaderNr8.Text = "ARVIGOnLvl32"
                FaderBlockSet = "!Fader3" + "]"
            Case 4
                lbFaderNr1.Text = "ARVIGOnLvl33"
                lbFaderNr2.Text = "ARVIGOnLvl34"
                lbFaderNr3.Text = "ARVIGOnLvl35"
                lbFaderNr4.Text = "ARVIGOnLvl36"
                lbFaderNr5.Text = "ARVIGOnLvl37"
                lbFaderNr6.Text = "ARVIGOnLvl38"
                lbFaderNr7.Text = "ARVIGOnLvl39"
                lbFaderNr8.Text = "ARVIGOnLvl40"
                FaderBlockSet = "!Fader4" + "]"
            Case 5
                lbFaderNr1.Text = "ARVIGOnLvl41"
                lbFaderNr2.Text = "ARVIGOnLvl42"
                lbFaderNr3.Text = "ARVIGOnLvl43"
                lbFaderNr4.Text = "ARVIGOnLvl44"
                lbFaderNr5.Text = "ARVIGOnLvl45"
                lbFaderNr6.Text = "ARVIGOnLvl46"
                lbFaderNr7.Text = "ARVIGOnLvl47"
                lbFaderNr8.Text = "ARVIGOnLvl48"
                FaderBlockSet = "!Fader5" + "]"
            Case 6
                lbFaderNr1.Text = "ARVIGOnLvl49"
                lbFaderNr2.Text = "ARVIGOnLvl50"
                lbFaderNr3.Text = "ARVIGOnLvl51"
                lbFaderNr4.Text = "ARVIGOnLvl52"
                lbFaderNr5.Text = "ARVIGOnLvl53"
                lbFaderNr6.Text = "ARVIGOnLvl54"
                lbFaderNr7.Text = "ARVIGOnLvl55"
                lbFaderNr8.Text = "ARVIGOnLvl56"
                FaderBlockSet = "!Fader6" + "]"
            Case 7
                lbFaderNr1.Text = "ARVIGOnLvl57"
                lbFaderNr2.Text = "ARVIGOnLvl58"
                lbFaderNr3.Text = "ARVIGOnLvl59"
                lbFaderNr4.Text = "ARVIGOnLvl60"
                lbFaderNr5.Text = "ARVIGOnLvl61"
                lbFaderNr6.Text = "ARVIGOnLvl62"
                lbFaderNr7.Text = "ARVIGOnLvl63"
                lbFaderNr8.Text = "ARVIGOnLvl64"
                FaderBlockSet = "!Fader7" + "]"
            Case 8
                lbFaderNr1.Text = "ARVIGOnLvl65"
                lbFaderNr2.Text = "ARVIGOnLvl66"
                lbFaderNr3.Text = "ARVIGOnLvl67"
                lbFaderNr4.Text = "ARVIGOnLvl68"
                lbFaderNr5.Text = "ARVIGOnLvl69"
                lbFaderNr6.Text = "ARVIGOnLvl70"
                lbFaderNr7.Text = "ARVIGOnLvl71"
                lbFaderNr8.Text = "ARVIGOnLvl72"
                FaderBlockSet = "!Fader8" + "]"
            Case 9
                lbFaderNr1.Text = "ARVIGOnLvl73"
                lbFaderNr2.Text = "ARVIGOnLvl74"
                lbFaderNr3.Text = "ARVIGOnLvl75"
                lbFaderNr4.Text = "ARVIGOnLvl76"
                lbFaderNr5.Text = "ARVIGOnLvl77"
                lbFaderNr6.Text = "ARVIGOnLvl78"
                lbFaderNr7.Text = "ARVIGOnLvl79"
                lbFaderNr8.Text = "ARVIGOnLvl80"
                FaderBlockSet = "!Fader9" + "]"
        End Select

    End Sub

    ''' <summary>
    ''' Builds Fader1max from the chosen list position. Index n maps to the two-digit text of 24
    ''' minus n, so the list runs from 24 down to 00.
    ''' </summary>
    Private Sub cbF1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbF1.SelectedIndexChanged

        Dim FaderF1Select As String = ""
        Dim nr As Integer
        ' SelectedIndex is -1 when nothing is selected. That case matches no branch below.
        nr = cbF1.SelectedIndex

        ' Worked example: index 15 gives "09", so Fader1max becomes FaderCmd & "109]". The leading
        ' zero keeps the value two characters wide.
        Select Case nr
            Case 0
                FaderF1Select = "24"
            Case 1
                FaderF1Select = "23"
            Case 2
                FaderF1Select = "22"
            Case 3
                FaderF1Select = "21"
            Case 4
                FaderF1Select = "20"
            Case 5
                FaderF1Select = "19"
            Case 6
                FaderF1Select = "18"
            Case 7
                FaderF1Select = "17"
            Case 8
                FaderF1Select = "16"
            Case 9
                FaderF1Select = "15"
            Case 10
                FaderF1Select = "14"
            Case 11
                FaderF1Select = "13"
            Case 12
                FaderF1Select = "12"
            Case 13
                FaderF1Select = "11"
            Case 14
                FaderF1Select = "10"
            Case 15
                FaderF1Select = "09"
            Case 16
                FaderF1Select = "08"
            Case 17
                FaderF1Select = "07"
            Case 18
                FaderF1Select = "06"
            Case 19
                FaderF1Select = "05"
            Case 20
                FaderF1Select = "04"
            Case 21
                FaderF1Select = "03"
            Case 22
                FaderF1Select = "02"
            Case 23
                FaderF1Select = "01"
            Case 24
                FaderF1Select = "00"
        End Select
        ' The digit after FaderCmd is the fader number. With an unmatched index, FaderF1Select
        ' stays empty and the result is FaderCmd & "1]", with no value digits.
        Fader1max = FaderCmd & "1" & FaderF1Select & "]"

    End Sub

    ''' <summary>
    ''' Same mapping as cbF1 (index n to 24 minus n, two digits) but for fader 2. Index 0 gives
    ''' FaderCmd &amp; "224]".
    ''' </summary>
    Private Sub cbF2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbF2.SelectedIndexChanged

        Dim FaderF2Select As String = ""
        Dim nr As Integer
        nr = cbF2.SelectedIndex

        Select Case nr
            Case 0
                FaderF2Select = "24"
            Case 1
                FaderF2Select = "23"
            Case 2
                FaderF2Select = "22"
            Case 3
                FaderF2Select = "21"
            Case 4
                FaderF2Select = "20"
            Case 5
                FaderF2Select = "19"
            Case 6
                FaderF2Select = "18"
            Case 7
                FaderF2Select = "17"
            Case 8
                FaderF2Select = "16"
            Case 9
                FaderF2Select = "15"
            Case 10
                FaderF2Select = "14"
            Case 11
                FaderF2Select = "13"
            Case 12
                FaderF2Select = "12"
            Case 13
                FaderF2Select = "11"
            Case 14
                FaderF2Select = "10"
            Case 15
                FaderF2Select = "09"
            Case 16
                FaderF2Select = "08"
            Case 17
                FaderF2Select = "07"
            Case 18
                FaderF2Select = "06"
            Case 19
                FaderF2Select = "05"
            Case 20
                FaderF2Select = "04"
            Case 21
                FaderF2Select = "03"
            Case 22
                FaderF2Select = "02"
            Case 23
                FaderF2Select = "01"
            Case 24
                FaderF2Select = "00"
        End Select

        ' With no matching case, the empty selection string gives FaderCmd & "2]".
        Fader2max = FaderCmd & "2" & FaderF2Select & "]"

    End Sub

    ''' <summary>
    ''' Same mapping for fader 3. For example, index 24 gives "00" and FaderCmd &amp; "300]".
    ''' </summary>
    Private Sub cbF3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbF3.SelectedIndexChanged

        Dim FaderF3Select As String = ""
        Dim nr As Integer
        nr = cbF3.SelectedIndex

        Select Case nr
            Case 0
                FaderF3Select = "24"
            Case 1
                FaderF3Select = "23"
            Case 2
                FaderF3Select = "22"
            Case 3
                FaderF3Select = "21"
            Case 4
                FaderF3Select = "20"
            Case 5
                FaderF3Select = "19"
            Case 6
                FaderF3Select = "18"
            Case 7
                FaderF3Select = "17"
            Case 8
                FaderF3Select = "16"
            Case 9
                FaderF3Select = "15"
            Case 10
                FaderF3Select = "14"
            Case 11
                FaderF3Select = "13"
            Case 12
                FaderF3Select = "12"
            Case 13
                FaderF3Select = "11"
            Case 14
                FaderF3Select = "10"
            Case 15
                FaderF3Select = "09"
            Case 16
                FaderF3Select = "08"
            Case 17
                FaderF3Select = "07"
            Case 18
                FaderF3Select = "06"
            Case 19
                FaderF3Select = "05"
            Case 20
                FaderF3Select = "04"
            Case 21
                FaderF3Select = "03"
            Case 22
                FaderF3Select = "02"
            Case 23
                FaderF3Select = "01"
            Case 24
                FaderF3Select = "00"
        End Select

        ' The fader digit 3 sits between FaderCmd and the two value digits.
        Fader3max = FaderCmd & "3" & FaderF3Select & "]"

    End Sub

    ''' <summary>
    ''' Same mapping for fader 4. For example, index 10 gives "14" and FaderCmd &amp; "414]".
    ''' </summary>
    Private Sub cbF4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbF4.SelectedIndexChanged

        Dim FaderF4Select As String = ""
        Dim nr As Integer
        nr = cbF4.SelectedIndex

        Select Case nr
            Case 0
                FaderF4Select = "24"
            Case 1
                FaderF4Select = "23"
            Case 2
                FaderF4Select = "22"
            Case 3
                FaderF4Select = "21"
            Case 4
                FaderF4Select = "20"
            Case 5
                FaderF4Select = "19"
            Case 6
                FaderF4Select = "18"
            Case 7
                FaderF4Select = "17"
            Case 8
                FaderF4Select = "16"
            Case 9
                FaderF4Select = "15"
            Case 10
                FaderF4Select = "14"
            Case 11
                FaderF4Select = "13"
            Case 12
                FaderF4Select = "12"
            Case 13
                FaderF4Select = "11"
            Case 14
                FaderF4Select = "10"
            Case 15
                FaderF4Select = "09"
            Case 16
                FaderF4Select = "08"
            Case 17
                FaderF4Select = "07"
            Case 18
                FaderF4Select = "06"
            Case 19
                FaderF4Select = "05"
            Case 20
                FaderF4Select = "04"
            Case 21
                FaderF4Select = "03"
            Case 22
                FaderF4Select = "02"
            Case 23
                FaderF4Select = "01"
            Case 24
                FaderF4Select = "00"
        End Select

        ' Built from FaderCmd's value at the time of the selection change, not when the string is
        ' later used.
        Fader4max = FaderCmd & "4" & FaderF4Select & "]"

    End Sub

    ''' <summary>
    ''' Same mapping for fader 5. For example, index 20 gives "04" and FaderCmd &amp; "504]".
    ''' </summary>
    Private Sub cbF5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbF5.SelectedIndexChanged

        Dim FaderF5Select As String = ""
        Dim nr As Integer
        nr = cbF5.SelectedIndex

        Select Case nr
            Case 0
                FaderF5Select = "24"
            Case 1
                FaderF5Select = "23"
            Case 2
                FaderF5Select = "22"
            Case 3
                FaderF5Select = "21"
            Case 4
                FaderF5Select = "20"
            Case 5
                FaderF5Select = "19"
            Case 6
                FaderF5Select = "18"
            Case 7
                FaderF5Select = "17"
            Case 8
                FaderF5Select = "16"
            Case 9
                FaderF5Select = "15"
            Case 10
                FaderF5Select = "14"
            Case 11
                FaderF5Select = "13"
            Case 12
                FaderF5Select = "12"
            Case 13
                FaderF5Select = "11"
            Case 14
                FaderF5Select = "10"
            Case 15
                FaderF5Select = "09"
            Case 16
                FaderF5Select = "08"
            Case 17
                FaderF5Select = "07"
            Case 18
                FaderF5Select = "06"
            Case 19
                FaderF5Select = "05"
            Case 20
                FaderF5Select = "04"
            Case 21
                FaderF5Select = "03"
            Case 22
                FaderF5Select = "02"
            Case 23
                FaderF5Select = "01"
            Case 24
                FaderF5Select = "00"
        End Select

        ' An index outside 0 to 24 yields FaderCmd & "5]".
        Fader5max = FaderCmd & "5" & FaderF5Select & "]"

    End Sub

    ''' <summary>
    ''' Same mapping for fader 6. For example, index 5 gives "19" and FaderCmd &amp; "619]".
    ''' </summary>
    Private Sub cbF6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbF6.SelectedIndexChanged

        Dim FaderF6Select As String = ""
        Dim nr As Integer
        nr = cbF6.SelectedIndex

        Select Case nr
            Case 0
                FaderF6Select = "24"
            Case 1
                FaderF6Select = "23"
            Case 2
                FaderF6Select = "22"
            Case 3
                FaderF6Select = "21"
            Case 4
                FaderF6Select = "20"
            Case 5
                FaderF6Select = "19"
            Case 6
                FaderF6Select = "18"
            Case 7
                FaderF6Select = "17"
            Case 8
                FaderF6Select = "16"
            Case 9
                FaderF6Select = "15"
            Case 10
                FaderF6Select = "14"
            Case 11
                FaderF6Select = "13"
            Case 12
                FaderF6Select = "12"
            Case 13
                FaderF6Select = "11"
            Case 14
                FaderF6Select = "10"
            Case 15
                FaderF6Select = "09"
            Case 16
                FaderF6Select = "08"
            Case 17
                FaderF6Select = "07"
            Case 18
                FaderF6Select = "06"
            Case 19
                FaderF6Select = "05"
            Case 20
                FaderF6Select = "04"
            Case 21
                FaderF6Select = "03"
            Case 22
                FaderF6Select = "02"
            Case 23
                FaderF6Select = "01"
            Case 24
                FaderF6Select = "00"
        End Select
        ' The fader digit 6 identifies which fader's value follows.
        Fader6max = FaderCmd & "6" & FaderF6Select & "]"

    End Sub
    ''' <summary>
    ''' Same mapping for fader 7. For example, index 23 gives "01" and FaderCmd &amp; "701]".
    ''' </summary>
    Private Sub cbF7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbF7.SelectedIndexChanged

        Dim FaderF7Select As String = ""
        Dim nr As Integer
        nr = cbF7.SelectedIndex

        Select Case nr
            Case 0
                FaderF7Select = "24"
            Case 1
                FaderF7Select = "23"
            Case 2
                FaderF7Select = "22"
            Case 3
                FaderF7Select = "21"
            Case 4
                FaderF7Select = "20"
            Case 5
                FaderF7Select = "19"
            Case 6
                FaderF7Select = "18"
            Case 7
                FaderF7Select = "17"
            Case 8
                FaderF7Select = "16"
            Case 9
                FaderF7Select = "15"
            Case 10
                FaderF7Select = "14"
            Case 11
                FaderF7Select = "13"
            Case 12
                FaderF7Select = "12"
            Case 13
                FaderF7Select = "11"
            Case 14
                FaderF7Select = "10"
            Case 15
                FaderF7Select = "09"
            Case 16
                FaderF7Select = "08"
            Case 17
                FaderF7Select = "07"
            Case 18
                FaderF7Select = "06"
            Case 19
                FaderF7Select = "05"
            Case 20
                FaderF7Select = "04"
            Case 21
                FaderF7Select = "03"
            Case 22
                FaderF7Select = "02"
            Case 23
                FaderF7Select = "01"
            Case 24
                FaderF7Select = "00"
        End Select

        ' An index outside 0 to 24 yields FaderCmd & "7]".
        Fader7max = FaderCmd & "7" & FaderF7Select & "]"

    End Sub
    ''' <summary>
    ''' Same mapping for fader 8. For example, index 12 gives "12" and FaderCmd &amp; "812]".
    ''' </summary>
    Private Sub cbF8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbF8.SelectedIndexChanged

        Dim FaderF8Select As String = ""
        Dim nr As Integer
        nr = cbF8.SelectedIndex

        Select Case nr
            Case 0
                FaderF8Select = "24"
            Case 1
                FaderF8Select = "23"
            Case 2
                FaderF8Select = "22"
            Case 3
                FaderF8Select = "21"
            Case 4
                FaderF8Select = "20"
            Case 5
                FaderF8Select = "19"
            Case 6
                FaderF8Select = "18"
            Case 7
                FaderF8Select = "17"
            Case 8
                FaderF8Select = "16"
            Case 9
                FaderF8Select = "15"
            Case 10
                FaderF8Select = "14"
            Case 11
                FaderF8Select = "13"
            Case 12
                FaderF8Select = "12"
            Case 13
                FaderF8Select = "11"
            Case 14
                FaderF8Select = "10"
            Case 15
                FaderF8Select = "09"
            Case 16
                FaderF8Select = "08"
            Case 17
                FaderF8Select = "07"
            Case 18
                FaderF8Select = "06"
            Case 19
                FaderF8Select = "05"
            Case 20
                FaderF8Select = "04"
            Case 21
                FaderF8Select = "03"
            Case 22
                FaderF8Select = "02"
            Case 23
                FaderF8Select = "01"
            Case 24
                FaderF8Select = "00"
        End Select
        ' The fader digit 8 is followed by the two value digits and the closing bracket.
        Fader8max = FaderCmd & "8" & FaderF8Select & "]"

    End Sub

    ''' <summary>
    ''' Sets ButtonBlockSet from the block index and relabels the four buttons. Block k shows
    ''' ARVIGOnBtn(4k+1) through ARVIGOnBtn(4k+4). For example, index 2 gives ARVIGOnBtn9 to
    ''' ARVIGOnBtn12 and ButtonCmd followed by "2]".
    ''' </summary>
    Private Sub cbButtonBlock_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbButtonBlock.SelectedIndexChanged

        Dim index As Integer
        ' The index is turned into text directly, so block 9 sends "9" and block 10 would send
        ' "10" with no zero padding.
        Dim nr As String = cbButtonBlock.SelectedIndex.ToString()
        ' ButtonBlockSet is written before the range check below. An index of -1 still produces
        ' ButtonCmd followed by "-1]", even though the labels stay as they were.
        ButtonBlockSet = ButtonCmd + nr + "]"
        index = cbButtonBlock.SelectedIndex

        ' Only indexes 0 to 9 relabel the buttons. Any other index leaves the previous labels on
        ' screen.
        Select Case index
            Case 0
                lbButton1.Text = "ARVIGOnBtn1"
                lbButton2.Text = "ARVIGOnBtn2"
                lbButton3.Text = "ARVIGOnBtn3"
                lbButton4.Text = "ARVIGOnBtn4"
            Case 1
                lbButton1.Text = "ARVIGOnBtn5"
                lbButton2.Text = "ARVIGOnBtn6"
                lbButton3.Text = "ARVIGOnBtn7"
                lbButton4.Text = "ARVIGOnBtn8"
            Case 2
                lbButton1.Text = "ARVIGOnBtn9"
                lbButton2.Text = "ARVIGOnBtn10"
                lbButton3.Text = "ARVIGOnBtn11"
                lbButton4.Text = "ARVIGOnBtn12"
            Case 3
                lbButton1.Text = "ARVIGOnBtn13"
                lbButton2.Text = "ARVIGOnBtn14"
                lbButton3.Text = "ARVIGOnBtn15"
                lbButton4.Text = "ARVIGOnBtn16"
            Case 4
                lbButton1.Text = "ARVIGOnBtn17"
                lbButton2.Text = "ARVIGOnBtn18"
                lbButton3.Text = "ARVIGOnBtn19"
                lbButton4.Text = "ARVIGOnBtn20"
            Case 5
                lbButton1.Text = "ARVIGOnBtn21"
                lbButton2.Text = "ARVIGOnBtn22"
                lbButton3.Text = "ARVIGOnBtn23"
                lbButton4.Text = "ARVIGOnBtn24"
            Case 6
                lbButton1.Text = "ARVIGOnBtn25"
                lbButton2.Text = "ARVIGOnBtn26"
                lbButton3.Text = "ARVIGOnBtn27"
                lbButton4.Text = "ARVIGOnBtn28"
            Case 7
                lbButton1.Text = "ARVIGOnBtn29"
                lbButton2.Text = "ARVIGOnBtn30"
                lbButton3.Text = "ARVIGOnBtn31"
                lbButton4.Text = "ARVIGOnBtn32"
            Case 8
                lbButton1.Text = "ARVIGOnBtn33"
                lbButton2.Text = "ARVIGOnBtn34"
                lbButton3.Text = "ARVIGOnBtn35"
                lbButton4.Text = "ARVIGOnBtn36"
            Case 9
                lbButton1.Text = "ARVIGOnBtn37"
                lbButton2.Text = "ARVIGOnBtn38"
                lbButton3.Text = "ARVIGOnBtn39"
                lbButton4.Text = "ARVIGOnBtn40"
        End Select

    End Sub

End Class

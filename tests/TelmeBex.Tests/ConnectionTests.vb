Public Class ConnectionTests

    <Fact>
    Public Sub Connect_OpensSetupModeOnThePanelCallingThisPC()
        Dim form As Main = Ui.OpenMain()
        Try
            ' the panel can't be reached: the attempt ends with a message and can be repeated
            Panel.Search(form)
            Panel.Ip("route add unreachable 10.23.5.77/32")
            Try
                form.btnConnect.PerformClick()
                Assert.True(Ui.WaitFor(Function() Ui.MessageSaying("An Error occured"), 40))
                Assert.True(form.btnConnect.Enabled)
            Finally
                Panel.Ip("route del unreachable 10.23.5.77/32")
            End Try

            Dim start As Integer = Panel.Log().Length
            Panel.Connect(form)
            Dim log As String = Panel.LogSince(start)
            Assert.Contains("remote host now 10.23.5.1:23", log)
            Assert.Contains("call: connected to 10.23.5.1:23", log)
            Assert.Contains("setup mode on", log)
            Assert.Contains("frame !|]", log)
            Assert.False(form.ControlBox)
            Assert.False(form.btnConnect.Enabled)
            Assert.True(form.btnIdentify.Enabled AndAlso form.btnGetSettings.Enabled AndAlso form.btnSendSettings.Enabled)
            Assert.True(form.gbFWVersion.Visible)
            Assert.False(form.MSNetworkSetup.Enabled)
            Assert.Single(Ui.Messages)
            Panel.Disconnect(form)
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub FirmwareVersion_ShowsThePanelsText()
        Dim form As Main = Ui.OpenMain()
        Try
            Panel.Connect(form)
            form.btnGetFWVersion.PerformClick()
            Assert.Equal("ARVIGOnano2Biamp=V1.07", form.tbFWVersion.Text.Trim())
            Assert.False(CBool(Ui.Field(form, "WrongDevice")))

            ' the panel can't be reached: after the call that came before, the click waits for no
            ' other one for ever (the listener is stopped after 30 s if it does)
            Panel.Ip("route add unreachable 10.23.5.77/32")
            Try
                Using watchdog As New Threading.Timer(Sub(s) CType(Ui.Field(form, "TcpListener23"), Net.Sockets.TcpListener).Stop(), Nothing, 30000, Threading.Timeout.Infinite)
                    form.btnGetFWVersion.PerformClick()
                    form.btnGetFWVersion.PerformClick()
                End Using
                Assert.Equal("", form.tbFWVersion.Text)
            Finally
                Panel.Ip("route del unreachable 10.23.5.77/32")
            End Try
            Panel.Disconnect(form)
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub Identify_TellsThePanel()
        Dim form As Main = Ui.OpenMain()
        Try
            Panel.Connect(form)
            Dim start As Integer = Panel.Log().Length
            form.btnIdentify.PerformClick()
            Assert.True(Ui.WaitFor(Function() Panel.LogSince(start).Contains("frame !X]"), 10))
            Assert.True(Ui.WaitFor(Function() Not form.TimerIdentify.Enabled, 15))
            Assert.True(form.btnIdentify.Enabled AndAlso form.btnDisconnect.Enabled)
            Panel.Disconnect(form)
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub Disconnect_ClosesSetupModeAndPointsThePanelBackAtItsDSP()
        Dim form As Main = Ui.OpenMain()
        Try
            Panel.Connect(form)
            Dim start As Integer = Panel.Log().Length
            Panel.Disconnect(form)
            Dim log As String = Panel.LogSince(start)
            Assert.Contains("setup mode off", log)
            Assert.Contains("remote host now 10.23.5.200:1702", log)
            Assert.True(form.ControlBox)
            Assert.True(form.MSNetworkSetup.Enabled)
            Assert.False(form.btnDisconnect.Enabled OrElse form.btnIdentify.Enabled OrElse form.gbFWVersion.Visible)
            Assert.True(form.btnSearchArvigo.Enabled)
            Assert.False(CBool(Ui.Field(form, "Connected")))

            ' another panel calls: nothing is closed, and Disconnect stays to be tried again
            Panel.Connect(form)
            Panel.Ip("-n tbx-panel addr add 10.23.5.78/24 dev tbx1")
            Panel.Ip("-n tbx-panel route change 10.23.5.0/24 dev tbx1 src 10.23.5.78")
            Try
                form.btnDisconnect.PerformClick()
                Assert.True(Ui.WaitFor(Function() Not form.BWDisconnect.IsBusy, 40))
            Finally
                Panel.Ip("-n tbx-panel route change 10.23.5.0/24 dev tbx1 src 10.23.5.77")
                Panel.Ip("-n tbx-panel addr del 10.23.5.78/24 dev tbx1")
            End Try
            Assert.True(Ui.MessageSaying("reconfigure the ARVIGO with the IP 10.23.5.78!"))
            Assert.True(form.btnDisconnect.Enabled)
            Assert.False(form.btnConnect.Enabled)
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    <Fact, Trait("Network", "OtherFirmware")>
    Public Sub Connect_ToOtherFirmware_SaysWrongDeviceAndDisconnects()
        Dim form As Main = Ui.OpenMain()
        Try
            Dim start As Integer = Panel.Log().Length
            Panel.Search(form)
            form.btnConnect.PerformClick()
            Assert.True(Ui.WaitFor(Function() Ui.MessageSaying("please use the right software"), 40))
            Assert.True(Ui.WaitFor(Function() form.btnConnect.Enabled AndAlso Not form.BWDisconnect.IsBusy, 40))
            Dim log As String = Panel.LogSince(start)
            Assert.Contains("setup mode off", log)
            Assert.Contains("remote host now 10.23.5.200:1702", log)
            Assert.StartsWith("Wrong device connected!", Ui.Messages.Single())
            Assert.True(form.ControlBox)
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub FWVersionAuswerten_TakesOnlyBiampFirmware()
        Dim form As Main = Ui.OpenMain()
        Try
            Assert.True(form.FWVersionAuswerten("ARVIGOnano2Biamp = V2.10" & vbCr))
            Assert.Equal("ARVIGOnano2Biamp=V2.10", form.tbFWVersion.Text)
            Assert.False(form.FWVersionAuswerten("ARVIGOnano2QSC=V1.00"))
            Assert.False(form.FWVersionAuswerten(""))
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub
End Class

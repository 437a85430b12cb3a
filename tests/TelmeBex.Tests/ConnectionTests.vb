Public Class ConnectionTests

    <Fact>
    Public Sub Connect_OpensSetupModeOnThePanelCallingThisPC()
        Dim form As Main = Ui.OpenMain()
        Try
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
            Assert.Empty(Ui.Messages)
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

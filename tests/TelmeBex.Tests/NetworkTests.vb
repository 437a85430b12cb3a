Public Class NetworkTests

    Private Const PanelMac As String = "MAC: 00:20:4A:12:34:56"

    <Fact>
    Public Sub Search_ListsTheAnsweringPanel()
        Dim form As Main = Ui.OpenMain()
        Try
            Dim start As Integer = Panel.Log().Length
            Panel.Search(form)
            Assert.Contains("UDP search from 10.23.5.1:30718", Panel.LogSince(start))
            Dim row As String = Assert.Single(form.lbARVIGO.Items.Cast(Of String)())
            Assert.Matches("^10\.23\.5\.\d+ +" & PanelMac & "$", row)
            Assert.Equal(row.Split(" "c)(0), Ui.Field(form, "IPArvigo"))
            Using image As New Bitmap(form.lbARVIGO.Width, form.lbARVIGO.Height)
                Ui.Pump(300)
                Using screen As Graphics = Graphics.FromImage(image)
                    screen.CopyFromScreen(form.lbARVIGO.PointToScreen(Point.Empty), Point.Empty, image.Size)
                End Using
                ' the row's text is drawn in the list's own colours
                Dim colours As New HashSet(Of Integer)
                For x As Integer = 0 To image.Width - 1
                    colours.Add(image.GetPixel(x, 8).ToArgb())
                Next
                Assert.True(colours.Count > 2, "row not drawn")
            End Using
            Assert.True(form.btnConnect.Enabled)
            Assert.Empty(Ui.Messages)
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    <Fact, Trait("Network", "NoPanel")>
    Public Sub Search_WithoutPanel_SaysNoneFound()
        Dim form As Main = Ui.OpenMain()
        Try
            Panel.Search(form)
            Assert.True(Ui.MessageSaying("No ARVIGO has been found"))
            Assert.Empty(form.lbARVIGO.Items)
            Assert.False(form.btnConnect.Enabled)
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub SetPanelAddress_TheNewSearchListsIt_AnInvalidOneIsCleared()
        Dim form As Main = Ui.OpenMain()
        Try
            Panel.Search(form)
            Dim old As String = Ui.Field(form, "IPArvigo")
            form.MSNetworkSetup.PerformClick()

            Ui.Type(form.mtbIPxPicoNew, "000001002003")
            Assert.True(Ui.MessageSaying("IP address is not valid!"))
            Assert.False(form.mtbIPxPicoNew.MaskCompleted)
            Assert.False(form.btnSetxPicoIP.Enabled)

            ' cut short after the check, with no key coming up: nothing is sent, the port is free
            Ui.Type(form.mtbIPxPicoNew, "010023005088")
            form.mtbIPxPicoNew.Text = "010023005"
            form.btnSetxPicoIP.PerformClick()
            Assert.Equal(2, Ui.Messages.Count)
            Assert.True(form.mtbIPxPicoNew.Enabled AndAlso form.btnGetDSPIP.Enabled)
            Panel.Search(form)
            Assert.StartsWith(old & " ", Assert.Single(form.lbARVIGO.Items.Cast(Of String)()))

            For Each address As String In {"10.23.5.88", old}
                Ui.Type(form.mtbIPxPicoNew, String.Join(".", address.Split("."c).Select(Function(p) p.PadLeft(3, "0"c))))
                Assert.True(form.btnSetxPicoIP.Enabled)
                form.btnSetxPicoIP.PerformClick()
                Ui.WaitFor(Function() form.btnSearchArvigo.Enabled, 10)
                Assert.Contains("address is now " & address, Panel.Log())
                Assert.StartsWith(address & " ", Assert.Single(form.lbARVIGO.Items.Cast(Of String)()))
            Next
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub GetDSPInformation_ShowsTheHostThePanelCalls()
        Dim form As Main = Ui.OpenMain()
        Try
            Panel.Search(form)
            form.MSNetworkSetup.PerformClick()
            Dim start As Integer = Panel.Log().Length
            GetDSPInformation(form)
            Assert.Equal("10.23.5.200", form.tbIPDSPSet.Text)
            Assert.Equal("1702", form.tbTCPDSPSet.Text)
            Assert.Contains("closed without saving", Panel.LogSince(start))
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub SetDSPAddress_ThePanelCallsTheNewHost()
        Dim form As Main = Ui.OpenMain()
        Try
            Panel.Search(form)
            form.MSNetworkSetup.PerformClick()
            For Each address As String In {"10.23.5.201", "10.23.5.200"}
                Ui.Type(form.mtbIPDSPNew, String.Join(".", address.Split("."c).Select(Function(p) p.PadLeft(3, "0"c))))
                Assert.True(form.btnSetIPDSPnew.Enabled)
                form.btnSetIPDSPnew.PerformClick()
                Assert.True(Ui.WaitFor(Function() Not form.BWSetDSPIP.IsBusy AndAlso Not form.TimerDSPIP.Enabled, 30))
                Assert.Contains("remote host now " & address & ":1702", Panel.Log())
                GetDSPInformation(form)
                Assert.Equal(address, form.tbIPDSPSet.Text)
            Next
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    <Fact, Trait("Network", "TwoAdapters")>
    Public Sub AdapterChoice_SearchesFromTheChosenAddressAndChecksItsRange()
        Dim form As Main = Ui.OpenMain()
        Try
            form.lbNetworkAdapter.SelectedItem = "10.77.0.1"
            Dim start As Integer = Panel.Log().Length
            Panel.Search(form)
            Assert.Contains("UDP search from 10.77.0.1:30718", Panel.LogSince(start))
            Assert.Matches("^10\.23\.5\.\d+ +" & PanelMac & "$", Assert.Single(form.lbARVIGO.Items.Cast(Of String)()))
            GetDSPInformation(form)
            Assert.True(Ui.MessageSaying("Wrong IP-range!"))
            Assert.Equal("", form.tbIPDSPSet.Text)

            form.lbNetworkAdapter.SelectedItem = "10.23.5.1"
            start = Panel.Log().Length
            Panel.Search(form)
            Assert.Contains("UDP search from 10.23.5.1:30718", Panel.LogSince(start))
            GetDSPInformation(form)
            Assert.Equal("10.23.5.200", form.tbIPDSPSet.Text)
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub IsValidIPAddress_NeedsFourPartsNotStartingWith0Or255()
        Dim form As Main = Ui.OpenMain()
        Try
            Assert.True(form.IsValidIPAddress("10.23.5.1"))
            Assert.Empty(Ui.Messages)
            For Each address As String In {"0.23.5.1", "255.23.5.1", "10.23.5", "10.23.5.256"}
                Assert.False(form.IsValidIPAddress(address), address)
            Next
            Assert.Equal(4, Ui.Messages.Count)
            Assert.All(Ui.Messages, Sub(m) Assert.Equal("IP not valid: IP address is not valid!", m))
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub IPmodify_DropsLeadingZeros()
        Dim form As Main = Ui.OpenMain()
        Try
            Assert.Equal("10.23.5.7", form.IPmodify("010.023.005.007"))
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    Private Sub GetDSPInformation(ByVal form As Main)
        form.btnGetDSPIP.PerformClick()
        Assert.True(Ui.WaitFor(Function() Not form.BWGetIPDSP.IsBusy AndAlso Not form.TimerDSPIP.Enabled, 30))
    End Sub
End Class

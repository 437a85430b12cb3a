Imports System.Net
Imports System.Reflection

Public Class StartTests

    <Fact>
    Public Sub Start_ShowsSetupPageWithFirstEntriesAndThisPCsAddresses()
        Dim form As Main = Ui.OpenMain()
        Try
            Assert.True(form.gbARVIGOSetup.Visible)
            Assert.False(form.gbNetworkSetup.Visible)
            For Each box As ComboBox In {form.cbF1, form.cbF2, form.cbF3, form.cbF4, form.cbF5, form.cbF6, form.cbF7, form.cbF8, form.cbFaderBlock, form.cbButtonBlock, form.cbLEDBlock, form.cbBiampDSP}
                Assert.Equal(0, box.SelectedIndex)
            Next
            Assert.Equal("!Volume124]", Ui.Field(form, "Fader1max"))
            Assert.Equal("!Volume824]", Ui.Field(form, "Fader8max"))
            Assert.Equal("!Fader0]", Ui.Field(form, "FaderBlockSet"))
            Assert.Equal("!Button0]", Ui.Field(form, "ButtonBlockSet"))
            Assert.Equal("!Led0]", Ui.Field(form, "LEDBlockSet"))
            Assert.Equal("!System0]", Ui.Field(form, "DSPSystemSet"))
            Dim addresses = Dns.GetHostEntry(Dns.GetHostName()).AddressList.Where(Function(a) a.AddressFamily = Sockets.AddressFamily.InterNetwork).Select(Function(a) a.ToString())
            Assert.NotEmpty(addresses)
            Assert.Equal(addresses, form.lbNetworkAdapter.Items.Cast(Of String)())
            Assert.Empty(Ui.Messages)
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub StartScreen_ShowsTitleVersionCopyrightAndMark()
        Using splash As New StartScreen()
            splash.Show()
            Ui.Pump(100)
            Assert.Equal(Program.Title, splash.ApplicationTitle.Text)
            Assert.Equal(Program.Version, splash.Version.Text)
            Assert.Equal(Program.Copyright, splash.Copyright.Text)
            Assert.Equal(ChrW(174), splash.Label2.Text)
        End Using
    End Sub

    <Fact, Trait("Network", "TwoAdapters")>
    Public Sub Start_WithTwoAdapters_AsksForOneOnTheNetworkPage()
        Dim form As Main = Ui.OpenMain()
        Try
            Assert.True(Ui.MessageSaying("more than one Network adapter"))
            Assert.True(form.gbNetworkSetup.Visible)
            Assert.True(form.gbNetworkAdapter.Visible)
            Assert.False(form.btnConnect.Visible)
            Assert.Equal(2, form.lbNetworkAdapter.Items.Count)
            Assert.Equal(0, form.lbNetworkAdapter.SelectedIndex)
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub Menu_SwitchesPagesAndLightsOnHover()
        Dim form As Main = Ui.OpenMain()
        Try
            form.MSNetworkSetup.PerformClick()
            Assert.True(form.gbNetworkSetup.Visible)
            Assert.False(form.gbARVIGOSetup.Visible)
            Assert.False(form.btnConnect.Visible OrElse form.btnDisconnect.Visible OrElse form.btnIdentify.Visible)
            form.MSARVIGOSetup.PerformClick()
            Assert.True(form.gbARVIGOSetup.Visible)
            Assert.False(form.gbNetworkSetup.Visible)
            Assert.True(form.btnConnect.Visible AndAlso form.btnDisconnect.Visible AndAlso form.btnIdentify.Visible)

            Dim raise = Sub(item As ToolStripItem, name As String) GetType(ToolStripItem).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(item, {EventArgs.Empty})
            raise(form.MSAbout, "OnMouseEnter")
            Assert.Equal(Color.White, form.MSAbout.ForeColor)
            raise(form.MSAbout, "OnMouseLeave")
            Assert.Equal(Color.Gainsboro, form.MSAbout.ForeColor)
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub

    <Fact>
    Public Sub About_ShowsTitleVersionCopyrightAndWebPage()
        Dim form As Main = Ui.OpenMain()
        Try
            form.MSAbout.PerformClick()
            Ui.WaitFor(Function() Ui.Messages.Count > 0, 5)
            Dim about As String = Ui.Messages.Single()
            Assert.StartsWith("About: ", about)
            Assert.Contains(Program.Title, about)
            Assert.Contains(Program.Version, about)
            Assert.Contains(Program.Copyright, about)
            Assert.Contains("www.devicemaker.example", about)
        Finally
            Ui.CloseMain(form)
        End Try
    End Sub
End Class

''' <summary>What TelmeBex's assembly says of itself.</summary>
Friend Module Program
    ReadOnly Assembly As Assembly = GetType(Main).Assembly
    ReadOnly Property Title As String = Assembly.GetCustomAttribute(Of AssemblyTitleAttribute)().Title
    ReadOnly Property Copyright As String = Assembly.GetCustomAttribute(Of AssemblyCopyrightAttribute)().Copyright
    ReadOnly Property Version As String = String.Format("Version {0}.{1:00}", Assembly.GetName().Version.Major, Assembly.GetName().Version.Minor)
End Module

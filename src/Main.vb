Imports System
Imports System.Net.Sockets
Imports System.Net
Imports System.Timers
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Globalization
Imports System.Security.Permissions
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Net.NetworkInformation
Imports ARVIGOnano.XMLITR
Imports System.Runtime.CompilerServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents gbArvigoSetIP As System.Windows.Forms.GroupBox
    Friend WithEvents mtbIPArvigoNew As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbIPArvigoNew As System.Windows.Forms.Label
    Friend WithEvents btnSetIPArvigo As System.Windows.Forms.Button
    Friend WithEvents gbFindArvigo As System.Windows.Forms.GroupBox
    Friend WithEvents btnSearchArvigo As System.Windows.Forms.Button
    Friend WithEvents lbARVIGO As System.Windows.Forms.ListBox
    Friend WithEvents lbNexiaSystem As System.Windows.Forms.Label
    Friend WithEvents lbNexiaInfo1 As System.Windows.Forms.Label
    Friend WithEvents lbIPArvigo As System.Windows.Forms.Label
    Friend WithEvents mtbIPArvigo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbNexiaInfo2 As System.Windows.Forms.Label
    Friend WithEvents btnGetSettings As System.Windows.Forms.Button
    Friend WithEvents btnSendSettings As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents gbARVIGOSetup As System.Windows.Forms.GroupBox

    Dim cultInfo As CultureInfo
    Dim ConnectZeit As Integer ' enthält die aktuelle Zeit nach dem Verbinden
    ''' <summary>
    ''' This field has no As clause, so its type is Object and calls on it are late bound. This only
    ''' compiles with Option Strict Off.
    ''' </summary>
    Dim IPGlobalProperties 'Wird für Abfrage der Active TCP Connection verwendet
    Dim test As Boolean = False 'Boolean zum testen
    Dim time As Integer = 0 'Enthält die Zeit
    ''' <summary>
    ''' Each name here takes its own As clause. success starts False by default, like the other
    ''' three that are set to False explicitly.
    ''' </summary>
    Dim success As Boolean, finished As Boolean = False, CorrectDevice As Boolean = False, Connected As Boolean = False 'success -> Info ob Verbindung erfolgreich, mit finished wird geprüft ob der Vorgang komplett durchgeführt worden ist, CorrectDevice -> wenn Vernetzungsarvogo gefunden wurde soll der button zum senden aktiviert werden, Connected -> Ob das aktuell UDP Device mit einem anderen Device von diesem Netzwerk aus connected ist
    ''' <summary>
    ''' In VB.NET one trailing As applies to every name in the list, so all three are Boolean and
    ''' start False.
    ''' </summary>
    Dim Multinetwork, IPSelected, IPDSPchanged As Boolean
    ''' <summary>
    ''' All seven strings start as Nothing, not "". Reading Length on one before it is assigned
    ''' throws.
    ''' </summary>
    Dim IPArvigo, IPArvigoNew, IPDSP, IPXPico, IPDSPSet, IPDSPSetold, IP As String 'IPArvigo enthält die IPAdresse des ersten ARVIGOs, IPArvigoNew enthält die IPAdresse des aus dem UDP Range gefundenen Arvigos
    ''' <summary>
    ''' Upper bounds are inclusive, so each array holds four elements, indices 0 to 3, one per
    ''' octet.
    ''' </summary>
    Dim IPArray(3), IPArvigoArray(3) As String 'Array zum saven der einzelnen Bytes(0-3) der IPAdresse
    Dim WrongAdapater As Boolean
    ''' <summary>
    ''' Shared means every Main instance uses this one UdpClient and one endpoint.
    ''' </summary>
    Private Shared client As UdpClient 'Objekt von der Klasse UDPClient anlegen
    Private Shared receivePoint As IPEndPoint 'Variable zum Abfragen der IPAddresse und Portnummer
    ''' <summary>
    ''' IP_UDP(1000) and MAC_UDP(1000) hold 1001 entries each, 0 to 1000. XpicoDevices(10) holds 11.
    ''' </summary>
    Dim IP_UDP(1000), MAC_UDP(1000), XpicoDevices(10) As String 'Enthält die einzelnen Arvigos aus der *x.x.x.x* Range
    ''' <summary>
    ''' This is created with the form, before InitializeComponent runs. Creating the listener does
    ''' not open port 23; that only happens once Start is called.
    ''' </summary>
    Dim TcpListener23 As New TcpListener(23)
    Dim remoteIPAddress As System.Net.IPAddress
    Dim ep As IPEndPoint
    Dim tnSocket As System.Net.Sockets.Socket
    Dim Command As String
    Dim SendBytes() As Byte
    ''' <summary>
    ''' inStream(100000) holds 100001 bytes, while bytes(99999) below holds exactly 100000.
    ''' </summary>
    Dim inStream(100000) As Byte
    Dim returndata As String
    Dim clientTCP As System.Net.Sockets.TcpClient
    Dim stream23 As System.Net.Sockets.NetworkStream 'die function vom client übergeben lassen
    Dim outStream() As Byte
    Dim TCPPort, FaderValue As String
    Dim localAddr As IPAddress 'enthält die lokale IP
    Dim bytes(99999) As Byte 'Enthält die empfangen daten
    Dim data As String = Nothing 'Enthält die empfangen Daten 

    ''' <summary>
    ''' Both setup-mode commands use the frame "&amp;" ... ":". The query commands below use "!" ...
    ''' "]". Any new command has to match the frame the device expects for its kind.
    ''' </summary>
    Dim OpenSetupMode As String = "&set1:" 'Setupmodus aktivieren
    Dim CloseSetupMode As String = "&set0:" 'Setupmodus deaktivieren
    Dim GetAll As String = "!?]" 'Abfragecommand um alle Informationen zu bekommen
    Dim Identify As String = "!X]" 'Abfragecommand um die ID, Name, FW und device Type zu bekommen
    Dim GetFW As String = "!|]" 'Abfragecommand um die FirmwareVersion zu bekommen
    ''' <summary>
    ''' These start as "" rather than Nothing, so their Length can be read before they are filled.
    ''' </summary>
    Dim FWVersion As String = ""
    Dim FaderBlockSet As String = ""
    ''' <summary>
    ''' ButtonCmd, LEDCmd and FaderCmd have no closing "]", unlike DSPTesiraSet.
    ''' </summary>
    Dim ButtonCmd As String = "!Button" 'Schaltet die Buttons bei dem LW aus bzw ein
    Dim ButtonBlockSet As String = ""
    Dim DSPSystemSet As String = ""
    Dim DSPTesiraSet As String = "!System0]" 'Stellt das DSP System auf Tesira
    Dim DSPNexiaSet As String = ""
    Dim Nexia As Boolean
    Dim LEDCmd As String = "!Led" 'Schaltet die LEDs bei dem LW aus bzw ein
    Dim LEDBlockSet As String = ""
    Dim FaderCmd As String = "!Volume"
    ''' <summary>
    ''' The eight fader maxima start as Nothing until they are assigned.
    ''' </summary>
    Dim Fader1max, Fader2max, Fader3max, Fader4max, Fader5max, Fader6max, Fader7max, Fader8max As String
    Dim WrongDevice As Boolean = False
    Dim IPvalid As Boolean = False, ArvigoFound As Boolean = False
    Dim PIwebpage As String = "www.devicemaker.example"

    ''' <summary>
    ''' InitializeComponent must run before any control field is used. Field initializers such as
    ''' TcpListener23 have already run by this point.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if components.Dispose
        ' throws.
        Try
            ' components is only disposed on an explicit Dispose call (disposing True), never from
            ' the finalizer path. It can be Nothing when the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class

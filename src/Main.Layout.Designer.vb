Partial Public Class Main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.MSMenu = New System.Windows.Forms.MenuStrip()
        Me.MSARVIGOSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.MSNetworkSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.MSAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.lbDisconnectInfo1 = New System.Windows.Forms.Label()
        Me.gbFindArvigo = New System.Windows.Forms.GroupBox()
        Me.btnIdentify = New System.Windows.Forms.Button()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.btnDisconnect = New System.Windows.Forms.Button()
        Me.btnSearchArvigo = New System.Windows.Forms.Button()
        Me.lbARVIGO = New System.Windows.Forms.ListBox()
        Me.gbNetworkSetup = New System.Windows.Forms.GroupBox()
        Me.gbGetIPDSP = New System.Windows.Forms.GroupBox()
        Me.tbTCPDSPSet = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tbIPDSPSet = New System.Windows.Forms.TextBox()
        Me.btnGetDSPIP = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbArvigoSetIP = New System.Windows.Forms.GroupBox()
        Me.btnSetIPArvigo = New System.Windows.Forms.Button()
        Me.mtbIPArvigoNew = New System.Windows.Forms.MaskedTextBox()
        Me.lbIPArvigoNew = New System.Windows.Forms.Label()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.gbSetIP = New System.Windows.Forms.GroupBox()
        Me.gbDSPIP = New System.Windows.Forms.GroupBox()
        Me.cbTCPDSP = New System.Windows.Forms.ComboBox()
        Me.btnSetIPDSPnew = New System.Windows.Forms.Button()
        Me.mtbIPDSPNew = New System.Windows.Forms.MaskedTextBox()
        Me.lbTCPDSPNew = New System.Windows.Forms.Label()
        Me.lbIPDSPNew = New System.Windows.Forms.Label()
        Me.gbSetxPicoIP = New System.Windows.Forms.GroupBox()
        Me.btnSetxPicoIP = New System.Windows.Forms.Button()
        Me.mtbIPxPicoNew = New System.Windows.Forms.MaskedTextBox()
        Me.lbIPxPicoNew = New System.Windows.Forms.Label()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.BWClient = New System.ComponentModel.BackgroundWorker()
        Me.BWConnect = New System.ComponentModel.BackgroundWorker()
        Me.BWClientSend = New System.ComponentModel.BackgroundWorker()
        Me.SSBottom = New System.Windows.Forms.StatusStrip()
        Me.pbProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.TimerSendSettings = New System.Windows.Forms.Timer(Me.components)
        Me.TimerGetSettings = New System.Windows.Forms.Timer(Me.components)
        Me.MaskedTextBox1 = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gbDSP = New System.Windows.Forms.GroupBox()
        Me.lbDisconnectInfo2 = New System.Windows.Forms.Label()
        Me.TimerConnect = New System.Windows.Forms.Timer(Me.components)
        Me.BWDisconnect = New System.ComponentModel.BackgroundWorker()
        Me.TimerDisconnect = New System.Windows.Forms.Timer(Me.components)
        Me.gbFWVersion = New System.Windows.Forms.GroupBox()
        Me.tbFWVersion = New System.Windows.Forms.TextBox()
        Me.btnGetFWVersion = New System.Windows.Forms.Button()
        Me.lbFWVersion = New System.Windows.Forms.Label()
        Me.gbNetworkAdapter = New System.Windows.Forms.GroupBox()
        Me.btnRefreshNetwork = New System.Windows.Forms.Button()
        Me.lbNetworkAdapter = New System.Windows.Forms.ListBox()
        Me.TimerIdentify = New System.Windows.Forms.Timer(Me.components)
        Me.BWIdentify = New System.ComponentModel.BackgroundWorker()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.WieLange = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.BWGetIPDSP = New System.ComponentModel.BackgroundWorker()
        Me.TimerDSPIP = New System.Windows.Forms.Timer(Me.components)
        Me.BWSetDSPIP = New System.ComponentModel.BackgroundWorker()
        Me.pbLogo1 = New System.Windows.Forms.PictureBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.cbF1 = New System.Windows.Forms.ComboBox()
        Me.lbFaderNr1 = New System.Windows.Forms.Label()
        Me.lbMaxLvl = New System.Windows.Forms.Label()
        Me.cbF2 = New System.Windows.Forms.ComboBox()
        Me.lbFaderNr2 = New System.Windows.Forms.Label()
        Me.cbF3 = New System.Windows.Forms.ComboBox()
        Me.lbFaderNr3 = New System.Windows.Forms.Label()
        Me.cbF4 = New System.Windows.Forms.ComboBox()
        Me.lbFaderNr4 = New System.Windows.Forms.Label()
        Me.cbF5 = New System.Windows.Forms.ComboBox()
        Me.lbFaderNr5 = New System.Windows.Forms.Label()
        Me.cbF6 = New System.Windows.Forms.ComboBox()
        Me.lbFaderNr6 = New System.Windows.Forms.Label()
        Me.cbF7 = New System.Windows.Forms.ComboBox()
        Me.lbFaderNr7 = New System.Windows.Forms.Label()
        Me.cbF8 = New System.Windows.Forms.ComboBox()
        Me.lbFaderNr8 = New System.Windows.Forms.Label()
        Me.cbFaderBlock = New System.Windows.Forms.ComboBox()
        Me.lbFaderBlock = New System.Windows.Forms.Label()
        Me.cbButtonBlock = New System.Windows.Forms.ComboBox()
        Me.lbButtonBlock = New System.Windows.Forms.Label()
        Me.cbLEDBlock = New System.Windows.Forms.ComboBox()
        Me.lbLEDBlock = New System.Windows.Forms.Label()
        Me.lbButton1 = New System.Windows.Forms.Label()
        Me.lbButton2 = New System.Windows.Forms.Label()
        Me.lbButton3 = New System.Windows.Forms.Label()
        Me.lbButton4 = New System.Windows.Forms.Label()
        Me.lbLED1 = New System.Windows.Forms.Label()
        Me.lbLED2 = New System.Windows.Forms.Label()
        Me.lbLED3 = New System.Windows.Forms.Label()
        Me.lbLED4 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cbBiampDSP = New System.Windows.Forms.ComboBox()
        Me.lbDSP = New System.Windows.Forms.Label()
        Me.cbNexiaSystem = New System.Windows.Forms.ComboBox()
        Me.lbNexiaSystem = New System.Windows.Forms.Label()
        Me.lbNexiaInfo1 = New System.Windows.Forms.Label()
        Me.lbIPArvigo = New System.Windows.Forms.Label()
        Me.mtbIPArvigo = New System.Windows.Forms.MaskedTextBox()
        Me.lbNexiaInfo2 = New System.Windows.Forms.Label()
        Me.btnGetSettings = New System.Windows.Forms.Button()
        Me.btnSendSettings = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.gbARVIGOSetup = New System.Windows.Forms.GroupBox()
        Me.MSMenu.SuspendLayout()
        Me.gbFindArvigo.SuspendLayout()
        Me.gbNetworkSetup.SuspendLayout()
        Me.gbGetIPDSP.SuspendLayout()
        Me.gbArvigoSetIP.SuspendLayout()
        Me.gbSetIP.SuspendLayout()
        Me.gbDSPIP.SuspendLayout()
        Me.gbSetxPicoIP.SuspendLayout()
        Me.SSBottom.SuspendLayout()
        Me.gbDSP.SuspendLayout()
        Me.gbFWVersion.SuspendLayout()
        Me.gbNetworkAdapter.SuspendLayout()
        CType(Me.pbLogo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbARVIGOSetup.SuspendLayout()
        Me.SuspendLayout()
        '
        'MSMenu
        '
        Me.MSMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.MSMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MSARVIGOSetup, Me.MSNetworkSetup, Me.MSAbout})
        Me.MSMenu.Location = New System.Drawing.Point(0, 0)
        Me.MSMenu.Name = "MSMenu"
        Me.MSMenu.Size = New System.Drawing.Size(1144, 24)
        Me.MSMenu.TabIndex = 0
        Me.MSMenu.Text = "MenuStrip1"
        '
        'MSARVIGOSetup
        '
        Me.MSARVIGOSetup.ForeColor = System.Drawing.Color.Gainsboro
        Me.MSARVIGOSetup.Name = "MSARVIGOSetup"
        Me.MSARVIGOSetup.Size = New System.Drawing.Size(120, 20)
        Me.MSARVIGOSetup.Text = "ARVIGOnano setup"
        '
        'MSNetworkSetup
        '
        Me.MSNetworkSetup.ForeColor = System.Drawing.Color.Gainsboro
        Me.MSNetworkSetup.Name = "MSNetworkSetup"
        Me.MSNetworkSetup.Size = New System.Drawing.Size(96, 20)
        Me.MSNetworkSetup.Text = "Network setup"
        '
        'MSAbout
        '
        Me.MSAbout.ForeColor = System.Drawing.Color.Gainsboro
        Me.MSAbout.Name = "MSAbout"
        Me.MSAbout.Size = New System.Drawing.Size(52, 20)
        Me.MSAbout.Text = "About"
        '
        'lbDisconnectInfo1
        '
        Me.lbDisconnectInfo1.AutoSize = True
        Me.lbDisconnectInfo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDisconnectInfo1.Location = New System.Drawing.Point(509, 100)
        Me.lbDisconnectInfo1.Name = "lbDisconnectInfo1"
        Me.lbDisconnectInfo1.Size = New System.Drawing.Size(218, 13)
        Me.lbDisconnectInfo1.TabIndex = 54
        Me.lbDisconnectInfo1.Text = "Please disconnect to close programm"
        Me.lbDisconnectInfo1.Visible = False
        '
        'gbFindArvigo
        '
        Me.gbFindArvigo.Controls.Add(Me.btnIdentify)
        Me.gbFindArvigo.Controls.Add(Me.btnConnect)
        Me.gbFindArvigo.Controls.Add(Me.btnDisconnect)
        Me.gbFindArvigo.Controls.Add(Me.btnSearchArvigo)
        Me.gbFindArvigo.Controls.Add(Me.lbARVIGO)
        Me.gbFindArvigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFindArvigo.Location = New System.Drawing.Point(12, 44)
        Me.gbFindArvigo.Name = "gbFindArvigo"
        Me.gbFindArvigo.Size = New System.Drawing.Size(491, 87)
        Me.gbFindArvigo.TabIndex = 50
        Me.gbFindArvigo.TabStop = False
        Me.gbFindArvigo.Text = "Find ARVIGOnano in network"
        '
        'btnIdentify
        '
        Me.btnIdentify.Enabled = False
        Me.btnIdentify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIdentify.Location = New System.Drawing.Point(310, 56)
        Me.btnIdentify.Name = "btnIdentify"
        Me.btnIdentify.Size = New System.Drawing.Size(75, 23)
        Me.btnIdentify.TabIndex = 56
        Me.btnIdentify.Text = "Identify"
        Me.btnIdentify.UseVisualStyleBackColor = True
        '
        'btnConnect
        '
        Me.btnConnect.Enabled = False
        Me.btnConnect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConnect.Location = New System.Drawing.Point(396, 19)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(75, 23)
        Me.btnConnect.TabIndex = 54
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'btnDisconnect
        '
        Me.btnDisconnect.Enabled = False
        Me.btnDisconnect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDisconnect.Location = New System.Drawing.Point(396, 56)
        Me.btnDisconnect.Name = "btnDisconnect"
        Me.btnDisconnect.Size = New System.Drawing.Size(75, 23)
        Me.btnDisconnect.TabIndex = 55
        Me.btnDisconnect.Text = "Disconnect"
        Me.btnDisconnect.UseVisualStyleBackColor = True
        '
        'btnSearchArvigo
        '
        Me.btnSearchArvigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearchArvigo.Location = New System.Drawing.Point(310, 19)
        Me.btnSearchArvigo.Name = "btnSearchArvigo"
        Me.btnSearchArvigo.Size = New System.Drawing.Size(75, 23)
        Me.btnSearchArvigo.TabIndex = 50
        Me.btnSearchArvigo.Text = "Search"
        Me.btnSearchArvigo.UseVisualStyleBackColor = True
        '
        'lbARVIGO
        '
        Me.lbARVIGO.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lbARVIGO.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbARVIGO.FormattingEnabled = True
        Me.lbARVIGO.ItemHeight = 14
        Me.lbARVIGO.Location = New System.Drawing.Point(6, 19)
        Me.lbARVIGO.Name = "lbARVIGO"
        Me.lbARVIGO.Size = New System.Drawing.Size(295, 60)
        Me.lbARVIGO.TabIndex = 0
        '
        'gbNetworkSetup
        '
        Me.gbNetworkSetup.Controls.Add(Me.gbGetIPDSP)
        Me.gbNetworkSetup.Controls.Add(Me.gbArvigoSetIP)
        Me.gbNetworkSetup.Controls.Add(Me.RichTextBox1)
        Me.gbNetworkSetup.Controls.Add(Me.gbSetIP)
        Me.gbNetworkSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbNetworkSetup.Location = New System.Drawing.Point(14, 167)
        Me.gbNetworkSetup.Name = "gbNetworkSetup"
        Me.gbNetworkSetup.Size = New System.Drawing.Size(1130, 630)
        Me.gbNetworkSetup.TabIndex = 3
        Me.gbNetworkSetup.TabStop = False
        Me.gbNetworkSetup.Text = "Network setup"
        '
        'gbGetIPDSP
        '
        Me.gbGetIPDSP.Controls.Add(Me.tbTCPDSPSet)
        Me.gbGetIPDSP.Controls.Add(Me.Label7)
        Me.gbGetIPDSP.Controls.Add(Me.tbIPDSPSet)
        Me.gbGetIPDSP.Controls.Add(Me.btnGetDSPIP)
        Me.gbGetIPDSP.Controls.Add(Me.Label1)
        Me.gbGetIPDSP.Location = New System.Drawing.Point(315, 107)
        Me.gbGetIPDSP.Name = "gbGetIPDSP"
        Me.gbGetIPDSP.Size = New System.Drawing.Size(197, 138)
        Me.gbGetIPDSP.TabIndex = 56
        Me.gbGetIPDSP.TabStop = False
        Me.gbGetIPDSP.Text = "Get DSP Information"
        '
        'tbTCPDSPSet
        '
        Me.tbTCPDSPSet.Enabled = False
        Me.tbTCPDSPSet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbTCPDSPSet.Location = New System.Drawing.Point(84, 66)
        Me.tbTCPDSPSet.Name = "tbTCPDSPSet"
        Me.tbTCPDSPSet.Size = New System.Drawing.Size(100, 20)
        Me.tbTCPDSPSet.TabIndex = 59
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 69)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "TCP-Port"
        '
        'tbIPDSPSet
        '
        Me.tbIPDSPSet.Enabled = False
        Me.tbIPDSPSet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbIPDSPSet.Location = New System.Drawing.Point(84, 28)
        Me.tbIPDSPSet.Name = "tbIPDSPSet"
        Me.tbIPDSPSet.Size = New System.Drawing.Size(100, 20)
        Me.tbIPDSPSet.TabIndex = 55
        '
        'btnGetDSPIP
        '
        Me.btnGetDSPIP.Enabled = False
        Me.btnGetDSPIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetDSPIP.Location = New System.Drawing.Point(109, 95)
        Me.btnGetDSPIP.Name = "btnGetDSPIP"
        Me.btnGetDSPIP.Size = New System.Drawing.Size(75, 23)
        Me.btnGetDSPIP.TabIndex = 54
        Me.btnGetDSPIP.Text = "Get"
        Me.btnGetDSPIP.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = " IP-Address"
        '
        'gbArvigoSetIP
        '
        Me.gbArvigoSetIP.Controls.Add(Me.btnSetIPArvigo)
        Me.gbArvigoSetIP.Controls.Add(Me.mtbIPArvigoNew)
        Me.gbArvigoSetIP.Controls.Add(Me.lbIPArvigoNew)
        Me.gbArvigoSetIP.Location = New System.Drawing.Point(17, 585)
        Me.gbArvigoSetIP.Name = "gbArvigoSetIP"
        Me.gbArvigoSetIP.Size = New System.Drawing.Size(272, 63)
        Me.gbArvigoSetIP.TabIndex = 43
        Me.gbArvigoSetIP.TabStop = False
        Me.gbArvigoSetIP.Text = "Set ARVIGO IP"
        Me.gbArvigoSetIP.Visible = False
        '
        'btnSetIPArvigo
        '
        Me.btnSetIPArvigo.Enabled = False
        Me.btnSetIPArvigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetIPArvigo.Location = New System.Drawing.Point(191, 26)
        Me.btnSetIPArvigo.Name = "btnSetIPArvigo"
        Me.btnSetIPArvigo.Size = New System.Drawing.Size(75, 23)
        Me.btnSetIPArvigo.TabIndex = 43
        Me.btnSetIPArvigo.Text = "Set"
        Me.btnSetIPArvigo.UseVisualStyleBackColor = True
        '
        'mtbIPArvigoNew
        '
        Me.mtbIPArvigoNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbIPArvigoNew.Location = New System.Drawing.Point(84, 28)
        Me.mtbIPArvigoNew.Mask = "000.000.000.000"
        Me.mtbIPArvigoNew.Name = "mtbIPArvigoNew"
        Me.mtbIPArvigoNew.Size = New System.Drawing.Size(100, 20)
        Me.mtbIPArvigoNew.TabIndex = 42
        '
        'lbIPArvigoNew
        '
        Me.lbIPArvigoNew.AutoSize = True
        Me.lbIPArvigoNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbIPArvigoNew.Location = New System.Drawing.Point(6, 31)
        Me.lbIPArvigoNew.Name = "lbIPArvigoNew"
        Me.lbIPArvigoNew.Size = New System.Drawing.Size(72, 13)
        Me.lbIPArvigoNew.TabIndex = 41
        Me.lbIPArvigoNew.Text = " IP-Address"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(616, 19)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(500, 240)
        Me.RichTextBox1.TabIndex = 46
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.Visible = False
        '
        'gbSetIP
        '
        Me.gbSetIP.Controls.Add(Me.gbDSPIP)
        Me.gbSetIP.Controls.Add(Me.gbSetxPicoIP)
        Me.gbSetIP.Location = New System.Drawing.Point(8, 19)
        Me.gbSetIP.Name = "gbSetIP"
        Me.gbSetIP.Size = New System.Drawing.Size(291, 226)
        Me.gbSetIP.TabIndex = 45
        Me.gbSetIP.TabStop = False
        Me.gbSetIP.Text = "Configure new IP Addresses"
        '
        'gbDSPIP
        '
        Me.gbDSPIP.Controls.Add(Me.cbTCPDSP)
        Me.gbDSPIP.Controls.Add(Me.btnSetIPDSPnew)
        Me.gbDSPIP.Controls.Add(Me.mtbIPDSPNew)
        Me.gbDSPIP.Controls.Add(Me.lbTCPDSPNew)
        Me.gbDSPIP.Controls.Add(Me.lbIPDSPNew)
        Me.gbDSPIP.Location = New System.Drawing.Point(6, 88)
        Me.gbDSPIP.Name = "gbDSPIP"
        Me.gbDSPIP.Size = New System.Drawing.Size(272, 132)
        Me.gbDSPIP.TabIndex = 44
        Me.gbDSPIP.TabStop = False
        Me.gbDSPIP.Text = "Set DSP IP and TCP Port Number"
        '
        'cbTCPDSP
        '
        Me.cbTCPDSP.Enabled = False
        Me.cbTCPDSP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTCPDSP.FormattingEnabled = True
        Me.cbTCPDSP.Items.AddRange(New Object() {"1702"})
        Me.cbTCPDSP.Location = New System.Drawing.Point(84, 65)
        Me.cbTCPDSP.Name = "cbTCPDSP"
        Me.cbTCPDSP.Size = New System.Drawing.Size(100, 21)
        Me.cbTCPDSP.TabIndex = 57
        '
        'btnSetIPDSPnew
        '
        Me.btnSetIPDSPnew.Enabled = False
        Me.btnSetIPDSPnew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetIPDSPnew.Location = New System.Drawing.Point(190, 65)
        Me.btnSetIPDSPnew.Name = "btnSetIPDSPnew"
        Me.btnSetIPDSPnew.Size = New System.Drawing.Size(75, 23)
        Me.btnSetIPDSPnew.TabIndex = 43
        Me.btnSetIPDSPnew.Text = "Set"
        Me.btnSetIPDSPnew.UseVisualStyleBackColor = True
        '
        'mtbIPDSPNew
        '
        Me.mtbIPDSPNew.Enabled = False
        Me.mtbIPDSPNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbIPDSPNew.Location = New System.Drawing.Point(84, 28)
        Me.mtbIPDSPNew.Mask = "000.000.000.000"
        Me.mtbIPDSPNew.Name = "mtbIPDSPNew"
        Me.mtbIPDSPNew.Size = New System.Drawing.Size(100, 20)
        Me.mtbIPDSPNew.TabIndex = 42
        '
        'lbTCPDSPNew
        '
        Me.lbTCPDSPNew.AutoSize = True
        Me.lbTCPDSPNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTCPDSPNew.Location = New System.Drawing.Point(9, 69)
        Me.lbTCPDSPNew.Name = "lbTCPDSPNew"
        Me.lbTCPDSPNew.Size = New System.Drawing.Size(58, 13)
        Me.lbTCPDSPNew.TabIndex = 41
        Me.lbTCPDSPNew.Text = "TCP-Port"
        '
        'lbIPDSPNew
        '
        Me.lbIPDSPNew.AutoSize = True
        Me.lbIPDSPNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbIPDSPNew.Location = New System.Drawing.Point(6, 31)
        Me.lbIPDSPNew.Name = "lbIPDSPNew"
        Me.lbIPDSPNew.Size = New System.Drawing.Size(72, 13)
        Me.lbIPDSPNew.TabIndex = 41
        Me.lbIPDSPNew.Text = " IP-Address"
        '
        'gbSetxPicoIP
        '
        Me.gbSetxPicoIP.Controls.Add(Me.btnSetxPicoIP)
        Me.gbSetxPicoIP.Controls.Add(Me.mtbIPxPicoNew)
        Me.gbSetxPicoIP.Controls.Add(Me.lbIPxPicoNew)
        Me.gbSetxPicoIP.Location = New System.Drawing.Point(5, 19)
        Me.gbSetxPicoIP.Name = "gbSetxPicoIP"
        Me.gbSetxPicoIP.Size = New System.Drawing.Size(272, 63)
        Me.gbSetxPicoIP.TabIndex = 50
        Me.gbSetxPicoIP.TabStop = False
        Me.gbSetxPicoIP.Text = "Set ARVIGOnano IP"
        '
        'btnSetxPicoIP
        '
        Me.btnSetxPicoIP.Enabled = False
        Me.btnSetxPicoIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetxPicoIP.Location = New System.Drawing.Point(191, 28)
        Me.btnSetxPicoIP.Name = "btnSetxPicoIP"
        Me.btnSetxPicoIP.Size = New System.Drawing.Size(75, 23)
        Me.btnSetxPicoIP.TabIndex = 43
        Me.btnSetxPicoIP.Text = "Set"
        Me.btnSetxPicoIP.UseVisualStyleBackColor = True
        '
        'mtbIPxPicoNew
        '
        Me.mtbIPxPicoNew.Enabled = False
        Me.mtbIPxPicoNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbIPxPicoNew.Location = New System.Drawing.Point(85, 28)
        Me.mtbIPxPicoNew.Mask = "000.000.000.000"
        Me.mtbIPxPicoNew.Name = "mtbIPxPicoNew"
        Me.mtbIPxPicoNew.Size = New System.Drawing.Size(100, 20)
        Me.mtbIPxPicoNew.TabIndex = 42
        '
        'lbIPxPicoNew
        '
        Me.lbIPxPicoNew.AutoSize = True
        Me.lbIPxPicoNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbIPxPicoNew.Location = New System.Drawing.Point(6, 31)
        Me.lbIPxPicoNew.Name = "lbIPxPicoNew"
        Me.lbIPxPicoNew.Size = New System.Drawing.Size(72, 13)
        Me.lbIPxPicoNew.TabIndex = 41
        Me.lbIPxPicoNew.Text = " IP-Address"
        '
        'BWClient
        '
        Me.BWClient.WorkerSupportsCancellation = True
        '
        'BWConnect
        '
        Me.BWConnect.WorkerSupportsCancellation = True
        '
        'BWClientSend
        '
        Me.BWClientSend.WorkerSupportsCancellation = True
        '
        'SSBottom
        '
        Me.SSBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.SSBottom.GripMargin = New System.Windows.Forms.Padding(0)
        Me.SSBottom.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pbProgressBar})
        Me.SSBottom.Location = New System.Drawing.Point(0, 1138)
        Me.SSBottom.Name = "SSBottom"
        Me.SSBottom.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.SSBottom.Size = New System.Drawing.Size(1144, 22)
        Me.SSBottom.TabIndex = 53
        Me.SSBottom.Text = "StatusStrip1"
        '
        'pbProgressBar
        '
        Me.pbProgressBar.BackColor = System.Drawing.Color.White
        Me.pbProgressBar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.pbProgressBar.Name = "pbProgressBar"
        Me.pbProgressBar.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.pbProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.pbProgressBar.Step = 1
        Me.pbProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'TimerSendSettings
        '
        Me.TimerSendSettings.Interval = 65
        '
        'TimerGetSettings
        '
        Me.TimerGetSettings.Interval = 40
        '
        'MaskedTextBox1
        '
        Me.MaskedTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaskedTextBox1.Location = New System.Drawing.Point(84, 28)
        Me.MaskedTextBox1.Mask = "000.000.000.000"
        Me.MaskedTextBox1.Name = "MaskedTextBox1"
        Me.MaskedTextBox1.Size = New System.Drawing.Size(100, 20)
        Me.MaskedTextBox1.TabIndex = 42
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = " IP-Address"
        '
        'gbDSP
        '
        Me.gbDSP.Controls.Add(Me.MaskedTextBox1)
        Me.gbDSP.Controls.Add(Me.Label3)
        Me.gbDSP.Location = New System.Drawing.Point(945, 496)
        Me.gbDSP.Name = "gbDSP"
        Me.gbDSP.Size = New System.Drawing.Size(199, 63)
        Me.gbDSP.TabIndex = 49
        Me.gbDSP.TabStop = False
        Me.gbDSP.Text = "DSP IP Address"
        Me.gbDSP.Visible = False
        '
        'lbDisconnectInfo2
        '
        Me.lbDisconnectInfo2.AutoSize = True
        Me.lbDisconnectInfo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDisconnectInfo2.Location = New System.Drawing.Point(509, 113)
        Me.lbDisconnectInfo2.Name = "lbDisconnectInfo2"
        Me.lbDisconnectInfo2.Size = New System.Drawing.Size(180, 13)
        Me.lbDisconnectInfo2.TabIndex = 55
        Me.lbDisconnectInfo2.Text = "or to change network settings!"
        Me.lbDisconnectInfo2.Visible = False
        '
        'TimerConnect
        '
        Me.TimerConnect.Interval = 800
        '
        'BWDisconnect
        '
        Me.BWDisconnect.WorkerSupportsCancellation = True
        '
        'TimerDisconnect
        '
        Me.TimerDisconnect.Interval = 200
        '
        'gbFWVersion
        '
        Me.gbFWVersion.Controls.Add(Me.tbFWVersion)
        Me.gbFWVersion.Controls.Add(Me.btnGetFWVersion)
        Me.gbFWVersion.Controls.Add(Me.lbFWVersion)
        Me.gbFWVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFWVersion.Location = New System.Drawing.Point(509, 45)
        Me.gbFWVersion.Name = "gbFWVersion"
        Me.gbFWVersion.Size = New System.Drawing.Size(344, 52)
        Me.gbFWVersion.TabIndex = 47
        Me.gbFWVersion.TabStop = False
        Me.gbFWVersion.Text = "Get Firmware version"
        Me.gbFWVersion.Visible = False
        '
        'tbFWVersion
        '
        Me.tbFWVersion.Enabled = False
        Me.tbFWVersion.Location = New System.Drawing.Point(69, 20)
        Me.tbFWVersion.Name = "tbFWVersion"
        Me.tbFWVersion.Size = New System.Drawing.Size(174, 20)
        Me.tbFWVersion.TabIndex = 57
        Me.tbFWVersion.Text = "ARVIGOnano2Biamp=V1.00"
        '
        'btnGetFWVersion
        '
        Me.btnGetFWVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetFWVersion.Location = New System.Drawing.Point(249, 18)
        Me.btnGetFWVersion.Name = "btnGetFWVersion"
        Me.btnGetFWVersion.Size = New System.Drawing.Size(75, 23)
        Me.btnGetFWVersion.TabIndex = 43
        Me.btnGetFWVersion.Text = "Get"
        Me.btnGetFWVersion.UseVisualStyleBackColor = True
        '
        'lbFWVersion
        '
        Me.lbFWVersion.AutoSize = True
        Me.lbFWVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFWVersion.Location = New System.Drawing.Point(6, 23)
        Me.lbFWVersion.Name = "lbFWVersion"
        Me.lbFWVersion.Size = New System.Drawing.Size(57, 13)
        Me.lbFWVersion.TabIndex = 41
        Me.lbFWVersion.Text = "Firmware"
        '
        'gbNetworkAdapter
        '
        Me.gbNetworkAdapter.Controls.Add(Me.btnRefreshNetwork)
        Me.gbNetworkAdapter.Controls.Add(Me.lbNetworkAdapter)
        Me.gbNetworkAdapter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbNetworkAdapter.Location = New System.Drawing.Point(559, 44)
        Me.gbNetworkAdapter.Name = "gbNetworkAdapter"
        Me.gbNetworkAdapter.Size = New System.Drawing.Size(261, 87)
        Me.gbNetworkAdapter.TabIndex = 59
        Me.gbNetworkAdapter.TabStop = False
        Me.gbNetworkAdapter.Text = "Network adapter"
        Me.gbNetworkAdapter.Visible = False
        '
        'btnRefreshNetwork
        '
        Me.btnRefreshNetwork.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefreshNetwork.Location = New System.Drawing.Point(180, 19)
        Me.btnRefreshNetwork.Name = "btnRefreshNetwork"
        Me.btnRefreshNetwork.Size = New System.Drawing.Size(75, 23)
        Me.btnRefreshNetwork.TabIndex = 57
        Me.btnRefreshNetwork.Text = "Refresh"
        Me.btnRefreshNetwork.UseVisualStyleBackColor = True
        Me.btnRefreshNetwork.Visible = False
        '
        'lbNetworkAdapter
        '
        Me.lbNetworkAdapter.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lbNetworkAdapter.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNetworkAdapter.FormattingEnabled = True
        Me.lbNetworkAdapter.ItemHeight = 14
        Me.lbNetworkAdapter.Location = New System.Drawing.Point(6, 19)
        Me.lbNetworkAdapter.Name = "lbNetworkAdapter"
        Me.lbNetworkAdapter.Size = New System.Drawing.Size(168, 60)
        Me.lbNetworkAdapter.TabIndex = 0
        '
        'TimerIdentify
        '
        Me.TimerIdentify.Interval = 80
        '
        'BWIdentify
        '
        Me.BWIdentify.WorkerSupportsCancellation = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(803, 499)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(98, 23)
        Me.Button2.TabIndex = 60
        Me.Button2.Text = "OpenTCPClient"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(803, 521)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(98, 23)
        Me.Button3.TabIndex = 61
        Me.Button3.Text = "CloseTCPClient"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(724, 529)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 63
        Me.Label2.Text = "Disconnected"
        Me.Label2.Visible = False
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(194, 517)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(148, 23)
        Me.Button6.TabIndex = 65
        Me.Button6.Text = "Refresh Connection State"
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(348, 512)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 66
        Me.Label4.Text = "Port 23:"
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(348, 530)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 67
        Me.Label5.Text = "Port 9999: "
        Me.Label5.Visible = False
        '
        'WieLange
        '
        Me.WieLange.Interval = 1000
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(845, 479)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(43, 20)
        Me.TextBox2.TabIndex = 71
        Me.TextBox2.Visible = False
        '
        'BWGetIPDSP
        '
        Me.BWGetIPDSP.WorkerSupportsCancellation = True
        '
        'TimerDSPIP
        '
        Me.TimerDSPIP.Interval = 150
        '
        'BWSetDSPIP
        '
        Me.BWSetDSPIP.WorkerSupportsCancellation = True
        '
        'pbLogo1
        '
        Me.pbLogo1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbLogo1.Image = CType(resources.GetObject("pbLogo1.Image"), System.Drawing.Image)
        Me.pbLogo1.Location = New System.Drawing.Point(888, 44)
        Me.pbLogo1.Name = "pbLogo1"
        Me.pbLogo1.Size = New System.Drawing.Size(254, 70)
        Me.pbLogo1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo1.TabIndex = 36
        Me.pbLogo1.TabStop = False
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 16)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape4, Me.LineShape3, Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1124, 611)
        Me.ShapeContainer1.TabIndex = 33
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape4
        '
        Me.LineShape4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineShape4.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.LineShape4.BorderWidth = 2
        Me.LineShape4.Name = "LineShape4"
        Me.LineShape4.X1 = 770
        Me.LineShape4.X2 = 1000
        Me.LineShape4.Y1 = 370
        Me.LineShape4.Y2 = 370
        '
        'LineShape3
        '
        Me.LineShape3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineShape3.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.LineShape3.BorderWidth = 2
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 770
        Me.LineShape3.X2 = 1000
        Me.LineShape3.Y1 = 210
        Me.LineShape3.Y2 = 210
        '
        'LineShape2
        '
        Me.LineShape2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineShape2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.LineShape2.BorderWidth = 2
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 770
        Me.LineShape2.X2 = 1000
        Me.LineShape2.Y1 = 290
        Me.LineShape2.Y2 = 290
        '
        'LineShape1
        '
        Me.LineShape1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineShape1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.LineShape1.BorderWidth = 2
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 770
        Me.LineShape1.X2 = 1000
        Me.LineShape1.Y1 = 130
        Me.LineShape1.Y2 = 130
        '
        'cbF1
        '
        Me.cbF1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbF1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbF1.FormattingEnabled = True
        Me.cbF1.Items.AddRange(New Object() {"12 dB", "11 dB", "10 dB", "9 dB", "8 dB", "7 dB", "6 dB", "5 dB", "4 dB", "3 dB", "2 dB", "1 dB", "0 dB", "-1 dB", "-2 dB", "-3 dB", "-4 dB", "-5 dB", "-6 dB", "-7 dB", "-8 dB", "-9 dB", "-10 dB", "-11 dB", "-12 dB"})
        Me.cbF1.Location = New System.Drawing.Point(101, 577)
        Me.cbF1.Name = "cbF1"
        Me.cbF1.Size = New System.Drawing.Size(62, 21)
        Me.cbF1.TabIndex = 0
        '
        'lbFaderNr1
        '
        Me.lbFaderNr1.AutoSize = True
        Me.lbFaderNr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr1.Location = New System.Drawing.Point(89, 561)
        Me.lbFaderNr1.Name = "lbFaderNr1"
        Me.lbFaderNr1.Size = New System.Drawing.Size(85, 13)
        Me.lbFaderNr1.TabIndex = 1
        Me.lbFaderNr1.Text = "ARVIGOnLvl1"
        '
        'lbMaxLvl
        '
        Me.lbMaxLvl.AutoSize = True
        Me.lbMaxLvl.Location = New System.Drawing.Point(18, 585)
        Me.lbMaxLvl.Name = "lbMaxLvl"
        Me.lbMaxLvl.Size = New System.Drawing.Size(68, 13)
        Me.lbMaxLvl.TabIndex = 2
        Me.lbMaxLvl.Text = "max. Level"
        '
        'cbF2
        '
        Me.cbF2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbF2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbF2.FormattingEnabled = True
        Me.cbF2.Items.AddRange(New Object() {"12 dB", "11 dB", "10 dB", "9 dB", "8 dB", "7 dB", "6 dB", "5 dB", "4 dB", "3 dB", "2 dB", "1 dB", "0 dB", "-1 dB", "-2 dB", "-3 dB", "-4 dB", "-5 dB", "-6 dB", "-7 dB", "-8 dB", "-9 dB", "-10 dB", "-11 dB", "-12 dB"})
        Me.cbF2.Location = New System.Drawing.Point(192, 577)
        Me.cbF2.Name = "cbF2"
        Me.cbF2.Size = New System.Drawing.Size(62, 21)
        Me.cbF2.TabIndex = 3
        '
        'lbFaderNr2
        '
        Me.lbFaderNr2.AutoSize = True
        Me.lbFaderNr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr2.Location = New System.Drawing.Point(180, 561)
        Me.lbFaderNr2.Name = "lbFaderNr2"
        Me.lbFaderNr2.Size = New System.Drawing.Size(85, 13)
        Me.lbFaderNr2.TabIndex = 4
        Me.lbFaderNr2.Text = "ARVIGOnLvl2"
        '
        'cbF3
        '
        Me.cbF3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbF3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbF3.FormattingEnabled = True
        Me.cbF3.Items.AddRange(New Object() {"12 dB", "11 dB", "10 dB", "9 dB", "8 dB", "7 dB", "6 dB", "5 dB", "4 dB", "3 dB", "2 dB", "1 dB", "0 dB", "-1 dB", "-2 dB", "-3 dB", "-4 dB", "-5 dB", "-6 dB", "-7 dB", "-8 dB", "-9 dB", "-10 dB", "-11 dB", "-12 dB"})
        Me.cbF3.Location = New System.Drawing.Point(288, 577)
        Me.cbF3.Name = "cbF3"
        Me.cbF3.Size = New System.Drawing.Size(62, 21)
        Me.cbF3.TabIndex = 5
        '
        'lbFaderNr3
        '
        Me.lbFaderNr3.AutoSize = True
        Me.lbFaderNr3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr3.Location = New System.Drawing.Point(276, 561)
        Me.lbFaderNr3.Name = "lbFaderNr3"
        Me.lbFaderNr3.Size = New System.Drawing.Size(85, 13)
        Me.lbFaderNr3.TabIndex = 6
        Me.lbFaderNr3.Text = "ARVIGOnLvl3"
        '
        'cbF4
        '
        Me.cbF4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbF4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbF4.FormattingEnabled = True
        Me.cbF4.Items.AddRange(New Object() {"12 dB", "11 dB", "10 dB", "9 dB", "8 dB", "7 dB", "6 dB", "5 dB", "4 dB", "3 dB", "2 dB", "1 dB", "0 dB", "-1 dB", "-2 dB", "-3 dB", "-4 dB", "-5 dB", "-6 dB", "-7 dB", "-8 dB", "-9 dB", "-10 dB", "-11 dB", "-12 dB"})
        Me.cbF4.Location = New System.Drawing.Point(384, 577)
        Me.cbF4.Name = "cbF4"
        Me.cbF4.Size = New System.Drawing.Size(62, 21)
        Me.cbF4.TabIndex = 7
        '
        'lbFaderNr4
        '
        Me.lbFaderNr4.AutoSize = True
        Me.lbFaderNr4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr4.Location = New System.Drawing.Point(372, 561)
        Me.lbFaderNr4.Name = "lbFaderNr4"
        Me.lbFaderNr4.Size = New System.Drawing.Size(85, 13)
        Me.lbFaderNr4.TabIndex = 8
        Me.lbFaderNr4.Text = "ARVIGOnLvl4"
        '
        'cbF5
        '
        Me.cbF5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbF5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbF5.FormattingEnabled = True
        Me.cbF5.Items.AddRange(New Object() {"12 dB", "11 dB", "10 dB", "9 dB", "8 dB", "7 dB", "6 dB", "5 dB", "4 dB", "3 dB", "2 dB", "1 dB", "0 dB", "-1 dB", "-2 dB", "-3 dB", "-4 dB", "-5 dB", "-6 dB", "-7 dB", "-8 dB", "-9 dB", "-10 dB", "-11 dB", "-12 dB"})
        Me.cbF5.Location = New System.Drawing.Point(480, 577)
        Me.cbF5.Name = "cbF5"
        Me.cbF5.Size = New System.Drawing.Size(62, 21)
        Me.cbF5.TabIndex = 9
        '
        'lbFaderNr5
        '
        Me.lbFaderNr5.AutoSize = True
        Me.lbFaderNr5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr5.Location = New System.Drawing.Point(468, 561)
        Me.lbFaderNr5.Name = "lbFaderNr5"
        Me.lbFaderNr5.Size = New System.Drawing.Size(85, 13)
        Me.lbFaderNr5.TabIndex = 10
        Me.lbFaderNr5.Text = "ARVIGOnLvl5"
        '
        'cbF6
        '
        Me.cbF6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbF6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbF6.FormattingEnabled = True
        Me.cbF6.Items.AddRange(New Object() {"12 dB", "11 dB", "10 dB", "9 dB", "8 dB", "7 dB", "6 dB", "5 dB", "4 dB", "3 dB", "2 dB", "1 dB", "0 dB", "-1 dB", "-2 dB", "-3 dB", "-4 dB", "-5 dB", "-6 dB", "-7 dB", "-8 dB", "-9 dB", "-10 dB", "-11 dB", "-12 dB"})
        Me.cbF6.Location = New System.Drawing.Point(576, 577)
        Me.cbF6.Name = "cbF6"
        Me.cbF6.Size = New System.Drawing.Size(62, 21)
        Me.cbF6.TabIndex = 11
        '
        'lbFaderNr6
        '
        Me.lbFaderNr6.AutoSize = True
        Me.lbFaderNr6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr6.Location = New System.Drawing.Point(564, 561)
        Me.lbFaderNr6.Name = "lbFaderNr6"
        Me.lbFaderNr6.Size = New System.Drawing.Size(85, 13)
        Me.lbFaderNr6.TabIndex = 12
        Me.lbFaderNr6.Text = "ARVIGOnLvl6"
        '
        'cbF7
        '
        Me.cbF7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbF7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbF7.FormattingEnabled = True
        Me.cbF7.Items.AddRange(New Object() {"12 dB", "11 dB", "10 dB", "9 dB", "8 dB", "7 dB", "6 dB", "5 dB", "4 dB", "3 dB", "2 dB", "1 dB", "0 dB", "-1 dB", "-2 dB", "-3 dB", "-4 dB", "-5 dB", "-6 dB", "-7 dB", "-8 dB", "-9 dB", "-10 dB", "-11 dB", "-12 dB"})
        Me.cbF7.Location = New System.Drawing.Point(672, 577)
        Me.cbF7.Name = "cbF7"
        Me.cbF7.Size = New System.Drawing.Size(62, 21)
        Me.cbF7.TabIndex = 13
        '
        'lbFaderNr7
        '
        Me.lbFaderNr7.AutoSize = True
        Me.lbFaderNr7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr7.Location = New System.Drawing.Point(660, 561)
        Me.lbFaderNr7.Name = "lbFaderNr7"
        Me.lbFaderNr7.Size = New System.Drawing.Size(85, 13)
        Me.lbFaderNr7.TabIndex = 14
        Me.lbFaderNr7.Text = "ARVIGOnLvl7"
        '
        'cbF8
        '
        Me.cbF8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbF8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbF8.FormattingEnabled = True
        Me.cbF8.Items.AddRange(New Object() {"12 dB", "11 dB", "10 dB", "9 dB", "8 dB", "7 dB", "6 dB", "5 dB", "4 dB", "3 dB", "2 dB", "1 dB", "0 dB", "-1 dB", "-2 dB", "-3 dB", "-4 dB", "-5 dB", "-6 dB", "-7 dB", "-8 dB", "-9 dB", "-10 dB", "-11 dB", "-12 dB"})
        Me.cbF8.Location = New System.Drawing.Point(768, 577)
        Me.cbF8.Name = "cbF8"
        Me.cbF8.Size = New System.Drawing.Size(62, 21)
        Me.cbF8.TabIndex = 15
        '
        'lbFaderNr8
        '
        Me.lbFaderNr8.AutoSize = True
        Me.lbFaderNr8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderNr8.Location = New System.Drawing.Point(756, 561)
        Me.lbFaderNr8.Name = "lbFaderNr8"
        Me.lbFaderNr8.Size = New System.Drawing.Size(85, 13)
        Me.lbFaderNr8.TabIndex = 16
        Me.lbFaderNr8.Text = "ARVIGOnLvl8"
        '
        'cbFaderBlock
        '
        Me.cbFaderBlock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFaderBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFaderBlock.FormattingEnabled = True
        Me.cbFaderBlock.Items.AddRange(New Object() {"ARVIGOnLvl1-8", "ARVIGOnLvl9-16", "ARVIGOnLvl17-24", "ARVIGOnLvl25-32", "ARVIGOnLvl33-40", "ARVIGOnLvl41-48", "ARVIGOnLvl49-56", "ARVIGOnLvl57-64", "ARVIGOnLvl65-72", "ARVIGOnLvl73-80"})
        Me.cbFaderBlock.Location = New System.Drawing.Point(9, 529)
        Me.cbFaderBlock.Name = "cbFaderBlock"
        Me.cbFaderBlock.Size = New System.Drawing.Size(119, 21)
        Me.cbFaderBlock.TabIndex = 17
        '
        'lbFaderBlock
        '
        Me.lbFaderBlock.AutoSize = True
        Me.lbFaderBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaderBlock.Location = New System.Drawing.Point(9, 513)
        Me.lbFaderBlock.Name = "lbFaderBlock"
        Me.lbFaderBlock.Size = New System.Drawing.Size(69, 13)
        Me.lbFaderBlock.TabIndex = 18
        Me.lbFaderBlock.Text = "Gain Block"
        '
        'cbButtonBlock
        '
        Me.cbButtonBlock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbButtonBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbButtonBlock.FormattingEnabled = True
        Me.cbButtonBlock.Items.AddRange(New Object() {"ARVIGOnBtn1-4", "ARVIGOnBtn5-8", "ARVIGOnBtn9-12", "ARVIGOnBtn13-16", "ARVIGOnBtn17-20", "ARVIGOnBtn21-24", "ARVIGOnBtn25-28", "ARVIGOnBtn29-32", "ARVIGOnBtn33-36", "ARVIGOnBtn37-40"})
        Me.cbButtonBlock.Location = New System.Drawing.Point(818, 86)
        Me.cbButtonBlock.Name = "cbButtonBlock"
        Me.cbButtonBlock.Size = New System.Drawing.Size(130, 21)
        Me.cbButtonBlock.TabIndex = 19
        '
        'lbButtonBlock
        '
        Me.lbButtonBlock.AutoSize = True
        Me.lbButtonBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbButtonBlock.Location = New System.Drawing.Point(818, 70)
        Me.lbButtonBlock.Name = "lbButtonBlock"
        Me.lbButtonBlock.Size = New System.Drawing.Size(108, 13)
        Me.lbButtonBlock.TabIndex = 20
        Me.lbButtonBlock.Text = "Momentary button"
        '
        'cbLEDBlock
        '
        Me.cbLEDBlock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLEDBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLEDBlock.FormattingEnabled = True
        Me.cbLEDBlock.Items.AddRange(New Object() {"ARVIGOnLED1-4", "ARVIGOnLED5-8", "ARVIGOnLED9-12", "ARVIGOnLED13-16", "ARVIGOnLED17-20", "ARVIGOnLED21-24", "ARVIGOnLED25-28", "ARVIGOnLED29-32", "ARVIGOnLED33-36", "ARVIGOnLED37-40"})
        Me.cbLEDBlock.Location = New System.Drawing.Point(983, 86)
        Me.cbLEDBlock.Name = "cbLEDBlock"
        Me.cbLEDBlock.Size = New System.Drawing.Size(130, 21)
        Me.cbLEDBlock.TabIndex = 21
        '
        'lbLEDBlock
        '
        Me.lbLEDBlock.AutoSize = True
        Me.lbLEDBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLEDBlock.Location = New System.Drawing.Point(983, 70)
        Me.lbLEDBlock.Name = "lbLEDBlock"
        Me.lbLEDBlock.Size = New System.Drawing.Size(31, 13)
        Me.lbLEDBlock.TabIndex = 22
        Me.lbLEDBlock.Text = "LED"
        '
        'lbButton1
        '
        Me.lbButton1.AutoSize = True
        Me.lbButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbButton1.Location = New System.Drawing.Point(815, 140)
        Me.lbButton1.Name = "lbButton1"
        Me.lbButton1.Size = New System.Drawing.Size(65, 13)
        Me.lbButton1.TabIndex = 24
        Me.lbButton1.Text = "LogicStateX"
        '
        'lbButton2
        '
        Me.lbButton2.AutoSize = True
        Me.lbButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbButton2.Location = New System.Drawing.Point(815, 220)
        Me.lbButton2.Name = "lbButton2"
        Me.lbButton2.Size = New System.Drawing.Size(65, 13)
        Me.lbButton2.TabIndex = 25
        Me.lbButton2.Text = "LogicStateX"
        '
        'lbButton3
        '
        Me.lbButton3.AutoSize = True
        Me.lbButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbButton3.Location = New System.Drawing.Point(815, 300)
        Me.lbButton3.Name = "lbButton3"
        Me.lbButton3.Size = New System.Drawing.Size(65, 13)
        Me.lbButton3.TabIndex = 26
        Me.lbButton3.Text = "LogicStateX"
        '
        'lbButton4
        '
        Me.lbButton4.AutoSize = True
        Me.lbButton4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbButton4.Location = New System.Drawing.Point(815, 380)
        Me.lbButton4.Name = "lbButton4"
        Me.lbButton4.Size = New System.Drawing.Size(65, 13)
        Me.lbButton4.TabIndex = 27
        Me.lbButton4.Text = "LogicStateX"
        '
        'lbLED1
        '
        Me.lbLED1.AutoSize = True
        Me.lbLED1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLED1.Location = New System.Drawing.Point(980, 140)
        Me.lbLED1.Name = "lbLED1"
        Me.lbLED1.Size = New System.Drawing.Size(67, 13)
        Me.lbLED1.TabIndex = 28
        Me.lbLED1.Text = "LogicMeterX"
        '
        'lbLED2
        '
        Me.lbLED2.AutoSize = True
        Me.lbLED2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLED2.Location = New System.Drawing.Point(980, 220)
        Me.lbLED2.Name = "lbLED2"
        Me.lbLED2.Size = New System.Drawing.Size(67, 13)
        Me.lbLED2.TabIndex = 29
        Me.lbLED2.Text = "LogicMeterX"
        '
        'lbLED3
        '
        Me.lbLED3.AutoSize = True
        Me.lbLED3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLED3.Location = New System.Drawing.Point(980, 300)
        Me.lbLED3.Name = "lbLED3"
        Me.lbLED3.Size = New System.Drawing.Size(67, 13)
        Me.lbLED3.TabIndex = 30
        Me.lbLED3.Text = "LogicMeterX"
        '
        'lbLED4
        '
        Me.lbLED4.AutoSize = True
        Me.lbLED4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLED4.Location = New System.Drawing.Point(980, 380)
        Me.lbLED4.Name = "lbLED4"
        Me.lbLED4.Size = New System.Drawing.Size(67, 13)
        Me.lbLED4.TabIndex = 31
        Me.lbLED4.Text = "LogicMeterX"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(79, 100)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(723, 403)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 32
        Me.PictureBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(869, 573)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 34
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'cbBiampDSP
        '
        Me.cbBiampDSP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBiampDSP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBiampDSP.FormattingEnabled = True
        Me.cbBiampDSP.Items.AddRange(New Object() {"Tesira", "Audia / Nexia"})
        Me.cbBiampDSP.Location = New System.Drawing.Point(168, 67)
        Me.cbBiampDSP.Name = "cbBiampDSP"
        Me.cbBiampDSP.Size = New System.Drawing.Size(115, 21)
        Me.cbBiampDSP.TabIndex = 37
        Me.cbBiampDSP.Visible = False
        '
        'lbDSP
        '
        Me.lbDSP.AutoSize = True
        Me.lbDSP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDSP.Location = New System.Drawing.Point(168, 51)
        Me.lbDSP.Name = "lbDSP"
        Me.lbDSP.Size = New System.Drawing.Size(70, 13)
        Me.lbDSP.TabIndex = 38
        Me.lbDSP.Text = "Biamp DSP"
        Me.lbDSP.Visible = False
        '
        'cbNexiaSystem
        '
        Me.cbNexiaSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNexiaSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNexiaSystem.FormattingEnabled = True
        Me.cbNexiaSystem.Items.AddRange(New Object() {"Nexia System 1", "Nexia System 2", "Nexia System 3", "Nexia System 4"})
        Me.cbNexiaSystem.Location = New System.Drawing.Point(318, 67)
        Me.cbNexiaSystem.Name = "cbNexiaSystem"
        Me.cbNexiaSystem.Size = New System.Drawing.Size(115, 21)
        Me.cbNexiaSystem.TabIndex = 39
        Me.cbNexiaSystem.Visible = False
        '
        'lbNexiaSystem
        '
        Me.lbNexiaSystem.AutoSize = True
        Me.lbNexiaSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNexiaSystem.Location = New System.Drawing.Point(318, 51)
        Me.lbNexiaSystem.Name = "lbNexiaSystem"
        Me.lbNexiaSystem.Size = New System.Drawing.Size(94, 13)
        Me.lbNexiaSystem.TabIndex = 40
        Me.lbNexiaSystem.Text = "System Number"
        Me.lbNexiaSystem.Visible = False
        '
        'lbNexiaInfo1
        '
        Me.lbNexiaInfo1.AutoSize = True
        Me.lbNexiaInfo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNexiaInfo1.Location = New System.Drawing.Point(439, 64)
        Me.lbNexiaInfo1.Name = "lbNexiaInfo1"
        Me.lbNexiaInfo1.Size = New System.Drawing.Size(140, 13)
        Me.lbNexiaInfo1.TabIndex = 41
        Me.lbNexiaInfo1.Text = "use System 1 for standalone"
        Me.lbNexiaInfo1.Visible = False
        '
        'lbIPArvigo
        '
        Me.lbIPArvigo.AutoSize = True
        Me.lbIPArvigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbIPArvigo.Location = New System.Drawing.Point(1000, 561)
        Me.lbIPArvigo.Name = "lbIPArvigo"
        Me.lbIPArvigo.Size = New System.Drawing.Size(119, 13)
        Me.lbIPArvigo.TabIndex = 42
        Me.lbIPArvigo.Text = "ARVIGO IP-Address"
        Me.lbIPArvigo.Visible = False
        '
        'mtbIPArvigo
        '
        Me.mtbIPArvigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtbIPArvigo.Location = New System.Drawing.Point(1000, 577)
        Me.mtbIPArvigo.Mask = "000.000.000.000"
        Me.mtbIPArvigo.Name = "mtbIPArvigo"
        Me.mtbIPArvigo.Size = New System.Drawing.Size(100, 20)
        Me.mtbIPArvigo.TabIndex = 43
        Me.mtbIPArvigo.Visible = False
        '
        'lbNexiaInfo2
        '
        Me.lbNexiaInfo2.AutoSize = True
        Me.lbNexiaInfo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNexiaInfo2.Location = New System.Drawing.Point(439, 77)
        Me.lbNexiaInfo2.Name = "lbNexiaInfo2"
        Me.lbNexiaInfo2.Size = New System.Drawing.Size(72, 13)
        Me.lbNexiaInfo2.TabIndex = 46
        Me.lbNexiaInfo2.Text = "Audia / Nexia"
        Me.lbNexiaInfo2.Visible = False
        '
        'btnGetSettings
        '
        Me.btnGetSettings.Enabled = False
        Me.btnGetSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetSettings.Location = New System.Drawing.Point(10, 27)
        Me.btnGetSettings.Name = "btnGetSettings"
        Me.btnGetSettings.Size = New System.Drawing.Size(90, 23)
        Me.btnGetSettings.TabIndex = 47
        Me.btnGetSettings.Text = "Get Settings"
        Me.btnGetSettings.UseVisualStyleBackColor = True
        '
        'btnSendSettings
        '
        Me.btnSendSettings.Enabled = False
        Me.btnSendSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSendSettings.Location = New System.Drawing.Point(10, 65)
        Me.btnSendSettings.Name = "btnSendSettings"
        Me.btnSendSettings.Size = New System.Drawing.Size(90, 23)
        Me.btnSendSettings.TabIndex = 48
        Me.btnSendSettings.Text = "Send Settings"
        Me.btnSendSettings.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(818, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(98, 13)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = "Custom Controls"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.CC_LED
        Me.PictureBox2.Location = New System.Drawing.Point(818, 490)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(250, 60)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 58
        Me.PictureBox2.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.CC_Button
        Me.PictureBox4.Location = New System.Drawing.Point(818, 424)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(250, 60)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 59
        Me.PictureBox4.TabStop = False
        '
        'gbARVIGOSetup
        '
        Me.gbARVIGOSetup.BackColor = System.Drawing.Color.White
        Me.gbARVIGOSetup.Controls.Add(Me.PictureBox4)
        Me.gbARVIGOSetup.Controls.Add(Me.PictureBox2)
        Me.gbARVIGOSetup.Controls.Add(Me.Label6)
        Me.gbARVIGOSetup.Controls.Add(Me.btnSendSettings)
        Me.gbARVIGOSetup.Controls.Add(Me.btnGetSettings)
        Me.gbARVIGOSetup.Controls.Add(Me.lbNexiaInfo2)
        Me.gbARVIGOSetup.Controls.Add(Me.mtbIPArvigo)
        Me.gbARVIGOSetup.Controls.Add(Me.lbIPArvigo)
        Me.gbARVIGOSetup.Controls.Add(Me.lbNexiaInfo1)
        Me.gbARVIGOSetup.Controls.Add(Me.lbNexiaSystem)
        Me.gbARVIGOSetup.Controls.Add(Me.cbNexiaSystem)
        Me.gbARVIGOSetup.Controls.Add(Me.lbDSP)
        Me.gbARVIGOSetup.Controls.Add(Me.cbBiampDSP)
        Me.gbARVIGOSetup.Controls.Add(Me.Button1)
        Me.gbARVIGOSetup.Controls.Add(Me.PictureBox1)
        Me.gbARVIGOSetup.Controls.Add(Me.lbLED4)
        Me.gbARVIGOSetup.Controls.Add(Me.lbLED3)
        Me.gbARVIGOSetup.Controls.Add(Me.lbLED2)
        Me.gbARVIGOSetup.Controls.Add(Me.lbLED1)
        Me.gbARVIGOSetup.Controls.Add(Me.lbButton4)
        Me.gbARVIGOSetup.Controls.Add(Me.lbButton3)
        Me.gbARVIGOSetup.Controls.Add(Me.lbButton2)
        Me.gbARVIGOSetup.Controls.Add(Me.lbButton1)
        Me.gbARVIGOSetup.Controls.Add(Me.lbLEDBlock)
        Me.gbARVIGOSetup.Controls.Add(Me.cbLEDBlock)
        Me.gbARVIGOSetup.Controls.Add(Me.lbButtonBlock)
        Me.gbARVIGOSetup.Controls.Add(Me.cbButtonBlock)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderBlock)
        Me.gbARVIGOSetup.Controls.Add(Me.cbFaderBlock)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr8)
        Me.gbARVIGOSetup.Controls.Add(Me.cbF8)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr7)
        Me.gbARVIGOSetup.Controls.Add(Me.cbF7)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr6)
        Me.gbARVIGOSetup.Controls.Add(Me.cbF6)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr5)
        Me.gbARVIGOSetup.Controls.Add(Me.cbF5)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr4)
        Me.gbARVIGOSetup.Controls.Add(Me.cbF4)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr3)
        Me.gbARVIGOSetup.Controls.Add(Me.cbF3)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr2)
        Me.gbARVIGOSetup.Controls.Add(Me.cbF2)
        Me.gbARVIGOSetup.Controls.Add(Me.lbMaxLvl)
        Me.gbARVIGOSetup.Controls.Add(Me.lbFaderNr1)
        Me.gbARVIGOSetup.Controls.Add(Me.cbF1)
        Me.gbARVIGOSetup.Controls.Add(Me.ShapeContainer1)
        Me.gbARVIGOSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbARVIGOSetup.Location = New System.Drawing.Point(8, 508)
        Me.gbARVIGOSetup.Name = "gbARVIGOSetup"
        Me.gbARVIGOSetup.Size = New System.Drawing.Size(1130, 630)
        Me.gbARVIGOSetup.TabIndex = 1
        Me.gbARVIGOSetup.TabStop = False
        Me.gbARVIGOSetup.Text = "ARVIGOnano Setup"
        '
        'Main
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1152, 798)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.gbNetworkAdapter)
        Me.Controls.Add(Me.gbFWVersion)
        Me.Controls.Add(Me.lbDisconnectInfo2)
        Me.Controls.Add(Me.lbDisconnectInfo1)
        Me.Controls.Add(Me.gbARVIGOSetup)
        Me.Controls.Add(Me.gbDSP)
        Me.Controls.Add(Me.SSBottom)
        Me.Controls.Add(Me.gbFindArvigo)
        Me.Controls.Add(Me.gbNetworkSetup)
        Me.Controls.Add(Me.MSMenu)
        Me.Controls.Add(Me.pbLogo1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MSMenu
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CalroZa: ARVIGOnano Setup Tool"
        Me.MSMenu.ResumeLayout(False)
        Me.MSMenu.PerformLayout()
        Me.gbFindArvigo.ResumeLayout(False)
        Me.gbNetworkSetup.ResumeLayout(False)
        Me.gbGetIPDSP.ResumeLayout(False)
        Me.gbGetIPDSP.PerformLayout()
        Me.gbArvigoSetIP.ResumeLayout(False)
        Me.gbArvigoSetIP.PerformLayout()
        Me.gbSetIP.ResumeLayout(False)
        Me.gbDSPIP.ResumeLayout(False)
        Me.gbDSPIP.PerformLayout()
        Me.gbSetxPicoIP.ResumeLayout(False)
        Me.gbSetxPicoIP.PerformLayout()
        Me.SSBottom.ResumeLayout(False)
        Me.SSBottom.PerformLayout()
        Me.gbDSP.ResumeLayout(False)
        Me.gbDSP.PerformLayout()
        Me.gbFWVersion.ResumeLayout(False)
        Me.gbFWVersion.PerformLayout()
        Me.gbNetworkAdapter.ResumeLayout(False)
        CType(Me.pbLogo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbARVIGOSetup.ResumeLayout(False)
        Me.gbARVIGOSetup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

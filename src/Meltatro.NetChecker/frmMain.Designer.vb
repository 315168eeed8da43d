Imports Meltatro.Network
Imports System.IO.FileStream
Imports System.IO.StreamReader
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Web
Imports System.Threading
Imports System.Net.Dns
Imports Microsoft.VisualBasic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabpDNSInfo = New System.Windows.Forms.TabPage
        Me.txtDNSResults = New System.Windows.Forms.TextBox
        Me.cmdDNSLookup = New System.Windows.Forms.Button
        Me.grpDNSType = New System.Windows.Forms.GroupBox
        Me.rdoDNSIPMX = New System.Windows.Forms.RadioButton
        Me.rdoDNSIPInfo = New System.Windows.Forms.RadioButton
        Me.rdoDNSHostInfo = New System.Windows.Forms.RadioButton
        Me.rdoDNSDomain2IP = New System.Windows.Forms.RadioButton
        Me.lblDNSAddress = New System.Windows.Forms.Label
        Me.txtDNSAddress = New System.Windows.Forms.TextBox
        Me.tabpPing = New System.Windows.Forms.TabPage
        Me.txtPingResults = New System.Windows.Forms.TextBox
        Me.cmdPingGo = New System.Windows.Forms.Button
        Me.lblPingAddress = New System.Windows.Forms.Label
        Me.txtPingAddress = New System.Windows.Forms.TextBox
        Me.tabpWhois = New System.Windows.Forms.TabPage
        Me.lblWhoisServer = New System.Windows.Forms.Label
        Me.cboWhoisServer = New System.Windows.Forms.ComboBox
        Me.cmdWhoisLookup = New System.Windows.Forms.Button
        Me.lblWhoisAddress = New System.Windows.Forms.Label
        Me.txtWhoisAddress = New System.Windows.Forms.TextBox
        Me.txtWhoisResults = New System.Windows.Forms.TextBox
        Me.tabpPacket = New System.Windows.Forms.TabPage
        Me.chkPacketAutoScroll = New System.Windows.Forms.CheckBox
        Me.cmdPacketStart = New System.Windows.Forms.Button
        Me.cmdPacketStop = New System.Windows.Forms.Button
        Me.cmdPacketClear = New System.Windows.Forms.Button
        Me.cboPacketIPs = New System.Windows.Forms.ComboBox
        Me.lsvPacketLog = New System.Windows.Forms.ListView
        Me.lsvcPacketTime = New System.Windows.Forms.ColumnHeader
        Me.lsvcPacketProtocol = New System.Windows.Forms.ColumnHeader
        Me.lsvcPacketSource = New System.Windows.Forms.ColumnHeader
        Me.lsvcPacketDestination = New System.Windows.Forms.ColumnHeader
        Me.lsvcPacketLength = New System.Windows.Forms.ColumnHeader
        Me.tabpViewHTML = New System.Windows.Forms.TabPage
        Me.txtHTMLResults = New System.Windows.Forms.TextBox
        Me.cmdHTMLLookup = New System.Windows.Forms.Button
        Me.lblHTMLAddress = New System.Windows.Forms.Label
        Me.txtHTMLAddress = New System.Windows.Forms.TextBox
        Me.tabpOther = New System.Windows.Forms.TabPage
        Me.tabOther = New System.Windows.Forms.TabControl
        Me.tabpHTMLEncode = New System.Windows.Forms.TabPage
        Me.lblOtherHTMLEncode = New System.Windows.Forms.Label
        Me.cmdOtherHTMLEncode = New System.Windows.Forms.Button
        Me.txtOtherHTMLEncode = New System.Windows.Forms.TextBox
        Me.tabpLinkGuard = New System.Windows.Forms.TabPage
        Me.lblOtherLGAbout = New System.Windows.Forms.Label
        Me.lblOtherLGURL = New System.Windows.Forms.Label
        Me.lblOtherLGText = New System.Windows.Forms.Label
        Me.lblOtherLGLinkText = New System.Windows.Forms.Label
        Me.cmdOtherLGGenerate = New System.Windows.Forms.Button
        Me.txtOtherLGRes = New System.Windows.Forms.TextBox
        Me.txtOtherLGText = New System.Windows.Forms.TextBox
        Me.txtOtherLGURL = New System.Windows.Forms.TextBox
        Me.txtOtherLGLinkText = New System.Windows.Forms.TextBox
        Me.tabpBmG = New System.Windows.Forms.TabPage
        Me.lblOtherBmGAbout = New System.Windows.Forms.Label
        Me.lblOtherBmGDesc = New System.Windows.Forms.Label
        Me.lblOtherBmGText = New System.Windows.Forms.Label
        Me.lblOtherBmGURL = New System.Windows.Forms.Label
        Me.txtOtherBmGText = New System.Windows.Forms.TextBox
        Me.txtOtherBmGDesc = New System.Windows.Forms.TextBox
        Me.txtOtherBmGURL = New System.Windows.Forms.TextBox
        Me.cmdOtherBmGGenerate = New System.Windows.Forms.Button
        Me.txtOtherBmGRes = New System.Windows.Forms.TextBox
        Me.tabpIPConv = New System.Windows.Forms.TabPage
        Me.lblOtherIPConv = New System.Windows.Forms.Label
        Me.cmdOtherIPConv = New System.Windows.Forms.Button
        Me.txtOtherIPConv = New System.Windows.Forms.TextBox
        Me.tabpAbout = New System.Windows.Forms.TabPage
        Me.lblAboutSupportForum = New System.Windows.Forms.LinkLabel
        Me.lblAboutCopyright = New System.Windows.Forms.Label
        Me.lblAboutSupportSite = New System.Windows.Forms.LinkLabel
        Me.lblAboutvWeb = New System.Windows.Forms.LinkLabel
        Me.lblAboutVersion = New System.Windows.Forms.Label
        Me.lblAboutTitle = New System.Windows.Forms.Label
        Me.cmdExit = New System.Windows.Forms.Button
        Me.sbrMain = New System.Windows.Forms.StatusBar
        Me.sbrpStatus = New System.Windows.Forms.StatusBarPanel
        Me.sbrpIPMStatus = New System.Windows.Forms.StatusBarPanel
        Me.sbrpTime = New System.Windows.Forms.StatusBarPanel
        Me.tmrTime = New System.Windows.Forms.Timer(Me.components)
        Me.nfiMain = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.tmrAboutGfx = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTelnetStatus = New System.Windows.Forms.Timer(Me.components)
        Me.tabHidden = New System.Windows.Forms.TabControl
        Me.ttpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.hlpHelpProvider = New System.Windows.Forms.HelpProvider
        Me.tabMain.SuspendLayout()
        Me.tabpDNSInfo.SuspendLayout()
        Me.grpDNSType.SuspendLayout()
        Me.tabpPing.SuspendLayout()
        Me.tabpWhois.SuspendLayout()
        Me.tabpPacket.SuspendLayout()
        Me.tabpViewHTML.SuspendLayout()
        Me.tabpOther.SuspendLayout()
        Me.tabOther.SuspendLayout()
        Me.tabpHTMLEncode.SuspendLayout()
        Me.tabpLinkGuard.SuspendLayout()
        Me.tabpBmG.SuspendLayout()
        Me.tabpIPConv.SuspendLayout()
        Me.tabpAbout.SuspendLayout()
        CType(Me.sbrpStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbrpIPMStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbrpTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabpDNSInfo)
        Me.tabMain.Controls.Add(Me.tabpPing)
        Me.tabMain.Controls.Add(Me.tabpWhois)
        Me.tabMain.Controls.Add(Me.tabpPacket)
        Me.tabMain.Controls.Add(Me.tabpViewHTML)
        Me.tabMain.Controls.Add(Me.tabpOther)
        Me.tabMain.Controls.Add(Me.tabpAbout)
        Me.tabMain.HotTrack = True
        Me.tabMain.Location = New System.Drawing.Point(8, 8)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(600, 296)
        Me.tabMain.TabIndex = 0
        '
        'tabpDNSInfo
        '
        Me.tabpDNSInfo.Controls.Add(Me.txtDNSResults)
        Me.tabpDNSInfo.Controls.Add(Me.cmdDNSLookup)
        Me.tabpDNSInfo.Controls.Add(Me.grpDNSType)
        Me.tabpDNSInfo.Controls.Add(Me.lblDNSAddress)
        Me.tabpDNSInfo.Controls.Add(Me.txtDNSAddress)
        Me.tabpDNSInfo.Location = New System.Drawing.Point(4, 22)
        Me.tabpDNSInfo.Name = "tabpDNSInfo"
        Me.tabpDNSInfo.Size = New System.Drawing.Size(592, 270)
        Me.tabpDNSInfo.TabIndex = 0
        Me.tabpDNSInfo.Text = "DNS Information"
        '
        'txtDNSResults
        '
        Me.txtDNSResults.AutoSize = False
        Me.txtDNSResults.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDNSResults.Location = New System.Drawing.Point(8, 48)
        Me.txtDNSResults.MaxLength = 532767
        Me.txtDNSResults.Multiline = True
        Me.txtDNSResults.Name = "txtDNSResults"
        Me.txtDNSResults.ReadOnly = True
        Me.txtDNSResults.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDNSResults.Size = New System.Drawing.Size(456, 216)
        Me.txtDNSResults.TabIndex = 3
        Me.txtDNSResults.Text = ""
        Me.txtDNSResults.WordWrap = False
        '
        'cmdDNSLookup
        '
        Me.cmdDNSLookup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDNSLookup.Location = New System.Drawing.Point(472, 240)
        Me.cmdDNSLookup.Name = "cmdDNSLookup"
        Me.cmdDNSLookup.Size = New System.Drawing.Size(112, 24)
        Me.cmdDNSLookup.TabIndex = 2
        Me.cmdDNSLookup.Text = "Perform Lookup!"
        '
        'grpDNSType
        '
        Me.grpDNSType.Controls.Add(Me.rdoDNSIPMX)
        Me.grpDNSType.Controls.Add(Me.rdoDNSIPInfo)
        Me.grpDNSType.Controls.Add(Me.rdoDNSHostInfo)
        Me.grpDNSType.Controls.Add(Me.rdoDNSDomain2IP)
        Me.grpDNSType.Location = New System.Drawing.Point(472, 8)
        Me.grpDNSType.Name = "grpDNSType"
        Me.grpDNSType.Size = New System.Drawing.Size(112, 176)
        Me.grpDNSType.TabIndex = 1
        Me.grpDNSType.TabStop = False
        Me.grpDNSType.Text = "Lookup Type:"
        '
        'rdoDNSIPMX
        '
        Me.rdoDNSIPMX.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoDNSIPMX.Location = New System.Drawing.Point(8, 64)
        Me.rdoDNSIPMX.Name = "rdoDNSIPMX"
        Me.rdoDNSIPMX.Size = New System.Drawing.Size(96, 16)
        Me.rdoDNSIPMX.TabIndex = 3
        Me.rdoDNSIPMX.Text = "MX Info"
        Me.ttpToolTip.SetToolTip(Me.rdoDNSIPMX, "Returns details about a domains mail server.")
        '
        'rdoDNSIPInfo
        '
        Me.rdoDNSIPInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoDNSIPInfo.Location = New System.Drawing.Point(8, 48)
        Me.rdoDNSIPInfo.Name = "rdoDNSIPInfo"
        Me.rdoDNSIPInfo.Size = New System.Drawing.Size(96, 16)
        Me.rdoDNSIPInfo.TabIndex = 2
        Me.rdoDNSIPInfo.Text = "DNS IP Info"
        Me.ttpToolTip.SetToolTip(Me.rdoDNSIPInfo, "Returns the DNS information about an IP address")
        '
        'rdoDNSHostInfo
        '
        Me.rdoDNSHostInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoDNSHostInfo.Location = New System.Drawing.Point(8, 32)
        Me.rdoDNSHostInfo.Name = "rdoDNSHostInfo"
        Me.rdoDNSHostInfo.Size = New System.Drawing.Size(96, 16)
        Me.rdoDNSHostInfo.TabIndex = 1
        Me.rdoDNSHostInfo.Text = "DNS Host Info"
        Me.ttpToolTip.SetToolTip(Me.rdoDNSHostInfo, "Resolves a domain name to one or more IP address.")
        '
        'rdoDNSDomain2IP
        '
        Me.rdoDNSDomain2IP.Checked = True
        Me.rdoDNSDomain2IP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoDNSDomain2IP.Location = New System.Drawing.Point(8, 16)
        Me.rdoDNSDomain2IP.Name = "rdoDNSDomain2IP"
        Me.rdoDNSDomain2IP.Size = New System.Drawing.Size(96, 16)
        Me.rdoDNSDomain2IP.TabIndex = 0
        Me.rdoDNSDomain2IP.TabStop = True
        Me.rdoDNSDomain2IP.Text = "Domain 2 IP"
        Me.ttpToolTip.SetToolTip(Me.rdoDNSDomain2IP, "Resolves a domain name to one or more IP address.")
        '
        'lblDNSAddress
        '
        Me.lblDNSAddress.Location = New System.Drawing.Point(8, 8)
        Me.lblDNSAddress.Name = "lblDNSAddress"
        Me.lblDNSAddress.Size = New System.Drawing.Size(192, 16)
        Me.lblDNSAddress.TabIndex = 1
        Me.lblDNSAddress.Text = "Please enter a domain or IP address:"
        '
        'txtDNSAddress
        '
        Me.txtDNSAddress.Location = New System.Drawing.Point(8, 24)
        Me.txtDNSAddress.Name = "txtDNSAddress"
        Me.txtDNSAddress.Size = New System.Drawing.Size(192, 20)
        Me.txtDNSAddress.TabIndex = 0
        Me.txtDNSAddress.Text = ""
        Me.ttpToolTip.SetToolTip(Me.txtDNSAddress, "Type the domain or IP address here.")
        '
        'tabpPing
        '
        Me.tabpPing.Controls.Add(Me.txtPingResults)
        Me.tabpPing.Controls.Add(Me.cmdPingGo)
        Me.tabpPing.Controls.Add(Me.lblPingAddress)
        Me.tabpPing.Controls.Add(Me.txtPingAddress)
        Me.tabpPing.Location = New System.Drawing.Point(4, 22)
        Me.tabpPing.Name = "tabpPing"
        Me.tabpPing.Size = New System.Drawing.Size(592, 270)
        Me.tabpPing.TabIndex = 4
        Me.tabpPing.Text = "Ping"
        '
        'txtPingResults
        '
        Me.txtPingResults.AutoSize = False
        Me.txtPingResults.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPingResults.Location = New System.Drawing.Point(8, 48)
        Me.txtPingResults.MaxLength = 532767
        Me.txtPingResults.Multiline = True
        Me.txtPingResults.Name = "txtPingResults"
        Me.txtPingResults.ReadOnly = True
        Me.txtPingResults.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPingResults.Size = New System.Drawing.Size(576, 216)
        Me.txtPingResults.TabIndex = 2
        Me.txtPingResults.Text = ""
        Me.txtPingResults.WordWrap = False
        '
        'cmdPingGo
        '
        Me.cmdPingGo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPingGo.Location = New System.Drawing.Point(472, 8)
        Me.cmdPingGo.Name = "cmdPingGo"
        Me.cmdPingGo.Size = New System.Drawing.Size(112, 32)
        Me.cmdPingGo.TabIndex = 1
        Me.cmdPingGo.Text = "Ping!"
        '
        'lblPingAddress
        '
        Me.lblPingAddress.Location = New System.Drawing.Point(8, 8)
        Me.lblPingAddress.Name = "lblPingAddress"
        Me.lblPingAddress.Size = New System.Drawing.Size(192, 16)
        Me.lblPingAddress.TabIndex = 7
        Me.lblPingAddress.Text = "Please enter a domain or IP address:"
        '
        'txtPingAddress
        '
        Me.txtPingAddress.Location = New System.Drawing.Point(8, 24)
        Me.txtPingAddress.Name = "txtPingAddress"
        Me.txtPingAddress.Size = New System.Drawing.Size(192, 20)
        Me.txtPingAddress.TabIndex = 0
        Me.txtPingAddress.Text = ""
        Me.ttpToolTip.SetToolTip(Me.txtPingAddress, "Type the domain or IP address here.")
        '
        'tabpWhois
        '
        Me.tabpWhois.Controls.Add(Me.lblWhoisServer)
        Me.tabpWhois.Controls.Add(Me.cboWhoisServer)
        Me.tabpWhois.Controls.Add(Me.cmdWhoisLookup)
        Me.tabpWhois.Controls.Add(Me.lblWhoisAddress)
        Me.tabpWhois.Controls.Add(Me.txtWhoisAddress)
        Me.tabpWhois.Controls.Add(Me.txtWhoisResults)
        Me.tabpWhois.Location = New System.Drawing.Point(4, 22)
        Me.tabpWhois.Name = "tabpWhois"
        Me.tabpWhois.Size = New System.Drawing.Size(592, 270)
        Me.tabpWhois.TabIndex = 1
        Me.tabpWhois.Text = "Whois Information"
        '
        'lblWhoisServer
        '
        Me.lblWhoisServer.Location = New System.Drawing.Point(208, 8)
        Me.lblWhoisServer.Name = "lblWhoisServer"
        Me.lblWhoisServer.Size = New System.Drawing.Size(152, 16)
        Me.lblWhoisServer.TabIndex = 6
        Me.lblWhoisServer.Text = "Please select a server:"
        '
        'cboWhoisServer
        '
        Me.cboWhoisServer.Items.AddRange(New Object() {"whois.internic.net", "whois.networksolutions.com", "whois.apnic.net", "whois.arin.net", "whois.iana.org", "whois.ripe.net", "", "cgl.ucsf.edu", "csus.edu", "directory.ucdavis.edu", "domain-registry.nl", "gopher.fme.vutbr.cz", "lookup.umd.edu", "mhpwhois1.verisign-grs.net", "mit.edu", "monarch.tonic.to", "netlib2.cs.utk.edu", "osu.edu", "ucsd.edu", "umn.edu", "whois.6bone.net", "whois.abuse.net", "whois.aco.net", "whois.adamsnames.tc", "whois.aero", "whois.afilias.net", "whois.alabanza.com", "whois.amnic.net", "whois.arnes.si", "whois.aunic.net", "whois.ausregistry.net.au", "whois.awregistry.net", "whois.berkeley.edu", "whois.biz", "whois.centralnic.com", "whois.cira.ca", "whois.cnnic.net.cn", "whois.co.ug", "whois.connect.com.au", "whois.corenic.net", "whois.cuni.cz", "whois.cw.net", "whois.cwru.edu", "whois.denic.de", "whois.discount-domain.com", "whois.dk-hostmaster.dk", "whois.dns.be", "whois.dns.lu", "whois.dns.pl", "whois.dns.pt", "whois.domain-registry.nl", "whois.domaindiscover.com", "whois.domainpeople.com", "whois.domainregistry.ie", "whois.domainz.net.nz", "whois.dot.tk", "whois.easyspace.com", "whois.educause.edu", "whois.enom.com", "whois.fee.vutbr.cz", "whois.geektools.com", "whois.hinet.net", "whois.information.aero", "whois.internetnamesww.com", "whois.isnic.is", "whois.isoc.org.il", "whois.ja.net", "whois.kenic.or.ke", "whois.krnic.net", "whois.metu.edu.tr", "whois.mff.cuni.cz", "whois.museum", "whois.names4ever.com", "whois.ncst.ernet.in", "whois.ncsu.edu", "whois.net.ua", "whois.netnames.net", "whois.nic-se.se", "whois.nic.ac", "whois.nic.ad.jp", "whois.nic.ag", "whois.nic.am", "whois.nic.as", "whois.nic.at", "whois.nic.biz", "whois.nic.br", "whois.nic.cc", "whois.nic.ch", "whois.nic.ck", "whois.nic.cl", "whois.nic.coop", "whois.nic.cz", "whois.nic.de", "whois.nic.fr", "whois.nic.gov", "whois.nic.hu", "whois.nic.it", "whois.nic.li", "whois.nic.lv", "whois.nic.mil", "whois.nic.mn", "whois.nic.mx", "whois.nic.name", "whois.nic.net.sg", "whois.nic.nu", "whois.nic.or.kr", "whois.nic.re", "whois.nic.sh", "whois.nic.st", "whois.nic.tm", "whois.nic.tr", "whois.nic.uk", "whois.nic.us", "whois.nic.ws", "whois.nomination.net", "whois.nordnet.fr", "whois.norid.no", "whois.nsiregistry.net", "whois.oleane.net", "whois.opensrs.net", "whois.pir.org", "whois.publicinterestregistry.net", "whois.queensu.ca", "whois.ra.net", "whois.register.com", "whois.registro.br", "whois.registry.hm", "whois.ripn.net", "whois.risc.uni-linz.ac.at", "whois.rotld.ro", "whois.sdsu.edu", "whois.srs.net.nz", "whois.thnic.net", "whois.tonic.to", "whois.twnic.net", "whois.umass.edu", "whois.upenn.edu", "whois.verisign-grs.com", "whois.virginia.edu", "whois.www.tv", "wisc.edu"})
        Me.cboWhoisServer.Location = New System.Drawing.Point(208, 24)
        Me.cboWhoisServer.Name = "cboWhoisServer"
        Me.cboWhoisServer.Size = New System.Drawing.Size(184, 21)
        Me.cboWhoisServer.TabIndex = 1
        '
        'cmdWhoisLookup
        '
        Me.cmdWhoisLookup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdWhoisLookup.Location = New System.Drawing.Point(472, 8)
        Me.cmdWhoisLookup.Name = "cmdWhoisLookup"
        Me.cmdWhoisLookup.Size = New System.Drawing.Size(112, 32)
        Me.cmdWhoisLookup.TabIndex = 2
        Me.cmdWhoisLookup.Text = "Perform Lookup!"
        '
        'lblWhoisAddress
        '
        Me.lblWhoisAddress.Location = New System.Drawing.Point(8, 8)
        Me.lblWhoisAddress.Name = "lblWhoisAddress"
        Me.lblWhoisAddress.Size = New System.Drawing.Size(192, 16)
        Me.lblWhoisAddress.TabIndex = 3
        Me.lblWhoisAddress.Text = "Please enter a domain or IP address:"
        '
        'txtWhoisAddress
        '
        Me.txtWhoisAddress.Location = New System.Drawing.Point(8, 24)
        Me.txtWhoisAddress.Name = "txtWhoisAddress"
        Me.txtWhoisAddress.Size = New System.Drawing.Size(192, 20)
        Me.txtWhoisAddress.TabIndex = 0
        Me.txtWhoisAddress.Text = ""
        Me.ttpToolTip.SetToolTip(Me.txtWhoisAddress, "Type the domain or IP address here.")
        '
        'txtWhoisResults
        '
        Me.txtWhoisResults.AutoSize = False
        Me.txtWhoisResults.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWhoisResults.Location = New System.Drawing.Point(8, 48)
        Me.txtWhoisResults.MaxLength = 532767
        Me.txtWhoisResults.Multiline = True
        Me.txtWhoisResults.Name = "txtWhoisResults"
        Me.txtWhoisResults.ReadOnly = True
        Me.txtWhoisResults.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtWhoisResults.Size = New System.Drawing.Size(576, 216)
        Me.txtWhoisResults.TabIndex = 3
        Me.txtWhoisResults.Text = ""
        Me.txtWhoisResults.WordWrap = False
        '
        'tabpPacket
        '
        Me.tabpPacket.Controls.Add(Me.chkPacketAutoScroll)
        Me.tabpPacket.Controls.Add(Me.cmdPacketStart)
        Me.tabpPacket.Controls.Add(Me.cmdPacketStop)
        Me.tabpPacket.Controls.Add(Me.cmdPacketClear)
        Me.tabpPacket.Controls.Add(Me.cboPacketIPs)
        Me.tabpPacket.Controls.Add(Me.lsvPacketLog)
        Me.tabpPacket.Location = New System.Drawing.Point(4, 22)
        Me.tabpPacket.Name = "tabpPacket"
        Me.tabpPacket.Size = New System.Drawing.Size(592, 270)
        Me.tabpPacket.TabIndex = 5
        Me.tabpPacket.Text = "Inbound Packet Monitor"
        '
        'chkPacketAutoScroll
        '
        Me.chkPacketAutoScroll.Checked = True
        Me.chkPacketAutoScroll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPacketAutoScroll.Location = New System.Drawing.Point(240, 8)
        Me.chkPacketAutoScroll.Name = "chkPacketAutoScroll"
        Me.chkPacketAutoScroll.Size = New System.Drawing.Size(136, 16)
        Me.chkPacketAutoScroll.TabIndex = 5
        Me.chkPacketAutoScroll.Text = "AutoScroll Packet Log"
        '
        'cmdPacketStart
        '
        Me.cmdPacketStart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPacketStart.Location = New System.Drawing.Point(384, 8)
        Me.cmdPacketStart.Name = "cmdPacketStart"
        Me.cmdPacketStart.Size = New System.Drawing.Size(56, 24)
        Me.cmdPacketStart.TabIndex = 1
        Me.cmdPacketStart.Text = "Start"
        '
        'cmdPacketStop
        '
        Me.cmdPacketStop.Enabled = False
        Me.cmdPacketStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPacketStop.Location = New System.Drawing.Point(456, 8)
        Me.cmdPacketStop.Name = "cmdPacketStop"
        Me.cmdPacketStop.Size = New System.Drawing.Size(56, 24)
        Me.cmdPacketStop.TabIndex = 2
        Me.cmdPacketStop.Text = "Stop"
        '
        'cmdPacketClear
        '
        Me.cmdPacketClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPacketClear.Location = New System.Drawing.Point(528, 8)
        Me.cmdPacketClear.Name = "cmdPacketClear"
        Me.cmdPacketClear.Size = New System.Drawing.Size(56, 24)
        Me.cmdPacketClear.TabIndex = 3
        Me.cmdPacketClear.Text = "Clear"
        '
        'cboPacketIPs
        '
        Me.cboPacketIPs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPacketIPs.Location = New System.Drawing.Point(8, 8)
        Me.cboPacketIPs.Name = "cboPacketIPs"
        Me.cboPacketIPs.Size = New System.Drawing.Size(120, 21)
        Me.cboPacketIPs.TabIndex = 0
        '
        'lsvPacketLog
        '
        Me.lsvPacketLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lsvcPacketTime, Me.lsvcPacketProtocol, Me.lsvcPacketSource, Me.lsvcPacketDestination, Me.lsvcPacketLength})
        Me.lsvPacketLog.FullRowSelect = True
        Me.lsvPacketLog.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvPacketLog.Location = New System.Drawing.Point(8, 40)
        Me.lsvPacketLog.MultiSelect = False
        Me.lsvPacketLog.Name = "lsvPacketLog"
        Me.lsvPacketLog.Size = New System.Drawing.Size(576, 224)
        Me.lsvPacketLog.TabIndex = 4
        Me.lsvPacketLog.View = System.Windows.Forms.View.Details
        '
        'lsvcPacketTime
        '
        Me.lsvcPacketTime.Text = "Time"
        Me.lsvcPacketTime.Width = 120
        '
        'lsvcPacketProtocol
        '
        Me.lsvcPacketProtocol.Text = "Protocol"
        '
        'lsvcPacketSource
        '
        Me.lsvcPacketSource.Text = "Source"
        Me.lsvcPacketSource.Width = 130
        '
        'lsvcPacketDestination
        '
        Me.lsvcPacketDestination.Text = "Destination"
        Me.lsvcPacketDestination.Width = 130
        '
        'lsvcPacketLength
        '
        Me.lsvcPacketLength.Text = "Length"
        '
        'tabpViewHTML
        '
        Me.tabpViewHTML.Controls.Add(Me.txtHTMLResults)
        Me.tabpViewHTML.Controls.Add(Me.cmdHTMLLookup)
        Me.tabpViewHTML.Controls.Add(Me.lblHTMLAddress)
        Me.tabpViewHTML.Controls.Add(Me.txtHTMLAddress)
        Me.tabpViewHTML.Location = New System.Drawing.Point(4, 22)
        Me.tabpViewHTML.Name = "tabpViewHTML"
        Me.tabpViewHTML.Size = New System.Drawing.Size(592, 270)
        Me.tabpViewHTML.TabIndex = 3
        Me.tabpViewHTML.Text = "View HTML"
        '
        'txtHTMLResults
        '
        Me.txtHTMLResults.AutoSize = False
        Me.txtHTMLResults.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHTMLResults.Location = New System.Drawing.Point(8, 48)
        Me.txtHTMLResults.MaxLength = 532767
        Me.txtHTMLResults.Multiline = True
        Me.txtHTMLResults.Name = "txtHTMLResults"
        Me.txtHTMLResults.ReadOnly = True
        Me.txtHTMLResults.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtHTMLResults.Size = New System.Drawing.Size(576, 216)
        Me.txtHTMLResults.TabIndex = 2
        Me.txtHTMLResults.Text = ""
        Me.txtHTMLResults.WordWrap = False
        '
        'cmdHTMLLookup
        '
        Me.cmdHTMLLookup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHTMLLookup.Location = New System.Drawing.Point(472, 8)
        Me.cmdHTMLLookup.Name = "cmdHTMLLookup"
        Me.cmdHTMLLookup.Size = New System.Drawing.Size(112, 32)
        Me.cmdHTMLLookup.TabIndex = 1
        Me.cmdHTMLLookup.Text = "Get HTML"
        '
        'lblHTMLAddress
        '
        Me.lblHTMLAddress.Location = New System.Drawing.Point(8, 8)
        Me.lblHTMLAddress.Name = "lblHTMLAddress"
        Me.lblHTMLAddress.Size = New System.Drawing.Size(312, 16)
        Me.lblHTMLAddress.TabIndex = 3
        Me.lblHTMLAddress.Text = "Please enter a URL (i.e. www.mysite.example/index.php):"
        '
        'txtHTMLAddress
        '
        Me.txtHTMLAddress.Location = New System.Drawing.Point(8, 24)
        Me.txtHTMLAddress.Name = "txtHTMLAddress"
        Me.txtHTMLAddress.Size = New System.Drawing.Size(192, 20)
        Me.txtHTMLAddress.TabIndex = 0
        Me.txtHTMLAddress.Text = ""
        Me.ttpToolTip.SetToolTip(Me.txtHTMLAddress, "Type the domain or IP address here.")
        '
        'tabpOther
        '
        Me.tabpOther.Controls.Add(Me.tabOther)
        Me.tabpOther.Location = New System.Drawing.Point(4, 22)
        Me.tabpOther.Name = "tabpOther"
        Me.tabpOther.Size = New System.Drawing.Size(592, 270)
        Me.tabpOther.TabIndex = 7
        Me.tabpOther.Text = "Other Tools"
        '
        'tabOther
        '
        Me.tabOther.Controls.Add(Me.tabpBmG)
        Me.tabOther.Controls.Add(Me.tabpLinkGuard)
        Me.tabOther.Controls.Add(Me.tabpHTMLEncode)
        Me.tabOther.Controls.Add(Me.tabpIPConv)
        Me.tabOther.Location = New System.Drawing.Point(8, 8)
        Me.tabOther.Name = "tabOther"
        Me.tabOther.SelectedIndex = 0
        Me.tabOther.Size = New System.Drawing.Size(576, 256)
        Me.tabOther.TabIndex = 0
        '
        'tabpHTMLEncode
        '
        Me.tabpHTMLEncode.Controls.Add(Me.lblOtherHTMLEncode)
        Me.tabpHTMLEncode.Controls.Add(Me.cmdOtherHTMLEncode)
        Me.tabpHTMLEncode.Controls.Add(Me.txtOtherHTMLEncode)
        Me.tabpHTMLEncode.Location = New System.Drawing.Point(4, 22)
        Me.tabpHTMLEncode.Name = "tabpHTMLEncode"
        Me.tabpHTMLEncode.Size = New System.Drawing.Size(568, 230)
        Me.tabpHTMLEncode.TabIndex = 0
        Me.tabpHTMLEncode.Text = "HTML Encode"
        '
        'lblOtherHTMLEncode
        '
        Me.lblOtherHTMLEncode.Location = New System.Drawing.Point(8, 8)
        Me.lblOtherHTMLEncode.Name = "lblOtherHTMLEncode"
        Me.lblOtherHTMLEncode.Size = New System.Drawing.Size(392, 32)
        Me.lblOtherHTMLEncode.TabIndex = 2
        Me.lblOtherHTMLEncode.Text = "This applies a simply JavaScript encoding system to protect blocks of HTML from c" & _
            "asual viewing."
        '
        'cmdOtherHTMLEncode
        '
        Me.cmdOtherHTMLEncode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOtherHTMLEncode.Location = New System.Drawing.Point(448, 8)
        Me.cmdOtherHTMLEncode.Name = "cmdOtherHTMLEncode"
        Me.cmdOtherHTMLEncode.Size = New System.Drawing.Size(112, 32)
        Me.cmdOtherHTMLEncode.TabIndex = 0
        Me.cmdOtherHTMLEncode.Text = "Encode"
        '
        'txtOtherHTMLEncode
        '
        Me.txtOtherHTMLEncode.AcceptsReturn = True
        Me.txtOtherHTMLEncode.AcceptsTab = True
        Me.txtOtherHTMLEncode.AllowDrop = True
        Me.txtOtherHTMLEncode.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherHTMLEncode.Location = New System.Drawing.Point(8, 48)
        Me.txtOtherHTMLEncode.Multiline = True
        Me.txtOtherHTMLEncode.Name = "txtOtherHTMLEncode"
        Me.txtOtherHTMLEncode.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOtherHTMLEncode.Size = New System.Drawing.Size(552, 176)
        Me.txtOtherHTMLEncode.TabIndex = 1
        Me.txtOtherHTMLEncode.Text = ""
        Me.txtOtherHTMLEncode.WordWrap = False
        '
        'tabpLinkGuard
        '
        Me.tabpLinkGuard.Controls.Add(Me.lblOtherLGAbout)
        Me.tabpLinkGuard.Controls.Add(Me.lblOtherLGURL)
        Me.tabpLinkGuard.Controls.Add(Me.lblOtherLGText)
        Me.tabpLinkGuard.Controls.Add(Me.lblOtherLGLinkText)
        Me.tabpLinkGuard.Controls.Add(Me.cmdOtherLGGenerate)
        Me.tabpLinkGuard.Controls.Add(Me.txtOtherLGRes)
        Me.tabpLinkGuard.Controls.Add(Me.txtOtherLGText)
        Me.tabpLinkGuard.Controls.Add(Me.txtOtherLGURL)
        Me.tabpLinkGuard.Controls.Add(Me.txtOtherLGLinkText)
        Me.tabpLinkGuard.Location = New System.Drawing.Point(4, 22)
        Me.tabpLinkGuard.Name = "tabpLinkGuard"
        Me.tabpLinkGuard.Size = New System.Drawing.Size(568, 230)
        Me.tabpLinkGuard.TabIndex = 1
        Me.tabpLinkGuard.Text = "Link Guard"
        '
        'lblOtherLGAbout
        '
        Me.lblOtherLGAbout.Location = New System.Drawing.Point(8, 8)
        Me.lblOtherLGAbout.Name = "lblOtherLGAbout"
        Me.lblOtherLGAbout.Size = New System.Drawing.Size(424, 32)
        Me.lblOtherLGAbout.TabIndex = 8
        Me.lblOtherLGAbout.Text = "This utility protects the URL links embedded in your webpages from being viewed i" & _
            "n the status bar on your web browser."
        '
        'lblOtherLGURL
        '
        Me.lblOtherLGURL.Location = New System.Drawing.Point(24, 80)
        Me.lblOtherLGURL.Name = "lblOtherLGURL"
        Me.lblOtherLGURL.Size = New System.Drawing.Size(72, 20)
        Me.lblOtherLGURL.TabIndex = 7
        Me.lblOtherLGURL.Text = "Link URL:"
        Me.lblOtherLGURL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOtherLGText
        '
        Me.lblOtherLGText.Location = New System.Drawing.Point(8, 112)
        Me.lblOtherLGText.Name = "lblOtherLGText"
        Me.lblOtherLGText.Size = New System.Drawing.Size(88, 20)
        Me.lblOtherLGText.TabIndex = 6
        Me.lblOtherLGText.Text = "Status Bar Text:"
        Me.lblOtherLGText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOtherLGLinkText
        '
        Me.lblOtherLGLinkText.Location = New System.Drawing.Point(24, 48)
        Me.lblOtherLGLinkText.Name = "lblOtherLGLinkText"
        Me.lblOtherLGLinkText.Size = New System.Drawing.Size(72, 20)
        Me.lblOtherLGLinkText.TabIndex = 5
        Me.lblOtherLGLinkText.Text = "Link Text:"
        Me.lblOtherLGLinkText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdOtherLGGenerate
        '
        Me.cmdOtherLGGenerate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOtherLGGenerate.Location = New System.Drawing.Point(448, 8)
        Me.cmdOtherLGGenerate.Name = "cmdOtherLGGenerate"
        Me.cmdOtherLGGenerate.Size = New System.Drawing.Size(112, 32)
        Me.cmdOtherLGGenerate.TabIndex = 4
        Me.cmdOtherLGGenerate.Text = "Generate"
        '
        'txtOtherLGRes
        '
        Me.txtOtherLGRes.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherLGRes.Location = New System.Drawing.Point(8, 144)
        Me.txtOtherLGRes.Multiline = True
        Me.txtOtherLGRes.Name = "txtOtherLGRes"
        Me.txtOtherLGRes.ReadOnly = True
        Me.txtOtherLGRes.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOtherLGRes.Size = New System.Drawing.Size(552, 80)
        Me.txtOtherLGRes.TabIndex = 3
        Me.txtOtherLGRes.Text = ""
        Me.txtOtherLGRes.WordWrap = False
        '
        'txtOtherLGText
        '
        Me.txtOtherLGText.Location = New System.Drawing.Point(104, 112)
        Me.txtOtherLGText.Name = "txtOtherLGText"
        Me.txtOtherLGText.Size = New System.Drawing.Size(336, 20)
        Me.txtOtherLGText.TabIndex = 2
        Me.txtOtherLGText.Text = ""
        '
        'txtOtherLGURL
        '
        Me.txtOtherLGURL.Location = New System.Drawing.Point(104, 80)
        Me.txtOtherLGURL.Name = "txtOtherLGURL"
        Me.txtOtherLGURL.Size = New System.Drawing.Size(336, 20)
        Me.txtOtherLGURL.TabIndex = 1
        Me.txtOtherLGURL.Text = ""
        '
        'txtOtherLGLinkText
        '
        Me.txtOtherLGLinkText.Location = New System.Drawing.Point(104, 48)
        Me.txtOtherLGLinkText.Name = "txtOtherLGLinkText"
        Me.txtOtherLGLinkText.Size = New System.Drawing.Size(336, 20)
        Me.txtOtherLGLinkText.TabIndex = 0
        Me.txtOtherLGLinkText.Text = ""
        '
        'tabpBmG
        '
        Me.tabpBmG.Controls.Add(Me.lblOtherBmGAbout)
        Me.tabpBmG.Controls.Add(Me.lblOtherBmGDesc)
        Me.tabpBmG.Controls.Add(Me.lblOtherBmGText)
        Me.tabpBmG.Controls.Add(Me.lblOtherBmGURL)
        Me.tabpBmG.Controls.Add(Me.txtOtherBmGText)
        Me.tabpBmG.Controls.Add(Me.txtOtherBmGDesc)
        Me.tabpBmG.Controls.Add(Me.txtOtherBmGURL)
        Me.tabpBmG.Controls.Add(Me.cmdOtherBmGGenerate)
        Me.tabpBmG.Controls.Add(Me.txtOtherBmGRes)
        Me.tabpBmG.Location = New System.Drawing.Point(4, 22)
        Me.tabpBmG.Name = "tabpBmG"
        Me.tabpBmG.Size = New System.Drawing.Size(568, 230)
        Me.tabpBmG.TabIndex = 2
        Me.tabpBmG.Text = "Bookmark Generator"
        '
        'lblOtherBmGAbout
        '
        Me.lblOtherBmGAbout.Location = New System.Drawing.Point(8, 8)
        Me.lblOtherBmGAbout.Name = "lblOtherBmGAbout"
        Me.lblOtherBmGAbout.Size = New System.Drawing.Size(424, 32)
        Me.lblOtherBmGAbout.TabIndex = 14
        Me.lblOtherBmGAbout.Text = "Let your visitor bookmark your site quickly and easily by clicking on a link and " & _
            "adding it to the bookmarks in Internet Explorer."
        '
        'lblOtherBmGDesc
        '
        Me.lblOtherBmGDesc.Location = New System.Drawing.Point(24, 80)
        Me.lblOtherBmGDesc.Name = "lblOtherBmGDesc"
        Me.lblOtherBmGDesc.Size = New System.Drawing.Size(72, 20)
        Me.lblOtherBmGDesc.TabIndex = 13
        Me.lblOtherBmGDesc.Text = "Description:"
        Me.lblOtherBmGDesc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOtherBmGText
        '
        Me.lblOtherBmGText.Location = New System.Drawing.Point(8, 112)
        Me.lblOtherBmGText.Name = "lblOtherBmGText"
        Me.lblOtherBmGText.Size = New System.Drawing.Size(88, 20)
        Me.lblOtherBmGText.TabIndex = 12
        Me.lblOtherBmGText.Text = "Link Text:"
        Me.lblOtherBmGText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOtherBmGURL
        '
        Me.lblOtherBmGURL.Location = New System.Drawing.Point(24, 48)
        Me.lblOtherBmGURL.Name = "lblOtherBmGURL"
        Me.lblOtherBmGURL.Size = New System.Drawing.Size(72, 20)
        Me.lblOtherBmGURL.TabIndex = 11
        Me.lblOtherBmGURL.Text = "URL:"
        Me.lblOtherBmGURL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOtherBmGText
        '
        Me.txtOtherBmGText.Location = New System.Drawing.Point(104, 112)
        Me.txtOtherBmGText.Name = "txtOtherBmGText"
        Me.txtOtherBmGText.Size = New System.Drawing.Size(336, 20)
        Me.txtOtherBmGText.TabIndex = 10
        Me.txtOtherBmGText.Text = ""
        '
        'txtOtherBmGDesc
        '
        Me.txtOtherBmGDesc.Location = New System.Drawing.Point(104, 80)
        Me.txtOtherBmGDesc.Name = "txtOtherBmGDesc"
        Me.txtOtherBmGDesc.Size = New System.Drawing.Size(336, 20)
        Me.txtOtherBmGDesc.TabIndex = 9
        Me.txtOtherBmGDesc.Text = ""
        '
        'txtOtherBmGURL
        '
        Me.txtOtherBmGURL.Location = New System.Drawing.Point(104, 48)
        Me.txtOtherBmGURL.Name = "txtOtherBmGURL"
        Me.txtOtherBmGURL.Size = New System.Drawing.Size(336, 20)
        Me.txtOtherBmGURL.TabIndex = 8
        Me.txtOtherBmGURL.Text = ""
        '
        'cmdOtherBmGGenerate
        '
        Me.cmdOtherBmGGenerate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOtherBmGGenerate.Location = New System.Drawing.Point(448, 8)
        Me.cmdOtherBmGGenerate.Name = "cmdOtherBmGGenerate"
        Me.cmdOtherBmGGenerate.Size = New System.Drawing.Size(112, 32)
        Me.cmdOtherBmGGenerate.TabIndex = 5
        Me.cmdOtherBmGGenerate.Text = "Generate"
        '
        'txtOtherBmGRes
        '
        Me.txtOtherBmGRes.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherBmGRes.Location = New System.Drawing.Point(8, 144)
        Me.txtOtherBmGRes.Multiline = True
        Me.txtOtherBmGRes.Name = "txtOtherBmGRes"
        Me.txtOtherBmGRes.ReadOnly = True
        Me.txtOtherBmGRes.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOtherBmGRes.Size = New System.Drawing.Size(552, 80)
        Me.txtOtherBmGRes.TabIndex = 4
        Me.txtOtherBmGRes.Text = ""
        Me.txtOtherBmGRes.WordWrap = False
        '
        'tabpIPConv
        '
        Me.tabpIPConv.Controls.Add(Me.lblOtherIPConv)
        Me.tabpIPConv.Controls.Add(Me.cmdOtherIPConv)
        Me.tabpIPConv.Controls.Add(Me.txtOtherIPConv)
        Me.tabpIPConv.Location = New System.Drawing.Point(4, 22)
        Me.tabpIPConv.Name = "tabpIPConv"
        Me.tabpIPConv.Size = New System.Drawing.Size(568, 230)
        Me.tabpIPConv.TabIndex = 3
        Me.tabpIPConv.Text = "IP Converter"
        '
        'lblOtherIPConv
        '
        Me.lblOtherIPConv.Location = New System.Drawing.Point(24, 16)
        Me.lblOtherIPConv.Name = "lblOtherIPConv"
        Me.lblOtherIPConv.Size = New System.Drawing.Size(520, 40)
        Me.lblOtherIPConv.TabIndex = 7
        Me.lblOtherIPConv.Text = "IP addresses can be converted to a ""base 10"" number.  Spammers often use this in U" & _
            "RL's. Example:  http://123456789/.  If you wish to trace a URL like this just inpu" & _
            "t the number ""123456789"" and press 'Convert'. This will convert to or from base " & _
            "10."
        '
        'cmdOtherIPConv
        '
        Me.cmdOtherIPConv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOtherIPConv.Location = New System.Drawing.Point(228, 128)
        Me.cmdOtherIPConv.Name = "cmdOtherIPConv"
        Me.cmdOtherIPConv.Size = New System.Drawing.Size(112, 32)
        Me.cmdOtherIPConv.TabIndex = 6
        Me.cmdOtherIPConv.Text = "Convert"
        '
        'txtOtherIPConv
        '
        Me.txtOtherIPConv.Location = New System.Drawing.Point(192, 72)
        Me.txtOtherIPConv.Name = "txtOtherIPConv"
        Me.txtOtherIPConv.Size = New System.Drawing.Size(184, 20)
        Me.txtOtherIPConv.TabIndex = 0
        Me.txtOtherIPConv.Text = ""
        '
        'tabpAbout
        '
        Me.tabpAbout.Controls.Add(Me.lblAboutSupportForum)
        Me.tabpAbout.Controls.Add(Me.lblAboutCopyright)
        Me.tabpAbout.Controls.Add(Me.lblAboutSupportSite)
        Me.tabpAbout.Controls.Add(Me.lblAboutvWeb)
        Me.tabpAbout.Controls.Add(Me.lblAboutVersion)
        Me.tabpAbout.Controls.Add(Me.lblAboutTitle)
        Me.tabpAbout.Location = New System.Drawing.Point(4, 22)
        Me.tabpAbout.Name = "tabpAbout"
        Me.tabpAbout.Size = New System.Drawing.Size(592, 270)
        Me.tabpAbout.TabIndex = 2
        Me.tabpAbout.Text = "About"
        '
        'lblAboutSupportForum
        '
        Me.lblAboutSupportForum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAboutSupportForum.LinkArea = New System.Windows.Forms.LinkArea(0, 13)
        Me.lblAboutSupportForum.Location = New System.Drawing.Point(496, 208)
        Me.lblAboutSupportForum.Name = "lblAboutSupportForum"
        Me.lblAboutSupportForum.Size = New System.Drawing.Size(88, 16)
        Me.lblAboutSupportForum.TabIndex = 6
        Me.lblAboutSupportForum.TabStop = True
        Me.lblAboutSupportForum.Text = "Support Forum"
        '
        'lblAboutCopyright
        '
        Me.lblAboutCopyright.Location = New System.Drawing.Point(8, 248)
        Me.lblAboutCopyright.Name = "lblAboutCopyright"
        Me.lblAboutCopyright.Size = New System.Drawing.Size(576, 24)
        Me.lblAboutCopyright.TabIndex = 5
        Me.lblAboutCopyright.Text = "Copyright© 2004 Meltatro. All Rights Reserved. "
        '
        'lblAboutSupportSite
        '
        Me.lblAboutSupportSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAboutSupportSite.LinkArea = New System.Windows.Forms.LinkArea(11, 8)
        Me.lblAboutSupportSite.Location = New System.Drawing.Point(424, 184)
        Me.lblAboutSupportSite.Name = "lblAboutSupportSite"
        Me.lblAboutSupportSite.Size = New System.Drawing.Size(120, 16)
        Me.lblAboutSupportSite.TabIndex = 4
        Me.lblAboutSupportSite.TabStop = True
        Me.lblAboutSupportSite.Text = "NetChecker Web Site"
        Me.lblAboutSupportSite.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAboutvWeb
        '
        Me.lblAboutvWeb.LinkArea = New System.Windows.Forms.LinkArea(0, 16)
        Me.lblAboutvWeb.Location = New System.Drawing.Point(16, 8)
        Me.lblAboutvWeb.Name = "lblAboutvWeb"
        Me.lblAboutvWeb.Size = New System.Drawing.Size(144, 16)
        Me.lblAboutvWeb.TabIndex = 2
        Me.lblAboutvWeb.TabStop = True
        Me.lblAboutvWeb.Text = "Meltatro Software Presents:"
        '
        'lblAboutVersion
        '
        Me.lblAboutVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAboutVersion.Location = New System.Drawing.Point(16, 96)
        Me.lblAboutVersion.Name = "lblAboutVersion"
        Me.lblAboutVersion.Size = New System.Drawing.Size(568, 24)
        Me.lblAboutVersion.TabIndex = 1
        Me.lblAboutVersion.Text = "Version: 1.0 (Alpha)"
        Me.lblAboutVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAboutTitle
        '
        Me.lblAboutTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAboutTitle.Location = New System.Drawing.Point(16, 24)
        Me.lblAboutTitle.Name = "lblAboutTitle"
        Me.lblAboutTitle.Size = New System.Drawing.Size(568, 48)
        Me.lblAboutTitle.TabIndex = 0
        Me.lblAboutTitle.Text = "Meltatro's NetChecker"
        Me.lblAboutTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdExit
        '
        Me.cmdExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdExit.Location = New System.Drawing.Point(536, 312)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(72, 24)
        Me.cmdExit.TabIndex = 1
        Me.cmdExit.Text = "E&xit"
        '
        'sbrMain
        '
        Me.sbrMain.Location = New System.Drawing.Point(0, 341)
        Me.sbrMain.Name = "sbrMain"
        Me.sbrMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbrpStatus, Me.sbrpIPMStatus, Me.sbrpTime})
        Me.sbrMain.ShowPanels = True
        Me.sbrMain.Size = New System.Drawing.Size(618, 24)
        Me.sbrMain.SizingGrip = False
        Me.sbrMain.TabIndex = 2
        Me.sbrMain.Text = "StatusBar1"
        '
        'sbrpStatus
        '
        Me.sbrpStatus.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbrpStatus.Text = "Status: Ready..."
        Me.sbrpStatus.Width = 416
        '
        'sbrpIPMStatus
        '
        Me.sbrpIPMStatus.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbrpIPMStatus.Text = "IPM: Not Monitoring"
        Me.sbrpIPMStatus.Width = 114
        '
        'sbrpTime
        '
        Me.sbrpTime.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.sbrpTime.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbrpTime.Text = "(Current Time)"
        Me.sbrpTime.Width = 88
        '
        'tmrTime
        '
        Me.tmrTime.Enabled = True
        Me.tmrTime.Interval = 333
        '
        'nfiMain
        '
        Me.nfiMain.Icon = CType(resources.GetObject("nfiMain.Icon"), System.Drawing.Icon)
        Me.nfiMain.Text = "NetChecker v1.0"
        Me.nfiMain.Visible = True
        '
        'tmrAboutGfx
        '
        Me.tmrAboutGfx.Interval = 15
        '
        'tmrTelnetStatus
        '
        Me.tmrTelnetStatus.Interval = 500
        '
        'tabHidden
        '
        Me.tabHidden.Location = New System.Drawing.Point(208, 40)
        Me.tabHidden.Name = "tabHidden"
        Me.tabHidden.SelectedIndex = 0
        Me.tabHidden.Size = New System.Drawing.Size(208, 40)
        Me.tabHidden.TabIndex = 3
        Me.tabHidden.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(618, 365)
        Me.Controls.Add(Me.sbrMain)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.tabHidden)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Meltatro NetChecker 1.0"
        Me.tabMain.ResumeLayout(False)
        Me.tabpDNSInfo.ResumeLayout(False)
        Me.grpDNSType.ResumeLayout(False)
        Me.tabpPing.ResumeLayout(False)
        Me.tabpWhois.ResumeLayout(False)
        Me.tabpPacket.ResumeLayout(False)
        Me.tabpViewHTML.ResumeLayout(False)
        Me.tabpOther.ResumeLayout(False)
        Me.tabOther.ResumeLayout(False)
        Me.tabpHTMLEncode.ResumeLayout(False)
        Me.tabpLinkGuard.ResumeLayout(False)
        Me.tabpBmG.ResumeLayout(False)
        Me.tabpIPConv.ResumeLayout(False)
        Me.tabpAbout.ResumeLayout(False)
        CType(Me.sbrpStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbrpIPMStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbrpTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class

#Region "Option Statements"
Option Explicit On 

#End Region

#Region "Imports Statements"
Imports System.Diagnostics
Imports Microsoft.VisualBasic
#End Region

Imports System.Net.Sockets
Imports Meltatro.Network.DNS
Imports Meltatro.Network.PacketMonitor

''' <summary>
''' This form handles the entire application.
''' </summary>
''' <remarks>This definitly needs to be seperated into modules.</remarks>
Partial Public Class frmMain

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer support "

    ''' <summary>
    ''' WithEvents lets handlers attach to these fields through Handles clauses. Assigning a new
    ''' object to one of them moves its handlers to that object.
    ''' </summary>
    Friend WithEvents lblOtherLGLinkText As System.Windows.Forms.Label
    Friend WithEvents lblOtherBmGAbout As System.Windows.Forms.Label
    ''' <summary>
    ''' The column headers belong to lsvPacketLog. Rows added to the log must supply their sub-items
    ''' in the column order set by the designer.
    ''' </summary>
    Friend WithEvents lsvcPacketDestination As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsvcPacketProtocol As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsvcPacketTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdOtherBmGGenerate As System.Windows.Forms.Button
    Friend WithEvents lsvPacketLog As System.Windows.Forms.ListView
    Friend WithEvents tabpPacket As System.Windows.Forms.TabPage
    Friend WithEvents PM As Meltatro.Network.PacketMonitor.PacketMonitor

    ''' <summary>
    ''' Required by the Windows Form Designer.
    ''' </summary>
    ''' <remarks>Do not modify it using the code editor.</remarks>
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabpLinkGuard As System.Windows.Forms.TabPage
    Friend WithEvents lblOtherBmGDesc As System.Windows.Forms.Label
    Friend WithEvents rdoDNSIPMX As System.Windows.Forms.RadioButton
    Friend WithEvents tabpDNSInfo As System.Windows.Forms.TabPage
    Friend WithEvents txtOtherLGLinkText As System.Windows.Forms.TextBox
    Friend WithEvents lblOtherIPConv As System.Windows.Forms.Label
    Friend WithEvents txtOtherLGURL As System.Windows.Forms.TextBox
    Friend WithEvents tabpWhois As System.Windows.Forms.TabPage
    Friend WithEvents txtOtherBmGRes As System.Windows.Forms.TextBox
    Friend WithEvents tabpAbout As System.Windows.Forms.TabPage
    Friend WithEvents cmdOtherIPConv As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents sbrMain As System.Windows.Forms.StatusBar
    Friend WithEvents sbrpStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbrpTime As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblOtherBmGText As System.Windows.Forms.Label
    Friend WithEvents txtDNSAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblOtherHTMLEncode As System.Windows.Forms.Label
    Friend WithEvents lblDNSAddress As System.Windows.Forms.Label
    Friend WithEvents grpDNSType As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDNSLookup As System.Windows.Forms.Button
    Friend WithEvents tabpBmG As System.Windows.Forms.TabPage
    Friend WithEvents ttpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents txtDNSResults As System.Windows.Forms.TextBox
    Friend WithEvents txtOtherLGText As System.Windows.Forms.TextBox
    Friend WithEvents txtOtherIPConv As System.Windows.Forms.TextBox
    Friend WithEvents rdoDNSDomain2IP As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOtherHTMLEncode As System.Windows.Forms.Button
    Friend WithEvents txtOtherHTMLEncode As System.Windows.Forms.TextBox
    Friend WithEvents lblOtherBmGURL As System.Windows.Forms.Label
    Friend WithEvents rdoDNSHostInfo As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDNSIPInfo As System.Windows.Forms.RadioButton
    Friend WithEvents tabpHTMLEncode As System.Windows.Forms.TabPage
    Friend WithEvents lblWhoisAddress As System.Windows.Forms.Label
    Friend WithEvents lblOtherLGText As System.Windows.Forms.Label
    Friend WithEvents tabOther As System.Windows.Forms.TabControl
    Friend WithEvents tabpOther As System.Windows.Forms.TabPage
    Friend WithEvents txtWhoisAddress As System.Windows.Forms.TextBox
    Friend WithEvents cmdWhoisLookup As System.Windows.Forms.Button
    Friend WithEvents sbrpIPMStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents tabHidden As System.Windows.Forms.TabControl
    Friend WithEvents txtWhoisResults As System.Windows.Forms.TextBox
    Friend WithEvents txtOtherLGRes As System.Windows.Forms.TextBox
    Friend WithEvents txtOtherBmGText As System.Windows.Forms.TextBox
    Friend WithEvents lblAboutTitle As System.Windows.Forms.Label
    Friend WithEvents lblAboutVersion As System.Windows.Forms.Label
    Friend WithEvents tmrTelnetStatus As System.Windows.Forms.Timer
    Friend WithEvents lblOtherLGAbout As System.Windows.Forms.Label
    Friend WithEvents lblAboutvWeb As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' This timer drives the time shown in sbrpTime on the status bar.
    ''' </summary>
    Friend WithEvents tmrTime As System.Windows.Forms.Timer
    Friend WithEvents cboWhoisServer As System.Windows.Forms.ComboBox
    Friend WithEvents lblWhoisServer As System.Windows.Forms.Label
    Friend WithEvents lblAboutSupportForum As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' The tray icon is used to restore the window.
    ''' </summary>
    Friend WithEvents nfiMain As System.Windows.Forms.NotifyIcon
    Friend WithEvents hlpHelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents tabpViewHTML As System.Windows.Forms.TabPage
    Friend WithEvents tabpIPConv As System.Windows.Forms.TabPage
    Friend WithEvents txtOtherBmGDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblAboutSupportSite As System.Windows.Forms.LinkLabel
    Friend WithEvents tmrAboutGfx As System.Windows.Forms.Timer
    Friend WithEvents lblOtherLGURL As System.Windows.Forms.Label
    Friend WithEvents lblHTMLAddress As System.Windows.Forms.Label
    Friend WithEvents txtHTMLAddress As System.Windows.Forms.TextBox
    Friend WithEvents chkPacketAutoScroll As System.Windows.Forms.CheckBox
    Friend WithEvents cmdHTMLLookup As System.Windows.Forms.Button
    Friend WithEvents txtHTMLResults As System.Windows.Forms.TextBox
    Friend WithEvents lblAboutCopyright As System.Windows.Forms.Label
    Friend WithEvents cmdPacketStart As System.Windows.Forms.Button
    Friend WithEvents tabpPing As System.Windows.Forms.TabPage
    Friend WithEvents cmdPacketStop As System.Windows.Forms.Button
    Friend WithEvents cmdPacketClear As System.Windows.Forms.Button
    Friend WithEvents txtOtherBmGURL As System.Windows.Forms.TextBox
    Friend WithEvents txtPingResults As System.Windows.Forms.TextBox
    Friend WithEvents txtPingAddress As System.Windows.Forms.TextBox
    Friend WithEvents cboPacketIPs As System.Windows.Forms.ComboBox
    Friend WithEvents cmdPingGo As System.Windows.Forms.Button
    Friend WithEvents lsvcPacketLength As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblPingAddress As System.Windows.Forms.Label
    Friend WithEvents cmdOtherLGGenerate As System.Windows.Forms.Button
    Friend WithEvents lsvcPacketSource As System.Windows.Forms.ColumnHeader

    ''' <summary>
    ''' Holds of the packet monitors internal packets.
    ''' </summary>
    ''' <remarks>We need this so we can view information on each packet.</remarks>
    Private mPackets As New ArrayList()

    ''' <summary>
    ''' This holds the current gradient shift that we are on; used for our effects.
    ''' </summary>
    Protected intCurrentGradientShift As Integer = 10

    ''' <summary>
    ''' Steps through each cycle of the gradient shift so.
    ''' </summary>
    Protected intGradientStep As Integer = 5

    ''' <summary>
    ''' Is used to do the special about animation effect. This is the max that it should be shifted.
    ''' </summary>
    Private intAbtAminGradientShiftMax As Integer

    ''' <summary>
    ''' Is used to do the special about animation effect. This is the min that it should be shifted.
    ''' </summary>
    Private intAbtAminGradientShiftMin As Integer

    ''' <summary>
    ''' Required by the Windows Form Designer.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Will handle the constructor of the form.
    ''' </summary>
    ''' <remarks>This is required by the Windows Form Designer.</remarks>
    Public Sub New()
        ' The base Form must be constructed before InitializeComponent runs, because that call
        ' adds controls to this form and sets its properties.
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        Try
            InitializeComponent()
        Catch ex As Exception
            ' The exception is logged, not rethrown, so the form is still created even if
            ' InitializeComponent stopped partway. Any field it had not yet assigned stays
            ' Nothing. The line is written only when GS.Level is at least TraceLevel.Error;
            ' otherwise the error leaves no record.
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try

    End Sub

    ''' <summary>
    ''' Will handle the disposing of the form.
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks>This is required by the Windows Form Designer.</remarks>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Dispose(True) comes from an explicit Dispose or Close. Dispose(False) comes from the
        ' finalizer, where other managed objects may already have been finalized.
        Try
            ' The designer container is released only on the explicit path, because touching it
            ' from the finalizer is not reliable.
            If disposing Then
                ' The container can be Nothing if InitializeComponent failed before creating it,
                ' since the constructor swallows that failure.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            ' This runs for both values of disposing so the base form can release its window
            ' handle and its controls.
            MyBase.Dispose(disposing)
        Catch ex As Exception
            ' A failure during disposal is logged the same way as in the constructor and then
            ' discarded, so Dispose always returns normally.
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

#End Region
End Class

' Event handlers for the main window. Each of the four lookup tabs (DNS, whois, page source, ping)
' works the same way: it checks its address box, calls Busy(True), gives a worker object the
' address and its results text box, and runs the worker's LookUp on a new thread. It then pumps
' window messages until that thread stops and calls Busy(False). The packet tab keeps two parallel
' lists, the list view rows and mPackets, which are appended together in PM_NewPacket and cleared
' together, so a row's index picks out its packet on double-click. PM only exists after an address
' is chosen in cboPacketIPs, and that combo stays locked while capturing. Every handler catches
' all exceptions and writes them to Trace when GS.Level is Error or higher.
Imports System.Threading
Imports Meltatro.Network.PacketMonitor
Imports System.Net
Imports System.Net.Sockets
Imports System.Globalization
Imports Meltatro.Network.DNS

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The four radio buttons are tested one after another rather than as an If/ElseIf chain.
    ''' Whichever option is checked picks the worker class, and each branch repeats the same set up,
    ''' start and wait steps.
    ''' </summary>
    Private Sub cmdDNSLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDNSLookup.Click
        Try
            ' Only an exactly empty box is rejected, so a space-only address gets through. The
            ' check comes before Busy(True), so leaving here has nothing to undo.
            If Me.txtDNSAddress.Text = "" Then
                MessageBox.Show("Please enter a address before proceeding.")
                Exit Sub
            End If

            'Begin Operation'
            Busy(True)
            ' Clearing first means the box ends up holding only what the new worker writes to
            ' Output.
            Me.txtDNSResults.Text = ""

            If rdoDNSDomain2IP.Checked = True Then
                If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("Domain 2 IP Lookup(Address: " & Me.txtDNSAddress.Text & ")")
                Dim DNSInstance As New Domain2IP
                DNSInstance.Address = Me.txtDNSAddress.Text
                DNSInstance.Output = Me.txtDNSResults
                ' Address and Output must be set before Start, because the new thread reads them
                ' as soon as LookUp runs.
                Dim DNSThread As New Thread(AddressOf DNSInstance.LookUp)
                DNSThread.Start()
                ' ThreadState reaches Stopped once LookUp returns or ends with an exception.
                ' DoEvents keeps the form repainting and handling input while the worker writes
                ' into the results box. Sleep(0) gives up the rest of the time slice on each pass.
                ' The handler does not return until this loop ends, so Busy(False) always comes
                ' after the lookup has finished.
                While DNSThread.ThreadState <> ThreadState.Stopped
                    Windows.Forms.Application.DoEvents()
                    Thread.Sleep(0)
                End While
                ' Releases the worker only after its thread has stopped, so nothing still running
                ' holds the only reference.
                DNSInstance = Nothing
            End If

            ' Same pattern as above, using the host-info worker; its method is spelled Lookup,
            ' which VB treats the same as LookUp.
            If rdoDNSHostInfo.Checked = True Then
                If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("DNS Host Info Lookup(Address: " & Me.txtDNSAddress.Text & ")")
                Dim DNSInstance As New DNSHostInfo
                DNSInstance.Address = Me.txtDNSAddress.Text
                DNSInstance.Output = Me.txtDNSResults
                Dim DNSThread As New Thread(AddressOf DNSInstance.Lookup)
                DNSThread.Start()
                While DNSThread.ThreadState <> ThreadState.Stopped
                    Windows.Forms.Application.DoEvents()
                    Thread.Sleep(0)
                End While
                DNSInstance = Nothing
            End If

            ' Same pattern again with the IP-info worker.
            If rdoDNSIPInfo.Checked = True Then
                If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("DNS IP Info Lookup(Address: " & Me.txtDNSAddress.Text & ")")
                Dim DNSInstance As New DNSIPInfo
                DNSInstance.Address = Me.txtDNSAddress.Text
                DNSInstance.Output = Me.txtDNSResults
                Dim DNSThread As New Thread(AddressOf DNSInstance.LookUp)
                DNSThread.Start()
                While DNSThread.ThreadState <> ThreadState.Stopped
                    Windows.Forms.Application.DoEvents()
                    Thread.Sleep(0)
                End While
                DNSInstance = Nothing
            End If

            ' This option can be disabled at load on older systems, in which case this branch is
            ' never taken.
            If rdoDNSIPMX.Checked = True Then
                If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("MX Info Lookup(Address: " & Me.txtDNSAddress.Text & ")")
                Dim DNSInstance As New MXLookup
                DNSInstance.Address = Me.txtDNSAddress.Text
                DNSInstance.Output = Me.txtDNSResults
                Dim DNSThread As New Thread(AddressOf DNSInstance.LookUp)
                DNSThread.Start()
                While DNSThread.ThreadState <> ThreadState.Stopped
                    Windows.Forms.Application.DoEvents()
                    Thread.Sleep(0)
                End While
                DNSInstance = Nothing
            End If

            'End Operation'
            Busy(False)

        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub cmdWhoisLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWhoisLookup.Click
        Try
            If Me.txtWhoisAddress.Text = "" Then
                MessageBox.Show("Please enter a address before proceeding.")
                Exit Sub
            End If
            If Me.cboWhoisServer.Text = "" Then Me.cboWhoisServer.Text = "whois.networksolutions.com"

            'Begin Operation'
            Busy(True)

            If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("Whois Lookup (Server: " & Me.cboWhoisServer.Text & " Target:" & Me.txtWhoisAddress.Text & ")")
            Me.txtWhoisResults.Text = ""
            Dim WhoisInstance As New Whois
            WhoisInstance.Address = Me.txtWhoisAddress.Text
            WhoisInstance.Output = Me.txtWhoisResults
            WhoisInstance.Server = Me.cboWhoisServer.Text
            ' The whois worker also needs Server, so all three fields must be set before the
            ' thread starts.
            Dim WhoisThread As New Thread(AddressOf WhoisInstance.LookUp)
            WhoisThread.Start()

            ' Same message-pumping wait as the DNS lookups; the handler stays here until the whois
            ' thread stops.
            While WhoisThread.ThreadState <> ThreadState.Stopped
                Windows.Forms.Application.DoEvents()
                Thread.Sleep(0)
            End While

            'End Operation'
            Busy(False)

        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub cmdHTMLLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHTMLLookup.Click
        Try
            If Me.txtHTMLAddress.Text = "" Then
                MessageBox.Show("Please enter a address before proceeding.")
                Exit Sub
            End If

            'Begin Operation'
            Busy(True)
            If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("View HTML (Address: " & Me.txtHTMLAddress.Text & ")")
            Me.txtHTMLResults.Text = ""
            ' The page-source worker follows the same Address/Output pattern as the DNS workers.
            Dim HTMLInstance As New GetHTML
            HTMLInstance.Address = Me.txtHTMLAddress.Text
            HTMLInstance.Output = Me.txtHTMLResults
            Dim HTMLThread As New Thread(AddressOf HTMLInstance.LookUp)
            HTMLThread.Start()
            ' The form stays responsive while the page is fetched, and Busy(False) runs only once
            ' the fetch thread has stopped.
            While HTMLThread.ThreadState <> ThreadState.Stopped
                Windows.Forms.Application.DoEvents()
                Thread.Sleep(0)
            End While
            HTMLInstance = Nothing

            'End Operation'
            Busy(False)

        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub cmdPingGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPingGo.Click
        Try
            If Me.txtPingAddress.Text = "" Then
                MessageBox.Show("Please enter a address before proceeding.")
                Exit Sub
            End If

            'Begin Operation'
            Busy(True)

            If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("Pinging (Address: " & Me.txtPingAddress.Text & ")")
            Me.txtPingResults.Text = ""

            Dim PingInstance As New PingI
            PingInstance.Address = Me.txtPingAddress.Text
            PingInstance.Output = Me.txtPingResults
            ' Fixes the echo count at four for every ping started from this button.
            PingInstance.NumPackets = 4
            Dim PingThread As New Thread(AddressOf PingInstance.LookUp)
            PingThread.Start()

            ' Same wait loop; the ping results appear in txtPingResults as the worker writes them.
            While PingThread.ThreadState <> ThreadState.Stopped
                Windows.Forms.Application.DoEvents()
                Thread.Sleep(0)
            End While

            'End Operation'
            Busy(False)

        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub cboPacketIPs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPacketIPs.SelectedIndexChanged
        Try
            ' The combo is filled at load with IPAddress.ToString values, so Parse reads them back
            ' unchanged. Because PM is bound with Handles, assigning a new monitor moves the
            ' NewPacket handler to the new instance. If Parse throws, the assignment never happens
            ' and PM keeps its earlier value.
            PM = New Meltatro.Network.PacketMonitor.PacketMonitor(IPAddress.Parse(Me.cboPacketIPs.Text))
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub PM_NewPacket(ByVal monitor As Meltatro.Network.PacketMonitor.PacketMonitor, ByVal p As Meltatro.Network.PacketMonitor.Packet) Handles PM.NewPacket
        Try
            ' Each array position becomes a column: index 0 is the item text and later indices
            ' become subitems. Indices 0 to 4 are filled here.
            Dim PacketInfo(5) As String
            PacketInfo(0) = p.Time.ToString
            PacketInfo(1) = p.Protocol.ToString
            PacketInfo(2) = p.Source
            PacketInfo(3) = p.Destination
            PacketInfo(4) = p.TotalLength.ToString
            ' Adding the row and then the packet, in the same order on every call, is what keeps
            ' the list view index equal to the mPackets index.
            Me.lsvPacketLog.Items.Add(New ListViewItem(PacketInfo))
            mPackets.Add(p)
            ' EnsureVisible on Count - 1 scrolls to the newest row. With 10 rows it scrolls to
            ' index 9.
            If Me.chkPacketAutoScroll.Checked = True Then Me.lsvPacketLog.EnsureVisible(Me.lsvPacketLog.Items.Count - 1)
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub lsvPacketLog_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvPacketLog.DoubleClick
        Try
            If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("Loading packet detail view")
            If Me.lsvPacketLog.SelectedItems.Count > 0 Then
                ' Turns off auto-scroll so new packets do not scroll the chosen row out of view
                ' while its detail window is open.
                Me.chkPacketAutoScroll.Checked = False
                ' The selected row's Index doubles as the mPackets index because both lists are
                ' appended together and cleared together. DirectCast gives back the Packet type
                ' that the detail form's constructor takes.
                Dim PNF As New Meltatro.Network.PacketMonitor.PacketForm(DirectCast(mPackets(Me.lsvPacketLog.SelectedItems.Item(0).Index), Meltatro.Network.PacketMonitor.Packet))
                PNF.Show()
            End If
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub cmdPacketStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPacketStart.Click
        Try
            If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("Starting IPM")
            ' PM stays Nothing until an address has been picked in cboPacketIPs, so Start cannot
            ' run without an interface.
            If Not PM Is Nothing Then
                PM.Start()
                Me.sbrpIPMStatus.Text = "IPM: Monitoring"
                ' Locking the address combo stops PM from being replaced while it is capturing;
                ' Stop unlocks it.
                Me.cboPacketIPs.Enabled = False
                Me.cmdPacketStart.Enabled = False
                Me.cmdPacketStop.Enabled = True
            Else
                MessageBox.Show("Please select an interface to monitor.")
            End If
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub cmdPacketStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPacketStop.Click
        Try
            If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("Stopping IPM")
            ' The UI is reset whether or not a monitor exists, so Stop always brings back the idle
            ' state of the buttons.
            If Not PM Is Nothing Then PM.Stop()
            Me.sbrpIPMStatus.Text = "IPM: Not Monitoring"
            Me.cboPacketIPs.Enabled = True
            Me.cmdPacketStart.Enabled = True
            Me.cmdPacketStop.Enabled = False
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub cmdPacketClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPacketClear.Click
        Try
            If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("Clearing IPM packet list")
            ' Both lists are emptied so their indices stay in step for the next capture.
            ' TrimToSize then shrinks the capacity left over from a long capture.
            mPackets.Clear()
            mPackets.TrimToSize()
            Me.lsvPacketLog.Items.Clear()
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub lsvPacketLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvPacketLog.Click
        Try
            ' Any click in the log turns auto-scroll off, so the user's place in the list is not
            ' moved by new packets.
            Me.chkPacketAutoScroll.Checked = False
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Shows the product version reported by the Application class.
            Me.lblAboutVersion.Text = "Version " & Application.ProductVersion

            If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("Loading local IPs")
            'Social: Load Ethernet Adapters'
            Dim NetHostEntry As IPHostEntry = Dns.Resolve(Dns.GetHostName())
            ' Each address the local host name resolves to becomes one combo entry, in the order
            ' Resolve returns them.
            Dim NetAddresses As IPAddress() = NetHostEntry.AddressList
            Dim x As Integer
            For x = 0 To NetAddresses.Length - 1
                Me.cboPacketIPs.Items.Add(NetAddresses(x).ToString)
            Next x
            'Social: Make Title Blank'
            If RS.GetSetting("NoAbtAmin") <> 1 Then Me.lblAboutTitle.Text = ""
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("IPM Disabled.")
            ' Moving the tab page under tabHidden takes it out of tabMain, so the packet tab is
            ' not shown. The next lines shrink its status panel to zero width.
            Me.tabpPacket.Parent = Me.tabHidden
            Me.tabMain.SelectedTab = Me.tabpDNSInfo
            Me.sbrpIPMStatus.AutoSize = StatusBarPanelAutoSize.None
            Me.sbrpIPMStatus.MinWidth = 0
            Me.sbrpIPMStatus.Width = 0
            ' The MX option stays enabled only on the NT platform family with major version 5 or
            ' higher. For example, an NT-family 4.0 system has major version 4, which is below 5,
            ' so the option is disabled. Or evaluates both sides.
            If System.Environment.OSVersion.Platform <> PlatformID.Win32NT Or System.Environment.OSVersion.Version.Major < 5 Then
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("DnsQuery Disabled Due to OS")
                Me.rdoDNSIPMX.Enabled = False
            End If
            ' CInt throws if a setting is not numeric. That jumps to the Catch, and the rest of
            ' the load, including the help file setup, is skipped.
            intAbtAminGradientShiftMax = CInt(RS.GetSetting("AbtAminGradientShiftMax"))
            intAbtAminGradientShiftMin = CInt(RS.GetSetting("AbtAminGradientShiftMin"))
            ' Dir returns an empty string when no file matches. The file name is joined straight
            ' onto AppPath(), so AppPath() has to end with a path separator for the lookup to
            ' work.
            If Dir(AppPath() & "NetChecker Help.chm") <> "" Then
                hlpHelpProvider.HelpNamespace = AppPath() & "NetChecker Help.chm"
            Else
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Help file not found.")
            End If
            If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("Main Form Loaded")
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Minimizing hides the window entirely; double-clicking nfiMain is how it comes back.
            If Me.WindowState = FormWindowState.Minimized Then Me.Hide()
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub lblAboutSupportForum_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAboutSupportForum.LinkClicked
        Try
            If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("Start(http://forums.vendor-site.example/index.php?showforum=14)")
            ' Opens the support forum address in the system's default handler for web addresses.
            Process.Start("http://forums.vendor-site.example/index.php?showforum=14")
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Try
            If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("Issuing Exit() Via Exit Button")
            ' Hiding the notification icon first means the icon is removed and not left showing in
            ' the notification area after the exit.
            Me.nfiMain.Visible = False
            ' Application.Exit closes the program from the Exit button.
            Application.Exit()
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub lblAboutvWeb_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAboutvWeb.LinkClicked
        Try
            If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("Start(http://www.vendor-site.example)")
            ' Opens the product web address in the system's default handler.
            Process.Start("http://www.vendor-site.example")
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub tmrTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTime.Tick
        Try
            ' The invariant culture keeps the AM/PM marker in English on every system; for example
            ' 15:07:09 shows as "3:07:09 PM".
            Me.sbrpTime.Text = DateTime.Now.ToString("h:mm:ss tt", DateTimeFormatInfo.InvariantInfo)
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub nfiMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles nfiMain.DoubleClick
        Try
            ' Show is called before the window state is set back to Normal, so the window
            ' reappears from its hidden, minimized state.
            Me.Show()
            WindowState = FormWindowState.Normal
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub lblAboutSupportSite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAboutSupportSite.LinkClicked
        Try
            If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("Start(http://www.vendor-site.example/netchecker/)")
            ' Opens the support site address in the system's default handler.
            Process.Start("http://www.vendor-site.example/netchecker/")
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub frmMain_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' F9 forces a full garbage collection on request.
            If e.KeyValue = Keys.F9 Then
                If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("GC.Collect via user command")
                GC.Collect()
            End If
            If e.KeyValue = Keys.F1 Then
                ' F1 uses the same file check as load, so help only opens when the .chm file sits
                ' in the AppPath() folder.
                If Dir(AppPath() & "NetChecker Help.chm") <> "" Then
                    Help.ShowHelp(Me, AppPath() & "NetChecker Help.chm")
                Else
                    If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Help file not found.")
                End If
            End If
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub tabMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        Try
            ' The About animation timer runs only while the About tab is selected, and only when
            ' the same NoAbtAmin test used at load passes. Leaving the tab always stops it.
            If Me.tabMain.SelectedTab Is Me.tabpAbout Then 'AbtAmin
                If RS.GetSetting("NoAbtAmin") <> 1 Then Me.tmrAboutGfx.Enabled = True
            Else
                Me.tmrAboutGfx.Enabled = False
            End If
            ' Puts the caret in the address box of the newly selected lookup tab, so the user can
            ' type straight away.
            If Me.tabMain.SelectedTab Is Me.tabpDNSInfo Then
                Me.txtDNSAddress.Focus()
            ElseIf Me.tabMain.SelectedTab Is Me.tabpWhois Then
                Me.txtWhoisAddress.Focus()
            ElseIf Me.tabMain.SelectedTab Is Me.tabpViewHTML Then
                Me.txtHTMLAddress.Focus()
            ElseIf Me.tabMain.SelectedTab Is Me.tabpPing Then
                Me.txtPingAddress.Focus()
            End If
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub

    Private Sub cmdOtherHTMLEncode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOtherHTMLEncode.Click
        Try
            ' The box and button are disabled while the text is encoded in place, then enabled
            ' again once HTMLEncode returns.
            txtOtherHTMLEncode.Enabled = False
            cmdOtherHTMLEncode.Enabled = False
            txtOtherHTMLEncode.Text = HTMLEncode(txtOtherHTMLEncode.Text)
            txtOtherHTMLEncode.Enabled = True
            cmdOtherHTMLEncode.Enabled = True
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try

    End Sub

End Class

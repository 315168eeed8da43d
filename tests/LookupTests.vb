Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' Each lookup runs on its own thread and writes into the results box that the form owns.
''' </summary>
Public Class LookupTests

    ''' <summary>
    ''' Checks the named radio button for the lookup kind, types the address, clicks the lookup
    ''' button and returns the results box text. No tab is selected, so this relies on the DNS
    ''' button being clickable as the form opens.
    ''' </summary>
    Private Shared Function DNSLookup(ByVal lookupType As String, ByVal address As String) As String
        Using d As New MainFormDriver
            d.Ctl(lookupType).Checked = True
            d.Ctl("txtDNSAddress").Text = address
            d.Ctl("cmdDNSLookup").PerformClick()
            Return d.Ctl("txtDNSResults").Text
        End Using
    End Function

    <Theory>
    <InlineData("rdoDNSDomain2IP", "localhost", "127.0.0.1")>
    <InlineData("rdoDNSHostInfo", "localhost", "127.0.0.1")>
    <InlineData("rdoDNSIPInfo", "127.0.0.1", "Host name : localhost")>
    Public Sub DNSLookupsWriteTheirResults(ByVal lookupType As String, ByVal address As String, ByVal expected As String)
        ' Contains rather than Equal, because the results box holds more than the one expected
        ' line.
        Assert.Contains(expected, DNSLookup(lookupType, address))
    End Sub

    <Fact>
    Public Sub NameThatCannotResolveWritesLookupError()
        ' Names under .invalid are reserved and never resolve, so the lookup has to fail.
        Assert.Contains("Lookup Error:", DNSLookup("rdoDNSDomain2IP", "nothing.invalid"))
    End Sub

    <Fact>
    Public Sub PingShowsFourRepliesAndStatistics()
        Using d As New MainFormDriver
            d.SelectTab("tabMain", "tabpPing")
            d.Ctl("txtPingAddress").Text = "127.0.0.1"
            Dim writtenFromAnotherThread As Boolean
            ' Records whether any write to the results box came from a thread other than the UI
            ' thread; the flag is ORed, so a single such write stays recorded.
            AddHandler CType(d.Ctl("txtPingResults"), TextBox).TextChanged, Sub(box, e) writtenFromAnotherThread = writtenFromAnotherThread Or box.InvokeRequired
            d.Ctl("cmdPingGo").PerformClick()
            Dim results As String = d.Ctl("txtPingResults").Text
            ' Split gives one more piece than there are matches, hence the minus one: four replies
            ' give five pieces.
            Assert.Equal(4, Split(results, "Reply from 127.0.0.1").Length - 1)
            Assert.Contains("Sent = 4, Received = 4, Lost = 0", results)
            Assert.False(writtenFromAnotherThread)
        End Using
    End Sub

    <Fact>
    Public Sub PingOfANameThatCannotResolveLeavesNoRawSocketOpen()
        Using d As New MainFormDriver
            d.SelectTab("tabMain", "tabpPing")
            d.Ctl("txtPingAddress").Text = "nothing.invalid"
            ' /proc/net/raw has a header line and one line per open raw socket, so equal counts
            ' before and after mean no raw socket was left open.
            Dim rawSockets As Integer = File.ReadAllLines("/proc/net/raw").Length
            d.Ctl("cmdPingGo").PerformClick()
            ' Each of the four attempts writes its own error line.
            Assert.Equal(4, Split(d.Ctl("txtPingResults").Text, "An Error occured: ").Length - 1)
            Assert.Equal(rawSockets, File.ReadAllLines("/proc/net/raw").Length)
        End Using
    End Sub

    <Fact>
    Public Sub ViewHTMLShowsHeadersThenBody()
        Dim port As Integer
        ' Binding to port 0 lets the system pick a free port, which is released again so the
        ' HttpListener can take it.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Using server As New HttpListener
            server.Prefixes.Add("http://127.0.0.1:" & port & "/")
            server.Start()
            ' Serves one request with a custom header and a body ending in LF, so the results can
            ' show the headers before the body and the body's line break as CRLF.
            Dim serve As New Thread(Sub()
                                        Dim context As HttpListenerContext = server.GetContext()
                                        context.Response.AddHeader("X-Test", "yes")
                                        Dim body() As Byte = Encoding.ASCII.GetBytes("<html>hello</html>" & vbLf)
                                        context.Response.OutputStream.Write(body, 0, body.Length)
                                        context.Response.Close()
                                    End Sub)
            serve.Start()
            Using d As New MainFormDriver
                d.SelectTab("tabMain", "tabpViewHTML")
                d.Ctl("txtHTMLAddress").Text = "127.0.0.1:" & port & "/page.html"
                d.Ctl("cmdHTMLLookup").PerformClick()
                Dim results As String = d.Ctl("txtHTMLResults").Text
                Assert.Contains("X-Test: yes" & vbCrLf, results)
                ' The results text is passed as the message, so it is shown when the order check
                ' fails.
                Assert.True(results.IndexOf("X-Test: yes") < results.IndexOf("<html>hello</html>" & vbCrLf), results)
            End Using
            ' Waits for the serving thread before the listener is disposed.
            serve.Join()
        End Using
    End Sub

End Class

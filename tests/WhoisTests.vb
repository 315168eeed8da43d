Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class WhoisTests

    <Fact>
    Public Sub WhoisSendsTheQueryAndShowsTheReplyWithCRLFLineBreaks()
        ' Port 43 is the whois port the form is expected to connect to; this listener answers a
        ' single connection on its own thread.
        Dim server As New TcpListener(IPAddress.Loopback, 43)
        server.Start()
        Dim query As String = Nothing
        Dim serve As New Thread(Sub()
                                    Using client As TcpClient = server.AcceptTcpClient()
                                        Dim stream As NetworkStream = client.GetStream()
                                        Dim buffer(255) As Byte
                                        ' A single Read takes the short query. query is checked
                                        ' only after Join, so the thread's write to it is seen.
                                        query = Encoding.ASCII.GetString(buffer, 0, stream.Read(buffer, 0, buffer.Length))
                                        ' The reply uses LF alone, so the assertion shows that the
                                        ' form turns each line break into CRLF.
                                        Dim reply() As Byte = Encoding.ASCII.GetBytes("Domain Name: EXAMPLE.TEST" & vbLf & "Status: active" & vbLf)
                                        stream.Write(reply, 0, reply.Length)
                                    End Using
                                End Sub)
        serve.Start()
        Try
            Using d As New MainFormDriver
                d.SelectTab("tabMain", "tabpWhois")
                d.Ctl("cboWhoisServer").Text = "localhost"
                d.Ctl("txtWhoisAddress").Text = "example.test"
                d.Ctl("cmdWhoisLookup").PerformClick()
                Assert.Contains("Domain Name: EXAMPLE.TEST" & vbCrLf & "Status: active" & vbCrLf, d.Ctl("txtWhoisResults").Text)
            End Using
            serve.Join()
            ' The form sends the bare domain followed by CRLF.
            Assert.Equal("example.test" & vbCrLf, query)
        Finally
            ' Stops the listener even when an assertion fails, which frees port 43.
            server.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub RefusedConnectionWritesLookupError()
        Using d As New MainFormDriver
            d.SelectTab("tabMain", "tabpWhois")
            d.Ctl("cboWhoisServer").Text = "localhost"
            d.Ctl("txtWhoisAddress").Text = "example.test"
            d.Ctl("cmdWhoisLookup").PerformClick()
            ' Nothing listens on localhost port 43 here, so the connection is refused and the form
            ' writes its error text first.
            Assert.StartsWith("Lookup Error:", d.Ctl("txtWhoisResults").Text)
        End Using
    End Sub

End Class

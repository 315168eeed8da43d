Imports System.Net.Sockets
Imports Meltatro.Network.PacketMonitor

Public Class PacketTests

    <Fact>
    Public Sub PacketReadsTheIPv4AndTCPHeaders()
        ' 20-byte IPv4 header (total length 40, TTL 64, protocol 6) and the ports of a TCP header.
        Dim data() As Byte = {&H45, 0, 0, 40, 0, 1, 0, 0, 64, 6, 0, 0, 10, 0, 0, 1, 10, 0, 0, 2,
                              &H4, &HD2, 0, 80, 0, 0, 0, 0, 0, 0, 0, 0, &H50, 2, 0, 0, 0, 0, 0, 0}
        Dim p As New Packet(data)
        Assert.Equal(ProtocolType.Tcp, p.Protocol)
        Assert.Equal("10.0.0.1:1234", p.Source)
        Assert.Equal("10.0.0.2:80", p.Destination)
        Assert.Equal(40, p.TotalLength)
    End Sub

End Class

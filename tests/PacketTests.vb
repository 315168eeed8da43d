Imports System.Net.Sockets
Imports System.Reflection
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

    ''' <summary>
    ''' No raw IP socket is to be had here, so the monitor's NewPacket is raised as its reader
    ''' raises it, after the user has picked an interface.
    ''' </summary>
    <Fact>
    Public Sub EachArrivingPacketIsLoggedOnce()
        Using d As New MainFormDriver
            d.Ctl("cboPacketIPs").SelectedIndex = 0
            Dim monitor As Object = d.Form.GetType().GetProperty("PM", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d.Form)
            Dim handlers As [Delegate] = CType(monitor.GetType().GetField("NewPacketEvent", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(monitor), [Delegate])
            handlers.DynamicInvoke(monitor, New Packet(New Byte() {&H45, 0, 0, 20, 0, 1, 0, 0, 64, 1, 0, 0, 10, 0, 0, 1, 10, 0, 0, 2}))
            Assert.Equal(1, d.Ctl("lsvPacketLog").Items.Count)
        End Using
    End Sub

End Class

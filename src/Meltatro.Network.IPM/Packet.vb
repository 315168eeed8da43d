Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' One IPv4 datagram as read by PacketMonitor, header first. Source and Destination carry the
''' port for TCP and UDP, which both start with the source and destination ports.
''' </summary>
Public Class Packet
    Private mTime As DateTime
    Private mProtocol As ProtocolType
    Private mSource As String
    Private mDestination As String
    Private mTotalLength As Integer
    Private mTTL As Integer
    Private mHeaderLength As Integer

    Public Sub New(ByVal data() As Byte)
        mTime = DateTime.Now
        ' The low nibble of the first byte counts the header in 32-bit words.
        mHeaderLength = (data(0) And &HF) * 4
        mTotalLength = data(2) * 256 + data(3)
        mTTL = data(8)
        mProtocol = CType(data(9), ProtocolType)
        mSource = New IPAddress(New Byte() {data(12), data(13), data(14), data(15)}).ToString
        mDestination = New IPAddress(New Byte() {data(16), data(17), data(18), data(19)}).ToString
        If (mProtocol = ProtocolType.Tcp Or mProtocol = ProtocolType.Udp) And data.Length >= mHeaderLength + 4 Then
            mSource &= ":" & (data(mHeaderLength) * 256 + data(mHeaderLength + 1))
            mDestination &= ":" & (data(mHeaderLength + 2) * 256 + data(mHeaderLength + 3))
        End If
    End Sub

    Public ReadOnly Property Time() As DateTime
        Get
            Return mTime
        End Get
    End Property

    Public ReadOnly Property Protocol() As ProtocolType
        Get
            Return mProtocol
        End Get
    End Property

    Public ReadOnly Property Source() As String
        Get
            Return mSource
        End Get
    End Property

    Public ReadOnly Property Destination() As String
        Get
            Return mDestination
        End Get
    End Property

    Public ReadOnly Property TotalLength() As Integer
        Get
            Return mTotalLength
        End Get
    End Property

    Public ReadOnly Property TTL() As Integer
        Get
            Return mTTL
        End Get
    End Property

    Public ReadOnly Property HeaderLength() As Integer
        Get
            Return mHeaderLength
        End Get
    End Property
End Class

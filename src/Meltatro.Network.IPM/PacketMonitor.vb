Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Watches every inbound IP datagram of one local address through a raw socket and raises
''' NewPacket for each of them, on the thread that read it.
''' </summary>
Public Class PacketMonitor
    Private mIP As IPAddress
    Private mSocket As Socket
    Private mBuffer(65535) As Byte

    Public Event NewPacket(ByVal monitor As PacketMonitor, ByVal p As Packet)

    Public Sub New(ByVal ip As IPAddress)
        mIP = ip
    End Sub

    ''' <summary>
    ''' Opens the raw socket with the IP header included and every inbound datagram switched on,
    ''' then keeps reading until Stop. The socket's errors reach the caller.
    ''' </summary>
    Public Sub Start()
        mSocket = New Socket(AddressFamily.InterNetwork, SocketType.Raw, ProtocolType.IP)
        mSocket.Bind(New IPEndPoint(mIP, 0))
        mSocket.SetSocketOption(SocketOptionLevel.IP, SocketOptionName.HeaderIncluded, True)
        mSocket.IOControl(IOControlCode.ReceiveAll, BitConverter.GetBytes(1), Nothing)
        mSocket.BeginReceive(mBuffer, 0, mBuffer.Length, SocketFlags.None, AddressOf OnReceive, mSocket)
    End Sub

    Public Sub [Stop]()
        If mSocket IsNot Nothing Then mSocket.Close()
        mSocket = Nothing
    End Sub

    Private Sub OnReceive(ByVal ar As IAsyncResult)
        Dim sock As Socket = DirectCast(ar.AsyncState, Socket)
        Try
            Dim length As Integer = sock.EndReceive(ar)
            Dim data(length - 1) As Byte
            Array.Copy(mBuffer, data, length)
            RaiseEvent NewPacket(Me, New Packet(data))
            sock.BeginReceive(mBuffer, 0, mBuffer.Length, SocketFlags.None, AddressOf OnReceive, sock)
        Catch ex As ObjectDisposedException
            ' Stop closed the socket, which ends the reading.
        Catch ex As SocketException
            ' A closed or failed socket ends the reading as well.
        End Try
    End Sub
End Class

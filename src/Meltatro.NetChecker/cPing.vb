' Sends one ICMP echo request over a raw IPv4 socket and decodes the reply into fields that
' callers read back through properties. Ping builds the request in steps: it marshals the ICMP
' header class to bytes, appends an ASCII payload, pads to an even length and writes the Internet
' checksum. It then sends, starts a timer and blocks for a single datagram. The received bytes are
' copied back into the IP and ICMP header classes, and the reply is accepted only when its
' identifier matches this process's. Reset clears the m_ result fields at the start of each Ping
' (TTL excepted), so the properties and description functions reflect the latest call.
Imports System.Net
Imports System.Net.Sockets
Imports System
Imports System.Runtime.InteropServices
Imports System.Text
Public Class cPing
    ''' <summary>
    ''' Sequential layout of exactly 8 bytes, matching the ICMP echo header on the wire, so Marshal
    ''' can copy it to and from byte arrays. Multi-byte fields hold raw wire bytes, which is why
    ''' Ping byte-swaps Sequence.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Size:=8)> _
    Private Class ICMPHEADER
        Public Type As Byte 'type of message (8)
        Public Code As Byte 'code of message usually (0)
        Public Checksum As Int16
        Public Id As Int16
        Public Sequence As Int16
    End Class

    ''' <summary>
    ''' Fixed 20-byte IPv4 header with no options. Len packs version and header length in one byte.
    ''' Total_len, like the other multi-byte fields, is in network order after a raw copy and must
    ''' be swapped before use.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Size:=20)> _
    Private Class IPHEADER
        Public Len As Byte
        Public Tos As Byte
        Public Total_len As Int16
        Public Ident As Int16
        Public Frag_and_flags As Int16
        Public Ttl As Byte
        Public Proto As Byte
        Public CheckSum As Int16
        Public SourceIP As Int32
        Public Destip As Int32
    End Class
    ''' <summary>
    ''' Result fields filled by Ping and exposed read-only below. SocketErrNumber stays 0 unless a
    ''' SocketException was caught.
    ''' </summary>
    Private m_sErrDesc As String
    Private m_iPingTime As Int32
    Private m_bICMPType As Byte, m_bICMPCode As Byte
    Private m_bTtl As Byte
    Private m_bProto As Byte
    Private m_sSourceIP As String
    Private m_sDestIP As String
    Private m_wSequence As Int16
    Private m_wPacketLen As Int16, m_iSocketErr As Int32
    ''' <summary>
    ''' Timer started just after the send and read after the receive, so PingTime covers only the
    ''' wait for the reply.
    ''' </summary>
    Dim time As New cTime

    ''' <summary>
    ''' Clears the previous call's results so a failed Ping does not report stale addresses, times
    ''' or error text. m_bTtl is not cleared here.
    ''' </summary>
    Private Sub Reset()
        Try
            m_sErrDesc = ""
            m_sSourceIP = ""
            m_sDestIP = ""
            m_iPingTime = 0
            m_bICMPType = 0
            m_bICMPCode = 0
            m_bProto = 0
            m_wSequence = 0
            m_wPacketLen = 0
            m_iSocketErr = 0
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try

    End Sub
    ''' <summary>
    ''' Length of the ICMP part of the reply (IP total length minus the 20-byte IP header), set only
    ''' when a matching reply arrives.
    ''' </summary>
    Public ReadOnly Property PacketLength() As Int16
        Get
            Try
                Return m_wPacketLen
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End Try

        End Get
    End Property
    Public ReadOnly Property DestinationIP() As String
        Get
            Try
                Return m_sDestIP
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End Try

        End Get
    End Property
    Public ReadOnly Property SourceIP() As String
        Get
            Try
                Return m_sSourceIP
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End Try

        End Get
    End Property
    ''' <summary>
    ''' Sequence number echoed in the reply, already converted back to host order.
    ''' </summary>
    Public ReadOnly Property Sequence() As Int16
        Get
            Try
                Return m_wSequence
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End Try

        End Get
    End Property
    ''' <summary>
    ''' Holds the TTL read from the last reply. Assigning it does not affect the packets Ping sends,
    ''' and a successful Ping overwrites it.
    ''' </summary>
    Public Property TTL() As Byte
        Get
            Try
                Return m_bTtl
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End Try

        End Get
        Set(ByVal Value As Byte)
            Try
                m_bTtl = Value
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End Try

        End Set
    End Property
    Public ReadOnly Property ErrDescription() As String
        Get
            Try
                Return m_sErrDesc
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End Try

        End Get
    End Property
    Public ReadOnly Property SocketErrNumber() As Int32
        Get
            Try
                Return m_iSocketErr
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End Try

        End Get
    End Property
    ''' <summary>
    ''' Value returned by the timer's Finish after the reply was received; 0 if the call failed
    ''' before that point.
    ''' </summary>
    Public ReadOnly Property PingTime() As Int32
        Get
            Try
                Return m_iPingTime
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End Try

        End Get
    End Property
    ''' <summary>
    ''' Used as the socket send and receive timeouts, which the Socket options take in milliseconds.
    ''' </summary>
    Const TIMEOUT = 5000
    ''' <summary>
    ''' Returns True only when a reply whose Id matches this process arrives. Every exception is
    ''' caught, so failures return the Boolean default False, with details in ErrDescription and
    ''' SocketErrNumber.
    ''' </summary>
    Public Function Ping(ByVal sAddress As String, Optional ByVal wSequence As Int16 = 0, Optional ByVal sData As String = "") As Boolean
        Try
            Dim bPacket() As Byte
            Dim bRecv() As Byte
            Dim oAscii As Encoding
            Dim lReceived As Int32
            Dim oICMPH As New ICMPHEADER
            Dim oIPH As New IPHEADER
            Dim os As System.Diagnostics.Process
            Dim oEpRemote As EndPoint
            Dim oEpForeign As EndPoint
            Dim oSocket As System.Net.Sockets.Socket

            Try

                ' A raw ICMP socket delivers whole IP datagrams, including the IP header, which is
                ' why the receive buffer and parsing allow for IPHEADER in front of the ICMP data.
                oSocket = New System.Net.Sockets.Socket(AddressFamily.InterNetwork, SocketType.Raw, ProtocolType.Icmp)
                os = System.Diagnostics.Process.GetCurrentProcess()
                oAscii = System.Text.ASCIIEncoding.ASCII
                ' Placeholder endpoint that ReceiveFrom requires and overwrites with the sender's
                ' address; its value is never read.
                oEpRemote = New IPEndPoint(IPAddress.Loopback, 0)

                Reset()

                ' An empty payload is replaced with 24 bytes, giving a 32-byte request (8 header
                ' plus 24 data).
                If sData.Length = 0 Then
                    sData = New String("P"c, 24)
                End If

                oICMPH.Type = 8
                ' Masking with 32767 keeps the process id within the positive Int16 range: for
                ' example, pid 40000 becomes 40000 And 32767 = 7232. The same mask is applied when
                ' checking the reply, so the raw bytes compare equal without byte swapping.
                oICMPH.Id = os.Id And 32767
                ' Converted to network order here and converted back at m_wSequence, so callers
                ' see the number they passed.
                oICMPH.Sequence = IPAddress.HostToNetworkOrder(wSequence)

                If IcmpHeaderToByte(oICMPH, bPacket) Then

                    ' Extends the 8 header bytes to header plus payload; ReDim Preserve keeps the
                    ' header bytes already copied.
                    ReDim Preserve bPacket(0 To System.Runtime.InteropServices.Marshal.SizeOf(oICMPH) + sData.Length - 1)

                    oAscii.GetBytes(sData, 0, sData.Length, bPacket, System.Runtime.InteropServices.Marshal.SizeOf(oICMPH))
                    ' Rounds the length up to an even number because CheckSum sums 16-bit pairs.
                    ' 33 gives (34 And -2) = 34, so one zero byte is added, while 32 stays 32.
                    ReDim Preserve bPacket((bPacket.Length + 1 And &HFFFFFFFE) - 1)

                    ' Room for the echoed packet plus the 20-byte IP header that the raw socket
                    ' prepends.
                    ReDim bRecv(0 To bPacket.Length - 1 + System.Runtime.InteropServices.Marshal.SizeOf(oIPH))
                    ' Must run after padding and before SendTo; the checksum field at bytes 2–3 is
                    ' still zero here because Checksum was never assigned.
                    Call CheckSum(bPacket)
                End If
                ' Uses the first address the resolver returns; a failed lookup throws and lands in
                ' the general exception handler.
                oEpForeign = New IPEndPoint(Dns.Resolve(sAddress).AddressList(0), 0)

                oSocket.Blocking = True
                ' With blocking mode and these options, a receive that waits past TIMEOUT throws a
                ' SocketException. That exception records the message and error code instead of
                ' hanging.
                oSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReceiveTimeout, TIMEOUT)
                oSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.SendTimeout, TIMEOUT)

                If oSocket.SendTo(bPacket, oEpForeign) < 0 Then
                    m_sErrDesc = "Socket Error"
                    oSocket.Close()
                    Return False
                End If
                time.Start()
                ' Reads only one datagram; any ICMP packet arriving at this raw socket can be the
                ' one read, which the Id check below filters.
                lReceived = oSocket.ReceiveFrom(bRecv, oEpRemote)
                If lReceived < 0 Then
                    m_sErrDesc = "Socket Error"
                    oSocket.Close()
                    Return False
                End If

                m_iPingTime = time.Finish

                ' The IP header is read from offset 0 and the ICMP header from offset 20. This
                ' assumes an IP header without options.
                Call ByteToClass(bRecv, 0, oIPH)
                Call ByteToClass(bRecv, System.Runtime.InteropServices.Marshal.SizeOf(oIPH), oICMPH)


                ' Raw ICMP sockets see replies meant for other processes too, so a mismatched Id
                ' fails the call rather than reporting someone else's result.
                If oICMPH.Id <> (os.Id And 32767) Then
                    m_sErrDesc = "Ping reply was from another process"
                    oSocket.Close()
                    Return False
                Else
                    ' Example: an echo reply to the default 32-byte request has Total_len 52 once
                    ' swapped, so PacketLength is 52 − 20 = 32.
                    m_wPacketLen = IPAddress.HostToNetworkOrder(oIPH.Total_len) - CShort(System.Runtime.InteropServices.Marshal.SizeOf(oIPH))
                    m_bTtl = oIPH.Ttl
                    m_bProto = oIPH.Proto
                    ' Turns the signed Int32 into its unsigned value in a Long for the IPAddress
                    ' constructor. If bit 31 is set, the shift puts it at bit 32, which adds 2^32.
                    ' For example, −1 becomes −1 + 4294967296 = 4294967295.
                    m_sSourceIP = New System.Net.IPAddress(oIPH.SourceIP + ((CLng(oIPH.SourceIP) << 1) And &H100000000L)).ToString()
                    m_sDestIP = New System.Net.IPAddress(oIPH.Destip + ((CLng(oIPH.Destip) << 1) And &H100000000L)).ToString()
                    m_bICMPType = oICMPH.Type
                    m_bICMPCode = oICMPH.Code
                    m_wSequence = IPAddress.HostToNetworkOrder(oICMPH.Sequence)
                End If
                oSocket.Close()
                Return True
            Catch ex As SocketException
                m_sErrDesc = ex.Message
                m_iSocketErr = ex.ErrorCode

            Catch ex As Exception
                m_sErrDesc = ex.Message
            Finally
                ' Closes the socket on the exception paths. The explicit Close calls above handle
                ' the returns inside the Try.
                If Not oSocket Is Nothing Then oSocket.Close()
            End Try

        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try

    End Function
    ''' <summary>
    ''' Internet checksum over the whole packet. Each pair of bytes is read as a little-endian
    ''' 16-bit word and the words are summed. The carries are folded back twice, for example 0x1FFFE
    ''' becomes 0x1 + 0xFFFE = 0xFFFF. The result is complemented and written back little-endian
    ''' into bytes 2–3. A one's-complement sum gives the same bytes whichever order pairs are read
    ''' in, as long as reading and writing match.
    ''' </summary>
    Private Function CheckSum(ByRef b() As Byte) As Int16
        Try
            Dim lLen As Int32
            Dim x As Int32
            Dim lCheckSum As Int32
            lLen = b.Length
            For x = 1 To lLen - 1 Step 2
                lCheckSum += (CInt(b(x)) << 8) Or b(x - 1)
            Next x
            lCheckSum = ((lCheckSum >> 16) And &HFFFF) + (lCheckSum And &HFFFF)
            lCheckSum += lCheckSum >> 16
            lCheckSum = Not lCheckSum
            b(2) = lCheckSum And &HFF
            b(3) = (lCheckSum And &HFF00) >> 8
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try

    End Function
    ''' <summary>
    ''' Pins the header object so its 8 marshalled bytes can be copied straight into a new array of
    ''' that size. It returns True on success and the Boolean default False if an exception was
    ''' caught.
    ''' </summary>
    Private Function IcmpHeaderToByte(ByVal oICMPH As ICMPHEADER, ByRef b() As Byte) As Boolean
        Try
            Dim lSize As Int32
            Dim oHandle As GCHandle
            Dim oAddr As IntPtr
            lSize = Marshal.SizeOf(oICMPH)
            ReDim b(0 To lSize - 1)
            oHandle = GCHandle.Alloc(oICMPH, GCHandleType.Pinned)
            oAddr = oHandle.AddrOfPinnedObject
            Marshal.Copy(oAddr, b, 0, lSize)
            oHandle.Free()
            Return True
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try

    End Function
    ''' <summary>
    ''' Overwrites the fields of the passed header object in place with Marshal.SizeOf(oStruct)
    ''' bytes starting at lStartOffset. The array must hold at least offset plus size bytes.
    ''' </summary>
    Private Function ByteToClass(ByVal b() As Byte, ByVal lStartOffset As Int32, ByRef oStruct As Object) As Boolean
        Try
            Dim oHandle As GCHandle
            Dim oAddr As IntPtr
            Dim lSize As Int32
            lSize = Marshal.SizeOf(oStruct)
            oHandle = GCHandle.Alloc(oStruct, GCHandleType.Pinned)
            oAddr = oHandle.AddrOfPinnedObject
            Marshal.Copy(b, lStartOffset, oAddr, lSize)
            oHandle.Free()
            Return True
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try

    End Function
    ''' <summary>
    ''' Describes the ICMP type stored by the last successful Ping. Values without a case, such as
    ''' 19–29 or above 36, fall through to "Reserved".
    ''' </summary>
    Public Function GetICMPTypeDesc() As String
        Try
            Select Case m_bICMPType
                Case 0 : GetICMPTypeDesc = "Echo reply"
                Case 1 : GetICMPTypeDesc = "Unassigned"
                Case 2 : GetICMPTypeDesc = "Unassigned"
                Case 3 : GetICMPTypeDesc = "Destination unreachable"
                Case 4 : GetICMPTypeDesc = "Source quench"
                Case 5 : GetICMPTypeDesc = "Redirect"
                Case 6 : GetICMPTypeDesc = "Alternate host address"
                Case 7 : GetICMPTypeDesc = "Unassigned"
                Case 8 : GetICMPTypeDesc = "Echo"
                Case 9 : GetICMPTypeDesc = "Router advertisement"
                Case 10 : GetICMPTypeDesc = "Router selection"
                Case 11 : GetICMPTypeDesc = "Time Exceeded"
                Case 12 : GetICMPTypeDesc = "Parameter problem"
                Case 13 : GetICMPTypeDesc = "Timestamp"
                Case 14 : GetICMPTypeDesc = "Timestamp reply"
                Case 15 : GetICMPTypeDesc = "Information request"
                Case 16 : GetICMPTypeDesc = "Information reply"
                Case 17 : GetICMPTypeDesc = "Address mask request"
                Case 18 : GetICMPTypeDesc = "Address mask reply"
                Case 30 : GetICMPTypeDesc = "Traceroute"
                Case 31 : GetICMPTypeDesc = "Datagram conversion error"
                Case 32 : GetICMPTypeDesc = "Mobile host redirect"
                Case 33 : GetICMPTypeDesc = "IPv6 (where - are - you)"
                Case 34 : GetICMPTypeDesc = "IPv6 (I - am - here)"
                Case 35 : GetICMPTypeDesc = "Mobile registration request"
                Case 36 : GetICMPTypeDesc = "Mobile registration reply"
                Case Else : GetICMPTypeDesc = "Reserved"
            End Select
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try

    End Function
    ''' <summary>
    ''' Only types 3, 5, 11 and 12 have code tables. Other types, or unlisted codes within them,
    ''' leave the result at Nothing.
    ''' </summary>
    Public Function GetICMPCodeDesc() As String
        Try
            Select Case m_bICMPType
                Case 3
                    Select Case m_bICMPCode
                        Case 0 : GetICMPCodeDesc = "Net unreachable"
                        Case 1 : GetICMPCodeDesc = "Host unreachable"
                        Case 2 : GetICMPCodeDesc = "Protocol unreachable"
                        Case 3 : GetICMPCodeDesc = "Port unreachable"
                        Case 4 : GetICMPCodeDesc = "Fragmentation needed and DF bit set"
                        Case 5 : GetICMPCodeDesc = "Source route failed"
                        Case 6 : GetICMPCodeDesc = "Destination network unknown"
                        Case 7 : GetICMPCodeDesc = "Destination host unknown"
                        Case 8 : GetICMPCodeDesc = "Source host isolated"
                        Case 9 : GetICMPCodeDesc = "Communication with destination network is administratively prohibited"
                        Case 10 : GetICMPCodeDesc = "Communication with destination host is administratively prohibited"
                        Case 11 : GetICMPCodeDesc = "Destination network unreachable for TOS"
                        Case 12 : GetICMPCodeDesc = "Destination host unreachable for TOS"
                    End Select
                Case 5
                    Select Case m_bICMPCode
                        Case 0 : GetICMPCodeDesc = "Redirect datagram for the network"
                        Case 1 : GetICMPCodeDesc = "Redirect datagram for the host"
                        Case 2 : GetICMPCodeDesc = "Redirect datagram for the TOS and network"
                        Case 3 : GetICMPCodeDesc = "Redirect datagram for the TOS and host"
                    End Select
                Case 11
                    Select Case m_bICMPCode
                        Case 0 : GetICMPCodeDesc = "Time to live exceeded in transit"
                        Case 1 : GetICMPCodeDesc = "Fragment reassembly time exceeded"
                    End Select
                Case 12
                    Select Case m_bICMPCode
                        Case 0 : GetICMPCodeDesc = "Pointer indicates the error"
                        Case 1 : GetICMPCodeDesc = "Missing a required option"
                        Case 2 : GetICMPCodeDesc = "Bad length"
                    End Select
            End Select
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try

    End Function
    ''' <summary>
    ''' Names the IP protocol number taken from the reply's IP header; a normal echo reply carries
    ''' 1, giving "ICMP".
    ''' </summary>
    Public Function Protocol() As String
        Try
            Select Case m_bProto
                Case 0 : Protocol = "IP"
                Case 1 : Protocol = "ICMP"
                Case 2 : Protocol = "IGMP"
                Case 3 : Protocol = "GGP"
                Case 6 : Protocol = "TCP"
                Case 12 : Protocol = "PUP"
                Case 17 : Protocol = "UDP"
                Case 22 : Protocol = "IDP"
                Case 41 : Protocol = "IPV6"
                Case 77 : Protocol = "ND"
                Case 78 : Protocol = "ICLFXBM"
                Case 255 : Protocol = "RAW"
                Case Else : Protocol = "Unknown Protocol"
            End Select
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try

    End Function
End Class

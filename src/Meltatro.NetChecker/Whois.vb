' Sends a whois query for Address to the host named in Server over TCP port 43, the whois port,
' and writes the reply to the Output textbox through a clsResponce. Callers set Server, Address
' and Output before LookUp. The response object is a field reused across calls and pointed at the
' current textbox each time. Failures in the query are written to the textbox as a Lookup Error
' block, while failures outside it go only to Trace, when GS.Level is at TraceLevel.Error or
' above.
Imports System.Drawing.Image
Imports System.Math
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Class Whois

    ''' <summary>
    ''' Address is the query text sent to the server, and Server is the host name that is resolved
    ''' and connected to.
    ''' </summary>
    Private mstrAddress, mstrServer As String
    Private mtxtRes As TextBox
    Dim Result As New clsResponce

    Public Property Address() As String
        Get
            Try
                Return mstrAddress
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & _
                    " Stack Trace: " & ex.StackTrace & _
                    " Source: " & ex.Source)
                End If
            End Try
        End Get

        Set(ByVal Value As String)
            Try
                mstrAddress = Value
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & _
                    " Stack Trace: " & ex.StackTrace & _
                    " Source: " & ex.Source)
                End If
            End Try
        End Set
    End Property

    Public Property Output() As TextBox
        Get
            Try
                Return mtxtRes
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & _
                    " Stack Trace: " & ex.StackTrace & _
                    " Source: " & ex.Source)
                End If
            End Try
        End Get

        Set(ByVal Value As TextBox)
            Try
                mtxtRes = Value
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & _
                    " Stack Trace: " & ex.StackTrace & _
                    " Source: " & ex.Source)
                End If
            End Try
        End Set
    End Property

    Public Property Server() As String
        Get
            Try
                Return mstrServer
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & _
                    " Stack Trace: " & ex.StackTrace & _
                    " Source: " & ex.Source)
                End If
            End Try
        End Get

        Set(ByVal Value As String)
            Try
                mstrServer = Value
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & _
                    " Stack Trace: " & ex.StackTrace & _
                    " Source: " & ex.Source)
                End If
            End Try
        End Set
    End Property

    Public Sub LookUp()
        Try
            Result.ResTBox = mtxtRes
            ' Starting at Nothing lets the Finally block tell whether a socket was ever created.
            Dim sock As Socket = Nothing

            Try
                sock = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
                ' Only the first resolved address is tried. An unknown host raises SocketException
                ' and a Nothing Server raises ArgumentNullException, and both are reported by the
                ' handlers below.
                sock.Connect(New IPEndPoint(Dns.Resolve(mstrServer).AddressList(0), 43))
                ' The query is the address followed by CR LF, encoded as ASCII. A Nothing Address
                ' concatenates as an empty string, so only CR LF is sent.
                sock.Send(Encoding.ASCII.GetBytes(mstrAddress & vbCrLf))

                ' bytes(1023) declares 1024 elements, so each Receive returns at most 1024 bytes.
                Dim bytes(1023) As Byte
                Dim bytesReceived As Integer = sock.Receive(bytes)

                ' Receive blocks until data arrives and returns 0 only once the server closes its
                ' side, which ends the loop. Each chunk is written as it arrives, so one write can
                ' end mid-line.
                While bytesReceived > 0
                    ' Line ends are fixed per chunk by dropping CR and expanding LF to CR LF.
                    ' Because of this, a CR LF split across two chunks still becomes a single CR
                    ' LF.
                    Result.Write(Encoding.ASCII.GetString(bytes, 0, bytesReceived).Replace(vbCr, "").Replace(vbLf, vbCrLf))
                    bytesReceived = sock.Receive(bytes)
                End While

                ' Reached only after a clean read. On any exception the socket is closed in
                ' Finally without a shutdown.
                sock.Shutdown(SocketShutdown.Both)

            Catch ex As SocketException
                ' Each handler writes the same three-line Lookup Error block. The specific types
                ' come before Exception because VB uses the first Catch that matches.
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & _
                    " Stack Trace: " & ex.StackTrace & _
                    " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " & ex.Source)
                Result.Write("   Message : " & ex.Message)
            Catch ex As ArgumentNullException
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & _
                    " Stack Trace: " & ex.StackTrace & _
                    " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " & ex.Source)
                Result.Write("   Message : " & ex.Message)
            Catch ex As NullReferenceException
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & _
                    " Stack Trace: " & ex.StackTrace & _
                    " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " & ex.Source)
                Result.Write("   Message : " & ex.Message)
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & _
                    " Stack Trace: " & ex.StackTrace & _
                    " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " & ex.Source)
                Result.Write("   Message : " & ex.Message)
            Finally
                ' Runs after success or failure, and sock is still Nothing if the Socket
                ' constructor threw.
                If Not sock Is Nothing Then
                    sock.Close()
                End If
            End Try

            Exit Sub
        Catch ex As Exception
            ' Only traces, covering failures outside the inner Try, such as an error while writing
            ' an error line.
            If GS.Level >= TraceLevel.Error Then
                Trace.WriteLine("Error: " & ex.Message & _
                " Stack Trace: " & ex.StackTrace & _
                " Source: " & ex.Source)
            End If
        End Try
    End Sub

End Class

' Pings Address NumPackets times through a cPing and writes ping-style output to the Output
' textbox through a clsResponce: a header, one line per attempt, then loss and round-trip
' statistics. Callers set Address, Output and NumPackets before LookUp. The response object is a
' field kept for the life of the instance, and each LookUp points it at the current textbox. Any
' exception ends the run and goes only to Trace, when GS.Level is at TraceLevel.Error or above.
Imports System.Drawing.Image
Imports System.Math

Public Class PingI

    Private mstrAddress As String
    Private mtxtRes As TextBox
    Private mNumPackets As Int16
    ''' <summary>
    ''' Created once per instance and reused by every LookUp call.
    ''' </summary>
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

    Public Property NumPackets() As Int16
        Get
            Try
                Return mNumPackets
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & _
                    " Stack Trace: " & ex.StackTrace & _
                    " Source: " & ex.Source)
                End If
            End Try
        End Get

        Set(ByVal Value As Int16)
            Try
                mNumPackets = Value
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
            Dim pingTime, maxTime, numLost, minTime, sumTimes As Integer
            ' Starting the minimum at Int32.MaxValue lets the first reply replace it, while
            ' maxTime starts at 0. Replies of 20, 15 and 30 ms leave a minimum of 15 and a maximum
            ' of 30.
            minTime = Int32.MaxValue
            Dim P As New cPing
            Result.ResTBox = mtxtRes
            Result.Write("")
            ' The 32-byte figure is fixed text, while the reply lines report P.PacketLength.
            Result.Write("Pinging " & mstrAddress & " with 32 bytes of data:")
            Result.Write("")
            Dim i As Int16
            For i = 1 To mNumPackets
                ' P.Ping returns True when a reply came back, and it is given the loop counter i
                ' on each attempt.
                If P.Ping(mstrAddress, i, "") = True Then
                    pingTime = P.PingTime
                    Result.Write("Reply from " & P.SourceIP & ": bytes=" & P.PacketLength & ": time=" & pingTime.ToString & "ms TTL=" & P.TTL)
                    ' Only replies add to the sum and the bounds, and a lost packet counts only in
                    ' numLost.
                    sumTimes = sumTimes + pingTime
                    If pingTime > maxTime Then
                        maxTime = pingTime
                    End If
                    If pingTime < minTime Then
                        minTime = pingTime
                    End If
                Else
                    numLost = numLost + 1
                    ' A timeout prints the short timeout message, and any other failure prints
                    ' P.ErrDescription.
                    If P.SocketErrNumber = System.Net.Sockets.SocketError.TimedOut Then
                        Result.Write("Request timed out.")
                    Else
                        Result.Write("An Error occured: " & P.ErrDescription)
                    End If
                End If
            Next
            ' After a VB For loop the counter is one past its limit. With NumPackets = 4 the loop
            ' leaves i = 5, and this restores 4, the number sent. With NumPackets of 0 the body
            ' never runs and i ends at 0.
            i = i - 1
            ' With no reply the minimum is still Int32.MaxValue, so it is shown as 0 instead.
            If minTime = Int32.MaxValue Then minTime = 0
            Result.Write("")
            Result.Write("Ping statistics for: " & mstrAddress & ":")
            ' Loss uses / on integers, which yields a Double: 1 lost of 4 prints 25, and 1 lost of
            ' 3 prints about 33.33 with no rounding applied.
            Result.Write("    Packets: Sent = " & i.ToString & ", Received = " & (i - numLost).ToString & ", Lost = " & numLost.ToString & " (" & (((numLost / i) * 100).ToString) & "% loss),")
            Result.Write("Approximate round trip times in milli-seconds:")
            ' Average uses integer division over the replies received and drops the remainder.
            ' Replies of 10, 11 and 12 ms give 33 \ 3 = 11. With no reply it prints 0.
            Result.Write("    Minimum = " & minTime.ToString & "ms, Maximum = " & maxTime.ToString & "ms, Average = " & If(i > numLost, sumTimes \ (i - numLost), 0).ToString & "ms")
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then
                Trace.WriteLine("Error: " & ex.Message & _
                " Stack Trace: " & ex.StackTrace & _
                " Source: " & ex.Source)
            End If
        End Try
    End Sub

End Class

Imports System.Net
Imports Meltatro.Network.DNS

''' <summary>
''' Looks up the mail server for Address, resolves its first IP address, then reverse-looks-up that
''' address. Every result and error goes to the Output text box.
''' </summary>
Public Class MXLookup
    ''' <summary>
    ''' Host name given to the MX lookup and echoed on the "Server:" line; LookUp reads this field
    ''' directly rather than through Address.
    ''' </summary>
    Private mstrAddress As String
    Private mtxtRes As TextBox

    ''' <summary>
    ''' The setter stores any value unchecked, so an empty or Nothing address only matters when
    ''' LookUp runs, where the resulting exception is written to Output.
    ''' </summary>
    Public Property Address() As String
        Get
            Try
                Return mstrAddress
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                mstrAddress = Value
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' LookUp copies this into a fresh writer on each call, so assigning another text box takes
    ''' effect on the next call.
    ''' </summary>
    Public Property Output() As TextBox
        Get
            Try
                Return mtxtRes
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End Try
        End Get
        Set(ByVal Value As TextBox)
            Try
                mtxtRes = Value
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Output must be set before calling. Lookup failures are written to the text box and traced,
    ''' never thrown to the caller.
    ''' </summary>
    Public Sub LookUp()
        Try
            ' A new writer is made per call, so no output state carries over between lookups.
            Dim Result As New clsResponce
            Result.ResTBox = mtxtRes
            ' Errors in this block go to the text box, while the outer Try only traces failures
            ' that escape these handlers.
            Try
                Result.Write("MX Lookup:")
                Result.Write("")
                Result.Write("Server: " & mstrAddress)
                Result.Write("")
                ' The returned name is used in the next step as the host to resolve.
                Dim MXName As String = Global.Meltatro.Network.DNS.Lookup.MX(mstrAddress)
                Result.Write("Mail Server: " & MXName)
                ' Only the first resolved address is used. An empty address list throws here and
                ' is reported as a lookup error below.
                Dim MXServerIP As IPHostEntry = Dns.Resolve(MXName)
                Dim MXServerData() As IPAddress = MXServerIP.AddressList
                Result.Write("Mail Server IP: " & MXServerData(0).ToString)
                Dim arrOctets = Split(MXServerData(0).ToString, ".")
                Dim reversed As String = arrOctets(3) & "." & arrOctets(2) & "." & arrOctets(1) & "." & arrOctets(0) & ".IN-ADDR.ARPA"
                Result.Write("Mail Server IP: " & Global.Meltatro.Network.DNS.Lookup.Reverse(reversed))
            Catch ex As ArgumentNullException
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                Result.Write("Lookup Error:")
                Result.Write("   Source : " & ex.Source)
                Result.Write("   Message : " & ex.Message)
            Catch ex As NullReferenceException
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                Result.Write("Lookup Error:")
                Result.Write("   Source : " & ex.Source)
                Result.Write("   Message : " & ex.Message)
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                Result.Write("Lookup Error:")
                Result.Write("   Source : " & ex.Source)
                Result.Write("   Message : " & ex.Message)
            End Try
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub
End Class

' Runs a DNS lookup for an address string and writes the answer as text through a response object.
' A caller sets Address and Output, then calls the lookup method. That method copies Output into
' its response object, queries System.Net.Dns, and writes the host name, each alias and each IP
' address. Failures inside the query become a three-line error block with the exception source and
' message. They are also sent to Trace when the level check against TraceLevel.Error passes. The
' classes share no state; each constructor creates its own response object, and they differ mainly
' in which Dns call they make.
Imports System.Net
Imports System.Net.Sockets
''' <summary>
''' Forward lookup through Dns.Resolve, which accepts either a host name or an IP address string, so
''' this class can turn a domain into its addresses or return the entry for an address.
''' </summary>
Public Class Domain2IP
    ''' <summary>
    ''' Address to look up; it stays Nothing until the Address property is set, which makes LookUp
    ''' report an ArgumentNullException.
    ''' </summary>
    Private mstrAddress As String
    ''' <summary>
    ''' Target box for output; it is handed to Result only when LookUp runs, not when Output is set.
    ''' </summary>
    Private mtxtRes As TextBox
    ''' <summary>
    ''' Response writer created in the constructor and reused by every lookup on this instance.
    ''' </summary>
    Private Result As clsResponce
    ''' <summary>
    ''' Holds the raw text to look up; no trimming or validation happens here, so bad input is only
    ''' detected by the Dns call in LookUp.
    ''' </summary>
    Public Property Address() As String
        Get
            Try
                Address = mstrAddress
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
            End Try
        End Get
        Set(ByVal value As String)
            Try
                mstrAddress = value
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Setting Output does not touch an earlier lookup; LookUp reads mtxtRes each time it runs, so
    ''' set it before calling LookUp to redirect the next report.
    ''' </summary>
    Public Property Output() As TextBox
        Get
            Try
                Output = mtxtRes
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
            End Try
        End Get
        Set(ByVal value As TextBox)
            Try
                mtxtRes = value
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Output order is host name, an Aliases header followed by one Write per alias, then a header
    ''' and one Write per address. With two aliases the first loop runs for i = 0 and 1; with none
    ''' it runs zero times and only the header appears.
    ''' </summary>
    Public Sub LookUp()
        Try
            ' Done first and outside the inner Try, so the error handlers below write through a
            ' response object that already has the current Output box; a failure here skips the
            ' lookup and is only traced by the outer handler.
            Result.ResTBox = mtxtRes
            Try
                'Create a new Hostname object
                Dim Host As IPHostEntry
                'Call Resolve method against Dns class pass a Host
                'name We get our ip and other info into the hostname object
                Host = Dns.Resolve(mstrAddress)
                'Get all our ips from the object
                Dim ips() As IPAddress
                ' AddressList and Aliases come from the same IPHostEntry, so both lists belong to
                ' the one name Dns returned in HostName.
                ips = Host.AddressList
                'Get our Host aliases
                Dim als() As String
                als = Host.Aliases
                Result.Write("Host name : " + Host.HostName)
                Result.Write("Aliases : ")
                Dim i As Integer
                For i = 0 To als.Length - 1
                    Result.Write(als(i))
                Next
                ' The CrLf prefix separates the alias block from the address block in the output.
                Result.Write(ControlChars.CrLf + "IP Address list :")
                For i = 0 To ips.Length - 1
                    Result.Write(ips(i).ToString())
                Next
            Catch ex As SocketException
                ' Reached when the resolver cannot answer, such as for an unknown host name; the
                ' user sees the error in Output instead of an exception.
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " + ex.Source)
                Result.Write("   Message : " + ex.Message)
            Catch ex As ArgumentNullException
                ' Reached when Address was never set, because Dns.Resolve rejects a Nothing
                ' argument.
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " + ex.Source)
                Result.Write("   Message : " + ex.Message)
            Catch ex As NullReferenceException
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " + ex.Source)
                Result.Write("   Message : " + ex.Message)
            Catch ex As Exception
                ' Catch-all for any other failure, so no exception from the lookup leaves this
                ' method; each handler writes the same three lines.
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " + ex.Source)
                Result.Write("   Message : " + ex.Message)
            End Try
        Catch ex As Exception
            ' Only catches failures from the ResTBox assignment or from Write calls inside the
            ' handlers above; it traces but writes nothing to the user.
            If GS.Level >= TraceLevel.Error Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Result must exist before LookUp runs, and the constructor is the only place it is assigned.
    ''' </summary>
    Public Sub New()
        Result = New clsResponce
    End Sub
End Class
''' <summary>
''' Forward lookup of a host name through Dns.GetHostByName; apart from that call and its header
''' text it behaves like Domain2IP, with the same fields, properties and error reporting.
''' </summary>
Public Class DNSHostInfo
    Private mstrAddress As String
    Private mtxtRes As TextBox
    Private Result As clsResponce
    Public Property Address() As String
        Get
            Try
                Address = mstrAddress
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
            End Try
        End Get
        Set(ByVal value As String)
            Try
                mstrAddress = value
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
            End Try
        End Set
    End Property
    Public Property Output() As TextBox
        Get
            Try
                Output = mtxtRes
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
            End Try
        End Get
        Set(ByVal value As TextBox)
            Try
                mtxtRes = value
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Same flow as Domain2IP.LookUp: bind the output box, query, then write host name, aliases and
    ''' addresses; every failure inside the query becomes a Lookup Error block.
    ''' </summary>
    Public Sub Lookup()
        Try
            Result.ResTBox = mtxtRes
            Try
                'Create a new Hostname object
                Dim Host As IPHostEntry
                'Call GetHostByName method against Dns class pass a Host
                'name We get our ip and other info into the hostname object
                Host = Dns.GetHostByName(mstrAddress)
                'Get all our ips from the object
                Dim ips() As IPAddress
                ' One name can map to several addresses, so each entry in the list gets its own
                ' Write call in the loop below.
                ips = Host.AddressList
                'Get our Host aliases
                Dim als() As String
                als = Host.Aliases
                Result.Write("Host name : " + Host.HostName)
                Result.Write("Aliases : ")
                Dim i As Integer
                For i = 0 To als.Length - 1
                    Result.Write(als(i))
                Next
                Result.Write(ControlChars.CrLf + "IP address list : ")
                For i = 0 To ips.Length - 1
                    Result.Write(ips(i).ToString())
                Next
            Catch ex As SocketException
                ' A host name that does not resolve ends here and is reported to the user with its
                ' source and message.
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " + ex.Source)
                Result.Write("   Message : " + ex.Message)
            Catch ex As ArgumentNullException
                ' Raised by GetHostByName when Address is still Nothing.
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " + ex.Source)
                Result.Write("   Message : " + ex.Message)
            Catch ex As NullReferenceException
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " + ex.Source)
                Result.Write("   Message : " + ex.Message)
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " + ex.Source)
                Result.Write("   Message : " + ex.Message)
            End Try
        Catch ex As Exception
            ' As in Domain2IP, only the binding of the output box or a failing Write inside a
            ' handler reaches here, and it is only traced.
            If GS.Level >= TraceLevel.Error Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Creates the response object that Lookup reuses for every call on this instance.
    ''' </summary>
    Public Sub New()
        Result = New clsResponce
    End Sub
End Class
''' <summary>
''' Reverse lookup: the address string is first parsed into an IPAddress, then Dns.GetHostByAddress
''' returns the host entry for it.
''' </summary>
Public Class DNSIPInfo
    Private mstrAddress As String
    Private mtxtRes As TextBox
    Private Result As clsResponce
    Public Property Address() As String
        Get
            Try
                Address = mstrAddress
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
            End Try
        End Get
        Set(ByVal value As String)
            Try
                mstrAddress = value
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
            End Try
        End Set
    End Property
    Public Property Output() As TextBox
        Get
            Try
                Output = mtxtRes
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
            End Try
        End Get
        Set(ByVal value As TextBox)
            Try
                mtxtRes = value
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
            End Try
        End Set
    End Property
    Public Sub LookUp()
        Try
            Result.ResTBox = mtxtRes
            Try
                'Create a new Ipaddress object
                Dim Ip As IPAddress
                'Create a new Hostname object
                Dim Host As IPHostEntry
                'Parse an Ip address we got from the textbox
                Ip = IPAddress.Parse(mstrAddress)
                'Call GetHostByAddress method against Dns class
                'We get our ip and other info into the hostname object
                Host = Dns.GetHostByAddress(Ip)
                'Get all our ips from the object
                Dim ips() As IPAddress
                ips = Host.AddressList
                'Get our Host aliases
                Dim als() As String
                als = Host.Aliases
                Result.Write("Host name : " + Host.HostName)
                ' Unlike the other two classes, the Aliases header here gets a leading CrLf, which
                ' adds an extra line break between the host name and the alias block.
                Result.Write(ControlChars.CrLf + "Aliases :")
                Dim i As Integer
                For i = 0 To als.Length - 1
                    Result.Write(als(i))
                Next
                Result.Write(ControlChars.CrLf + "IP address list : ")
                For i = 0 To ips.Length - 1
                    Result.Write(ips(i).ToString())
                Next
            Catch ex As SocketException
                ' An address that parses but has no reverse entry, or any other resolver failure,
                ' lands here.
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " + ex.Source)
                Result.Write("   Message : " + ex.Message)
            Catch ex As ArgumentNullException
                ' Raised by IPAddress.Parse when Address is still Nothing, before any DNS query is
                ' made.
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " + ex.Source)
                Result.Write("   Message : " + ex.Message)
            Catch ex As NullReferenceException
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " + ex.Source)
                Result.Write("   Message : " + ex.Message)
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
                End If
                Result.Write("Lookup Error:")
                Result.Write("   Source : " + ex.Source)
                Result.Write("   Message : " + ex.Message)
            End Try
        Catch ex As Exception
            ' Traced only; the user sees nothing if binding the output box or a Write inside a
            ' handler fails.
            If GS.Level >= TraceLevel.Error Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Sub
    Public Sub New()
        Result = New clsResponce
    End Sub
End Class

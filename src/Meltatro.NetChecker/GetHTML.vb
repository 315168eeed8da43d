' Fetches the page at Address over HTTP and writes its response headers, then its body as text, to
' the Output textbox through a clsResponce. Callers set Address and Output before LookUp. LookUp
' reads both once per call and reports every failure as lines in that textbox instead of throwing.
' Failures also go to Trace, but only when GS.Level is at TraceLevel.Error or above.
Imports System.Drawing.Image
Imports System.Math
Imports System.Net

Public Class GetHTML

    Private mstrAddress As String
    Private mtxtRes As TextBox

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

    Public Sub LookUp()
        Try
            ' Built fresh on each call and given the textbox held at the time of the call.
            Dim Result As New clsResponce
            Result.ResTBox = mtxtRes
            Dim HeaderIndex As Integer
            Dim pageContent As Byte()
            Dim client As WebClient

            Try
                Dim targetAddress As String = mstrAddress
                If Not targetAddress.StartsWith("http://") And Not targetAddress.StartsWith("https://") Then
                    targetAddress = "http://" & targetAddress
                End If
                client = New WebClient
                pageContent = client.DownloadData(targetAddress)
                ' ResponseHeaders is filled by the request just made, so it is read only after the
                ' download returns.
                Dim Header As WebHeaderCollection = client.ResponseHeaders

                ' Each header becomes one "Name: value" line, and all of them are written before
                ' the body.
                For HeaderIndex = 0 To Header.Count - 1
                    Result.Write(Header.GetKey(HeaderIndex) & ": " & Header.Get(HeaderIndex))
                Next
                ' Bytes are decoded as ASCII, so any non-ASCII byte shows as a question mark.
                ' Dropping every CR and then turning each LF into CR LF makes line ends uniform:
                ' "a CR LF b" and "a LF b" both come out as "a CR LF b", and a lone CR simply
                ' vanishes.
                Result.Write(System.Text.Encoding.ASCII.GetString(pageContent).Replace(vbCr, "").Replace(vbLf, vbCrLf))

            Catch ex As ArgumentNullException
                ' All three handlers write the same three lines. VB uses the first Catch whose
                ' type matches, so the Exception handler has to stay last.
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
                ' Runs on success and on failure alike, and client is still Nothing if the prefix
                ' test threw before it was created.
                If Not client Is Nothing Then client.Dispose()
            End Try

            Exit Sub
        Catch ex As Exception
            ' Only traces, so failures outside the inner Try, such as an error while writing an
            ' error line, reach no textbox.
            If GS.Level >= TraceLevel.Error Then
                Trace.WriteLine("Error: " & ex.Message & _
                " Stack Trace: " & ex.StackTrace & _
                " Source: " & ex.Source)
            End If
        End Try
    End Sub

End Class

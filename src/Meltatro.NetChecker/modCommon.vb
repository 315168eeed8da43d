''' <summary>
''' Provides shared helpers for the rest of the program: the folder the program runs from, whether
''' the current Windows user holds the Administrator role, whether another process with this
''' program's name is running, and an encoder that hides text inside a JavaScript unescape call.
''' Each helper catches its own exceptions and writes them to the trace when the GS switch is at
''' Error or higher. After a caught error, it returns its type's default, Nothing or False.
''' </summary>
Module modCommon
    ''' <summary>
    ''' Callers append file names directly to the result, e.g. AppPath() &amp; "Trace.log" in
    ''' modMain.
    ''' </summary>
    Public Function AppPath() As String
        Try
            AppPath = System.AppDomain.CurrentDomain.BaseDirectory
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Function
    Public Function IsUserAnAdmin() As Boolean
        Try
            ' The principal policy must be set before reading Thread.CurrentPrincipal, or the
            ' DirectCast below gets a non-Windows principal and throws. When the user is not in
            ' the role, or any error occurs, the function ends without a Return and yields False.
            System.AppDomain.CurrentDomain.SetPrincipalPolicy(System.Security.Principal.PrincipalPolicy.WindowsPrincipal)
            Dim windowsPrincipal As System.Security.Principal.WindowsPrincipal = _
                DirectCast(System.Threading.Thread.CurrentPrincipal, System.Security.Principal.WindowsPrincipal)
            If windowsPrincipal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator) Then
                Return True
            End If
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Function
    Public Function HTMLEncode(ByVal strString As String) As String
        Try
            Dim strHTML1 As String
            Dim intCounter As Integer
            Dim intCode As Integer
            For intCounter = 1 To Len(strString)
                ' Each character becomes % plus two hex digits of its code, e.g. "A" gives %41, or
                ' %u plus four when the code is above FF, e.g. the euro sign gives %u20AC. An
                ' empty input gives unescape("").
                intCode = AscW(Mid(strString, intCounter, 1))
                ' Right keeps the last four hex digits, so short codes are zero-padded, e.g. code
                ' 100 hex gives Hex "100" and then %u0100.
                If intCode > &HFF Then
                    strHTML1 = strHTML1 + "%u" + Right("000" & Hex(intCode), 4)
                Else
                    strHTML1 = strHTML1 + "%" + Right("0" & Hex(intCode), 2)
                End If
            Next
            Dim strResult As String
            ' The encoded text goes into a script block that rebuilds the original HTML in the
            ' browser, between comment markers naming the product and version.
            strResult = strResult & "<!-- Begin Encoded HTML (Encoded By: " & Application.ProductName & " v" & Application.ProductVersion & " ) --> " & vbCrLf
            strResult = strResult & " <script language=""JavaScript"">" & vbCrLf
            strResult = strResult & "  document.write(unescape(""" & strHTML1 & """)) " & vbCrLf
            strResult = strResult & " </script>" & vbCrLf
            strResult = strResult & "<!-- End Encoded HTML (Encoded By: " & Application.ProductName & " v" & Application.ProductVersion & " ) --> " & vbCrLf
            Return strResult
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Function
    Public Function PrevInstance() As Boolean
        Try
            ' The returned list includes this process itself, so UBound above 0 means at least two
            ' processes share the name, e.g. two running copies give UBound 1 and True.
            If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Function
End Module

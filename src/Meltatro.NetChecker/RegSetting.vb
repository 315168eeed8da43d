''' <summary>
''' Reads and writes string settings under a fixed subkey of the current user's registry hive. It
''' opens that subkey with CreateSubKey, so the subkey is created on first use, and closes it after
''' each access. GetSetting returns an empty string for a missing value, and SaveSetting overwrites
''' any existing value of the same name. Errors in either method are only traced, never rethrown.
''' </summary>
Public Class RegSetting
    Public Function GetSetting(ByVal strSetting As String) As String
        Dim strValue As String
        Dim Key As Microsoft.Win32.RegistryKey
        Try
            Key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\\Meltatro\\NetChecker\\1.0")
            If Key IsNot Nothing Then
                strValue = Key.GetValue(strSetting, "")
                Key.Close()
            End If
            GetSetting = strValue
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Function
    Public Sub SaveSetting(ByVal strSetting As String, ByVal strValue As String)
        Dim Key As Microsoft.Win32.RegistryKey
        Try
            Key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\\Meltatro\\NetChecker\\1.0")
            If Key IsNot Nothing Then
                Key.SetValue(strSetting, strValue)
                Key.Close()
            End If
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Sub
End Class

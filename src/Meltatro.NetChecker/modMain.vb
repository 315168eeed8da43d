''' <summary>
''' Starts the program. It refuses to run a second copy and attaches a file trace listener unless
''' the NoWrite setting is 1. It refreshes registry defaults when the stored version differs from
''' the running one, sets the GS trace switch from the DebugLevel setting, logs environment details,
''' and runs the main form until it closes. GS and RS are shared with the rest of the program. The
''' order matters because DebugLevel is read only after SetUpRegistry has written its defaults.
''' </summary>
Module modMain
    ''' <summary>
    ''' Trace level for the whole program; every trace write in these modules first compares
    ''' GS.Level with a TraceLevel.
    ''' </summary>
    Public GS As New TraceSwitch("General", "Entire Application")
    Public RS As New RegSetting

    Sub Main()
        Try
            If Not PrevInstance() Then
            Else
                MessageBox.Show("Another instance of this program is already running, please use it instead.", "NetChecker", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Application.DoEvents()
                Application.Exit()
                Exit Sub
            End If
            ' Prefixing "0" turns a missing setting into a number, e.g. "" becomes "0" or 0, and
            ' "1" becomes "01" or 1.
            Dim NoWrite As Integer = (0 & RS.GetSetting("NoWrite"))
            If NoWrite <> 1 Then
                ' The listener is added before registry setup and the level change, so later trace
                ' writes land in Trace.log in the program folder.
                Dim crLog As New EnhancedTraceListener(AppPath() & "Trace.log")
                Trace.Listeners.Add(crLog)
                Trace.AutoFlush = True
            End If
            ' A missing Version, as on a first run, also differs from the product version and
            ' triggers setup.
            If RS.GetSetting("Version") <> Application.ProductVersion Then
                SetUpRegistry()
            End If
            Dim DebugLevel As Integer = (0 & RS.GetSetting("DebugLevel"))
            ' The integer maps onto TraceLevel, where 0 is Off and 4 is Verbose, so the default 0
            ' silences all logging below.
            GS.Level = DebugLevel
            If GS.Level >= TraceLevel.Error Then
                Trace.WriteLine("<New Session>---------------------------------------------------------------------")
                Trace.WriteLine("NetChecker v." & Application.ProductVersion & " Starting...")
                Trace.WriteLine("Using " & Environment.OSVersion.ToString)
                Trace.WriteLine("Using CLR " & System.Reflection.Assembly.GetExecutingAssembly().ImageRuntimeVersion)
                Trace.WriteLine("Using Meltatro.Network.IPM.dll v." & FileVersionInfo.GetVersionInfo(AppPath() & "Meltatro.Network.IPM.dll").ProductVersion)
                Trace.WriteLine("Using Meltatro.Network.DNS.dll v." & FileVersionInfo.GetVersionInfo(AppPath() & "Meltatro.Network.DNS.dll").ProductVersion)
                Trace.WriteLine("Loaded Modules:")
                Dim Modules() As System.Reflection.Module = System.Reflection.Assembly.GetExecutingAssembly().GetLoadedModules(True)
                For ModuleIndex As Integer = 0 To UBound(Modules)
                    Trace.WriteLine(vbTab & Modules(ModuleIndex).ToString)
                Next
            End If
            If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("Loading Main Form")
            Dim MainForm As New frmMain
            If GS.Level >= TraceLevel.Verbose Then Trace.WriteLine("Branching to Main Form")
            ' Blocks until the main form closes; only then is the closing line written.
            Application.Run(MainForm)
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("NetChecker v." & Application.ProductVersion & " Closing...")
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub
    ''' <summary>
    ''' Version and Path are rewritten on every call, but each other value is saved only when empty,
    ''' so settings already stored survive a version change.
    ''' </summary>
    Private Sub SetUpRegistry()
        Try
            RS.SaveSetting("Version", Application.ProductVersion)
            RS.SaveSetting("Path", AppPath())
            If RS.GetSetting("DebugLevel") = "" Then RS.SaveSetting("DebugLevel", 0)
            If RS.GetSetting("NoWrite") = "" Then RS.SaveSetting("NoWrite", 0)
            If RS.GetSetting("NoAbtAmin") = "" Then RS.SaveSetting("NoAbtAmin", 0)
            If RS.GetSetting("AbtAminGradientShiftMax") = "" Then RS.SaveSetting("AbtAminGradientShiftMax", 500)
            If RS.GetSetting("AbtAminGradientShiftMin") = "" Then RS.SaveSetting("AbtAminGradientShiftMin", -500)
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
        End Try
    End Sub
End Module

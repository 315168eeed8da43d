Imports System.Threading

Public Class StartTests

    ''' <summary>
    ''' Opens with FileShare.ReadWrite so a file can be read while the running program holds it open
    ''' for writing. A missing file reads as empty, which lets the wait loop keep polling.
    ''' </summary>
    Private Shared Function ReadShared(ByVal file As String) As String
        If Not IO.File.Exists(file) Then Return ""
        Using reader As New StreamReader(New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return reader.ReadToEnd()
        End Using
    End Function

    ''' <summary>
    ''' Starts the built program with its own HOME, where Mono keeps the registry, and DebugLevel 4
    ''' set beforehand; the rest of the settings are written by the start itself.
    ''' </summary>
    <Fact>
    Public Sub StartWritesDefaultSettingsAndTraceLines()
        Dim home As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        ' Mono keeps each registry key as a folder under HOME, with its values in values.xml.
        ' Seeding DebugLevel 4 here is what the test relies on for the trace lines.
        Dim keyFolder As String = Path.Combine(home, ".mono/registry/CurrentUser/software/meltatro/netchecker/1.0")
        Directory.CreateDirectory(keyFolder)
        Dim values As String = Path.Combine(keyFolder, "values.xml")
        File.WriteAllText(values, "<values><value name=""DebugLevel"" type=""string"">4</value></values>")
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Dim log As String = Path.Combine(folder, "Trace.log")
        ' Deleted so that lines from an earlier run cannot satisfy the wait or the asserts.
        File.Delete(log)

        Dim info As New ProcessStartInfo("mono", "NetChecker.exe")
        info.WorkingDirectory = folder
        info.UseShellExecute = False
        info.EnvironmentVariables("HOME") = home
        Using program As Process = Process.Start(info)
            Dim deadline As DateTime = DateTime.Now.AddSeconds(60)
            ' Polls every 200 ms for up to 60 seconds, until the form has loaded and the last
            ' default setting has been written. The program is then killed, since it would
            ' otherwise keep running.
            While DateTime.Now < deadline And Not (ReadShared(log).Contains("Main Form Loaded") And ReadShared(values).Contains("AbtAminGradientShiftMin"))
                Thread.Sleep(200)
            End While
            program.Kill()
        End Using

        Dim trace As String = ReadShared(log)
        Assert.Contains("NetChecker v.1.0.10.545 Starting...", trace)
        Assert.Contains("Using Meltatro.Network.IPM.dll v.", trace)
        Assert.Contains("Using Meltatro.Network.DNS.dll v.", trace)
        Dim settings As String = ReadShared(values)
        For Each name As String In {"Version", "Path", "DebugLevel", "NoWrite", "NoAbtAmin", "AbtAminGradientShiftMax", "AbtAminGradientShiftMin"}
            Assert.Contains("name=""" & name & """", settings)
        Next
        ' The Version setting holds the same number as the starting trace line.
        Assert.Contains(">1.0.10.545<", settings)
    End Sub

End Class

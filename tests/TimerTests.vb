Imports System.Threading
Imports Meltatro.NetChecker

Public Class TimerTests

    <Fact>
    Public Sub FinishGivesTheMillisecondsSinceStart()
        Dim time As New cTime
        time.Start()
        Thread.Sleep(50)
        ' The range allows for timer granularity and a slow machine around the 50 ms sleep.
        Assert.InRange(time.Finish(), 40.0, 1000.0)
    End Sub

End Class

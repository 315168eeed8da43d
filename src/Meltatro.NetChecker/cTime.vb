' Times an interval in milliseconds with the Windows high-resolution performance counter. Start
' stores the counter frequency and a starting tick count, and Finish converts the ticks counted
' since then, so Start must run first.
Option Strict On
Option Explicit On 

#Region "cTime"
Public Class cTime

    Private Declare Function QueryPerformanceCounter Lib "kernel32" (ByRef lpPerformanceCount As Long) As Integer
    Private Declare Function QueryPerformanceFrequency Lib "kernel32" (ByRef lpFrequency As Long) As Integer

    Private lPerfFreq As Long
    Private lStartTime As Long

    Public Function Start() As Boolean
        Try
            ' This is False when the hardware has no high-resolution counter.
            Start = QueryPerformanceFrequency(lPerfFreq) <> 0
            QueryPerformanceCounter(lStartTime)
        Catch ex As Exception
            If GS.Level > TraceLevel.Off Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Function

    Public Function Finish() As Double
        Try
            Dim lStopTime As Long
            QueryPerformanceCounter(lStopTime)
            ' For example, 3,000,000 ticks at 10,000,000 per second gives 1000 × 0.3 = 300 ms.
            Finish = 1000.0# * ((lStopTime - lStartTime) / lPerfFreq)
        Catch ex As Exception
            If GS.Level > TraceLevel.Off Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Function

End Class
#End Region

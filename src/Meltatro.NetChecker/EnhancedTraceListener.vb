' Prefixes each message written through Write or WriteLine with a timestamp and the signature of
' the method that made the trace call. The constructors only hand their stream, file or writer to
' the base listener, and GetPreambleMessage finds the caller on every write by walking the call
' stack.
Option Strict On
Option Explicit On 

#Region "trace system"
Public Class EnhancedTraceListener
    Inherits System.Diagnostics.TextWriterTraceListener

    Public Sub New(ByVal stream As IO.Stream, ByVal name As String)
        MyBase.New(stream, name)
    End Sub

    Public Sub New(ByVal stream As IO.Stream)
        MyBase.New(stream)
    End Sub

    Public Sub New(ByVal fileName As String, ByVal name As String)
        MyBase.New(fileName, name)
    End Sub

    Public Sub New(ByVal fileName As String)
        MyBase.New(fileName)
    End Sub

    Public Sub New(ByVal writer As IO.TextWriter, ByVal name As String)
        MyBase.New(writer, name)
    End Sub

    Public Sub New(ByVal writer As IO.TextWriter)
        MyBase.New(writer)
    End Sub

    Public Overrides Sub Write(ByVal message As String)
        MyBase.Write(GetPreambleMessage & message)
    End Sub

    Public Overrides Sub WriteLine(ByVal message As String)
        MyBase.WriteLine(GetPreambleMessage & message)
    End Sub

    Private Function GetPreambleMessage() As String
        ' If any step fails, such as the walk running past the last frame, the function returns
        ' Nothing, and the message is then written without a preamble.
        Try
            Dim sb As New Text.StringBuilder
            Dim st As New Diagnostics.StackTrace
            Dim iLoop As Integer = 0
            Dim sf As Diagnostics.StackFrame
            Dim mi As Reflection.MethodBase
            Dim sType As String

            iLoop = 0
            ' Starts at frame 1 to skip this function, then climbs past every System frame and
            ' listener frame, so the first frame left is the code that issued the trace call.
            Do
                iLoop += 1
                sf = st.GetFrame(iLoop)
                mi = sf.GetMethod
                sType = mi.ReflectedType.FullName
            Loop While sType.StartsWith("System") Or sType.EndsWith("EnhancedTraceListener")

            ' Uses a twelve-hour clock with AM/PM. For a caller Foo(ByVal x As Integer) in type
            ' App.Form1, the preamble ends "App.Form1.Foo(Int32 x): ".
            sb.Append(Format(Date.Now, "dd/MM/yyyy hh:mm:ss tt"))
            sb.Append(": ")
            sb.Append(sType)
            sb.Append(".")
            sb.Append(mi.Name)
            sb.Append("(")
            Dim pi() As Reflection.ParameterInfo = mi.GetParameters
            For iLoop = 0 To pi.Length - 1
                sb.Append(pi(iLoop).ParameterType.Name)
                sb.Append(" ")
                sb.Append(pi(iLoop).Name)
                If iLoop <> pi.Length - 1 Then
                    sb.Append(", ")
                End If
            Next
            sb.Append("): ")
            Return sb.ToString
        Catch ex As Exception
            'Exit quietly
        End Try
    End Function

End Class
#End Region

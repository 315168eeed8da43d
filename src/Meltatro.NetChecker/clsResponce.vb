''' <summary>
''' ResTBox must be set before Write is called. Without it the append fails and is only traced.
''' </summary>
Public Class clsResponce
    Private mtxtRes As TextBox
    Public Sub Write(Optional ByVal strMsg As String = "")
        Try
            ' Lookups write from their own threads; the box's thread appends the text, in the
            ' DoEvents loop it runs while it waits for them.
            If Me.mtxtRes.InvokeRequired Then
                Me.mtxtRes.Invoke(New Action(Of String)(AddressOf Write), strMsg)
                Exit Sub
            End If
            With Me.mtxtRes
                .Text = .Text & strMsg & vbCrLf
            End With
            ' DoEvents lets the text box repaint while long work runs on the UI thread.
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)

        End Try
    End Sub
    Public WriteOnly Property ResTBox() As TextBox
        Set(ByVal Value As TextBox)
            Try
                Me.mtxtRes = Value
            Catch ex As Exception
                If GS.Level >= TraceLevel.Error Then Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End Try

        End Set
    End Property
End Class

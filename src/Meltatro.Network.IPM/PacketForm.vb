''' <summary>
''' Shows the fields of one packet in a read-only text box.
''' </summary>
Public Class PacketForm
    Inherits Form

    ''' <summary>
    ''' Builds the form's only control in code; the whole view is one box that the user can select
    ''' and copy from but not edit.
    ''' </summary>
    Public Sub New(ByVal p As Packet)
        Dim txtPacket As New TextBox
        txtPacket.Multiline = True
        txtPacket.ReadOnly = True
        txtPacket.Dock = DockStyle.Fill
        ' Each field goes on its own line joined by vbCrLf, the break a multiline TextBox shows as
        ' a new line; numbers become text through the & concatenation.
        txtPacket.Text = "Time: " & p.Time.ToString & vbCrLf & _
            "Protocol: " & p.Protocol.ToString & vbCrLf & _
            "Source: " & p.Source & vbCrLf & _
            "Destination: " & p.Destination & vbCrLf & _
            "Total Length: " & p.TotalLength & vbCrLf & _
            "TTL: " & p.TTL & vbCrLf & _
            "Header Length: " & p.HeaderLength
        Me.Controls.Add(txtPacket)
        Me.Text = "Packet Information"
    End Sub
End Class

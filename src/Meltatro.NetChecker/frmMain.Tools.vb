' Event handlers for the form's tool tabs: building HTML for a status-bar link and an Internet
' Explorer bookmark link, converting IPv4 addresses between dotted and integer form, animating the
' About title with a moving gradient, and letting Enter in an address box click its matching
' button. Each handler catches its own exceptions and writes them to Trace only when GS.Level is
' above TraceLevel.Off. The IP conversion is the only handler that also shows the user a message,
' and it calls Busy before and after its work to switch the cursor and status text.
Option Strict On
Option Explicit On 
Imports System.IO
Imports System.Text
Imports System.Reflection
Imports System.Net
Imports Meltatro.Network.DNS
Imports Meltatro.Network.PacketMonitor

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole anchor from the URL, status text and link text boxes, replacing whatever
    ''' the result box held before.
    ''' </summary>
    Private Sub cmdOtherLGGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOtherLGGenerate.Click
        Try
            ' The status text goes inside a single-quoted script string within a double-quoted
            ' attribute, so its single quotes are backslash-escaped and it must contain no double
            ' quote.
            txtOtherLGRes.Text = "<a href=""" & txtOtherLGURL.Text & """" & _
            " onmouseover=""window.status='" & txtOtherLGText.Text.Replace("'", "\'") & "';return true;""" & _
            " onmouseout=""window.status=''"">" & txtOtherLGLinkText.Text & "</a>"
        Catch ex As Exception
            If GS.Level > TraceLevel.Off Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Sub

    Private Sub cmdOtherBmGGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOtherBmGGenerate.Click
        ' strResult starts as Nothing, which the & operator treats as an empty string, so the
        ' first append needs no initial value.
        Dim strResult As String
        Try
            strResult &= "<script language=""javascript"">" & vbCrLf
            strResult &= " if (navigator.appName == ""Microsoft Internet Explorer"") {" & vbCrLf
            ' Single quotes are backslash-escaped because the link markup sits inside a
            ' single-quoted document.write string; those in the URL and description sit in the
            ' AddFavorite strings within it as well, so they are escaped twice. The generated
            ' script emits the bookmark link only for Internet Explorer.
            strResult &= "  document.write('<a href=""javascript:window.external.AddFavorite(\'" & txtOtherBmGURL.Text.Replace("'", "\\\'") & "\',\'" & _
                txtOtherBmGDesc.Text.Replace("'", "\\\'") & "\')""" & ">" & txtOtherBmGText.Text.Replace("'", "\'") & "</a>')" & vbCrLf
            strResult &= " }" & vbCrLf
            strResult &= " --->" & vbCrLf
            strResult &= "</script>" & vbCrLf
            ' The script is assembled in full before it is assigned, so the result box changes
            ' only once and keeps its old text if building fails.
            txtOtherBmGRes.Text = strResult
        Catch ex As Exception
            If GS.Level > TraceLevel.Off Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Converts in whichever direction the input implies and writes the answer back into the same
    ''' box, so pressing it again converts back.
    ''' </summary>
    Private Sub cmdOtherIPConv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOtherIPConv.Click
        Dim theIPAddress As IPAddress, newIP As Long
        Dim theAddressBytes As Byte()
        Dim theNewLong As UInt32
        Try
            Busy(True)
            Try
                If InStr(txtOtherIPConv.Text, ".") <> 0 Then
                    'the user asked to convert an ip address to a long
                    theIPAddress = IPAddress.Parse(txtOtherIPConv.Text)
                    newIP = CLng(theIPAddress.GetAddressBytes(0) * 16777216.0# + theIPAddress.GetAddressBytes(1) * 65536.0# + theIPAddress.GetAddressBytes(2) * 256.0# + theIPAddress.GetAddressBytes(3))
                    txtOtherIPConv.Text = newIP.ToString
                Else
                    'the user asked to convert a long to an ip address
                    theNewLong = UInt32.Parse(txtOtherIPConv.Text)
                    ' GetBytes returns the machine's byte order; on a little-endian machine
                    ' 167772161 (0x0A000001) gives {1,0,0,10}, so the indexes are read from 3 down
                    ' to 0.
                    theAddressBytes = System.BitConverter.GetBytes(theNewLong)
                    txtOtherIPConv.Text = Trim(Str(theAddressBytes(3))) & "." & Trim(Str(theAddressBytes(2))) & "." & Trim(Str(theAddressBytes(1))) & "." & Trim(Str(theAddressBytes(0)))
                End If
            Catch ex As Exception
                If GS.Level > TraceLevel.Off Then
                    Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source & "Query String: " & txtOtherIPConv.Text)
                End If
                ' Parse failures land here, including text that is not a number and values outside
                ' 0 to 4294967295. The handler then continues to Busy(False), so the cursor is
                ' restored.
                MessageBox.Show("That address is not valid.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Busy(False)
        Catch ex As Exception
            If GS.Level > TraceLevel.Off Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Draws straight onto the label's surface on every tick, so anything that repaints the label
    ''' wipes the text until the next tick draws it again.
    ''' </summary>
    Private Sub tmrAboutGfx_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAboutGfx.Tick
        Dim strTitle As String, sizTextSize As SizeF, pntStartPoint As PointF, pntFirstPoint As PointF, pntSecondPoint As PointF
        Dim objFont As Font, objGraphics As Graphics, brsGradient As Drawing2D.LinearGradientBrush
        Try
            objGraphics = lblAboutTitle.CreateGraphics()
            objGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            objFont = New Font("Verdana", 32, FontStyle.Bold, GraphicsUnit.Point)
            strTitle = "Meltatro's NetChecker"
            sizTextSize = objGraphics.MeasureString(strTitle, objFont)
            ' Centres the measured title across the label's width and puts it at the top.
            pntStartPoint = New PointF((lblAboutTitle.ClientSize.Width - sizTextSize.Width) / 2, 0)
            pntFirstPoint = New PointF(0, 0)
            ' The gradient axis runs from the origin to a point whose x is the current shift, so
            ' changing the shift on each tick tilts the blue-to-background blend.
            pntSecondPoint = New PointF(intCurrentGradientShift, 100)
            brsGradient = New Drawing2D.LinearGradientBrush(pntFirstPoint, pntSecondPoint, Color.Blue, Me.BackColor)
            objGraphics.DrawString(strTitle, objFont, brsGradient, pntStartPoint)
            ' Graphics, font and brush are created fresh on every tick, so each one is disposed
            ' here to keep GDI handles from building up.
            objGraphics.Dispose()
            objFont.Dispose()
            brsGradient.Dispose()
            intCurrentGradientShift += intGradientStep
            ' The direction flips only when the shift exactly equals a limit, so the limits and
            ' the starting shift must be 5 apart or a multiple of 5; otherwise the shift passes
            ' the limit and never turns back.
            If intCurrentGradientShift = intAbtAminGradientShiftMax Then
                intGradientStep = -5
            ElseIf intCurrentGradientShift = intAbtAminGradientShiftMin Then
                intGradientStep = 5
            End If
        Catch ex As Exception
            If GS.Level > TraceLevel.Off Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Sub

    Private Sub txtDNSAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDNSAddress.KeyPress
        Try
            ' Enter is marked handled so the text box does not beep. Focus then moves to the
            ' button before the click, as the user would do it.
            If e.KeyChar = ControlChars.Cr Then
                e.Handled = True
                cmdDNSLookup.Focus()
                cmdDNSLookup.PerformClick()
            End If
        Catch ex As Exception
            If GS.Level > TraceLevel.Off Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Sub

    Private Sub txtWhoisAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWhoisAddress.KeyPress
        Try
            ' Same Enter-to-click handling as the DNS box, here for the Whois lookup.
            If e.KeyChar = ControlChars.Cr Then
                e.Handled = True
                cmdWhoisLookup.Focus()
                cmdWhoisLookup.PerformClick()
            End If
        Catch ex As Exception
            If GS.Level > TraceLevel.Off Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Sub

    Private Sub txtHTMLAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHTMLAddress.KeyPress
        Try
            ' Same Enter-to-click handling, here for the HTML lookup.
            If e.KeyChar = ControlChars.Cr Then
                e.Handled = True
                cmdHTMLLookup.Focus()
                cmdHTMLLookup.PerformClick()
            End If
        Catch ex As Exception
            If GS.Level > TraceLevel.Off Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Sub

    Private Sub txtPingAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPingAddress.KeyPress
        Try
            ' Same Enter-to-click handling, here for the ping button.
            If e.KeyChar = ControlChars.Cr Then
                e.Handled = True
                cmdPingGo.Focus()
                cmdPingGo.PerformClick()
            End If
        Catch ex As Exception
            If GS.Level > TraceLevel.Off Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Sub

    Private Sub txtOtherIPConv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherIPConv.KeyPress
        Try
            ' Same Enter-to-click handling, here for the IP conversion, so a typed value converts
            ' in place.
            If e.KeyChar = ControlChars.Cr Then
                e.Handled = True
                cmdOtherIPConv.Focus()
                cmdOtherIPConv.PerformClick()
            End If
        Catch ex As Exception
            If GS.Level > TraceLevel.Off Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Sub

    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' Each time the form regains activation with the DNS tab showing, the caret goes back
            ' to the DNS address box so the user can type at once.
            If tabMain.SelectedTab Is tabpDNSInfo Then
                txtDNSAddress.Focus()
            End If
        Catch ex As Exception
            If GS.Level > TraceLevel.Off Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Sub

    '------------------------------------------------------------------------------
    '    Function:	Busy()
    '    Purpose:   shows or hides busy cursor
    '------------------------------------------------------------------------------
    Private Sub Busy(ByVal IsBusy As Boolean)
        Try
            ' Sets the form's cursor and the status panel text together. Calls must come in pairs,
            ' True before and False after the work, or the wait cursor stays on.
            If IsBusy = True Then
                sbrpStatus.Text = "Working..."
                Cursor = Cursors.WaitCursor
            Else
                Cursor = Cursors.Default
                sbrpStatus.Text = "Ready..."
            End If
        Catch ex As Exception
            If GS.Level > TraceLevel.Off Then
                Trace.WriteLine("Error: " & ex.Message & " Stack Trace: " & ex.StackTrace & " Source: " & ex.Source)
            End If
        End Try
    End Sub

End Class

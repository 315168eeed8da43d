Imports Meltatro.NetChecker

''' <summary>
''' Shows the main form and finds its controls by name, so that tests use it as a user does.
''' </summary>
Public Class MainFormDriver
    Implements IDisposable

    Public ReadOnly Form As New frmMain

    Public Sub New()
        Form.Show()
    End Sub

    Public Function Ctl(ByVal name As String) As Object
        Return Form.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' A button on a tab that isn't showing ignores PerformClick, so tests select the tab first.
    ''' </summary>
    Public Sub SelectTab(ByVal tabControl As String, ByVal page As String)
        Ctl(tabControl).SelectedTab = Ctl(page)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub
End Class

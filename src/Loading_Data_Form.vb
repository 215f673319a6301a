''' <summary>
''' Shown by Sub Main while the first load runs, and closed once the main list is on its way.
''' </summary>
Public Class Loading_Data_Form

    ''' <summary>
    ''' Sub Main runs no message loop while this window shows, so pending window messages are
    ''' handled here before it is painted.
    ''' </summary>
    Public Overrides Sub Refresh()
        Application.DoEvents()
        MyBase.Refresh()
    End Sub

End Class

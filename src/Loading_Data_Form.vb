''' <summary>
''' Shown by Sub Main while the first load runs, and closed once the main list is on its way.
''' </summary>
Public Class Loading_Data_Form

End Class

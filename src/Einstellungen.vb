''' <summary>
''' Designer half sets the window title and disposes its components.
''' </summary>
Partial Public Class Einstellungen

End Class

''' <summary>
''' Designer half sets the window title and disposes its components.
''' </summary>
Public Class Einstellungen

End Class

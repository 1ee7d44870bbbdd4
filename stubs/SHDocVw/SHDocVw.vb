' Stands in for SHDocVw.InternetExplorer (the browser's COM automation object), not to be had here.
' A browser is a host program: this stand-in takes the URL handed to Navigate and the window
' properties that frmErgebnisEinzelpaarAusdrucken and frmWertungDrucken set, and keeps them.
Namespace SHDocVw

    Public Class InternetExplorer

        ' The last URL handed to Navigate.
        Friend LocationURL As String = ""

        Public Sub Navigate(ByVal URL As String)
            LocationURL = URL
        End Sub

        Public Property AddressBar As Boolean = True
        Public Property StatusBar As Boolean = True
        Public Property MenuBar As Boolean = True
        Public Property ToolBar As Integer = 1
        Public Property Visible As Boolean
        Public Property Top As Integer
        Public Property Left As Integer
        Public Property Width As Integer
        Public Property Height As Integer

    End Class

End Namespace

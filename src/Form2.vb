''' <summary>
''' Form2 has no code of its own. Its grid and the two columns are set up in InitializeComponent.
''' </summary>
Partial Public Class Form2

End Class

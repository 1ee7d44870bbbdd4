''' <summary>
''' Shows a maximized, borderless, light-blue board. The Load handler sets it up, and the KeyDown
''' handler closes it on Escape, while Page Up, Page Down, End and Home are matched but do nothing.
''' </summary>
Public Class frmAnzeigetafel003

    Private Sub frmAnzeigetafel003_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyCode holds only the key bits without modifiers, so Shift+Escape still reaches the
        ' Escape case.
        Dim keycode As Int16 = e.KeyCode
        ' Integer division by &H10000 moves the modifier bits of KeyData down, e.g. Shift+A gives
        ' (&H10000+65)\&H10000 = 1, Control gives 2, Alt gives 4.
        Dim shift As Int16 = e.KeyData \ &H10000
        Select Case (keycode)

            Case (vbKeyEscape) 'Escape-Taste
                Me.Close()

            Case (vbKeyPageUp)

            Case (vbKeyPageDown)

            Case (vbKeyEnd)

            Case (vbKeyHome)

        End Select
    End Sub

    Private Sub frmAnzeigetafel003_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '
        Dim hiBackColor As System.Drawing.Color = System.Drawing.Color.LightBlue
        ''
        ' Form-Eigenschaften
        Me.BackColor = hiBackColor
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        ' Maximized, borderless and without control boxes, this board closes through Escape in the
        ' KeyDown handler.
        Me.WindowState = FormWindowState.Maximized
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        '
    End Sub
End Class

' Takes a serial number and a key, and stores them in the program's private settings through
' Utilities, with a check digit from the key added after the serial number. On load, both boxes
' are filled from those settings unless the stored serial number reads "1111111", in which case
' both are cleared. The window position is read on load and written on close; saving ends by
' closing the form.
Option Strict Off
Option Explicit On
Friend Class frmSeriennummer
    Inherits System.Windows.Forms.Form

    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click

        Dim i As Short
        Dim Ziffer, j As String
        Dim c_ziffer As Short
        j = ""

        ' Each key character is multiplied by its position plus four, so key "27" gives 5*2=10 and
        ' 6*7=42. Each product passes through Quersumme and the results are joined in j. Val turns
        ' non-digits into 0.
        For i = 1 To Len(Trim(txtKey.Text))
            j = j & CStr(Utilities.Quersumme(Trim(CStr((i + 4) * Val(Mid(Trim(txtKey.Text), i, 1))))))
        Next i
        c_ziffer = Utilities.Quersumme(j)
        ' The result of Quersumme over the joined string is added after the trimmed serial number.
        Ziffer = Trim(txtSeriennummer.Text) & Trim(CStr(c_ziffer))

        Dim lpSection, lpBuffer, lpKey As String
        lpSection = "Key"
        lpBuffer = Trim(txtKey.Text)
        lpKey = ""
        Utilities.PrivIniSchreiben(lpSection, lpBuffer, lpKey)
        lpSection = "Seriennummer"
        lpBuffer = ""
        Utilities.PrivIniSchreiben(lpSection, Ziffer, lpBuffer)
        ' Closing through the cancel handler raises FormClosed, which saves the window position.
        cmdAbbrechen_Click(cmdAbbrechen, New System.EventArgs())
    End Sub

    Private Sub frmSeriennummer_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Utilities.FensterPosLesen(Me, Nothing, Nothing)
        Dim MB As String
        Dim lpSection, lpBuffer, lpKey As String
        lpSection = "Seriennummer"
        lpBuffer = ""
        lpKey = ""
        MB = Utilities.PrivIniLesen(lpSection, lpBuffer, lpKey)
        ' Keeping seven characters drops a check digit stored after a seven-character serial
        ' number before it is shown.
        If Len(MB) > 7 Then
            MB = Microsoft.VisualBasic.Left(MB, 7)
        End If
        If MB <> "1111111" Then
            Me.txtSeriennummer.Text = MB
            lpSection = "Key"
            lpBuffer = ""
            lpKey = ""
            Me.txtKey.Text = PrivIniLesen(lpSection, lpBuffer, lpKey)
        Else
            txtSeriennummer.Text = ""
            txtKey.Text = ""
        End If
    End Sub

    Private Sub frmSeriennummer_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Utilities.FensterPosSchreiben(Me, Nothing)
    End Sub

    Private Sub txtSeriennummer_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSeriennummer.Leave
        xEntwicklung = Val(PrivIniLesen("Entwicklung", "0", ""))
        If xEntwicklung > 0 Then
            Dim Zahl As Integer
            ' Assigning to Integer rounds the product: serial 10 gives 31.415927, then 31, and "1"
            ' is shown.
            Zahl = Val(txtSeriennummer.Text) * 3.1415927#
            MsgBox(Microsoft.VisualBasic.Right(Trim(Str(Zahl)), 1))
        End If

    End Sub
End Class

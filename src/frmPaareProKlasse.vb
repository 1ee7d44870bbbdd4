Option Strict Off
Option Explicit On

Friend Class frmPaareProKlasse
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdErmitteln_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdErmitteln.Click
		Dim SQLstring As String
		Dim rs As DAO.Recordset
		SQLstring = "SELECT * FROM Turnier_Teilnehmer WHERE "
		' Str always writes a period as decimal separator; Trim drops its leading space. Val
		' gives 0 for empty or non-numeric text.
		SQLstring = SQLstring & "Nr = " & Trim(Str(Val(txtNr.Text)))
		SQLstring = SQLstring & " AND Zeile = " & Trim(Str(Val(txtZeile.Text)))
		SQLstring = SQLstring & " AND Runde = " & Trim(Str(Val(txtRunde.Text)))
		rs = dbDRANOVAN.CreateDynaset(SQLstring)
		On Error GoTo EmptyRecordset
		' Dynaset RecordCount counts only visited rows. With no matches this raises an error,
		' and the count shows zero.
		rs.MoveLast()
		txtAnzahlPaare.Text = rs.RecordCount
		rs.Close()
		Exit Sub
EmptyRecordset: 
		txtAnzahlPaare.Text = "0"
		rs.Close()
	End Sub
	
	
	Private Sub frmPaareProKlasse_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        FensterPosLesen(Me, Nothing, Nothing)
	End Sub

    Private Sub frmPaareProKlasse_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FensterPosSchreiben(Me, Nothing)
    End Sub
End Class

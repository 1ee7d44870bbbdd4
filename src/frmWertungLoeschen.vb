Option Strict Off
Option Explicit On

''' <summary>
''' Testdaten löschen: entfernt die Wertungen der gewählten Turnier-Nr/Zeile/Runde aus den Tabellen,
''' die die Wertung schreibt (Wertung, Turnier_ErgebnisProTanz, Turnier_ErgebnisR10R11,
''' Stichrunde_Teilnehmer).
''' </summary>
Friend Class frmWertungLoeschen
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Deletes the rows of one Nr/Zeile/Runde key from each of the four tables in turn, building a
	''' fresh unnamed QueryDef per table. Only the table and column names are joined into the SQL
	''' text, and they come from the fixed list here. The three numbers are bound as parameters.
	''' </summary>
	Private Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click
		Dim qdLoeschen As Object
		Dim sTabelle As Object

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		For Each sTabelle In New String() {"Wertung", "Turnier_ErgebnisProTanz", "Turnier_ErgebnisR10R11", "Stichrunde_Teilnehmer"}
			' Stichrunde_Teilnehmer keeps its round in the column Stichrunde.
			qdLoeschen = dbDRANOVAN.CreateQueryDef("", "DELETE FROM " & sTabelle & " WHERE Nr = pNr AND Zeile = pZeile AND " &
				IIf(sTabelle = "Stichrunde_Teilnehmer", "Stichrunde", "Runde") & " = pRunde;")
			' Val reads only leading digits, so "12abc" gives 12, and an empty or non-numeric
			' field gives 0, which deletes the rows keyed 0. CInt raises on a value beyond Integer
			' range.
			qdLoeschen.Parameters("pNr").Value = CInt(Val(txtNr.Text))
			qdLoeschen.Parameters("pZeile").Value = CInt(Val(txtZeile.Text))
			qdLoeschen.Parameters("pRunde").Value = CInt(Val(txtRunde.Text))
			qdLoeschen.Execute()
			qdLoeschen.Close()
		Next sTabelle
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		' The message repeats the Val-read numbers, so it shows the key that was actually used
		' rather than the raw field text.
		lblMeldung.Text = "Wertungen von Turnier " & Val(txtNr.Text) & ", Zeile " & Val(txtZeile.Text) & ", Runde " & Val(txtRunde.Text) & " gelöscht."
	End Sub

	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub

	Private Sub frmWertungLoeschen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		FensterPosLesen(Me, Nothing, Nothing)
		' The fields start from the tournament, line and round held in Aktuell, so pressing the
		' delete button without edits clears those.
		txtNr.Text = CStr(Aktuell.Nr)
		txtZeile.Text = CStr(Aktuell.Zeile)
		txtRunde.Text = CStr(Aktuell.Runde)
		lblMeldung.Text = ""
	End Sub

	Private Sub frmWertungLoeschen_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		FensterPosSchreiben(Me, Nothing)
	End Sub
End Class

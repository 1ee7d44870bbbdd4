' Renumbers start numbers within one class row of a tournament. Leaving the tournament number
' field fills the class-row combo box. Executing then applies up to ten old-to-new number pairs to
' both the couple table and the single-person table, in two passes: each new number is first
' written as 2000 plus its value, and afterwards every number above 2000 in that row is reduced by
' 2000. SQLStmt and rc are shared scratch fields that each handler overwrites.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmToolStartnummerAendern
	Inherits System.Windows.Forms.Form
	
	Private rsTemp As DAO.Recordset
	Private SQLStmt As String
	Private rc As Integer
	
	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		
		Me.Close()
		
	End Sub
	
	Private Sub cmdDurchfuehren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDurchfuehren.Click
		Dim Treffer As Integer
		Dim i As Short
		' Without a selected class row nothing runs. Any non-numeric new number also aborts the
		' whole run, because all ten fields are checked before the first update.
		If cboZeile.SelectedIndex < 0 Then Exit Sub
		For i = 0 To 10 - 1
			If txtStartnummerNeu(i).Text <> "" AndAlso Not IsNumeric(txtStartnummerNeu(i).Text) Then Exit Sub
		Next
		' Neue Startnummer setzen als Paar > 2000
		For i = 0 To 10 - 1
			' An empty new-number field skips that pair, and its hit label keeps its old text.
			If txtStartnummerNeu(i).Text <> "" Then
				Treffer = 0
				' Startnummer ändern in Tabelle Turnier_Teilnehmer
				SQLStmt = "UPDATE turnier_teilnehmer SET Paar = " & Str(2000 + CDbl(txtStartnummerNeu(i).Text)) & " WHERE Nr = " & Str(Val(txtNr.Text)) & "   AND Zeile = " & CStr(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)) & "   AND Paar = " & Str(Val(txtStartnummerAlt(i).Text)) & ";"
				rc = DbXExecute(dbDRANOVAN, SQLStmt, 0, 0, Nothing)
				' Treffer adds the affected-row counts of both tables, so each label shows couple
				' hits plus person hits.
				Treffer = Treffer + dbDRANOVAN.RecordsAffected
				' Startnummer ändern in Tabelle Turnier_Teilnehmer_Einzelperson
				SQLStmt = "UPDATE turnier_teilnehmer_einzelperson SET Startnummer = " & Str(2000 + CDbl(txtStartnummerNeu(i).Text)) & " WHERE Nr = " & Str(Val(txtNr.Text)) & "   AND Zeile = " & CStr(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)) & "   AND Startnummer = " & Str(Val(txtStartnummerAlt(i).Text)) & ";"
				rc = DbXExecute(dbDRANOVAN, SQLStmt, 0, 0, Nothing)
				Treffer = Treffer + dbDRANOVAN.RecordsAffected
				lblAnzTreffer(i).Text = CStr(Treffer)
				lblAnzTreffer(i).Refresh()
			End If
		Next 
		
		' Anschliessend jede ab 2001 gefundene Startnummer um 2000 reduzieren
		' Bei Paar
		SQLStmt = "UPDATE turnier_teilnehmer SET Paar = Paar - 2000 WHERE Nr = " & Str(Val(txtNr.Text)) & "   AND Zeile = " & CStr(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)) & "   AND Paar > 2000;"
		' This runs even when no pair was filled, and it also lowers any number above 2000 already
		' stored in that row.
		rc = DbXExecute(dbDRANOVAN, SQLStmt, 0, 0, Nothing)
		' bei Turnier_Teilnehmer_Einzelperson
		SQLStmt = "UPDATE turnier_teilnehmer_einzelperson SET Startnummer = Startnummer - 2000 WHERE Nr = " & Str(Val(txtNr.Text)) & "   AND Zeile = " & CStr(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)) & "   AND Startnummer > 2000;"
		rc = DbXExecute(dbDRANOVAN, SQLStmt, 0, 0, Nothing)
	End Sub
	
	Private Sub frmToolStartnummerAendern_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		FensterPosSchreiben(Me, Nothing)
	End Sub
	
	Private Sub frmToolStartnummerAendern_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
		FensterPosLesen(Me, Nothing, Nothing)
	End Sub
	
	Private Sub txtNr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Leave
		
		' Combobox für Zeilen aufbauen
		SQLStmt = "SELECT DISTINCTROW Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk" & " FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr)" & " LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr)" & " LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr)" & " LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr;"
		' The query covers class rows of every tournament. The combo box shows the row number with
		' the age, class and discipline abbreviations, and it keeps Zeile as item data for the
		' WHERE clauses above.
		rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
		' Only class rows of the entered tournament are listed.
		DbTableToCombo(rsTemp, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "Nr=" & Trim(Str(Val(txtNr.Text))))
		DbXCloseRecordset(rsTemp)
	End Sub
End Class

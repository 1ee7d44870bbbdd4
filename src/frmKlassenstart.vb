' Form that narrows tournament classes to one number and row. On load it restores the saved Nr,
' Zeile and Runde values from PrivIniLesen and fills cboZeile with the rows of that Nr. It then
' reselects the saved row. Leaving txtNr rebuilds the list for whatever number was typed and
' reselects the saved row again. Both paths rely on the shared tblTurnierklassen recordset, which
' each refill replaces.
Imports Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmKlassenstart
	Inherits System.Windows.Forms.Form
	
	Private tblTurnierklassen As DAO.Recordset
	Private dsTurnierteilnehmer As DAO.Recordset
	Private rsTurnierklassen As DAO.Recordset
	Private tblTurnierteilnehmer As DAO.Recordset
	
	
	
	
	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub
	
	
	
	
	Private Sub cmdBrowse_Click()
		
	End Sub
	
	
	Public Sub cmdStarten_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStarten.Click
		
	End Sub
	
	
	Private Sub frmKlassenstart_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim strQuery As String
		Dim i As Short
		Dim strZeileSichern As String
		
		FensterPosLesen(Me, Nothing, Nothing)
		
		' The table recordset opened here is overwritten by the joined dynaset below. That dynaset
		' is what fills the combo.
		tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, "Turnier_Klassen", DAO.RecordsetTypeEnum.dbOpenTable, Me, "", 0, Nothing)
		tblTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, "Turnier_Teilnehmer", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Teilnehmer_Index", 0, Nothing)
		txtNr.Text = PrivIniLesen("Nr", "", "")
		
		strQuery = "SELECT DISTINCTROW Turnier_Klassen.Nr, Turnier_Klassen.Zeile, "
		strQuery = strQuery & "AbkAlter.Abk AS AbkAlterAbk, "
		strQuery = strQuery & "AbkKlasse.Text AS AbkKlasseText, "
		strQuery = strQuery & "AbkDisziplin.Abk AS AbkDisziplinAbk "
		' Abkuerzung is joined once per coded column under separate aliases. The LEFT JOINs keep a
		' class whose code has no abbreviation, and its text columns then come back null.
		strQuery = strQuery & "FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) "
		strQuery = strQuery & "LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) "
		strQuery = strQuery & "LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) "
		strQuery = strQuery & "LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr;"
		tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, strQuery, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
		
		txtNr.Text = PrivIniLesen("Nr", "", "")
		' The combo is filled only for a numeric saved Nr, as CDbl throws on an empty or
		' non-numeric one. Str puts a leading space before
		' positive numbers, which Trim removes, and always writes a period as the decimal point.
		If IsNumeric(txtNr.Text) Then DbTableToCombo(tblTurnierklassen, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "Nr=" & Trim(Str(CDbl(txtNr.Text))))
		' The saved row defaults to "1". The CDbl in the loop throws if the stored value is not
		' numeric.
		strZeileSichern = PrivIniLesen("Zeile", "1", "")
		' The loop runs on after a match, so when several items carry the same row number the last
		' one stays selected.
		For i = 0 To cboZeile.Items.Count - 1
			If GetItemData(cboZeile, i) = CDbl(strZeileSichern) Then cboZeile.SelectedIndex = i
		Next i
		txtRunde.Text = PrivIniLesen("Runde", "", "")
	End Sub
	
	Private Sub frmKlassenstart_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		'Zustand (Lage/Größe) des Fensters speichern
		FensterPosSchreiben(Me, Nothing)
	End Sub
	
	Private Sub txtNr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Leave
		Dim strQuery As String
		Dim i As Short
		Dim strZeileSichern As String
		Dim gefunden As Boolean
		
		strQuery = "SELECT DISTINCTROW Turnier_Klassen.Nr, Turnier_Klassen.Zeile, "
		strQuery = strQuery & "AbkAlter.Abk AS AbkAlterAbk, "
		strQuery = strQuery & "AbkKlasse.Text AS AbkKlasseText, "
		strQuery = strQuery & "AbkDisziplin.Abk AS AbkDisziplinAbk "
		strQuery = strQuery & "FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) "
		strQuery = strQuery & "LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) "
		strQuery = strQuery & "LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) "
		strQuery = strQuery & "LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr;"
		tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, strQuery, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
		' An empty box falls back to the saved number before the filter is built, so clearing the
		' field reloads the last used class.
		If txtNr.Text = "" Then txtNr.Text = PrivIniLesen("Nr", "", "")
		' Unlike the load path, Val never throws here: "12x" yields 12 and "abc" yields 0. That
		' gives the filter "Nr=0", which normally leaves the list empty.
		DbTableToCombo(tblTurnierklassen, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "Nr=" & Trim(Str(Val(txtNr.Text))))
		' The saved Zeile is re-read rather than taken from the current selection. A row picked
		' before editing the number is therefore not carried over.
		strZeileSichern = PrivIniLesen("Zeile", "1", "")
		For i = 0 To cboZeile.Items.Count - 1
			If GetItemData(cboZeile, i) = CDbl(strZeileSichern) Then
				cboZeile.SelectedIndex = i
				gefunden = True
			End If
		Next i
		' The loop leaves i at Items.Count, so a saved row number that is not found and lies above
		' the item count selects the last item: 5 items and saved Zeile 7 give index 4. With no
		' items, the index becomes -1, which clears the selection.
		If Not gefunden And CDbl(strZeileSichern) > i Then cboZeile.SelectedIndex = i - 1
	End Sub
End Class

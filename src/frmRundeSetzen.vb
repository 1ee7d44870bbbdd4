' Resets one tournament class, chosen by number and Zeile, back to a given round. Load and leaving
' the number box fill the Zeile combo from Turnier_Klassen and preselect the remembered Zeile.
' Start changes Turnier_Teilnehmer rows from that round on and deletes the matching
' Stichrunde_Teilnehmer rows. It can also delete scores from Turnier_ErgebnisProTanz and Wertung
' after confirmation. It then hands the round to AktuelleRundeSchreiben, and the window position
' is read on Load and written on close.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmRundeSetzen
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Opened by both Load and txtNr_Leave; each call replaces the recordset held here.
	''' </summary>
	Private tblTurnierklassen As DAO.Recordset
	Private rsTurnierklassen As DAO.Recordset
	''' <summary>
	''' Used only inside cmdStarten_Click and closed there after the loop.
	''' </summary>
	Private tblTurnierteilnehmer As DAO.Recordset
	
    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		
		' Leaves the form without touching the database.
		Me.Dispose()
		
	End Sub

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        ' Only launches the shared browse window over Turnier_Stammdaten with the columns Nr,
        ' Datum and Ort; nothing is read back here.
        frmBrowseDaten.ExecBrowseDaten("Turnier_Stammdaten", _
            frmDefault, dbDRANOVAN, "Nr;Datum;Ort", "Ort", _
            "Nr;Datum;Ort", "Ort", 0)
		
	End Sub
	
	Public Sub cmdStarten_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStarten.Click
		
		Dim AnzWertungenGeloescht As Integer
		Dim SQL As String
		Dim AlteRunde As Short
		Dim StichRundeText As Short
		Dim AlterPaar As Long
		Dim Runde As Long
		Dim Antwort As Short
		Dim Zeile As Long
		Dim Nr As Long
		Dim turnierKlasse As cTurnierklassen
		Dim turnTeilnehmer As cTurnierteilnehmer
		
		
		turnierKlasse = New cTurnierklassen
		turnTeilnehmer = New cTurnierteilnehmer
		
		' A non-numeric round ends here before any query, so no row is changed.
		If Not IsNumeric(txtRunde.Text) Then Exit Sub
		
		'Maussymbol in Warteposition
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		' Selects every participant row of the class whose Runde is at or above the entered round;
		' Zeile comes from the ItemData of the selected combo entry.
		SQL = "SELECT * FROM Turnier_Teilnehmer " & "WHERE Nr = " & Str(Val(txtNr.Text)) & " AND Zeile = " & Str(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)) & " AND Runde >= " & Str(Val(txtRunde.Text)) & ";"
		tblTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing)
		

        ' For a dynaset RecordCount is above zero whenever any row exists, which is all this guard
        ' needs before MoveFirst.
        If tblTurnierteilnehmer.RecordCount > 0 Then
            Call tblTurnierteilnehmer.MoveFirst()
            While Not tblTurnierteilnehmer.EOF
                Call DbTblToKon(tblTurnierteilnehmer, AlteRunde, "gesetzt_fuer_runde")
                Call DbTblToKon(tblTurnierteilnehmer, Nr, "nr")
                Call DbTblToKon(tblTurnierteilnehmer, Zeile, "zeile")
                Call DbTblToKon(tblTurnierteilnehmer, AlterPaar, "paar")

                ' The new runde is the larger of the entered round and gesetzt_fuer_runde.
                ' Example: entered 3 with gesetzt_fuer_runde 2 gives 3, but gesetzt_fuer_runde 5
                ' keeps 5.
                If Val(txtRunde.Text) > AlteRunde Then
                    Runde = txtRunde.Text
                Else
                    Runde = AlteRunde
                End If

                'Zusätzlich die Zeilennummer und die Paarnummer zur Sicherheit aufnehmen,
                'wir wollen auch den Platz und die Punkte nullen, sodass sie im nächsten Durchgang neu
                'vergeben werden können, der Aufstieg kann wieder auf 'N' gesetzt werden
                SQL = "UPDATE Turnier_Teilnehmer " & "SET platz = 0, " & "    platzbis = 0, " & "    runde = " & Runde & ", " & _
                    "    punkte = 0, " & "    punkte_la = 0, " & "    aufstieg = 'N',  " & "  aufstieg_la = 'N',  " & "  sonderzustand = ''  WHERE nr = " & Nr & "   AND zeile = " & Zeile & "   AND paar = " & AlterPaar & ";"

                ' The update is keyed by nr, zeile and paar, not by the recordset position, so the
                ' recordset is only used to find the keys.
                Call DbXExecute(dbDRANOVAN, SQL, 0, 0, Nothing)
                Call tblTurnierteilnehmer.MoveNext()
            End While
        End If

        Call DbXCloseRecordset(tblTurnierteilnehmer)
		
		' Runs whether or not any participant row was found.
		SQL = "DELETE * FROM Stichrunde_Teilnehmer " & "WHERE Nr = " & Str(Val(txtNr.Text)) & " AND Zeile = " & Str(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)) & " AND Stichrunde >= " & Str(Val(txtRunde.Text))
		Call DbXExecute(dbDRANOVAN, SQL, 0, 0, Nothing)
		
		turnierKlasse.Nr = txtNr.Text
		turnierKlasse.Zeile = Val(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))
		turnierKlasse.SeekNr()
		' If SeekNr leaves Proc_Status at 1, message 31010 is shown and StichRundeText stays 0,
		' which is still passed on below.
		If turnierKlasse.Proc_Status = 1 Then
			Antwort = DoMsg(31010, "", Nothing)
		Else
			StichRundeText = turnierKlasse.Stream
		End If
		
		If chkWertungenLoeschen.CheckState = System.Windows.Forms.CheckState.Checked Then
			HWS.Antwort = DoMsg(31026, "[Alle Wertungen ab der angegebenen Runde für diese Klasse]", Nothing)
			' Only the answer 6 deletes; any other answer leaves both tables and the label
			' unchanged.
			If HWS.Antwort = 6 Then
				
				SQL = "DELETE * FROM Turnier_ErgebnisProTanz " & "WHERE Nr = " & Str(Val(txtNr.Text)) & " AND Zeile = " & Str(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)) & " AND Runde >= " & Str(Val(txtRunde.Text))
				Call DbXExecute(dbDRANOVAN, SQL, 0, 0, Nothing)
				' RecordsAffected refers to the most recent Execute on dbDRANOVAN, so it must be read
				' right after each DELETE. The label shows the total over both tables.
				AnzWertungenGeloescht = dbDRANOVAN.RecordsAffected
				
				SQL = "DELETE * FROM Wertung " & "WHERE Nr = " & Str(Val(txtNr.Text)) & " AND Zeile = " & Str(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)) & " AND Runde >= " & Str(Val(txtRunde.Text))
				Call DbXExecute(dbDRANOVAN, SQL, 0, 0, Nothing)
				AnzWertungenGeloescht = AnzWertungenGeloescht + dbDRANOVAN.RecordsAffected
				lblAnzWertungenGeloescht.Text = CStr(AnzWertungenGeloescht)
				
				
			End If
			
		End If
		
		' The call below needs numbers in both text boxes: CInt and CShort throw where Val would
		' give 0. The round is checked before any change; txtNr is not.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		'Aktuelle Runde in Turnier_Stammdaten_Zeile merken
		Call AktuelleRundeSchreiben(CInt(txtNr.Text), Val(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)), CShort(txtRunde.Text), StichRundeText)
		
		
	End Sub
	
    Private Sub frmRundeSetzen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim DefaultZeile As String
        Dim ItemIndex As Short
        Dim SQL As String
		
        ' Paired with FensterPosSchreiben in FormClosed.
        FensterPosLesen(Me, Nothing, Nothing)

		' An empty stored number gives Val 0, so the query below then asks for Nr = 0.
		txtNr.Text = PrivIniLesen("Nr", "", "")
		
		SQL = "SELECT Turnier_Klassen.Nr, Turnier_Klassen.Zeile, " & "AbkAlter.Abk AS AbkAlterAbk, AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk " & "FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) " & "LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) " & "LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) " & "LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr WHERE Turnier_Klassen.Nr = " & Str(Val(txtNr.Text)) & ";"
		tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
		
		Call DbTableToCombo(tblTurnierklassen, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "")
		
		DefaultZeile = PrivIniLesen("Zeile", "1", "")
		For ItemIndex = 0 To cboZeile.Items.Count - 1
			' CDbl throws if the stored Zeile is not numeric. Example: a stored "2" and ItemData
			' 1, 2, 3 selects index 1; with no match the selection is left as it is.
			If VB6.GetItemData(cboZeile, ItemIndex) = CDbl(DefaultZeile) Then
				cboZeile.SelectedIndex = ItemIndex
				Exit For
			End If
		Next ItemIndex
		' The round is only prefilled; nothing runs until Start is pressed.
		txtRunde.Text = PrivIniLesen("Runde", "", "")
		
	End Sub
	
    Private Sub frmRundeSetzen_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saves the window position that Load reads back.
        FensterPosSchreiben(Me, Nothing)
	End Sub
	
    Private Sub txtNr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Leave
        Dim DefaultZeile As String
        Dim SQL As String
        Dim ItemIndex As Short

        ' Rebuilds the Zeile list for the newly typed number, so Start uses a Zeile of that class.
        SQL = "SELECT Turnier_Klassen.Nr, Turnier_Klassen.Zeile, " & "AbkAlter.Abk AS AbkAlterAbk, AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk " & "FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) " & "LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) " & "LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) " & "LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr WHERE Turnier_Klassen.Nr = " & Str(Val(txtNr.Text)) & ";"
        tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)

        ' Unlike Load, a filter on Nr is passed here. Like the query itself, it uses Val.
        Call DbTableToCombo(tblTurnierklassen, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "Nr=" & VB.Trim(Str(Val(txtNr.Text))))

        ' Same preselection as in Load, including the CDbl conversion of the stored value.
        DefaultZeile = PrivIniLesen("Zeile", "1", "")
        For ItemIndex = 0 To cboZeile.Items.Count - 1
            If VB6.GetItemData(cboZeile, ItemIndex) = CDbl(DefaultZeile) Then
                cboZeile.SelectedIndex = ItemIndex
                Exit For
            End If
        Next ItemIndex

	End Sub
End Class

' Fills the bewerb, bewerb_kurz and zusatzinfo01 columns of startnummernbasis for every start
' number. Each number gets the competition line of the participant registered under it, a reserve
' label, a blank-entry label or nothing. On load the form reads tournament number, line and round
' from private INI settings, fills the line combo from a joined query and locks line and round.
' Clicking start clears all three columns, then walks startnummernbasis in start-number order and
' writes one UPDATE per row. Closing saves the window position and closes the class recordset.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Microsoft.VisualBasic.Compatibility
Imports DAO
Partial Public Class frmStartnummernlisteBefuellen
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Opened first as the whole table, then replaced by the joined query in Load; FormClosed
	''' closes whichever is current.
	''' </summary>
	Dim tblTurnierklassen As Recordset
	Dim rsTurnierklassen As Recordset
	Dim tblTurnierteilnehmer As Recordset

    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub
	
	Private Sub frmStartnummernlisteBefuellen_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		FensterPosSchreiben(Me)
		DbXCloseRecordset(tblTurnierklassen)
	End Sub
	
    Private Sub frmStartnummernlisteBefuellen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim izeile As Short

        Dim sSQL As String
        Dim anzahl_zeile As String

		FensterPosLesen((Me))
		tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, "Turnier_Klassen", DAO.RecordsetTypeEnum.dbOpenTable, Me, "", 0)
		txtNr.Text = PrivIniLesen("Nr")
        ' Restricts the lines to the tournament in txtNr; Val turns non-numeric text into 0, which
        ' yields the lines of tournament 0.
        sSQL = "SELECT " & "Turnier_Klassen.Nr, " & "Turnier_Klassen.Zeile, " & "AbkAlter.Abk AS AbkAlterAbk, " & "AbkKlasse.Text AS AbkKlasseText, " & "AbkDisziplin.Abk AS AbkDisziplinAbk " & "FROM (((Turnier_Klassen " & "LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) " & "LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) " & "LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) " & "LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr " & "WHERE Turnier_Klassen.Nr = " & Val(txtNr.Text) & ";"
        ' The table-type recordset from the first open is closed before the variable is reused for
        ' the query.
        DbXCloseRecordset(tblTurnierklassen)
        tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0)
		' The loop below selects the saved line by comparing each item's data against the INI
		' value.
		DbTableToCombo(tblTurnierklassen, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "")
		
		' Defaults to "1"; CDbl throws if the stored value is not numeric, and if no item matches
		' the selection stays unchanged.
		anzahl_zeile = PrivIniLesen("Zeile", "1")
		For izeile = 0 To cboZeile.Items.Count - 1
			If VB6.GetItemData(cboZeile, izeile) = CDbl(anzahl_zeile) Then
				cboZeile.SelectedIndex = izeile
				Exit For
			End If
		Next izeile
		txtRunde.Text = PrivIniLesen("Runde")
		cboZeile.Enabled = False
		txtRunde.Enabled = False
		
	End Sub
	
	Private Sub cmdStarten_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStarten.Click
        Dim lAnzModifiziert As Long '// Anzahl der modifizierten Datensätze
        Dim lAnzReserveJeKlasse As Integer 'Listenlänge = Maxstnr + (Anzreserve je Klasse * Anzklassen) + Anzleereliste
		Dim lMaxStnrExist As Long 'Enthält die berechnete Maximale Startnummer ohne dem Platzhalter für leere Nummern
		Dim rs As Recordset
		Dim Sql As String
        Dim lStartnummer As Long
        Dim sBewerb As String 'Maximal möglicher Bewerbszeilentext
        Dim sBewerbKurz As String 'Maximal möglicher Bewerbszeilentext
        Dim sZusatzinfo01 As String 'Zusatzinfo 01 in Startnummernbasis
		Dim tstamm As New cTurnierstammdaten
		Dim tmldg As New cTurnierteilnehmer
		Dim tkl As New cTurnierklassen
		Dim trunde As New cTurnierrunden
        Dim iZaehlerReserve As Integer 'Zählt wieviele Reservenummern diesem Bewerb zugewiesen wurden
        Dim varWert As Object 'Variable zur Feldwertenthaltung
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		' Val yields 0 for empty text, which disables reserve numbers.
		lAnzReserveJeKlasse = Val(txtAnzReserve.Text)
		tstamm.Nr = Val(txtNr.Text)
		tstamm.SeekNr()
        ' Upper bound of assigned start numbers; the reserve and blank ranges are counted on from
        ' here.
        lMaxStnrExist = tstamm.MaxStartnummerTurnier

        ' Clearing every row first means numbers skipped by the loop keep no stale labels; zero
        ' affected rows only triggers the warning below.
        Sql = "UPDATE startnummernbasis SET " & "bewerb = NULL, " & "    bewerb_kurz = NULL, " & "    zusatzinfo01 = NULL;"

        DbXExecute(dbDRANOVAN, Sql, 64, lAnzModifiziert)
		If lAnzModifiziert = 0 Then
			MessageBox.Show("[StartnummernlisteBefuellen_Starten]: Beim Löschen keine Datensätze modifiziert!")
		End If
		
		Sql = "SELECT * FROM startnummernbasis ORDER BY startnummer;"
        rs = DbXOpenRecordset(dbDRANOVAN, Sql, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0)
		Do While Not rs.EOF
			' DbTblToKon receives the field value through this Object variable, which is copied
			' back into the Long.
			varWert = lStartnummer
            DbTblToKon(rs, varWert, "Startnummer")
            lStartnummer = varWert
			stbmText01.Text = CStr(lStartnummer)
			stbMeldung.Refresh()
			tmldg.Nr = Aktuell.Nr
            tmldg.Paar = lStartnummer
			tmldg.SeekNrStartnummerDirekt()
			' Status 0 means a participant holds this start number.
			If tmldg.Proc_Status = 0 Then
				tkl.Nr = Val(txtNr.Text)
				tkl.Zeile = tmldg.Zeile
				tkl.SeekNr()
				If tkl.Proc_Status = 0 Then
                    ' Restarting the count at each registered number lets the labels just built
                    ' carry over to the next free numbers as reserves.
                    iZaehlerReserve = 0
					sBewerb = tkl.BezeichnungLang
					' Without a short name the label is built as Alter, Disziplin and Klasse
					' separated by spaces.
					If tkl.KlassenbezeichnungKurz = "" Then
                        sBewerbKurz = tkl.Alter & " " & tkl.Disziplin & " " & tkl.Klasse
					Else
						sBewerbKurz = tkl.KlassenbezeichnungKurz
					End If
					trunde.Nr = tkl.Nr
					trunde.Zeile = tkl.Zeile
					trunde.Runde = 1
					trunde.SeekNr()
					If trunde.Proc_Status = 0 Then
                        ' Str puts a leading space before non-negative numbers.
                        sZusatzinfo01 = Str(trunde.Ablaufreihenfolge)
					Else
						sZusatzinfo01 = ""
					End If
				Else
					sBewerb = ""
					sBewerbKurz = ""
					sZusatzinfo01 = ""
				End If
                ' Single quotes are doubled so names with apostrophes stay inside the SQL string
                ' literal.
                Sql = "UPDATE startnummernbasis SET bewerb = '" & Replace(sBewerb, "'", "''") & "', " & "    bewerb_kurz = '" & Replace(sBewerbKurz, "'", "''") & "', " & "    zusatzinfo01 = '" & Replace(sZusatzinfo01, "'", "''") & "' WHERE startnummer = " & tmldg.Paar & ";"
                DbXExecute(dbDRANOVAN, Sql, 64)
			Else
				' With max 50, reserve 2 and 5 empty numbers, a free number up to 52 takes the
				' preceding class's labels for up to two numbers after each participant, 53–57 get
				' the blank entry line, and 58 onward stay empty.
				If lStartnummer <= (lMaxStnrExist + lAnzReserveJeKlasse) Then
					iZaehlerReserve = iZaehlerReserve + 1
					' Inside the reserve quota the labels left from the last participant are
					' written again unchanged.
					If iZaehlerReserve <= lAnzReserveJeKlasse Then
						'Bewerbszeilen mit Reservenummern versehen
					Else
						sBewerb = ""
                        sBewerbKurz = ""
						sZusatzinfo01 = ""
					End If
				ElseIf lStartnummer <= (lMaxStnrExist + Val(lAnzReserveJeKlasse) + Val(txtLeereNummern.Text)) Then
                    sBewerb = ""
					sBewerbKurz = "Bewerb: __________"
					sZusatzinfo01 = ""
				Else
                    sBewerb = ""
                    sBewerbKurz = ""
					sZusatzinfo01 = ""
				End If
                Sql = "UPDATE startnummernbasis SET bewerb = '" & Replace(sBewerb, "'", "''") & "', " & "    bewerb_kurz = '" & Replace(sBewerbKurz, "'", "''") & "', " & "    zusatzinfo01 = '" & Replace(sZusatzinfo01, "'", "''") & "' WHERE startnummer = " & tmldg.Paar & ";"
                DbXExecute(dbDRANOVAN, Sql, 64)
			End If
			rs.MoveNext()
		Loop 
        DbXCloseRecordset(rs)
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
End Class

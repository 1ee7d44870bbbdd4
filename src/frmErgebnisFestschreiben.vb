' Copies the placings of one tournament into the Ergebnisse table, and lets the user pick the
' tournament number and a class row. On load and whenever the number box is left, the class query
' is reopened and cboZeile is refilled, filtered by that number. The last stored row selection is
' then restored. Starting the transfer reads every matching participant with names, class
' abbreviations and place, and appends one Ergebnisse record per participant. The shared recordset
' tblTurnierklassen is reassigned by each refill.
Option Strict Off
Option Explicit On
Friend Class frmErgebnisFestschreiben
	Inherits System.Windows.Forms.Form
	
	
	' Class-level Variables:
	Dim tblTurnierklassen As DAO.Recordset
	Dim dsTurnierteilnehmer As DAO.Recordset
	Dim rsTurnierklassen As DAO.Recordset
    ''' <summary>
    ''' Opened on load as a table recordset with the index Turnier_Teilnehmer_Index.
    ''' </summary>
    Dim tblTurnierteilnehmer As DAO.Recordset

    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click

        Close()

    End Sub
	
	Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
		' Opens the browse form over Turnier_Stammdaten with the columns Nr, Datum and Ort,
		' passing frmDefault and the database.
		Call frmBrowseDaten.ExecBrowseDaten("Turnier_Stammdaten", frmDefault, dbDRANOVAN, "Nr;Datum;Ort", "Ort", "Nr;Datum;Ort", "Ort", 0)

    End Sub

    ''' <summary>
    ''' The query below selects only participants whose tournament number equals Val(txtNr.Text).
    ''' Because of the inner joins, rows lacking a matching Dame person or a Turnier_Runden row are
    ''' left out. Empty or non-numeric text gives 0, so the filter becomes "Nr = 0".
    ''' </summary>
    Sub cmdStarten_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStarten.Click

        'aktiven Cursor aktualisieren
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Reused for both the tournament number and the place; the two integer fields are copied
        ' one after the other.
        Dim intZaehler As Integer
        Dim rs As DAO.Recordset
        Dim rsZwerg As DAO.Recordset
        Dim stName As String

        ' Recordsets anlegen
        '1. Snapshot für Teilnehmer des akt. Turniers:
        rs = Utilities.DbXOpenRecordset(dbDRANOVAN, "SELECT DISTINCTROW Turnier_Teilnehmer.Nr, Turnier_Teilnehmer.Paar, AbkuerzungAlter.Abk, AbkuerzungKlasse.Abk, AbkuerzungDisziplin.Abk, PersonKlubname.Zuname, PersonKlubname.Vorname, EinzelpersonHerr.Vorname AS EinzelpersonHerr_Vorname, EinzelpersonHerr.Zuname AS EinzelpersonHerr_Zuname, EinzelpersonDame.Vorname AS EinzelpersonDame_Vorname, EinzelpersonDame.Zuname AS EinzelpersonDame_Zuname, Turnier_Teilnehmer.Platz, Turnier_Teilnehmer.PlatzBis, AbkBundesland.Text FROM ((((((((Turnier_Teilnehmer INNER JOIN Turnier_Klassen ON (Turnier_Teilnehmer.Zeile = Turnier_Klassen.Zeile) AND (Turnier_Teilnehmer.Nr = Turnier_Klassen.Nr)) LEFT JOIN Abkuerzung AS AbkuerzungAlter ON Turnier_Klassen.Alter = AbkuerzungAlter.Nr) LEFT JOIN Abkuerzung AS AbkuerzungKlasse ON Turnier_Klassen.Klasse = AbkuerzungKlasse.Nr) LEFT JOIN Abkuerzung AS AbkuerzungDisziplin ON Turnier_Klassen.Disziplin = AbkuerzungDisziplin.Nr) LEFT JOIN Person AS PersonKlubname ON Turnier_Teilnehmer.Club = PersonKlubname.Nr) LEFT JOIN Einzelperson AS EinzelpersonHerr ON Turnier_Teilnehmer.Herr = EinzelpersonHerr.Nr) INNER JOIN Einzelperson AS EinzelpersonDame ON Turnier_Teilnehmer.Dame = EinzelpersonDame.Nr) LEFT JOIN Abkuerzung AS AbkBundesland ON Turnier_Teilnehmer.Bundesland = AbkBundesland.Nr) INNER JOIN Turnier_Runden ON (Turnier_Teilnehmer.Runde = Turnier_Runden.Runde) AND (Turnier_Teilnehmer.Zeile = Turnier_Runden.Zeile) AND (Turnier_Teilnehmer.Nr = Turnier_Runden.Nr) WHERE Turnier_Teilnehmer.Nr = " & Trim(Str(Val(txtNr.Text))) & ";", DAO.RecordsetTypeEnum.dbOpenSnapshot, System.DBNull.Value, Nothing, 0, Nothing)

        'Dynaset für abgeschl. Turniere:
        rsZwerg = Utilities.DbXOpenRecordset(dbDRANOVAN, "Ergebnisse", DAO.RecordsetTypeEnum.dbOpenDynaset, System.DBNull.Value, Nothing, 0, Nothing)

        ' Datensätze übertragen:
        If Not rs.EOF Then rs.MoveFirst()
        ' Each source row produces exactly one new Ergebnisse record; an empty result adds
        ' nothing.
        Do While Not rs.EOF
            ' AddNew must come before the field writes, so that DbKonToTbl fills the pending new
            ' record.
            rsZwerg.AddNew()
            ' Each field is read from the query row into a local variable, then written to the new
            ' record under a different column name, for example EinzelpersonHerr_Vorname into
            ' strHerrVorname.
            Call Utilities.DbTblToKon(rs, intZaehler, "Nr")
            Call Utilities.DbKonToTbl(rsZwerg, intZaehler, "Turnier")
            Call Utilities.DbTblToKon(rs, stName, "EinzelpersonHerr_Vorname")
            Call Utilities.DbKonToTbl(rsZwerg, stName, "strHerrVorname")
            Call Utilities.DbTblToKon(rs, stName, "EinzelpersonHerr_Zuname")
            Call Utilities.DbKonToTbl(rsZwerg, stName, "strHerrZuname")
            Call Utilities.DbTblToKon(rs, stName, "EinzelpersonDame_Vorname")
            Call Utilities.DbKonToTbl(rsZwerg, stName, "strDameVorname")
            Call Utilities.DbTblToKon(rs, stName, "EinzelpersonDame_Zuname")
            Call Utilities.DbKonToTbl(rsZwerg, stName, "strDameZuname")
            ' The abbreviation columns are addressed by their qualified names, because the query
            ' selects three columns all named Abk.
            Call Utilities.DbTblToKon(rs, stName, "AbkuerzungAlter.Abk")
            Call Utilities.DbKonToTbl(rsZwerg, stName, "strAlter")
            Call Utilities.DbTblToKon(rs, stName, "AbkuerzungKlasse.Abk")
            Call Utilities.DbKonToTbl(rsZwerg, stName, "strKlasse")
            Call Utilities.DbTblToKon(rs, stName, "AbkuerzungDisziplin.Abk")
            Call Utilities.DbKonToTbl(rsZwerg, stName, "strDisziplin")
            Call Utilities.DbTblToKon(rs, intZaehler, "Platz")
            Call Utilities.DbKonToTbl(rsZwerg, intZaehler, "Platz")
            ' Saves the pending record; without it the added row would be discarded on MoveNext.
            Call Utilities.DbXUpdate(rsZwerg)

            ' Advances to the next participant; the loop ends when the snapshot reaches EOF.
            rs.MoveNext()
        Loop

        ' Recordsets aufräumen:
        Utilities.DbXCloseRecordset(rs)
        Utilities.DbXCloseRecordset(rsZwerg)
        'aktiven Cursor zurücksetzen
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub frmErgebnisFestschreiben_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        Dim intZeile As Short
        Dim stZeileAktuell As String
        Dim stSql As String

        ' Called with the form before any controls are filled.
        Call Utilities.FensterPosLesen(Me, Nothing, Nothing)

        'Tabellen öffnen:
        tblTurnierklassen = Utilities.DbXOpenRecordset(dbDRANOVAN, "Turnier_Klassen", DAO.RecordsetTypeEnum.dbOpenTable, Me, "", 0, Nothing)
        ' The index name is passed so this table recordset is opened with
        ' Turnier_Teilnehmer_Index.
        tblTurnierteilnehmer = Utilities.DbXOpenRecordset(dbDRANOVAN, "Turnier_Teilnehmer", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Teilnehmer_Index", 0, Nothing)

        ' The tournament number is taken from the value stored under the key Nr.
        txtNr.Text = Utilities.PrivIniLesen("Nr", "", "")

        'SQL of Query:
        stSql = "SELECT DISTINCTROW Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr;"

        ' This replaces the table recordset assigned to tblTurnierklassen just above. From here on
        ' it holds the joined class query that feeds the combo.
        tblTurnierklassen = Utilities.DbXOpenRecordset(dbDRANOVAN, stSql, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)

        'ComboBox füllen:
        txtNr.Text = Utilities.PrivIniLesen("Nr", "", "")


        ' txtNr may be empty here. Val yields 0 for empty or non-numeric text, as in
        ' cmdStarten_Click. Str(12) gives " 12", and Trim makes the filter
        ' "Nr=12".
        Utilities.DbTableToCombo(tblTurnierklassen, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "Nr=" & Trim(Str(Val(txtNr.Text))))


        ' The stored row number defaults to "1". CDbl below raises an error if the stored text is
        ' not numeric.
        stZeileAktuell = Utilities.PrivIniLesen("Zeile", "1", "")
        ' Selects the combo entry whose ItemData equals the stored row. With duplicates the last
        ' match wins; with no match the selection is left unchanged.
        For intZeile = 0 To cboZeile.Items.Count - 1
            If Compatibility.VB6.Support.GetItemData(cboZeile, intZeile) = CDbl(stZeileAktuell) Then
                cboZeile.SelectedIndex = intZeile
            End If
        Next intZeile

        ' Restores the round number from the value stored under Runde.
        txtRunde.Text = Utilities.PrivIniLesen("Runde", "", "")
    End Sub

    Private Sub frmErgebnisFestschreiben_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed


        ' Counterpart of the FensterPosLesen call on load.
        Call Utilities.FensterPosSchreiben(Me, Nothing)

    End Sub
	
	
    ''' <summary>
    ''' Repeats the combo refill from the load handler, so the row list follows the number the user
    ''' just typed.
    ''' </summary>
    Private Sub txtNr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Leave


		Dim intZeile As Short
		Dim stZeileAktuell As String
        Dim stSql As String

        'SQL of Query:
        stSql = "SELECT DISTINCTROW Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr;"

        ' Reassigns the shared tblTurnierklassen to a freshly opened query each time the box is
        ' left.
        tblTurnierklassen = Utilities.DbXOpenRecordset(dbDRANOVAN, stSql, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)

        'ComboBox füllen:
        If Trim(txtNr.Text) = "" Then txtNr.Text = Utilities.PrivIniLesen("Nr", "", "")

        Utilities.DbTableToCombo(tblTurnierklassen, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "Nr=" & Trim(Str(Val(txtNr.Text))))

        ' Same restore loop as on load. When it finishes, intZeile equals cboZeile.Items.Count.
        stZeileAktuell = Utilities.PrivIniLesen("Zeile", "1", "")
        For intZeile = 0 To cboZeile.Items.Count - 1
            If Compatibility.VB6.Support.GetItemData(cboZeile, intZeile) = CDbl(stZeileAktuell) Then
                cboZeile.SelectedIndex = intZeile
            End If
        Next intZeile

        ' If the stored row exceeds the item count, the last entry is selected. Example: 3 entries
        ' and a stored row of 5 end the loop with intZeile = 3, and 5 > 3 sets SelectedIndex = 2.
        ' With no entries and row 1, SelectedIndex becomes -1, which clears the selection.
        If CDbl(stZeileAktuell) > intZeile Then cboZeile.SelectedIndex = intZeile - 1


    End Sub
End Class

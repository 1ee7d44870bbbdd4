' Closes the check-in for one class line (Zeile) of a tournament (Nr). On load, the form reads Nr,
' Zeile and Runde from the private ini, fills cboZeile with that tournament's classes and restores
' the window position. The start button marks every pair of the round that has not checked in as
' excused and sets the class line's Nennungsschluss flag. The print button sends a check-in report
' filtered by Nr and Zeile to ReportStart on a separate thread. Every SQL filter takes the Zeile
' from the selected combo entry's item data.
Option Strict Off
Option Explicit On

Imports System.data.oleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmCheckInAbschliessen
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Holds the class list query for the current Nr; Load and txtNr_Leave reassign it each time
	''' they rebuild the combo.
	''' </summary>
	Dim tblTurnierklassen As DAO.Recordset
	Dim dsTurnierteilnehmer As DAO.Recordset
	Dim rsTurnierklassen As DAO.Recordset
	''' <summary>
	''' Opened during Load as a table-type recordset on Turnier_Teilnehmer, using the
	''' Turnier_Teilnehmer_Index index.
	''' </summary>
	Dim tblTurnierteilnehmer As DAO.Recordset
	
	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
		Exit Sub
	End Sub

    ''' <summary>
    ''' Print handler: it reads the tournament's language abbreviation, fills the report parameters
    ''' and starts ReportStart on a new thread, so the report is built outside the UI thread.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDrucken.Click

        Dim rptParams As Utilities.ReportParameter
        Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument

        Dim rptThread As System.Threading.Thread

        Dim Sprachabk As String
        Dim mySpracheS As cTurnierstammdaten

        mySpracheS = New cTurnierstammdaten
        mySpracheS.Nr = txtNr.Text
        mySpracheS.Proc_AufgerufenVon = Me.Name
        ' SeekNr looks up the record for the Nr assigned just before, so Nr must be set before
        ' SpracheAbk is read.
        mySpracheS.SeekNr()
        Sprachabk = mySpracheS.SpracheAbk

        rptThread = New System.Threading.Thread(AddressOf ReportStart)
        With rptParams
            ' Val turns a non-numeric Nr into 0. The Zeile comes from the selected entry's item
            ' data, not its text. Example: Nr 12, Zeile 3 gives "... WHERE Nr = 12 and Zeile =
            ' 3;".
            .SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & Val(txtNr.Text) & " and Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & ";"
            .WindowTitel = "Check In Prüfliste"
            Select Case Sprachabk
                Case "DE"
                    .ReportName = DRANOVANReportPfad & "tu-checkin-pruefliste.rpt"
                Case "EN"
                    .ReportName = DRANOVANReportPfad & "tu-checkin-pruefliste.rpt"
                Case Else
                    .ReportName = DRANOVANReportPfad & "tu-checkin-pruefliste.rpt"
            End Select
        End With
        ' The parameter structure is passed as the thread's start argument, so ReportStart
        ' receives it as an Object.
        rptThread.Start(rptParams)

    End Sub
	
	''' <summary>
	''' Two updates run in order: first the round's non-checked-in pairs are flagged as excused,
	''' then the class line's Nennungsschluss is set.
	''' </summary>
	Sub cmdStarten_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStarten.Click
		
		Dim sql As String
		Dim i As Integer
		Dim Msg As Short
		Dim ZeitStart As Date
		Dim lngDauer As Integer
		Dim lngDateiNamePos As Integer
		Dim lngAnzahlDSKlasse As Integer
		Dim lngAnzahlDSTeilnehmer As Integer
		Dim intAnzahl As Integer
		Dim dauer As Integer
		
		' The wait cursor covers both updates and is reset after the second.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		' Only rows of the selected Nr, Zeile and the round in txtRunde with CheckedIn = FALSE are
		' changed.
		sql = "UPDATE Turnier_Teilnehmer SET entschuldigt = TRUE WHERE Nr = " & Val(txtNr.Text) & "  AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & "  AND CheckedIn = FALSE   AND runde = " & Val(txtRunde.Text) & ";"
		' intAnzahl goes in as the fourth argument and is then displayed, so DbXExecute supplies
		' the number of excused pairs through it.
		i = DbXExecute(dbDRANOVAN, sql, 0, intAnzahl)
		
		lblAnzSaetze.Text = "Anz. entschuldigte Paare: " & Trim(CStr(intAnzahl))
		lblAnzSaetze.Refresh()
		
		sql = "UPDATE Turnier_Klassen SET Nennungsschluss = TRUE WHERE Nr = " & Val(txtNr.Text) & "  AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & ";"
		' This count is not displayed, so the label keeps showing the number of excused pairs.
		intAnzahl = DbXExecute(dbDRANOVAN, sql, 0, 0)
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	Private Sub frmRundeSetzen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim sql As String
		Dim ZeileWert As String
		Dim i As Short
		
		FensterPosLesen(Me)
		
		txtNr.Text = PrivIniLesen("Nr")
		
		' The left joins on Abkuerzung turn the age, class and discipline codes into
		' abbreviations; a class with a missing code still appears, with empty text.
		sql = "SELECT DISTINCTROW Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk" & " FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr WHERE Turnier_Klassen.Nr = " & Val(txtNr.Text) & ";"
		tblTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, "Turnier_Teilnehmer", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Teilnehmer_Index")
		
		tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, sql, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "")
		
		txtNr.Text = PrivIniLesen("Nr")
		
		' Each entry's item data must be the Zeile, because the selection loops and every SQL
		' filter read it with GetItemData.
		DbTableToCombo(tblTurnierklassen, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "Nr=" & Trim(Str(Val(txtNr.Text))))
		
		' Falls back to 1 when no Zeile is stored.
		ZeileWert = PrivIniLesen("Zeile", "1")
		
		i = 0
		' Every entry is checked, so if several match, the last one is selected; if none matches,
		' the selection is left unchanged.
		Do While i < cboZeile.Items.Count
			If VB6.GetItemData(cboZeile, i) = CDbl(ZeileWert) Then
				cboZeile.SelectedIndex = i
			End If
			i = i + 1
		Loop
		
		txtRunde.Text = PrivIniLesen("Runde")
	End Sub
	
	Private Sub frmRundeSetzen_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		FensterPosSchreiben(Me)
	End Sub
	
	''' <summary>
	''' Rebuilds the class list for the entered Nr and reselects the stored Zeile.
	''' </summary>
	Private Sub txtNr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Leave
		
		Dim sql As String
		Dim ZeileWert As String
		Dim i As Short
		Dim gefunden As Boolean
		
		sql = "SELECT DISTINCTROW Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk" & " FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr WHERE Turnier_Klassen.Nr = " & Val(txtNr.Text) & ";"
		tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, sql, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "")
		
		DbTableToCombo(tblTurnierklassen, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "Nr=" & Trim(Str(Val(txtNr.Text))))
		
		'   Zeile aus Ini-Datei holen:
		ZeileWert = PrivIniLesen("Zeile", "1")
		
		'   Prüfen ob die Zeile gültig!
		i = 0
		Do While i < cboZeile.Items.Count
			If VB6.GetItemData(cboZeile, i) = CDbl(ZeileWert) Then
				cboZeile.SelectedIndex = i
				gefunden = True
			End If
			i = i + 1
		Loop
		
		' After the loop i equals the item count, so a saved Zeile that is not found and lies
		' beyond the list selects the last row. Example: 3 rows, saved Zeile 5, index 2 is selected.
		If Not gefunden And CDbl(ZeileWert) > i Then
			cboZeile.SelectedIndex = i - 1
		End If
		
	End Sub
	
	''' <summary>
	''' Shows message 31071 and calls TeilnehmerStreichen for the selected Nr and Zeile only if the
	''' answer is Yes.
	''' </summary>
	Private Sub cmdEntschuldigteStreichen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEntschuldigteStreichen.Click
		Dim Runde As Integer
		Dim Zeile As Integer
		Dim Nr As Integer
		
		Dim anz As Integer
		
		Dim Msg As Short
		
		' CInt raises an error on a non-numeric Nr, whereas the other handlers use Val, which
		' yields 0.
		Nr = CInt(txtNr.Text)
		Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
		Antwort = DoMsg(31071)
		If Antwort = vbYes Then
			anz = TeilnehmerStreichen(Nr, Zeile)
		End If
	End Sub
End Class

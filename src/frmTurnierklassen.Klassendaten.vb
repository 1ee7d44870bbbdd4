' Edits one row of Turnier_Klassen, the record for one class of one tournament, identified by Nr
' and Zeile. Load chooses the row, from openNr/openZeile or from Aktuell, and sets which fields
' are visible, taking the master-data form if it is open and the stored tournament otherwise. It
' then opens the recordsets, fills the combos and the round grid, and either shows the found row
' through TblTurnierklassenToVar or starts a new one through cmdNeu_Click. tblTurnierklassen stays
' open for the life of the form and is closed in FormClosed, which first offers to save when
' frmTurnierklassenDirty is set. VarToTblTurnierklassen copies the controls back into the same
' recordset and relies on NeuerSatz to choose between editing and a pending AddNew.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System
Imports System.Windows.Forms
Imports System.Drawing.Color

Partial Friend Class frmTurnierklassen
	Inherits System.Windows.Forms.Form


    Private Sub frmTurnierklassen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim tblTurnierstammdaten As DAO.Recordset
        Dim sSQL As String
        Dim Turnierstammdaten As cTurnierstammdaten

        Turnierstammdaten = New cTurnierstammdaten

        ' From here on, any runtime error jumps to errHandler, which shows the message and leaves
        ' the rest of the setup undone.
        On Error GoTo errHandler
        ' ReDim without Preserve clears Taenze and gives it 11 elements, indexes 0 to 10.
        ReDim Taenze(10)

        Dim Klasse, Zeile As Long
        ' The requested row is used only when both openNr and openZeile are nonzero; openNr 5 with
        ' openZeile 0 falls back to Aktuell. Both are reset to 0 at the end of Load, so a later
        ' load uses Aktuell unless they are set again.
        If openNr <> 0 And openZeile <> 0 Then
            Klasse = openNr
            Zeile = openZeile
        Else
            Klasse = Aktuell.Nr
            Zeile = Aktuell.Zeile
        End If

        FensterPosLesen(Me, Nothing, Nothing)
        ' A development level above 5 prepends a trace line to the debug form, so the newest
        ' message is on top.
        xEntwicklung = Val(PrivIniLesen("Entwicklung", "0", ""))
        If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = "frmTurnierklassen: Fenster ist geladen" & vbNewLine & frmDebug.lblMeldungen.Text

        FocusTxtNr = 0 'leer=0; TextFeld=1 ; neuer Satz=2
        NrNichtLoeschen = 0
        frmTurnierklassenDirty = 0 'FALSE

        ' An open master-data form wins: its current, possibly unsaved, text boxes decide
        ' visibility. Under Option Strict Off the text is compared as a number against 1.
        If FensterGeladen("frmTurnierstammdaten", Nothing) Then
            If frmTurnierstammdaten.txtAnzFlaechen.Text <= 1 Then
                txtFlaeche.Visible = False
                lblFlaeche.Visible = False
            Else
                txtFlaeche.Visible = True
                lblFlaeche.Visible = True
            End If
            If frmTurnierstammdaten.txtAnzStreams.Text <= 1 Then
                txtStream.Visible = False
                lblStream.Visible = False
            Else
                txtStream.Visible = True
                lblStream.Visible = True
            End If
            If frmTurnierstammdaten.chkNenngeld.CheckState = CheckState.Unchecked Then
                txtNenngeldBetrag.Visible = False
                lblNenngeldBetrag.Visible = False
            Else
                txtNenngeldBetrag.Visible = True
                lblNenngeldBetrag.Visible = True
            End If
        Else
            ' Without the master-data form, the stored tournament openNr is read. Here the stream
            ' field is always shown, and the area field only when there is more than one panel.
            ' With openNr 0, all three field pairs are shown.
            If openNr <> 0 Then
                Turnierstammdaten.Nr = openNr
                Turnierstammdaten.Proc_AufgerufenVon = Me.Name
                Turnierstammdaten.SeekNr()
                If Turnierstammdaten.AnzWRPanels > 1 Then
                    txtFlaeche.Visible = True
                    lblFlaeche.Visible = True
                Else
                    txtFlaeche.Visible = False
                    lblFlaeche.Visible = False
                End If
                txtStream.Visible = True
                lblStream.Visible = True
                If Turnierstammdaten.Nenngeld = False Then
                    txtNenngeldBetrag.Visible = False
                    lblNenngeldBetrag.Visible = False
                Else
                    txtNenngeldBetrag.Visible = True
                    lblNenngeldBetrag.Visible = True
                End If
            Else
                txtFlaeche.Visible = True
                lblFlaeche.Visible = True
                txtStream.Visible = True
                lblStream.Visible = True
                txtNenngeldBetrag.Visible = True
                lblNenngeldBetrag.Visible = True
            End If
        End If

        ' The checkbox for showing total marks appears only when the current tournament uses
        ' electronic judging sheets.
        If Aktuell.WRZettelnElektronisch <> 0 Then
            chkPalmGesamtmarksAnzeigen.Visible = True
        Else
            chkPalmGesamtmarksAnzeigen.Visible = False
        End If


        Me.Text = "Turnierklassen"
        stbMeldung.Panels.Item(1).Text = "Tabellen werden geöffnet"
        stbMeldung.Refresh()

        ' Create a Select statement.
        sSQL = "SELECT * FROM Turnier_Klassen" & " WHERE Nr = " & Klasse & " ORDER BY Nr, Zeile;"
        'Set Table To Recordset.
        tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)

        ' tblTurnierklassen holds only the rows of tournament Klasse, ordered by Zeile. The
        ' abbreviation table is read once as a snapshot and filtered per combo below by its Art
        ' value.
        tblAbkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)

        ' A table-type recordset is opened with the named index Punkte_Logik_Index.
        tblPunktelogik = DbXOpenRecordset(dbDRANOVAN, "Punkte_Logik", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Punkte_Logik_Index", 0, Nothing)

        stbMeldung.Panels.Item(1).Text = "Combos werden geladen"
        stbMeldung.Refresh()
        ' Each call passes the display field, the value field, an extra entry "[kein]" and the Art
        ' filter for that combo.
        DbTableToCombo(tblAbkuerzung, cboAlter, "Text", "Nr", "[kein]", "Art=AK")
        DbTableToCombo(tblAbkuerzung, cboKlasse, "Text", "Nr", "[kein]", "Art=K")
        DbTableToCombo(tblAbkuerzung, cboTurnierart, "Text", "Nr", "[kein]", "Art=A")
        DbTableToCombo(tblAbkuerzung, cboDisziplin, "Text", "Nr", "[kein]", "Art=D")

        DbTableToCombo(tblPunktelogik, cboPunktemethode, "Bezeichnung", "Nr", "[kein]", "")

        ' The columns are indexes 0 to 7, matching the headers set below. Users cannot add rows;
        ' the row count comes from Anz_Runden in TblTurnierklassenToVar.
        Grid1.ColumnCount = 8
        Grid1.AllowUserToAddRows = False

        stbMeldung.Panels.Item(1).Text = "Daten werden geöffnet"
        stbMeldung.Refresh()
        ' The abbreviation table is joined under separate aliases per code column. LEFT JOINs keep
        ' a class row even when one of its codes has no abbreviation.
        sSQL = "SELECT Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk" & " FROM (((Turnier_Klassen" & " LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr)" & " LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr)" & " LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr)" & " LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr" & " WHERE Turnier_Klassen.Nr = " & Klasse & " ORDER BY Turnier_Klassen.Zeile;"
        tblTurnierstammdaten = DbXOpenRecordset(dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
        ' cboZusammenMit lists every row of the same tournament. Its text is built from four
        ' fields and its value is Zeile, plus the extra entry "[wird durchgeführt]". The temporary
        ' recordset is closed right after filling.
        DbTableToCombo(tblTurnierstammdaten, cboZusammenMit, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "[wird durchgeführt]", "")
        DbXCloseRecordset(tblTurnierstammdaten) 'Recordset schließen
        ' Sorted is turned off so the list keeps the query's order by Zeile.
        cboZusammenMit.Sorted = False

        ' FindFirst uses Zeile >=, so asking for row 3 when only rows 1, 2 and 5 exist opens row
        ' 5.
        If tblTurnierklassen.RecordCount = 0 Then
            'leere Tabelle, aber Nummer des aktuellen Turniers vergessen
            cmdNeu_Click(cmdNeu, New System.EventArgs())
        Else
            ' Make a Find on the opened recordset.
            tblTurnierklassen.FindFirst("Nr = " & Klasse & " AND Zeile >= " & Zeile)

            ' Search was successful.
            If tblTurnierklassen.NoMatch Then
                ' If a specific row was requested but none was found, only a message appears and
                ' no record is loaded. If one of the two numbers was 0, a new row is started
                ' instead.
                If Klasse <> 0 And Zeile <> 0 Then
                    MsgBox("frmTurnierklassen - [Form_Load]: Programm hat versucht, eine nicht existierende Klasse zu öffen!")
                Else
                    cmdNeu_Click(cmdNeu, New System.EventArgs())
                End If
            Else
                ' The same decision applies if the found row belongs to another tournament number.
                If tblTurnierklassen.Fields("Nr").Value <> Klasse Then
                    If Klasse <> 0 And Zeile <> 0 Then
                        MsgBox("frmTurnierklassen - [Form_Load]: Programm hat versucht, eine nicht existierende Klasse zu öffen!")
                    Else
                        cmdNeu_Click(cmdNeu, New System.EventArgs())
                    End If
                Else
                    ' NeuerSatz 0 makes VarToTblTurnierklassen put this existing row into edit
                    ' mode.
                    TblTurnierklassenToVar()
                    NeuerSatz = 0 'gefundener Satz ist nicht neu
                End If
            End If
        End If

        ' This runs after the record was loaded, so txtNr always shows the master form's number,
        ' or Klasse, rather than the value read from the row.
        If FensterGeladen("frmTurnierstammdaten", Nothing) Then
            txtNr.Text = frmTurnierstammdaten.txtNr.Text
        Else
            txtNr.Text = Klasse
        End If

        ' hZusammenMitAlt keeps the ItemData of the initial selection, or -1 when nothing is
        ' selected.
        If IsDBNull(cboZusammenMit.SelectedIndex) Or cboZusammenMit.SelectedIndex = -1 Then
            hZusammenMitAlt = -1
        Else
            hZusammenMitAlt = VB6.GetItemData(cboZusammenMit, cboZusammenMit.SelectedIndex)
        End If

        Grid1.RowHeadersVisible = True
        Grid1.ColumnHeadersVisible = True

        ' Column -1 is the row-header column with width 0. Other widths scale with the font; a
        ' 9-point font gives 36 for factor 4 and 27 for factor 3.
        grdFixedCols = 1
        grdFixedRows = 1
        GridHeaderSetup(Grid1, -1, " ", "0", 0, Color.WhiteSmoke)
        GridHeaderSetup(Grid1, 0, " ", "0", Grid1.Font.SizeInPoints * 4, Color.WhiteSmoke)
        GridHeaderSetup(Grid1, 1, "Wtg.", "0", Grid1.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(Grid1, 2, "Ausw.", "0", Grid1.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(Grid1, 3, "Marks.", "0", Grid1.Font.SizeInPoints * 4, Color.WhiteSmoke)
        GridHeaderSetup(Grid1, 4, "weiter", "0", Grid1.Font.SizeInPoints * 4, Color.WhiteSmoke)
        GridHeaderSetup(Grid1, 5, "Ru.w.", "0", Grid1.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(Grid1, 6, "RArt", "0", Grid1.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(Grid1, 7, "Hts", "0", Grid1.Font.SizeInPoints * 3, Color.WhiteSmoke)



        ' The tie-break fields default to columns 1 and 2 (Wtg., Ausw.) of the last grid row, and
        ' only when they are still empty.
        If Grid1.RowCount = 0 Then
            txtStichrundeWtg.Text = ""
            txtStichrundeAuswtg.Text = ""
        Else
            If txtStichrundeWtg.Text = "" Then
                txtStichrundeWtg.Text = Grid1.Item(1, Grid1.RowCount - 1).Value
                txtStichrundeAuswtg.Text = Grid1.Item(2, Grid1.RowCount - 1).Value
            End If
        End If
        openNr = 0
        openZeile = 0

        ' A Tag of "NEU" starts a new row even after an existing one was loaded.
        If Me.Tag = "NEU" Then cmdNeu_Click(Nothing, New System.EventArgs())

        Exit Sub
' Every error reaches the message box; Load then ends without resetting openNr and openZeile.
errHandler:
        'Fehlerroutine
        Select Case Err.Number
        End Select
        MsgBox("frmTurnierklassen - [Form_Load]: " & Err.Description)
        Exit Sub
    End Sub

    Private Sub frmTurnierklassen_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim Antwort As Short

        ' Turnier_Klassen
        If frmTurnierklassenDirty = True Then
            Antwort = DoMsg(31021, "", Nothing)
            If Antwort = vbYes Then 'original answer = yes
                cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
            Else
                X = DoMsg(31022, "", Nothing)
            End If
        End If

        DbXCloseRecordset(tblTurnierklassen)

        ' Stores the window position that FensterPosLesen reads in the next Load.
        FensterPosSchreiben(Me, Nothing)
    End Sub

    Private Sub Grid1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Grid1.Leave
        Dim Spalte, Zeile As Short
        Spalte = Grid1.CurrentCellAddress.X
        Zeile = Grid1.CurrentCellAddress.Y
        ' This is the same default as in Load. Convert.ToString turns Nothing or DBNull cell
        ' values into "".
        If txtStichrundeWtg.Text = "" And Grid1.RowCount > 0 Then
            txtStichrundeWtg.Text = Convert.ToString(Grid1.Item(1, Grid1.RowCount - 1).Value)  ' zuletzt durchgeführte Wettbewerbsaufgabe vorbelegen
            txtStichrundeAuswtg.Text = Convert.ToString(Grid1.Item(2, Grid1.RowCount - 1).Value) 'zuletzt durchgeführte Wettbewerbsaufgabe vorbelegen
        End If
        ' CurrentCellAddress is -1 when no cell is current, so the guard avoids an out-of-range
        ' access before the value is reassigned to itself.
        If Spalte >= 0 And Zeile >= 0 Then
            Grid1.Item(Spalte, Zeile).Value = Grid1.Item(Spalte, Zeile).Value
        End If
    End Sub

    Private Sub TblTurnierklassenToVar()
        Dim Turnierstammdaten As cTurnierstammdaten


        Turnierstammdaten = New cTurnierstammdaten

        CtlLeersetzen(tblTurnierklassen, txtChairman, "Chairman")
        DbTblToCtl(tblTurnierklassen, txtNr.Text, "Nr")
        DbTblToCtl(tblTurnierklassen, txtZeile.Text, "Zeile")
        DbTblToCtl(tblTurnierklassen, txtAnzPaare.Text, "Anz_Paare")
        DbTblToCtl(tblTurnierklassen, txtAnzMinHeat.Text, "Anz_Min_Heat")
        DbTblToCtl(tblTurnierklassen, txtAnzMaxHeat.Text, "Anz_Max_Heat")
        DbTblToCtl(tblTurnierklassen, txtAnzRunden.Text, "Anz_Runden")
        DbTblToCtl(tblTurnierklassen, txtMinStartnummer.Text, "Min_Startnummer")
        DbTblToCtl(tblTurnierklassen, txtAnzTaenze.Text, "Anz_Taenze")
        DbTblToCtl(tblTurnierklassen, chkNennungsschluss, "Nennungsschluss")
        ' Once the stored row has Nennungsschluss checked, the box and its label are disabled, so
        ' it cannot be unchecked here.
        If chkNennungsschluss.CheckState = CheckState.Checked Then
            chkNennungsschluss.Enabled = False
            lblNennungsschluss.Enabled = False
        Else
            chkNennungsschluss.Enabled = True
            lblNennungsschluss.Enabled = True
        End If

        DbTblToCtl(tblTurnierklassen, cboZusammenMit, "ZusammenMit")
        DbTblToCtl(tblTurnierklassen, cboDisziplin, "Disziplin")
        DbTblToCtl(tblTurnierklassen, cboAlter, "Alter")
        DbTblToCtl(tblTurnierklassen, cboKlasse, "Klasse")
        DbTblToCtl(tblTurnierklassen, cboTurnierart, "Turnierart")
        DbTblToCtl(tblTurnierklassen, cboPunktemethode, "Punktemethode")
        DbTblToCtl(tblTurnierklassen, txtFlaeche.Text, "Flaeche")
        DbTblToCtl(tblTurnierklassen, txtStream.Text, "Stream")
        DbTblToCtl(tblTurnierklassen, chkKlassenstartNullPaare, "klassenstart_null_paare")
        DbTblToCtl(tblTurnierklassen, txtNenngeldBetrag.Text, "NenngeldBetrag")
        DbTblToCtl(tblTurnierklassen, chkPalmGesamtmarksAnzeigen, "palm_gesamtmarks_anzeigen")
        DbTblToCtl(tblTurnierklassen, txtUrkundenname.Text, "urkunde_dateiname")
        DbTblToCtl(tblTurnierklassen, txtAnzWR.Text, "Anz_WRichter")
        ' The two short names go into variables rather than controls and are written back
        ' unchanged by DbKonToTbl.
        DbTblToKon(tblTurnierklassen, hKlassenbezeichnungKurz, "klassenbezeichnung_kurz")
        DbTblToKon(tblTurnierklassen, hBezeichnungKurz, "bezeichnung_kurz")
        DbTblToCtl(tblTurnierklassen, txtKlassenbezeichnungLang.Text, "bezeichnung_lang")
        DbTblToCtl(tblTurnierklassen, txtChairman.Text, "Chairman")

        ' The grid gets one row per round; "3" gives 3 rows, and 0 or a negative value gives none.
        ' TblTurnierrundenToVar then fills those rows, so the row count must be set first.
        If CDbl(txtAnzRunden.Text) > 0 Then
            Grid1.RowCount = CInt(CDbl(txtAnzRunden.Text))
        Else
            Grid1.RowCount = 0
        End If
        Call TblTurnierrundenToVar()

        ' A row with couples but no judge count takes the tournament's AnzWRMax, looked up by the
        ' number in txtNr.
        If Val(txtAnzWR.Text) = 0 And Val(txtAnzPaare.Text) <> 0 Then
            Turnierstammdaten.Nr = Val(txtNr.Text)
            Turnierstammdaten.SeekNr()
            txtAnzWR.Text = Turnierstammdaten.AnzWRMax
            txtAnzWR.Refresh()
        End If

        ' Derived, not stored: the box is checked exactly when Flaeche is nonzero. "2" checks it;
        ' "" and "0" both give Val 0 and uncheck it.
        chkKlasseWirdDurchgefuehrt.Checked = (Val(txtFlaeche.Text) <> 0)
        ' The freshly loaded values count as unchanged, so closing right away does not prompt to
        ' save.
        frmTurnierklassenDirty = 0 'FALSE
    End Sub

    ''' <summary>
    ''' Copies the controls into the current row of tblTurnierklassen. A new record was opened
    ''' with AddNew in cmdNeu; an existing one is put into edit mode here. The caller writes the
    ''' row with DbXUpdate.
    ''' </summary>
    Private Sub VarToTblTurnierklassen()
        ' Any nonzero NeuerSatz leaves the recordset in the AddNew state opened by cmdNeu; calling
        ' Edit there would replace that pending new row.
        If NeuerSatz = 0 Then DbXEdit(tblTurnierklassen)
        DbCtlToTbl(tblTurnierklassen, txtNr, "Nr")
        DbCtlToTbl(tblTurnierklassen, txtZeile, "Zeile")
        DbCtlToTbl(tblTurnierklassen, txtAnzPaare, "Anz_Paare")
        DbCtlToTbl(tblTurnierklassen, txtAnzMinHeat, "Anz_Min_Heat")
        DbCtlToTbl(tblTurnierklassen, txtAnzMaxHeat, "Anz_Max_Heat")
        DbCtlToTbl(tblTurnierklassen, txtAnzRunden, "Anz_Runden")
        DbCtlToTbl(tblTurnierklassen, txtMinStartnummer, "Min_Startnummer")
        DbCtlToTbl(tblTurnierklassen, txtAnzTaenze, "Anz_Taenze")
        DbCtlToTbl(tblTurnierklassen, chkNennungsschluss, "Nennungsschluss")
        DbCtlToTbl(tblTurnierklassen, cboZusammenMit, "ZusammenMit")
        DbCtlToTbl(tblTurnierklassen, cboDisziplin, "Disziplin")
        DbCtlToTbl(tblTurnierklassen, cboAlter, "Alter")
        DbCtlToTbl(tblTurnierklassen, cboKlasse, "Klasse")
        DbCtlToTbl(tblTurnierklassen, cboTurnierart, "Turnierart")
        DbCtlToTbl(tblTurnierklassen, cboPunktemethode, "Punktemethode")
        DbCtlToTbl(tblTurnierklassen, txtFlaeche, "Flaeche")
        DbCtlToTbl(tblTurnierklassen, txtStream, "Stream")
        DbCtlToTbl(tblTurnierklassen, chkKlassenstartNullPaare, "klassenstart_null_paare")
        DbCtlToTbl(tblTurnierklassen, txtNenngeldBetrag, "NenngeldBetrag")
        DbCtlToTbl(tblTurnierklassen, chkPalmGesamtmarksAnzeigen, "palm_gesamtmarks_anzeigen")
        DbCtlToTbl(tblTurnierklassen, txtUrkundenname, "urkunde_dateiname")
        DbCtlToTbl(tblTurnierklassen, txtAnzWR, "Anz_WRichter")
        ' These write back whatever the variables hold, which is the loaded value unless other
        ' code changed it.
        DbKonToTbl(tblTurnierklassen, hKlassenbezeichnungKurz, "klassenbezeichnung_kurz")
        DbKonToTbl(tblTurnierklassen, hBezeichnungKurz, "bezeichnung_kurz")
        DbCtlToTbl(tblTurnierklassen, txtKlassenbezeichnungLang, "bezeichnung_lang")
        DbCtlToTbl(tblTurnierklassen, txtChairman, "Chairman")
    End Sub

End Class

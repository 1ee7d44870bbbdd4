' Maintains tournament master records (table Turnier_Stammdaten) in a form bound by hand to a DAO
' dynaset ordered by Nr. Every move to another row first saves through VarToTblTurnierstammdaten,
' then moves the shared cursor tblTurnierstammdaten, refills the controls with
' TblTurnierstammdatenToVar and resets NeuerSatz. A new row is started with AddNew in
' cmdNeu_Click; its Nr is committed on the next save, and the other fields are written through the
' cTurnierstammdaten object TSD. Deleting removes the tournament's rows from the dependent tables
' before the master row, then rebuilds the dynaset. Load opens the dynaset, fills the language
' list and decides whether to show an existing row or start a new one.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmTurnierstammdaten
    Inherits System.Windows.Forms.Form
    ' --> /Beginn Modulbeschreibung
    ' 	Modulart           : Form-Modul
    ' 	Modulname(Username): frmTurnierstammdaten
    ' 	Dateiname          : FRMTURN1.FRM
    ' 	Aufgabe/Beschreibung/Ereignisse:
    ' 	Pflege Tabelle Turnierstammdaten
    ' 	Routine bzw.  "Sub-Modul(e)" dieses Moduls:
    ' 	- cmdBrowse_Click ()
    ' 	- cmdNext_Click ()
    ' 	- cmdPrev_Click ()
    ' 	- cmdNeu_Click ()
    ' 	- cmdLoeschen_Click ()
    ' 	- cmdSpeichern_Click ()
    ' 	- cmdAbbrechen_Click ()
    ' 	- cmdListeDrucken_Click ()
    ' 	- cmdDatumHolen_Click ()
    ' ********************************************************************************

    ' --- Nur Tabelle: Turnier-Stammdaten
    Dim TSD As New cTurnierstammdaten
    ''' <summary>
    ''' Navigation cursor over all master rows, ordered by Nr; opened in Load, rebuilt after a
    ''' delete and closed in FormClosed.
    ''' </summary>
    Dim dsTurnierstammdaten As DAO.Recordset
    Dim tblTurnierstammdaten As DAO.Recordset
    Dim SQLStmtForm As String
    ''' <summary>
    ''' Holds True (-1 as a Short) while an AddNew buffer is pending and 0 otherwise;
    ''' VarToTblTurnierstammdaten uses it to choose between inserting and updating.
    ''' </summary>
    Dim NeuerSatz As Short
    Dim X As Short
    Dim Antwort As Short
    Dim FocusFrmTurnierstammdatenTxtNr As Short

    ' --------------------------------------------------------------------------------
    Public openNr As Integer
    ' --------------------------------------------------------------------------------

    Private Sub chkNenngeld_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNenngeld.CheckStateChanged

        ' Same visibility rule as the end of TblTurnierstammdatenToVar: the maximum fee fields
        ' show only while the fee box is ticked.
        If chkNenngeld.CheckState = CheckState.Unchecked Then
            lblNenngeldMax.Visible = False
            txtNenngeldMax.Visible = False
        Else
            lblNenngeldMax.Visible = True
            txtNenngeldMax.Visible = True
        End If

    End Sub
    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub
    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click

        '  Aufruf des Datenbank-Browsers
        frmBrowseDaten.ExecBrowseDaten("Turnier_Stammdaten", Me, dbDRANOVAN, "Nr;Datum;Ort", "Ort", "Nr;Datum;Ort", "Ort", 0)

    End Sub
    Private Sub cmdDatumHolen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        txtDatum.Text = CStr(Calendar.GetDate(txtDatum))
    End Sub
    Private Sub cmdFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFirst.Click
        ' Saves first so that edits on the current row are written before
        ' TblTurnierstammdatenToVar overwrites the controls with the first row.
        cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
        tblTurnierstammdaten.MoveFirst()
        TblTurnierstammdatenToVar()
        NeuerSatz = 0
        ' Passes the displayed Nr with the fixed arguments 1, 1, 1, as each save, move and delete
        ' handler in this form does.
        AktuelleRundeSchreiben(txtNr.Text, 1, 1, 1)
    End Sub
    Private Sub cmdLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLast.Click
        ' Triggers the save handler through the button rather than by a direct call; the effect is
        ' the same as in cmdFirst_Click.
        cmdSpeichern.PerformClick()
        tblTurnierstammdaten.MoveLast(0)
        TblTurnierstammdatenToVar()
        NeuerSatz = 0
        AktuelleRundeSchreiben(txtNr.Text, 1, 1, 1)
    End Sub
    Private Sub cmdListeDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListeDrucken.Click
        ' ----------------------------------------------------------------------------
        ' insbes für Sprecher: Drucken aller Turniere aus Auswahlbereich
        ' ----------------------------------------------------------------------------
        frmWertungDrucken.ShowDialog()
    End Sub
    Private Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click
        ' --> /Beginn Modulbeschreibung
        ' 	Modulart           : Sub-Modul
        ' 	Modulname(Username): frmTURNIERSTAMMDATEN.cmdLOESCHEN_Click
        ' 	Dateiname          : FRMTURN1.FRM
        ' 	Aufgabe/Beschreibung/Ereignisse:
        '       Turnierdatensatz löschen plus alle abhängigen Teilnehmer-Datensätze.
        '   ********************************************************************************
        '   --> /Beginn neue (erst-)Deklarationen:
        Dim sqlStmt As String
        '   --> /Ende   neue (erst-)Deklarationen:

        Antwort = DoMsg(31003, "", Nothing)
        ' Only the answer vbYes deletes; any other answer shows message 31009, but the dynaset is
        ' rebuilt in both cases.
        If (Antwort = vbYes) Then
            '       Loeschabfrage bestaetigt
            sqlStmt = "DELETE FROM Grafik WHERE Turnier = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            '   Alle dem Turnier zugeordneten Teilnehmer löschen:
            sqlStmt = "DELETE FROM Turnier_Teilnehmer WHERE Nr = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            sqlStmt = "DELETE FROM turnier_teilnehmer_einzelperson WHERE Nr = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            sqlStmt = "DELETE FROM turnier_wertungsrichter WHERE Nr = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            ' loeschen der uebrigen turnierdatenbanktabellen
            sqlStmt = "DELETE FROM Turnier_Klassen WHERE Nr = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            sqlStmt = "DELETE FROM Turnier_PreiseBasis WHERE Nr = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            sqlStmt = "DELETE FROM Turnier_Preise WHERE Nr = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            sqlStmt = "DELETE FROM Turnier_Abfolge WHERE Nr = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            sqlStmt = "DELETE FROM Turnier_Runden WHERE Nr = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            sqlStmt = "DELETE FROM Wertung WHERE Nr = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            sqlStmt = "DELETE FROM Turnier_ErgebnisProTanz WHERE Nr = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            sqlStmt = "DELETE FROM Stichrunde_Teilnehmer WHERE Nr = " & Val(txtNr.Text)
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            sqlStmt = "DELETE FROM Turnier_WR_Aktion  WHERE Nr = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            sqlStmt = "DELETE FROM turnier_ergebnisdruck  WHERE Nr = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            sqlStmt = "DELETE FROM Turnier_ErgebnisR10R11  WHERE Nr = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            sqlStmt = "DELETE FROM Turnier_Heats  WHERE Nr = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            sqlStmt = "DELETE FROM Turnier_Rundeneinteilung  WHERE Nr = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            ' Grafik and Ergebnisse key the tournament by a Turnier column, while the other tables
            ' use Nr.
            sqlStmt = "DELETE FROM Ergebnisse  WHERE Turnier = " & Val(txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
            ' loeschen der Stammdatenzeile
            sqlStmt = "DELETE FROM Turnier_Stammdaten WHERE Nr = " & Val(txtNr.Text) & ";"
            ' The master row is deleted last, after all tables that refer to its Nr.
            Call DbXExecute(dbDRANOVAN, sqlStmt, 0, 0, Nothing)
        Else
            X = DoMsg(31009, "", Nothing)
        End If

        '   --- neu aufbauen recordset
        DbXCloseRecordset(tblTurnierstammdaten)
        ' Reopening the dynaset drops the deleted row from the cursor before it is positioned
        ' again.
        sqlStmt = "SELECT * FROM Turnier_Stammdaten ORDER BY Nr;"
        tblTurnierstammdaten = DbXOpenRecordset(dbDRANOVAN, sqlStmt, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing)
        '   --- suche die naechste Turniernr groesser als die geloeschte Nr
        tblTurnierstammdaten.FindFirst("Nr > " & Val(txtNr.Text))
        If (tblTurnierstammdaten.NoMatch) Then
            '       letzer datensatz geloescht - wechsle zu letztem datensatz
            tblTurnierstammdaten.MoveLast(0)
        End If
        TblTurnierstammdatenToVar()
        AktuelleRundeSchreiben(txtNr.Text, 1, 1, 1)
    End Sub
    ''' <summary>
    ''' Starts a new record: opens an AddNew buffer on the dynaset and clears every bound control,
    ''' then sets the surface count and language defaults.
    ''' </summary>
    Public Sub cmdNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click
        ' The buffer stays open until VarToTblTurnierstammdaten commits it with DbXUpdate while
        ' NeuerSatz is set.
        tblTurnierstammdaten.AddNew()

        Call CtlLeersetzen(tblTurnierstammdaten, txtDatum, "Datum")
        Call CtlLeersetzen(tblTurnierstammdaten, txtVeranstalter, "Veranstalter")
        Call CtlLeersetzen(tblTurnierstammdaten, txtOrt, "Ort")
        Call CtlLeersetzen(tblTurnierstammdaten, txtBezeichnung, "Bezeichnung")
        Call CtlLeersetzen(tblTurnierstammdaten, txtTurnierleiter, "Turnierleiter")
        Call CtlLeersetzen(tblTurnierstammdaten, txtBeisitzer1, "Beisitzer_1")
        Call CtlLeersetzen(tblTurnierstammdaten, txtBeisitzer2, "Beisitzer_2")
        Call CtlLeersetzen(tblTurnierstammdaten, txtAnzWRichter, "Anz_WRichter")
        Call CtlLeersetzen(tblTurnierstammdaten, txtVeranstaltungsort, "Veranstaltungsort")
        Call CtlLeersetzen(tblTurnierstammdaten, txtOrganisator, "Organisator")
        '       anzahl wertungsrichterklassen
        Call CtlLeersetzen(tblTurnierstammdaten, txtAnzKlassen, "AnzKlassen")
        '       checkbox ist NICHT auf 0 zu setzen
        Call CtlLeersetzen(tblTurnierstammdaten, chkPublizieren, "publizieren")
        Call CtlLeersetzen(tblTurnierstammdaten, txtAnzFlaechen, "AnzFlaechen")
        ' The surface count is set to 1 right after clearing, and again further down after all
        ' controls are cleared.
        txtAnzFlaechen.Text = "1"
        Call CtlLeersetzen(tblTurnierstammdaten, txtAnzStreams, "AnzStreams")
        '       vorerst standard deutsch
        Call CtlLeersetzen(tblTurnierstammdaten, cboSprache, "sprache")
        '       checkbox ist NICHT auf 0 zu setzen
        Call CtlLeersetzen(tblTurnierstammdaten, chkNenngeld, "Nenngeld")
        Call CtlLeersetzen(tblTurnierstammdaten, txtNenngeldMax, "NenngeldMax")
        Call CtlLeersetzen(tblTurnierstammdaten, txtAuswertung, "Auswertung")

        txtAnzFlaechen.Text = "1"
        cboSprache.SelectedIndex = 1 '0-> blanks, 1-> deutsch

        ' NeuerSatz is a Short, so True is stored as -1, the value VarToTblTurnierstammdaten tests
        ' after saving.
        NeuerSatz = True
        '   unterdrueckt die standard-vb-fehlermeldung
        On Error Resume Next
        '   --- Focus auf erstes vollzueaendes Eingabesteuerelement
        txtDatum.Focus()
    End Sub
    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
        '   --- Turnier-Stammdaten: naechster Datensatz innerhalb des Filterbereiches
        cmdSpeichern.PerformClick()
        tblTurnierstammdaten.MoveNext()
        ' MoveNext from the last row leaves the cursor on EOF; message 31007 is shown and the
        ' cursor returns to the last row.
        If (tblTurnierstammdaten.EOF) Then
            '       der letzte datensatz ist bereits selektiert
            X = DoMsg(31007, "", Nothing)
            tblTurnierstammdaten.MoveLast(0)
        End If
        TblTurnierstammdatenToVar()
        NeuerSatz = False
        AktuelleRundeSchreiben(txtNr.Text, 1, 1, 1)
    End Sub
    Private Sub cmdPreisbasis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPreisbasis.Click
        ' ------------------------------------------------------------------------------------------
        '   !!! DM Tanzen 2010: nicht mehr nutzen, alles über WERTUNGSGRUPPE
        ' ------------------------------------------------------------------------------------------
        frmTurnierPreiseBasis.ShowDialog()
    End Sub
    Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click
        '   --- Turnier-Stammdaten: voriger Datensatz innerhalb des Filterbereiches
        cmdSpeichern.PerformClick()
        tblTurnierstammdaten.MovePrevious()
        ' Mirror of cmdNext_Click: MovePrevious from the first row sets BOF, and the cursor is put
        ' back on the first row.
        If (tblTurnierstammdaten.BOF) Then
            '       der erste datensatz ist bereits selektiert
            X = DoMsg(31007, "", Nothing)
            tblTurnierstammdaten.MoveFirst()
        End If
        TblTurnierstammdatenToVar()
        NeuerSatz = False
        AktuelleRundeSchreiben(txtNr.Text, 1, 1, 1)
    End Sub
    ''' <summary>
    ''' The navigation handlers all call this, directly or by PerformClick, so every move stores the
    ''' shown record first.
    ''' </summary>
    Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
        VarToTblTurnierstammdaten()
    End Sub
    Private Sub cmdTurnierklasssen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTurnierklasssen.Click
        ' ------------------------------------------------------------------------------------------------
        ' Nr: Turniernummer
        ' Zeile: Turnierklasse
        ' ------------------------------------------------------------------------------------------------

        '   --- stehen wir auf einem gueltigen Turnierdatensatz ?
        Dim objS As New cTurnierstammdaten
        On Error GoTo SubErr
        ' ------------------------------------------------------------------------------------------------
        '   --- statt Zugriff auf Tabelle: Klasse ( Zeile ) - Klassennummer erzeugen
        ' 09-2013 : nicht erforderlich, da ZEILE = BUTTON = Klasse - nur Nummerierung über Zeile / MaxZeile
        ' ------------------------------------------------------------------------------------------------
        objS.Nr = Aktuell.Nr
        ' Loads the tournament given by Aktuell.Nr so that MaxZeile can be checked.
        objS.SeekNr()

        ' When the tournament already has class rows (MaxZeile > 0), the class form opens on the
        ' current row Aktuell.Zeile; otherwise it opens on row 0.
        If (objS.MaxZeile > 0) Then

            frmTurnierklassen.openNr = Aktuell.Nr
            frmTurnierklassen.openZeile = Aktuell.Zeile

        Else

            frmTurnierklassen.openNr = Aktuell.Nr
            frmTurnierklassen.openZeile = 0

        End If
        stbMeldung.Panels(1).Text = "Form wird geöffnet"
        ' Refresh paints the status text before the modal dialog blocks the form.
        stbMeldung.Refresh()
        '   --- reine Stammdaten: ohne Teilnehmerliste

        frmTurnierklassen.ShowDialog()
        Exit Sub
' Any runtime error from the lookup or the dialog ends up here and is shown with Err.Description.
SubErr:
        MessageBox.Show("[frmTurnierklassen] fehlerhaft beendet: " & Err.Description)
    End Sub
    Private Sub cmdWertungsrichter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWertungsrichter.Click

        ' Val gives 0 for empty or non-numeric text as well, so those cases also get message 31070
        ' and the judges form is not opened.
        If (Val(txtAnzWRichter.Text) = 0) Then
            DoMsg(31070, Nothing, Nothing) ' Anz. Wertungsrichter ist >= 1 zu halten
        Else
            ' Hands the tournament number to the judges form through a global before it opens
            ' modally.
            glbWRTurnierNr = CInt(txtNr.Text)
            frmTurnierWertungsrichter.ShowDialog()
        End If

    End Sub
    Private Sub frmTurnierstammdaten_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        ' Page Up and Page Down act as previous and next record, which includes the save those
        ' handlers do.
        Select Case KeyCode
            Case VB6.KeyCodeConstants.vbKeyPageUp
                cmdPrev_Click(cmdPrev, New System.EventArgs())
            Case VB6.KeyCodeConstants.vbKeyPageDown
                cmdNext_Click(cmdNext, New System.EventArgs())
        End Select
    End Sub
    Private Sub frmTurnierstammdaten_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Select Case KeyAscii
            ' Escape closes the form through the cancel handler.
            Case VB6.KeyCodeConstants.vbKeyEscape 'ESCAPE
                cmdAbbrechen_Click(cmdAbbrechen, New System.EventArgs())
            Case Else
        End Select
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub frmTurnierstammdaten_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' --> /Beginn Modulbeschreibung
        ' 	Modulart           : Form-Eigenschaft
        ' 	Modulname(Username): frmTURNIERSTAMMDATEN.FORM_LOAD
        ' 	Dateiname          : FRMTURN1.FRM
        ' 	Aufgabe/Beschreibung/Ereignisse:
        ' 	Eingangstor zum Pflegefenster "frmTURNIERSTAMMDATEN"
        ' --------------------------------------------------------------------------------
        '   Bereich Form-Modul Turnierstammdaten frmTURNIERSTAMMDATEN
        ' --------------------------------------------------------------------------------

        Dim sqlStmt As String
        Dim SprachLst As DAO.Recordset
        ' --------------------------------------------------------------------------------

        FocusFrmTurnierstammdatenTxtNr = False

        '   --- Fensterposition setzen
        Call FensterPosLesen(Me, Nothing, Nothing)
        '   --- Neue Form bekanntgeben
        glbTurnierstammdatenForm = Me
        '   --- standardanzeigen an/aus
        Dim Mhversion As Short 'Boolean
        ' The ini value is read as text and converted with Val; a missing key yields the default
        ' "0", which hides the multi-surface controls below.
        Mhversion = Val(PrivIniLesen("Mehrflaechenversion", "0", ""))
        ' Without the development flag, the price-basis button and the publish box stay hidden.
        If xEntwicklung = 0 Then
            cmdPreisbasis.Visible = False
            chkPublizieren.Visible = False
        End If
        If Mhversion = 0 Then
            txtAnzStreams.Visible = False
            lblAnzStreams.Visible = False
            chkNenngeld.Visible = False
            lblSprache.Visible = False
            cboSprache.Visible = False
        End If
        ' The maximum fee fields start hidden; TblTurnierstammdatenToVar shows them again when the
        ' loaded row has its fee box ticked.
        txtNenngeldMax.Visible = False
        lblNenngeldMax.Visible = False

        '   --- Textausgabe im formularkopf
        Me.Text = "Turnierstammdaten"

        '   --- recordset fuer recordset-navigation aufbauen
        sqlStmt = "SELECT * FROM Turnier_Stammdaten ORDER BY Nr;"
        tblTurnierstammdaten = DbXOpenRecordset( _
            dbDRANOVAN, sqlStmt, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing)

        '   --- Stammdaten: Sprachliste
        sqlStmt = "SELECT * FROM Abkuerzung WHERE Art = 'SP' ORDER BY Text;"
        ' Read-only snapshot, used only to fill the language combo and closed straight after.
        SprachLst = DbXOpenRecordset(dbDRANOVAN, sqlStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
        ' The combo shows the Text column, carries Nr as its value and gets an extra "[keine]"
        ' entry.
        Call DbTableToCombo(SprachLst, cboSprache, "Text", "Nr", "[keine]", "")
        Call DbXCloseRecordset(SprachLst)

        '   --- Standardsatz zur Anzeige bringen
        If (tblTurnierstammdaten.RecordCount = 0) Then
            cmdNeu_Click(cmdNeu, New System.EventArgs())
        Else
            If xDatenuebergabe = "" Then
                ' Shows the first row with Nr at or above the current tournament; with Aktuell.Nr
                ' 7 and rows 5, 8 and 9, the form opens on 8.
                tblTurnierstammdaten.FindFirst("Nr >= " & Aktuell.Nr)
                TblTurnierstammdatenToVar()
                NeuerSatz = False
            Else
                ' A pending data handover opens a new record instead; the flag is cleared so this
                ' happens only once.
                cmdNeu_Click(cmdNeu, New System.EventArgs())
                xDatenuebergabe = ""
            End If
        End If
        AktuelleRundeInHeadline(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde)

        ' A caller can set the form's Tag to "NEU" to have a new record started after loading.
        If Me.Tag = "NEU" Then
            cmdNeu_Click(Nothing, New System.EventArgs())
        End If

    End Sub
    Private Sub frmTurnierstammdaten_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Releases the navigation cursor; the window position stored next is the one
        ' FensterPosLesen reads back at Load.
        tblTurnierstammdaten.Close()

        '   --- Fensterposition merken
        Call FensterPosSchreiben(Me, Nothing)

    End Sub
    ''' <summary>
    ''' Copies the fields of the cursor's current row into the controls and then sets the visibility
    ''' of the maximum fee fields from the fee box; called after every cursor move.
    ''' </summary>
    Private Sub TblTurnierstammdatenToVar()
        ' --->Beginn Modulbeschreibung
        ' 	Modulart           : Form-Modul
        ' 	Modulname(Username): frmTurnierstammdaten
        ' 	Dateiname          : FRMTURN1.FRM
        ' 	Aufgabe/Beschreibung/Ereignisse:
        ' 	Zuweisung der Tabellenfelder der Tabelle tblTurnier_Stammdaten
        ' 	zu den Controls des Forumals.
        ' ********************************************************************************

        Call DbTblToCtl(tblTurnierstammdaten, txtNr.Text, "Nr")
        Call DbTblToCtl(tblTurnierstammdaten, txtVeranstalter.Text, "Veranstalter")
        ' The column name carries an extra ",DT" part, unlike the other fields.
        Call DbTblToCtl(tblTurnierstammdaten, txtDatum.Text, "Datum,DT")
        Call DbTblToCtl(tblTurnierstammdaten, txtOrt.Text, "Ort")
        Call DbTblToCtl(tblTurnierstammdaten, txtBezeichnung.Text, "Bezeichnung")
        Call DbTblToCtl(tblTurnierstammdaten, txtTurnierleiter.Text, "Turnierleiter")
        Call DbTblToCtl(tblTurnierstammdaten, txtBeisitzer1.Text, "Beisitzer_1")
        Call DbTblToCtl(tblTurnierstammdaten, txtBeisitzer2.Text, "Beisitzer_2")
        Call DbTblToCtl(tblTurnierstammdaten, txtAnzWRichter.Text, "Anz_WRichter")
        Call DbTblToCtl(tblTurnierstammdaten, txtVeranstaltungsort.Text, "Veranstaltungsort")
        Call DbTblToCtl(tblTurnierstammdaten, txtOrganisator.Text, "Organisator")

        '   --- Anzahl Klassen  ???
        Call DbTblToCtl(tblTurnierstammdaten, txtAnzKlassen.Text, "Anz_Klassen")
        Call DbTblToCtl(tblTurnierstammdaten, chkPublizieren, "publizieren")
        Call DbTblToCtl(tblTurnierstammdaten, txtAnzFlaechen.Text, "AnzFlaechen")
        Call DbTblToCtl(tblTurnierstammdaten, txtAnzStreams.Text, "AnzStreams")
        Call DbTblToCtl(tblTurnierstammdaten, cboSprache, "sprache")
        Call DbTblToCtl(tblTurnierstammdaten, chkNenngeld, "Nenngeld")
        Call DbTblToCtl(tblTurnierstammdaten, txtNenngeldMax.Text, "NenngeldMax")
        Call DbTblToCtl(tblTurnierstammdaten, txtChairman.Text, "Chairman")
        ' The Support column is shown in the evaluation text box.
        Call DbTblToCtl(tblTurnierstammdaten, txtAuswertung.Text, "Support")

        '       anzeige der maximalen nenngeldsumme nur mit einem aktivieren nenngeld
        If (chkNenngeld.CheckState = CheckState.Unchecked) Then
            lblNenngeldMax.Visible = False
            txtNenngeldMax.Visible = False
        Else
            lblNenngeldMax.Visible = True
            txtNenngeldMax.Visible = True
        End If

    End Sub
    Private Sub txtDatum_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDatum.Leave
        ' Only non-empty text that IsDate rejects is refused: "abc" brings message 31073 and focus
        ' back to the field, while empty text is allowed.
        If Not IsDate(txtDatum.Text) And Not Trim(txtDatum.Text) = "" Then
            DoMsg(31073, Nothing, Nothing)
            txtDatum.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Writes the form to the database. A new record first gets its Nr, committed in the AddNew
    ''' buffer by DbXUpdate; the other fields are then written through TSD, and the cursor is
    ''' positioned on the saved Nr again.
    ''' </summary>
    Private Sub VarToTblTurnierstammdaten()
        ' --->Beginn Modulbeschreibung
        ' 	Modulart           : Form-Modul
        ' 	Modulname(Username): VarToTblTurnierstammdaten()
        ' 	Dateiname          : FRMTURN1.FRM
        ' 	Aufgabe/Beschreibung/Ereignisse:
        ' 	Uebertragen des aktuellen Datensatzes vom Formular in die
        ' 	Tabelle Turnier_Stammdaten.
        ' ********************************************************************************
        Dim Nr As Integer
        Dim sqlStmt As String
        Dim rstNr As DAO.Recordset
        Dim NrNeuVon, NrNeuBis As Integer
        ' Range for automatic numbers, from the ini file, with 1 and 999 when the keys are
        ' missing.
        NrNeuVon = PrivIniLesen("NrNeuerSatzVon", "1", "")
        NrNeuBis = PrivIniLesen("NrNeuerSatzBis", "999", "")

        If NeuerSatz Then
            ' A double-click on the Nr field sets this tag; the typed number is then used as it
            ' is, and the tag is cleared so the next new record is numbered automatically again.
            If txtNr.Tag = "DIRTY" Then
                Nr = Val(txtNr.Text)
                txtNr.Tag = ""
            Else
                ' Next free number above the highest one in the range: with range 100 to 199 and
                ' rows 100 and 103, NrNeu is 104; rows outside the range do not count.
                sqlStmt = "SELECT (MAX(Nr) + 1) AS NrNeu FROM Turnier_Stammdaten " & "WHERE Nr >= " & NrNeuVon & " AND Nr <= " & NrNeuBis & ";"
                rstNr = DbXOpenRecordset(dbDRANOVAN, sqlStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, Nothing)
                If rstNr.RecordCount > 0 Then
                    Call DbTblToKon(rstNr, Nr, "NrNeu")
                    ' When the range holds no row yet, the lookup leaves Nr at 0, and that is
                    ' replaced by the range start.
                    If Nr = 0 Then
                        Nr = NrNeuVon
                    End If
                End If
                Call DbXCloseRecordset(rstNr)
            End If

            ' Puts the number into the pending AddNew buffer before it is committed below.
            Call DbKonToTbl(tblTurnierstammdaten, Nr, "Nr")
            ' Str adds a leading space for positive numbers (6 becomes " 6"); the later Val and
            ' numeric conversions of txtNr ignore it.
            txtNr.Text = Str(Nr)                        ' bei neuem satz den nummernkreis im ctl aktualisieren
        End If
        '   --- aktualisiere / neuen satz in Datensatz
        If NeuerSatz Then Call DbXUpdate(tblTurnierstammdaten)

        '   --- finde aktuellen Datensatz
        TSD.Nr = txtNr.Text
        TSD.SeekNr()
        ' The fields are copied into TSD and saved only when the lookup leaves Proc_Status False
        ' or a new record is being stored.
        If (False = TSD.Proc_Status) Or NeuerSatz Then
            ' An empty date field is filled with a fixed default date string before the DATESQL
            ' conversion, and the control shows that value afterwards.
            If IsNothing(txtDatum.Text) = True Or txtDatum.Text = "" Then
                txtDatum.Text = "01.01.1900"
            End If
            TSD.Datum = DbVarToTbl(txtDatum.Text, "DATESQL")
            TSD.Veranstalter = txtVeranstalter.Text
            TSD.Ort = txtOrt.Text
            TSD.Bezeichnung = txtBezeichnung.Text
            TSD.Turnierleiter = txtTurnierleiter.Text
            TSD.Beisitzer1 = txtBeisitzer1.Text
            TSD.Beisitzer2 = txtBeisitzer2.Text
            TSD.AnzWRMax = DbVarToTbl(txtAnzWRichter, "INTEGER")
            TSD.Veranstaltungsort = DbVarToTbl(txtVeranstaltungsort, "TEXT")
            TSD.Organisator = DbVarToTbl(txtOrganisator, "TEXT")
            TSD.Publizieren = DbVarToTbl(chkPublizieren, "INTEGER")
            ' Blank surface and stream counts are set to 1 in the control before conversion, and a
            ' blank language becomes "Deutsch", so the user sees the values that were saved.
            If (txtAnzFlaechen.Text = "") Then txtAnzFlaechen.Text = "1"
            TSD.AnzWRPanels = DbVarToTbl(txtAnzFlaechen, "INTEGER")
            If (txtAnzStreams.Text = "") Then txtAnzStreams.Text = "1"
            TSD.AnzStreams = DbVarToTbl(txtAnzStreams, "INTEGER")
            If (cboSprache.Text = "") Then cboSprache.Text = "Deutsch"
            TSD.SpracheNr = DbVarToTbl(cboSprache, "INTEGER")
            TSD.Nenngeld = DbVarToTbl(chkNenngeld, "INTEGER")
            TSD.NenngeldMax = DbVarToTbl(txtNenngeldMax, "INTEGER")
            TSD.Support = txtAuswertung.Text
            TSD.Chairman = txtChairman.Text
            '       neue Turniernummer ist von Benutzer einzugeben...
            If NeuerSatz Then
                ' For a new record the number is taken again from the Nr field, after the
                ' automatic or typed number was written into it.
                TSD.Nr = DbVarToTbl(txtNr, "INTEGER")
            End If
            '       speichere ihn
            TSD.Save()

        End If
        '   --- Focus auf letzten Datensatz. Unterdrücken der Fehler-Msg: Suche ergebnislos
        '       (Focus auf letzten Inhalt setzen,)
        If NeuerSatz = -1 Then
            ' After an insert the cursor goes to the last row of the dynaset, and that row's Nr is
            ' loaded back into the field.
            tblTurnierstammdaten.MoveLast(Nothing)
            Call DbTblToCtl(tblTurnierstammdaten, txtNr.Text, "Nr")
        Else
            tblTurnierstammdaten.FindFirst("Nr = " & Val(txtNr.Text))
            ' Message 31011 when the edited Nr is not found in the dynaset.
            If tblTurnierstammdaten.NoMatch Then X = DoMsg(31011, "", Nothing)
        End If

        ' Clearing the flag makes the next save, for example from navigation, update instead of
        ' insert.
        NeuerSatz = 0
        '   --- uebernahme turnier-nr. in die aktuelle headline
        AktuelleRundeSchreiben(txtNr.Text, 1, 1, 1)

    End Sub
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDatum.ValueChanged

        ' ToShortDateString uses the current culture's pattern, which IsDate in txtDatum_Leave
        ' accepts.
        txtDatum.Text = dtpDatum.Value.ToShortDateString

    End Sub
    Private Sub txtNr_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNr.DoubleClick
        ' Marks the Nr as entered by hand; VarToTblTurnierstammdaten reads this tag for a new
        ' record and clears it.
        txtNr.Tag = "DIRTY"
    End Sub

End Class

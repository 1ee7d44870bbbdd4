' Edits the participant rows of Turnier_Teilnehmer for one tournament Nr and class row Zeile. Each
' row is further keyed by the start number Paar and links a man, a lady, a club and a Bundesland
' chosen from combo boxes. Load picks the Nr and Zeile and fills the combos from Einzelperson,
' qKlubs and Abkuerzung. It then shows the first row of the class, or starts a new one through
' cmdNeu_Click. tblTurnierteilnehmerToVar and VarTotblTurnierteilnehmer move the fields between
' the current record and the controls, while NeuerSatz tells cmdSpeichern_Click whether that
' record is a pending AddNew (-1) or an existing row (0). The ng flags set when a combo is left
' make cmdSpeichern_Click create missing persons or clubs before the row is written.
Option Strict Off
Option Explicit On
Friend Class frmNennungen
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Participant rows of the current Nr and Zeile, ordered by Paar after Load; cmdNeu_Click
	''' replaces it with a query for only the one key it is about to add.
	''' </summary>
	Dim tblTurnierteilnehmer As DAO.Recordset
	''' <summary>
	''' Abkuerzung table; its rows with Art=BL fill cboBundesland.
	''' </summary>
	Dim tblAbkuerzung As DAO.Recordset
	''' <summary>
	''' Club list from the qKlubs query. It feeds cboKlub here and, after a new club is saved,
	''' frmPersonen.cboKlub as well.
	''' </summary>
	Dim rsKlubs As DAO.Recordset
	''' <summary>
	''' Person table opened with Einzelperson_Index and searched by Nr in cboHerr_Leave.
	''' cmdSpeichern_Click swaps it for a snapshot of one gender after storing a new person.
	''' </summary>
	Dim tblEinzelpersonen As DAO.Recordset
	''' <summary>
	''' In Load this is first a joined query that labels the cboZeile entries; it is then closed and
	''' reopened as the plain Turnier_Klassen table.
	''' </summary>
	Dim tblTurnierklassen As DAO.Recordset
	''' <summary>
	''' Scratch recordset used only while Load fills cboHerr and cboDame.
	''' </summary>
	Dim tblTemp As DAO.Recordset
	
	''' <summary>
	''' TKL and TSD supply the next free start number in cmdNeu_Click, and TSD also gives the
	''' language in Load; KLUB stores new clubs from cmdSpeichern_Click.
	''' </summary>
	Dim TKL As New cTurnierklassen
	Dim TSD As New cTurnierstammdaten
	Dim KLUB As New cKlub
	''' <summary>
	''' Used only when FensterGeladen reports the Turnierklassen window as open. This form then
	''' reads that window's Nr, Zeile, minimum start number and pair count, and raises the count.
	''' </summary>
	Dim fTurnierklassen As New frmTurnierklassen
	
	''' <summary>
	''' Nonzero makes cmdNeu_Click keep Nr and Zeile and propose a start number; zero makes it blank
	''' Nr, Zeile and Paar. Load sets it to -1, while txtNr_Leave sets -1 only around its own call
	''' and leaves 0 behind.
	''' </summary>
	Dim NrNichtLoeschen As Short
	
	''' <summary>
	''' Text to look up again in a combo after cmdSpeichern_Click has refilled it; every combo's
	''' focus and leave handler blanks it.
	''' </summary>
	Dim FindText As String
	Dim FindText1 As String
	
	Dim gefunden As Short
	
	''' <summary>
	''' Results of Utilities.ComboLostFocus for each combo. A nonzero value makes cmdSpeichern_Click
	''' store the typed text as a new person or club (for Bundesland it only shows a hint), after
	''' which the flag goes back to 0.
	''' </summary>
	Dim ngHerr As Short
	Dim ngDame As Short
	Dim ngKlub As Short
	Dim ngBundesland As Short
	
	''' <summary>
	''' -1 while the current record was opened with AddNew, 0 for an existing row;
	''' cmdSpeichern_Click calls Edit only for 0 and sets it to 0 after writing.
	''' </summary>
	Dim NeuerSatz As Short
	
	''' <summary>
	''' Return values of Utilities.DoMsg; Antwort is compared with 6, the value of MsgBoxResult.Yes.
	''' </summary>
	Dim X As Short
	Dim Antwort As Short
	
	''' <summary>
	''' Set to -1 on entering txtNr and to 0 on leaving it.
	''' </summary>
	Dim FocusTxtNr As Short
	
	''' <summary>
	''' True when the Turnierklassen window was already open at Load. Nr and Zeile then come from
	''' that window, cboZeile is locked, and that window's status bar and pair count are kept in
	''' step.
	''' </summary>
	Dim hFormTurnierklassenOffen As Boolean
	''' <summary>
	''' Startnummernvergabe setting read from the private ini file in cmdNeu_Click, with default 1.
	''' A value of 2 asks TSD, keyed by Nr alone; any other value asks TKL, keyed by Nr and Zeile.
	''' </summary>
	Dim hStartnummernvergabe As Integer
	
	''' <summary>
	''' Language code from the tournament master data; only EN changes the labels in Load.
	''' </summary>
	Dim Sprache_Renamed As String
	
	''' <summary>
	''' Nr and Zeile read back from the current record after a move or search, to check whether it
	''' still belongs to the class shown in txtNr and txtZeile.
	''' </summary>
	Dim hNr As Integer
	Dim hZeile As Integer
	
	''' <summary>
	''' Entering a combo drops any search text left from an earlier save.
	''' </summary>
	Private Sub cboBundesland_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBundesland.GotFocus
		FindText = ""
	End Sub
	
    Private Sub cboBundesland_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBundesland.Leave

        ' Leaving the combo records whether its text is a new Bundesland; cmdSpeichern_Click acts
        ' on the flag.
        ngBundesland = Utilities.ComboLostFocus(cboBundesland, "Bundesland")
        FindText = ""
    End Sub
	
	Private Sub cboDame_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDame.GotFocus
		FindText = ""
	End Sub
	
    Private Sub cboDame_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDame.Leave


        ' The flag set here makes cmdSpeichern_Click store the typed text as a new lady.
        ngDame = Utilities.ComboLostFocus(cboDame, "Dame")

        FindText = ""
    End Sub
	
	Private Sub cboHerr_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHerr.GotFocus
		FindText = ""
	End Sub
	
    Private Sub cboHerr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboHerr.Leave

        Dim tanztmitNr As Integer
        Dim KlubNr As Integer
        Dim BundeslandNr As Integer
        Dim i As Short

        ' A zero result means the text names an existing man. The selection is snapped to the
        ' exact list entry, and his record is sought by the Nr held in that entry's item data.
        ngHerr = Utilities.ComboLostFocus(cboHerr, "Herr")

        FindText = ""

        If ngHerr = 0 Then
            cboHerr.SelectedIndex = cboHerr.FindStringExact(cboHerr.Text)

            tblEinzelpersonen.FindLast("Nr = " & CStr(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboHerr, cboHerr.SelectedIndex)))
            If tblEinzelpersonen.NoMatch Then
                X = Utilities.DoMsg(31010, "Einzelpersonen / Herr", Nothing)
            Else
                ' The person's GARTAFENNr is shown in txtOETSVIDHerr.
                Utilities.DbTblToCtl(tblEinzelpersonen, txtOETSVIDHerr.Text, "GARTAFENNr")
                ' Partner, club and Bundesland are copied from the man's record only while no lady
                ' is chosen, so an entry already filled in keeps its own values.
                If cboDame.Text = "" Then
                    Utilities.DbTblToKon(tblEinzelpersonen, tanztmitNr, "tanzt_mit")
                    ' Each scan starts at index 1, so the first list item is never picked. The
                    ' first item whose data equals the stored number wins, and no match leaves the
                    ' selection unchanged; for example, tanzt_mit 57 selects the lady whose item
                    ' data is 57.
                    For i = 1 To cboDame.Items.Count - 1
                        If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboDame, i) = tanztmitNr Then
                            cboDame.SelectedIndex = i
                            Exit For
                        End If
                    Next i
                    Utilities.DbTblToKon(tblEinzelpersonen, KlubNr, "Klub")

                    For i = 1 To cboKlub.Items.Count - 1
                        If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboKlub, i) = KlubNr Then
                            cboKlub.SelectedIndex = i
                            Exit For
                        End If
                    Next i

                    Utilities.DbTblToKon(tblEinzelpersonen, BundeslandNr, "Bundesland")

                    For i = 1 To cboBundesland.Items.Count - 1
                        If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboBundesland, i) = BundeslandNr Then
                            cboBundesland.SelectedIndex = i
                            Exit For
                        End If
                    Next i
                End If
            End If
        End If

    End Sub
	
	Private Sub cboKlub_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKlub.GotFocus
		FindText = ""
	End Sub
	
    Private Sub cboKlub_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlub.Leave

        ' The flag set here makes cmdSpeichern_Click save the typed text as a new club.
        ngKlub = Utilities.ComboLostFocus(cboKlub, "Klub")
        FindText = ""
    End Sub
	
    Private Sub cboZeile_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboZeile.TextChanged


        ' All three cboZeile handlers copy the Zeile number from the selected item's data into
        ' txtZeile, so txtZeile holds the bare number while the combo shows the joined label.
        txtZeile.Text = CStr(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))

    End Sub
    Private Sub cboZeile_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboZeile.SelectedIndexChanged

        txtZeile.Text = CStr(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))


    End Sub
	
    Private Sub cboZeile_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboZeile.Leave


        txtZeile.Text = CStr(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))


    End Sub
	
    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        ' Closes without saving; FormClosed then closes the participant recordset and stores the
        ' window position.
        Me.Close()
    End Sub
	
    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click

        ' Opens the browse window on Einzelperson, listing Nr, Zuname and Vorname sorted by
        ' Zuname, with this form as caller.
        frmBrowseDaten.ExecBrowseDaten("Einzelperson", Me, dbDRANOVAN, "Nr;Zuname;Vorname", "Zuname", "Nr;Zuname;Vorname", "Zuname", 0)


    End Sub
	
    Private Sub cmdFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFirst.Click

        ' Saves by calling the handler directly, whereas cmdLast and cmdNext use PerformClick,
        ' which raises Click only while cmdSpeichern is enabled and visible.
        cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
        tblTurnierteilnehmer.MoveFirst()
        tblTurnierteilnehmerToVar()
        ' After the save and move the record is an existing row, so the next save uses Edit.
        NeuerSatz = 0

    End Sub
    Private Sub cmdImportieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImportieren.Click

        ' The import dialog is modal; afterwards all four combos are refilled so they show the
        ' tables as they now stand.
        frmImport.ShowDialog()
        If hFormTurnierklassenOffen Then
            fTurnierklassen.stbMeldung.Panels(1).Text = "Combo-Boxen werden geladen"
            fTurnierklassen.stbMeldung.Refresh()
        End If

        ' Unlike Load, men and women are separated here by the filter argument on
        ' tblEinzelpersonen instead of by separate queries.
        Utilities.DbTableToCombo(tblEinzelpersonen, cboHerr, "Zuname;Vorname", "Nr", "[kein]", "Geschlecht=M")
        Utilities.DbTableToCombo(tblEinzelpersonen, cboDame, "Zuname;Vorname", "Nr", "[kein]", "Geschlecht=W")

        Utilities.DbTableToCombo(rsKlubs, cboKlub, "Zuname", "Nr", "[kein]", "")

        Utilities.DbTableToCombo(tblAbkuerzung, cboBundesland, "Text", "Nr", "[kein]", "Art=BL")

        If hFormTurnierklassenOffen Then
            fTurnierklassen.stbMeldung.Panels(1).Text = ""
            fTurnierklassen.stbMeldung.Refresh()
        End If
        ' Same positioning as at the end of Load: an empty recordset, or no row with Paar >= 0 in
        ' this Nr and Zeile, starts a new entry; otherwise that row is shown.
        If tblTurnierteilnehmer.RecordCount = 0 Then
            cmdNeu_Click(cmdNeu, New System.EventArgs())
        Else
            If xDatenuebergabe = "" Then
                tblTurnierteilnehmer.FindFirst("Nr = " & CStr(Microsoft.VisualBasic.Val(txtNr.Text)) & " AND Zeile = " & CStr(Microsoft.VisualBasic.Val(txtZeile.Text)) & " AND Paar >= 0")
                Utilities.DbTblToKon(tblTurnierteilnehmer, hNr, "Nr")
                Utilities.DbTblToKon(tblTurnierteilnehmer, hZeile, "Zeile")
                If tblTurnierteilnehmer.NoMatch Or (hNr <> Microsoft.VisualBasic.Val(txtNr.Text)) Or (hZeile <> Microsoft.VisualBasic.Val(txtZeile.Text)) Then
                    cmdNeu_Click(cmdNeu, New System.EventArgs())
                    NeuerSatz = -1
                Else
                    tblTurnierteilnehmerToVar()
                    NeuerSatz = 0
                End If
            Else

            End If
        End If
    End Sub
	
    Private Sub cmdLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLast.Click

        cmdSpeichern.PerformClick()
        tblTurnierteilnehmer.MoveLast(0)
        tblTurnierteilnehmerToVar()
        NeuerSatz = 0

    End Sub

    Private Sub cmdListeDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListeDrucken.Click


    End Sub

    Private Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click


        ' Only an answer of 6 deletes; any other answer shows message 31009 and keeps the record.
        Antwort = Utilities.DoMsg(31003, "", Nothing)
        If Antwort = 6 Then
            tblTurnierteilnehmer.Delete()
            ' After Delete the cursor moves on, and if that runs past the end while rows remain it
            ' steps back. For example, deleting the last of rows 1, 2 and 3 gives EOF, and
            ' MovePrevious lands on row 2.
            tblTurnierteilnehmer.MoveNext()
            Do While tblTurnierteilnehmer.EOF And Not tblTurnierteilnehmer.BOF
                tblTurnierteilnehmer.MovePrevious()
            Loop
            ' BOF and EOF together mean the recordset is now empty, so a new entry is started
            ' instead.
            If tblTurnierteilnehmer.BOF And tblTurnierteilnehmer.EOF Then
                cmdNeu_Click(cmdNeu, New System.EventArgs())
                Exit Sub
            End If
            Utilities.DbTblToKon(tblTurnierteilnehmer, hNr, "Nr")
            Utilities.DbTblToKon(tblTurnierteilnehmer, hZeile, "Zeile")
            ' If the neighbouring record belongs to another class, the first row of this Nr and
            ' Zeile is sought; if none is found either, a new entry begins.
            If (hNr <> Microsoft.VisualBasic.Val(txtNr.Text)) Or (hZeile <> Microsoft.VisualBasic.Val(txtZeile.Text)) Then
                tblTurnierteilnehmer.FindFirst("Nr = " & CStr(Microsoft.VisualBasic.Val(txtNr.Text)) & " AND Zeile = " & CStr(Microsoft.VisualBasic.Val(txtZeile.Text)) & " AND Paar < 99999")
                Utilities.DbTblToKon(tblTurnierteilnehmer, hNr, "Nr")
                Utilities.DbTblToKon(tblTurnierteilnehmer, hZeile, "Zeile")
                If (hNr <> Microsoft.VisualBasic.Val(txtNr.Text)) Or (hZeile <> Microsoft.VisualBasic.Val(txtZeile.Text)) Then
                    cmdNeu_Click(cmdNeu, New System.EventArgs())
                End If
            End If
        Else
            X = Utilities.DoMsg(31009, "", Nothing)
        End If
        'Daten wieder anzeigen
        tblTurnierteilnehmerToVar()


    End Sub
	
    Private Sub cmdNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click

        ' Navigation and striking stay blocked while a new row is pending. cmdSpeichern_Click
        ' restores whatever state it finds, so in the code shown only Load enables them again.
        cmdFirst.Enabled = False
        cmdPrev.Enabled = False
        cmdNext.Enabled = False
        cmdLast.Enabled = False
        cmdStreichen.Enabled = False
        cmdStreichenCheckIn.Enabled = False

        ' Val turns the ini text into a number, with 1 passed as the default.
        hStartnummernvergabe = Microsoft.VisualBasic.Val(Utilities.PrivIniLesen("Startnummernvergabe", "1", ""))

        ' With NrNichtLoeschen zero the key fields are blanked; otherwise Nr and Zeile stay and a
        ' start number is proposed.
        If NrNichtLoeschen = 0 Then
            Utilities.CtlLeersetzen(tblTurnierteilnehmer, txtNr, "Nr")
            Utilities.CtlLeersetzen(tblTurnierteilnehmer, txtZeile, "Zeile")
            Utilities.CtlLeersetzen(tblTurnierteilnehmer, txtPaar, "Paar")
        Else

            If hFormTurnierklassenOffen Then
                txtNr.Text = fTurnierklassen.txtNr.Text
                txtZeile.Text = fTurnierklassen.txtZeile.Text
                ' From the open Turnierklassen window, the start number is its minimum plus the
                ' pairs counted so far, and the count then rises by one. For example, minimum 100
                ' with 5 pairs gives Paar 105 and a count of 6.
                txtPaar.Text = CStr(Microsoft.VisualBasic.Val(fTurnierklassen.txtMinStartnummer.Text) + Microsoft.VisualBasic.Val(fTurnierklassen.txtAnzPaare.Text))
                fTurnierklassen.txtAnzPaare.Text = CStr(Microsoft.VisualBasic.Val(fTurnierklassen.txtAnzPaare.Text) + 1)
            Else
                Select Case hStartnummernvergabe
                    Case 1
                        ' CInt raises an error on empty or non-numeric Nr or Zeile text.
                        TKL.Nr = CInt(txtNr.Text)
                        TKL.Zeile = CInt(txtZeile.Text)
                        TKL.SeekNr()
                        TKL.GetNaechsteFreieStartnummer()
                        txtPaar.Text = CStr(TKL.NaechsteFreieStartnummer)
                    Case 2
                        TSD.Nr = CInt(txtNr.Text)
                        TSD.SeekNr()
                        TSD.GetNaechsteFreieStartnummer()
                        txtPaar.Text = CStr(TSD.NaechsteFreieStartnummer)
                    Case Else
                        TKL.Nr = CInt(txtNr.Text)
                        TKL.Zeile = CInt(txtZeile.Text)
                        TKL.SeekNr()
                        TKL.GetNaechsteFreieStartnummer()
                        txtPaar.Text = CStr(TKL.NaechsteFreieStartnummer)
                End Select
            End If
        End If

        Dim SQL As String
        ' The proposed key is probed against the table. Each hit moves Paar up by one, and the
        ' open Turnierklassen window's pair count with it, until a free number is found; for
        ' example, proposal 12 with 12 and 13 taken ends on 14.
        SQL = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & CStr(Microsoft.VisualBasic.Val(txtNr.Text)) & "  AND Zeile = " & CStr(Microsoft.VisualBasic.Val(txtZeile.Text)) & "  AND Paar = " & CStr(Microsoft.VisualBasic.Val(txtPaar.Text)) & ";"

        ' From here on the participant recordset holds only rows with this exact key, not the
        ' whole class.
        tblTurnierteilnehmer = CType(Utilities.DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing), DAO.Recordset)

        Do While tblTurnierteilnehmer.RecordCount > 0
            Utilities.DbXCloseRecordset(tblTurnierteilnehmer)
            If hFormTurnierklassenOffen Then
                fTurnierklassen.txtAnzPaare.Text = CStr(Microsoft.VisualBasic.Val(fTurnierklassen.txtAnzPaare.Text) + 1)
            End If
            txtPaar.Text = CStr(Microsoft.VisualBasic.Val(txtPaar.Text) + 1)
            SQL = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & CStr(Microsoft.VisualBasic.Val(txtNr.Text)) & "  AND Zeile = " & CStr(Microsoft.VisualBasic.Val(txtZeile.Text)) & "  AND Paar = " & CStr(Microsoft.VisualBasic.Val(txtPaar.Text)) & ";"
            tblTurnierteilnehmer = CType(Utilities.DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing), DAO.Recordset)
        Loop

        ' The empty probe result receives the new record, which is written only when
        ' cmdSpeichern_Click calls VarTotblTurnierteilnehmer.
        tblTurnierteilnehmer.AddNew()

        Utilities.CtlLeersetzen(tblTurnierteilnehmer, cboHerr, "Herr")
        Utilities.CtlLeersetzen(tblTurnierteilnehmer, cboDame, "Dame")
        Utilities.CtlLeersetzen(tblTurnierteilnehmer, cboKlub, "Klub")
        Utilities.CtlLeersetzen(tblTurnierteilnehmer, cboBundesland, "Bundesland")


        ' Place 0 and round 1 are the starting values of a new entry; the other result fields are
        ' blanked through CtlLeersetzen.
        txtPlatz.Text = CStr(0)
        txtRunde.Text = CStr(1)

        Utilities.CtlLeersetzen(tblTurnierteilnehmer, txtPunkteVor, "PunkteVor")
        Utilities.CtlLeersetzen(tblTurnierteilnehmer, txtPunkte, "Punkte")
        Utilities.CtlLeersetzen(tblTurnierteilnehmer, txtAufstieg, "Aufstieg")
        Utilities.CtlLeersetzen(tblTurnierteilnehmer, txtKlasseVor, "klasse_vor")
        Utilities.CtlLeersetzen(tblTurnierteilnehmer, txtAnzStartsVor, "anz_starts_vor")
        Utilities.CtlLeersetzen(tblTurnierteilnehmer, txtPunkteLaVor, "punkte_vor_la")
        Utilities.CtlLeersetzen(tblTurnierteilnehmer, txtKlasseLaVor, "klasse_vor_la")
        Utilities.CtlLeersetzen(tblTurnierteilnehmer, txtAnzStartsLaVor, "anz_starts_vor_la")

        txtOETSVIDHerr.Text = ""
        txtOETSVIDDame.Text = ""

        ' Marks the pending AddNew so cmdSpeichern_Click does not call Edit.
        NeuerSatz = -1

        ' Any error from setting the focus is ignored, because both branches of the handler resume
        ' at the next statement.
        On Error GoTo err_cmdNeu_Click
        cboHerr.Focus()

        Exit Sub
err_cmdNeu_Click:
        Select Case Err.Number
            Case 5
                Resume Next
            Case Else
                Resume Next
        End Select
        Exit Sub

    End Sub
	
    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click


        ' After saving, a step past the end or into another class shows message 31007 and wraps to
        ' the first row of this Nr and Zeile with Paar below 99999.
        cmdSpeichern.PerformClick()
        tblTurnierteilnehmer.MoveNext()
        If tblTurnierteilnehmer.EOF Then
            X = Utilities.DoMsg(31007, "", Nothing)
            tblTurnierteilnehmer.FindFirst("Nr = " & CStr(Microsoft.VisualBasic.Val(txtNr.Text)) & " AND Zeile = " & CStr(Microsoft.VisualBasic.Val(txtZeile.Text)) & " AND Paar < 99999")
        Else
            Utilities.DbTblToKon(tblTurnierteilnehmer, hNr, "Nr")
            Utilities.DbTblToKon(tblTurnierteilnehmer, hZeile, "Zeile")
            If (hNr <> Microsoft.VisualBasic.Val(txtNr.Text)) Or (hZeile <> Microsoft.VisualBasic.Val(txtZeile.Text)) Then
                X = Utilities.DoMsg(31007, "", Nothing)
                tblTurnierteilnehmer.FindFirst("Nr = " & CStr(Microsoft.VisualBasic.Val(txtNr.Text)) & " AND Zeile = " & CStr(Microsoft.VisualBasic.Val(txtZeile.Text)) & " AND Paar < 99999")
            End If
        End If
        tblTurnierteilnehmerToVar()
        NeuerSatz = 0
    End Sub
	
    Private Sub cmdNrFreigaben_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNrFreigaben.Click

        ' Unlocks Paar so the start number can be typed; cmdSpeichern_Click locks and greys it
        ' again after each save.
        txtPaar.Enabled = True
        txtPaar.BackColor = System.Drawing.Color.White
        txtPaar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D

    End Sub
	
    Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click

        cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
        ' Stepping before the start or into another class also returns to the first row of the
        ' class (Paar >= 0), not to the last one.
        tblTurnierteilnehmer.MovePrevious()
        If tblTurnierteilnehmer.BOF Then
            X = Utilities.DoMsg(31007, "", Nothing)
            tblTurnierteilnehmer.FindFirst("Nr = " & CStr(Microsoft.VisualBasic.Val(txtNr.Text)) & " AND Zeile = " & CStr(Microsoft.VisualBasic.Val(txtZeile.Text)) & " AND Paar >= 0")
        Else
            Utilities.DbTblToKon(tblTurnierteilnehmer, hNr, "Nr")
            Utilities.DbTblToKon(tblTurnierteilnehmer, hZeile, "Zeile")
            If (hNr <> Microsoft.VisualBasic.Val(txtNr.Text)) Or (hZeile <> Microsoft.VisualBasic.Val(txtZeile.Text)) Then
                X = Utilities.DoMsg(31007, "", Nothing)
                tblTurnierteilnehmer.FindFirst("Nr = " & CStr(Microsoft.VisualBasic.Val(txtNr.Text)) & " AND Zeile = " & CStr(Microsoft.VisualBasic.Val(txtZeile.Text)) & " AND Paar >= 0")
            End If
        End If
        tblTurnierteilnehmerToVar()
        NeuerSatz = 0
    End Sub
	
    Private Sub cmdRundeneinteilung_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRundeneinteilung.Click

        frmHeatErstellen.ShowDialog()

    End Sub
	
    Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
        
        ' One cEinzelperson object serves every step. It first stores any new persons, then is
        ' sought again by Nr to link the man and the lady.
        Dim Einzelperson As New cEinzelperson

        Dim NeuerVorname As Object
        Dim NeuerZuname As String
        Dim NeuerHerr As Integer
        Dim NeueDame As Integer

        Dim j As Integer

        Dim maxloop As Integer
        ' Upper bound for the combo check loops below.
        maxloop = 100

        ' Any error shows its number and text, after which Resume runs the failing statement
        ' again.
        On Error GoTo err_cmdSpeichern_Click

        Dim SQL As String

        Dim grundFirst As Boolean
        Dim grundPrev As Boolean
        Dim grundNext As Boolean
        Dim grundLast As Boolean
        Dim grundStreichen As Boolean
        Dim grundStreichenCheckIn As Boolean
        Dim grundSpeichern As Boolean
        Dim grundLoeschen As Boolean
        Dim grundAbbrechen As Boolean
        Dim grundListeDrucken As Boolean
        Dim grundBrowse As Boolean
        Dim grundRundeneinteilung As Boolean
        Dim grundNrFreigaben As Boolean
        Dim grundNeu As Boolean

        ' The enabled state of all fourteen buttons is saved and every button is disabled during
        ' the save; the saved states are put back once the row has been written.
        grundFirst = cmdFirst.Enabled
        grundPrev = cmdPrev.Enabled
        grundNext = cmdNext.Enabled
        grundLast = cmdLast.Enabled
        grundStreichen = cmdStreichen.Enabled
        grundStreichenCheckIn = cmdStreichenCheckIn.Enabled
        grundSpeichern = cmdSpeichern.Enabled
        grundLoeschen = cmdLoeschen.Enabled
        grundAbbrechen = cmdAbbrechen.Enabled
        grundListeDrucken = cmdListeDrucken.Enabled
        grundBrowse = cmdBrowse.Enabled
        grundRundeneinteilung = cmdRundeneinteilung.Enabled
        grundNrFreigaben = cmdNrFreigaben.Enabled
        grundNeu = cmdNeu.Enabled

        cmdFirst.Enabled = False
        cmdPrev.Enabled = False
        cmdNext.Enabled = False
        cmdLast.Enabled = False
        cmdStreichen.Enabled = False
        cmdStreichenCheckIn.Enabled = False
        cmdSpeichern.Enabled = False
        cmdLoeschen.Enabled = False
        cmdAbbrechen.Enabled = False
        cmdListeDrucken.Enabled = False
        cmdBrowse.Enabled = False
        cmdRundeneinteilung.Enabled = False
        cmdNrFreigaben.Enabled = False
        cmdNeu.Enabled = False

        ' A new Bundesland is not stored; the user is only told where to enter it.
        If ngBundesland Then
            MsgBox("Bitte neues Bundesland derzeit über <Stammdaten>-<Bundesländer> erfassen")
        End If

        If ngKlub Then

            stbMeldung.Panels(1).Text = "Daten neuer Klub werden gespeichert"
            stbMeldung.Refresh()

            ' The typed name is saved as a new club with Nr -1 and an empty Vorname. frmPersonen's
            ' club list is filled before rsKlubs is requeried, and this form's list after.
            KLUB.Nr = -1
            KLUB.Zuname = cboKlub.Text
            KLUB.Vorname = ""
            KLUB.Save()

            Utilities.DbTableToCombo(rsKlubs, frmPersonen.cboKlub, "Zuname", "Nr", "[kein]", "")
            FindText = cboKlub.Text
            rsKlubs.Requery()
            Utilities.DbTableToCombo(rsKlubs, cboKlub, "Zuname", "Nr", "[kein]", "")
            gefunden = Me.cboKlub.FindStringExact(FindText)
            j = 0
            Do While cboKlub.FindStringExact(FindText) = 0 And (j < maxloop)
                j = j + 1
            Loop
            If j >= maxloop Then
                Me.cboKlub.SelectedIndex = -1
            Else
                Me.cboKlub.SelectedIndex = Me.cboKlub.FindStringExact(FindText)
            End If
            stbMeldung.Panels(1).Text = "Daten neuer Klub sind gespeichert"
            stbMeldung.Refresh()
            ngKlub = 0

        End If

        If ngHerr Then

            stbMeldung.Panels(1).Text = "Daten neuer Herr werden gespeichert"
            stbMeldung.Refresh()

            ' The second field of the typed text becomes Vorname and the first becomes Zuname,
            ' matching the Zuname Vorname order of the list.
            NeuerVorname = Utilities.ExtractFldFromStr(cboHerr.Text, 2, "B")
            NeuerZuname = Utilities.ExtractFldFromStr(cboHerr.Text, 1, "B")
            Einzelperson.Vorname = CStr(NeuerVorname)
            Einzelperson.Zuname = NeuerZuname
            Einzelperson.Geschlecht = "M"
            ' Club and Bundesland come from the current selections, or -1 when none is chosen.
            ' Nation and partner start at -1, and TKIDPerson is the number in txtOETSVIDHerr.
            If Me.cboKlub.SelectedIndex = -1 Then
                Einzelperson.KlubNr = -1
            Else
                Einzelperson.KlubNr = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.cboKlub, Me.cboKlub.SelectedIndex)
            End If
            If Me.cboBundesland.SelectedIndex = -1 Then
                Einzelperson.BundeslandNr = -1
            Else
                Einzelperson.BundeslandNr = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.cboBundesland, Me.cboBundesland.SelectedIndex)
            End If
            Einzelperson.NationNr = -1
            Einzelperson.tanztmitNr = -1
            Einzelperson.TKIDPerson = CInt(Microsoft.VisualBasic.Val(txtOETSVIDHerr.Text))
            Einzelperson.Status = ""
            Einzelperson.Nr = -1
            Einzelperson.Save()
            Do While Einzelperson.Proc_Status < 0
            Loop

            ' Suchbegriff und TN neu einlesen (um in Liste Klub zu prüfen)
            FindText = cboHerr.Text

            ' The person recordset is reopened as a snapshot of men only and cboHerr is refilled,
            ' so the new man appears. Later lookups in tblEinzelpersonen then see only men, or
            ' only women after a new lady has been added.
            Utilities.DbXCloseRecordset(tblEinzelpersonen)
            SQL = "SELECT * FROM Einzelperson WHERE Geschlecht = 'M' ORDER BY Zuname, Vorname;"
            tblEinzelpersonen = CType(Utilities.DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing), DAO.Recordset)
            Utilities.DbTableToCombo(tblEinzelpersonen, cboHerr, "Zuname;Vorname", "Nr", "[kein]", "")

            ' Kontrolllauf
            j = 0
            Do While cboHerr.FindStringExact(FindText) = 0 And (j < maxloop)
                j = j + 1
            Loop
            If j >= maxloop Then
                Me.cboHerr.SelectedIndex = -1
            Else
                Me.cboHerr.SelectedIndex = Me.cboHerr.FindStringExact(FindText)
            End If

            stbMeldung.Panels(1).Text = "Daten neuer Herr sind gespeichert"
            stbMeldung.Refresh()
            ngHerr = 0

        End If

        If ngDame Then
            ' Same steps as for the man, with Geschlecht W and txtOETSVIDDame.
            FindText1 = cboDame.Text
            stbMeldung.Panels(1).Text = "Daten neue Dame werden gespeichert"
            stbMeldung.Refresh()
            NeuerVorname = Utilities.ExtractFldFromStr(Me.cboDame.Text, 2, "B")
            NeuerZuname = Utilities.ExtractFldFromStr(Me.cboDame.Text, 1, "B")
            Einzelperson.Vorname = CStr(NeuerVorname)
            Einzelperson.Zuname = NeuerZuname
            Einzelperson.Geschlecht = "W"
            If Me.cboKlub.SelectedIndex = -1 Then
                Einzelperson.KlubNr = -1
            Else
                Einzelperson.KlubNr = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.cboKlub, Me.cboKlub.SelectedIndex)
            End If
            If Me.cboBundesland.SelectedIndex = -1 Then
                Einzelperson.BundeslandNr = -1
            Else
                Einzelperson.BundeslandNr = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.cboBundesland, Me.cboBundesland.SelectedIndex)
            End If
            Einzelperson.NationNr = -1
            Einzelperson.tanztmitNr = -1
            Einzelperson.TKIDPerson = CInt(Microsoft.VisualBasic.Val(txtOETSVIDDame.Text))
            Einzelperson.Status = ""
            Einzelperson.Nr = -1
            Einzelperson.Save()
            Do While Einzelperson.Proc_Status < 0
            Loop

            ' Suchbegriff und TN neu einlesen (um in Liste Klub zu prüfen)
            FindText = cboDame.Text

            Utilities.DbXCloseRecordset(tblEinzelpersonen)
            SQL = "SELECT * FROM Einzelperson WHERE Geschlecht = 'W' ORDER BY Zuname, Vorname;"
            tblEinzelpersonen = CType(Utilities.DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing), DAO.Recordset)
            Utilities.DbTableToCombo(tblEinzelpersonen, cboDame, "Zuname;Vorname", "Nr", "[kein]", "")

            ' Kontrolllauf
            j = 0
            Do While cboDame.FindStringExact(FindText) = 0 And (j < maxloop)
                j = j + 1
            Loop
            If j >= maxloop Then
                Me.cboDame.SelectedIndex = -1
            Else
                Me.cboDame.SelectedIndex = Me.cboDame.FindStringExact(FindText)
            End If

            stbMeldung.Panels(1).Text = "Daten neue Dame sind gespeichert"
            stbMeldung.Refresh()
            ngDame = 0

        End If

        ' The man and lady are then linked to each other through tanztmitNr and given the chosen
        ' club and Bundesland. With no lady, the man's partner becomes -1 and no lady record is
        ' touched; for example, with man 12 and lady 34, 12 gets tanztmitNr 34 and 34 gets 12.
        NeuerHerr = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.cboHerr, Me.cboHerr.SelectedIndex)
        If Me.cboDame.SelectedIndex <> -1 Then
            NeueDame = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.cboDame, Me.cboDame.SelectedIndex)
        Else
            NeueDame = -1
        End If
        Einzelperson.Nr = NeuerHerr
        Einzelperson.SeekNr()
        Einzelperson.tanztmitNr = NeueDame
        If Me.cboKlub.SelectedIndex = -1 Then
            Einzelperson.Klub = CStr(-1)
        Else
            Einzelperson.Klub = CStr(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.cboKlub, Me.cboKlub.SelectedIndex))
        End If
        If Me.cboBundesland.SelectedIndex = -1 Then
            Einzelperson.Bundesland = CStr(-1)
        Else
            Einzelperson.Bundesland = CStr(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.cboBundesland, Me.cboBundesland.SelectedIndex))
        End If
        Einzelperson.Save()


        If NeueDame <> -1 Then
            Einzelperson.Nr = NeueDame
            Einzelperson.SeekNr()
            Einzelperson.tanztmitNr = NeuerHerr
            If Me.cboKlub.SelectedIndex = -1 Then
                Einzelperson.Klub = CStr(-1)
            Else
                Einzelperson.Klub = CStr(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.cboKlub, Me.cboKlub.SelectedIndex))
            End If
            If Me.cboBundesland.SelectedIndex = -1 Then
                Einzelperson.Bundesland = CStr(-1)
            Else
                Einzelperson.Bundesland = CStr(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.cboBundesland, Me.cboBundesland.SelectedIndex))
            End If
            Einzelperson.Save()
        End If

        ' Only an existing row needs Edit; a new row is still in the AddNew started by
        ' cmdNeu_Click.
        If NeuerSatz = 0 Then tblTurnierteilnehmer.Edit()
        VarTotblTurnierteilnehmer()
        stbMeldung.Panels(1).Text = ""
        stbMeldung.Refresh()

        cmdFirst.Enabled = grundFirst
        cmdPrev.Enabled = grundPrev
        cmdNext.Enabled = grundNext
        cmdLast.Enabled = grundLast
        cmdStreichen.Enabled = grundStreichen
        cmdStreichenCheckIn.Enabled = grundStreichenCheckIn
        cmdSpeichern.Enabled = grundSpeichern
        cmdLoeschen.Enabled = grundLoeschen
        cmdAbbrechen.Enabled = grundAbbrechen
        cmdListeDrucken.Enabled = grundListeDrucken
        cmdBrowse.Enabled = grundBrowse
        cmdRundeneinteilung.Enabled = grundRundeneinteilung
        cmdNrFreigaben.Enabled = grundNrFreigaben
        cmdNeu.Enabled = grundNeu

        ' After the write the record counts as existing, so the next save edits it.
        NeuerSatz = 0

        ' Paar is locked and greyed again until cmdNrFreigaben unlocks it.
        txtPaar.Enabled = False
        txtPaar.BackColor = System.Drawing.SystemColors.Control
        txtPaar.BorderStyle = System.Windows.Forms.BorderStyle.None

        Exit Sub
err_cmdSpeichern_Click:
        Select Case Err.Number
            Case Else
                MessageBox.Show("[Nennungen.Speichern.001] - " & CStr(Err.Number) & "/" & Err.Description, "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Resume
        End Select
        Exit Sub

    End Sub
	
    Private Sub cmdStreichen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStreichen.Click

        Dim Nr As Integer
        Dim Zeile As Integer
        ' Nr and Zeile are kept before anything moves, for the checks further down.
        Nr = CInt(txtNr.Text)
        Zeile = CInt(txtZeile.Text)
        Antwort = Utilities.DoMsg(31041, Nothing, Nothing)
        If Antwort = 6 Then
            ' The row is deleted and written again under Zeile plus 9000, carrying the values
            ' still shown in the controls; for example, Zeile 3 becomes 9003.
            tblTurnierteilnehmer.Delete()
            'Neuer Datensatz für zukünftige Runden
            txtZeile.Text = CStr(CDbl(txtZeile.Text) + 9000)
            tblTurnierteilnehmer.AddNew()
            ' VarTotblTurnierteilnehmer writes and updates the copy, then seeks it by its new key.
            VarTotblTurnierteilnehmer()
            ' Subtracting 9000 again searches the original class for a row whose Runde is at least
            ' the current one; when none is found, the cursor goes to the last record.
            tblTurnierteilnehmer.FindFirst("Nr = " & CStr(Microsoft.VisualBasic.Val(txtNr.Text)) & " AND Zeile = " & CStr(CDbl(txtZeile.Text) - 9000) & " AND Runde >= " & CStr(Microsoft.VisualBasic.Val(txtRunde.Text)))
            If tblTurnierteilnehmer.NoMatch Then
                tblTurnierteilnehmer.MoveLast(0)
            End If
            Utilities.DbTblToKon(tblTurnierteilnehmer, hNr, "Nr")
            Utilities.DbTblToKon(tblTurnierteilnehmer, hZeile, "Zeile")
            ' If that record is in another class, the first row of the original class is sought;
            ' failing that, a new entry begins.
            If (hNr <> Nr) Or (hZeile <> Zeile) Then
                tblTurnierteilnehmer.FindFirst("Nr = " & CStr(Nr) & " AND Zeile = " & CStr(Zeile) & " AND Paar < 99999")
                Utilities.DbTblToKon(tblTurnierteilnehmer, hNr, "Nr")
                Utilities.DbTblToKon(tblTurnierteilnehmer, hZeile, "Zeile")
                If (hNr <> Nr) Or (hZeile <> Zeile) Then
                    cmdNeu_Click(cmdNeu, New System.EventArgs())
                End If
            End If
        Else
            X = Utilities.DoMsg(31009, "", Nothing)
        End If

        ' The controls, including the raised txtZeile, are refreshed from whichever record is now
        ' current.
        tblTurnierteilnehmerToVar()
    End Sub
	
    Private Sub cmdStreichenCheckIn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStreichenCheckIn.Click
        
        Dim Response As Integer
        Dim t1 As Integer
        Dim t2 As Integer


        ' On 6, the striking is left to Allgemeines.TeilnehmerStreichen with the tournament Nr and
        ' the Zeile from cboZeile's item data rather than from txtZeile; the form itself is not
        ' refreshed.
        Antwort = Utilities.DoMsg(31071, Nothing, Nothing)

        If Antwort = 6 Then
            t1 = CInt(txtNr.Text)
            t2 = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
            Response = CInt(Allgemeines.TeilnehmerStreichen(t1, t2))

        End If

    End Sub
	
    Private Sub frmNennungen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        Dim TKSQL As String
        Dim SQL As String
        Dim Zeile As Integer
        Dim iZeile As Integer
        Dim iHerr, iDame As Integer

        ' All buttons start enabled; a cmdNeu_Click call later in Load disables navigation and
        ' striking when the class has no row to show.
        cmdFirst.Enabled = True
        cmdPrev.Enabled = True
        cmdNext.Enabled = True
        cmdLast.Enabled = True
        cmdStreichen.Enabled = True
        cmdStreichenCheckIn.Enabled = True
        cmdSpeichern.Enabled = True
        cmdLoeschen.Enabled = True
        cmdAbbrechen.Enabled = True
        cmdListeDrucken.Enabled = True
        cmdBrowse.Enabled = True
        cmdRundeneinteilung.Enabled = True
        cmdNrFreigaben.Enabled = True
        cmdNeu.Enabled = True

        ' The tournament master data for Aktuell.Nr gives the language. With EN the labels,
        ' tooltips and two button captions are switched, while DE and any other code keep the
        ' designer texts.
        TSD.Nr = Aktuell.Nr
        TSD.Proc_AufgerufenVon = Me.Name
        TSD.SeekNr()
        Sprache_Renamed = TSD.SpracheAbk

        Select Case Sprache_Renamed
            Case "DE"
            Case "EN"
                lblHerr.Text = "Gent"
                ToolTip1.SetToolTip(cboHerr, "Name of Gent (Last Name First Name)")
                lblDame.Text = "Lady"
                ToolTip1.SetToolTip(cboDame, "Name of Lady (Last Name First Name)")
                lblKlub.Text = "Club"
                lblNation.Text = "Nation"
                lblPunkteVorTurnier.Text = ""
                lblPlatzRundePunkte.Text = "Place / Round / Points"
                cmdSpeichern.Text = "Save"
                cmdNeu.Text = "New couple"
            Case Else
        End Select

        ' Nr and Zeile come from the first source that applies: an open Turnierklassen window,
        ' then a nonzero glbNennungenNr with glbNennungenZeile, then Aktuell. Only in the last
        ' case can the user pick another class in cboZeile.
        hFormTurnierklassenOffen = FensterGeladen("Turnierklassen", fTurnierklassen)

        If hFormTurnierklassenOffen Then
            txtNr.Text = fTurnierklassen.txtNr.Text
            txtZeile.Text = fTurnierklassen.txtZeile.Text
            Zeile = CInt(fTurnierklassen.txtZeile.Text)
            cboZeile.Enabled = False
        Else
            If glbNennungenNr Then
                txtNr.Text = CStr(glbNennungenNr)
                txtZeile.Text = CStr(glbNennungenZeile)
                Zeile = glbNennungenZeile
                cboZeile.Enabled = False
            Else
                txtNr.Text = CStr(Aktuell.Nr)
                txtZeile.Text = CStr(Aktuell.Zeile)
                Zeile = Aktuell.Zeile
                cboZeile.Enabled = True
            End If
        End If

        ' Lists every class row of this Nr, labelled by Zeile and the Abkuerzung entries for
        ' Alter, Klasse and Disziplin, with Zeile as the item data.
        TKSQL = "SELECT Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr WHERE Turnier_Klassen.Nr = " & CStr(Microsoft.VisualBasic.Val(txtNr.Text)) & " ORDER BY Turnier_Klassen.Nr, Turnier_Klassen.Zeile;"

        tblTurnierklassen = CType(Utilities.DbXOpenRecordset(dbDRANOVAN, TKSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing), DAO.Recordset)

        Utilities.DbTableToCombo(tblTurnierklassen, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "")

        ' Selects the entry whose Zeile equals the chosen one; with no match the selection stays
        ' as DbTableToCombo left it.
        For iZeile = 0 To cboZeile.Items.Count - 1
            If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboZeile, iZeile) = Zeile Then
                cboZeile.SelectedIndex = iZeile
                Exit For
            End If
        Next iZeile


        Utilities.DbXCloseRecordset(tblTurnierklassen)

        FocusTxtNr = 0
        ' With -1, the cmdNeu_Click calls below keep Nr and Zeile and propose a start number.
        NrNichtLoeschen = -1

        ' Position des Fensters lesen

        Utilities.FensterPosLesen(Me, Nothing, Nothing)

        Me.Text = "Nennungen"

        ngHerr = 0
        ngDame = 0
        ngKlub = 0
        ngBundesland = 0

        ' Only this class's participants are loaded, ordered by Paar, so the navigation buttons
        ' stay inside one Nr and Zeile.
        SQL = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & CStr(Microsoft.VisualBasic.Val(txtNr.Text)) & "  AND Zeile = " & CStr(Microsoft.VisualBasic.Val(txtZeile.Text)) & " ORDER BY Zeile, Paar;"

        tblTurnierteilnehmer = CType(Utilities.DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing), DAO.Recordset)

        tblEinzelpersonen = CType(Utilities.DbXOpenRecordset(dbDRANOVAN, "Einzelperson", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Einzelperson_Index", 0, Nothing), DAO.Recordset)

        SQL = "SELECT * FROM qKlubs ORDER BY Zuname, Vorname;"
        rsKlubs = CType(Utilities.DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing), DAO.Recordset)

        tblAbkuerzung = CType(Utilities.DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenTable, Me, "", 0, Nothing), DAO.Recordset)
        tblTurnierklassen = CType(Utilities.DbXOpenRecordset(dbDRANOVAN, "Turnier_Klassen", DAO.RecordsetTypeEnum.dbOpenTable, Me, "", 0, Nothing), DAO.Recordset)

        ' While the combos are filled the Turnierklassen window shows a status text, which is
        ' cleared afterwards.
        If hFormTurnierklassenOffen Then
            fTurnierklassen.stbMeldung.Panels(1).Text = "Combo-Boxen werden geladen"
            fTurnierklassen.stbMeldung.Refresh()
        End If

        ' Men and women come from separate queries; the scratch recordset is reused for the second
        ' query and closed only after it.
        SQL = "SELECT * FROM Einzelperson WHERE Geschlecht = 'M'  ORDER BY Zuname, Vorname;"
        tblTemp = CType(Utilities.DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing), DAO.Recordset)
        Utilities.DbTableToCombo(tblTemp, cboHerr, "Zuname;Vorname", "Nr", "[kein]", "")

        SQL = "SELECT * FROM Einzelperson WHERE Geschlecht = 'W'  ORDER BY Zuname, Vorname;"
        tblTemp = CType(Utilities.DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing), DAO.Recordset)
        Utilities.DbTableToCombo(tblTemp, cboDame, "Zuname;Vorname", "Nr", "[kein]", "")
        Utilities.DbXCloseRecordset(tblTemp)

        Utilities.DbTableToCombo(rsKlubs, cboKlub, "Zuname", "Nr", "[kein]", "")
        Utilities.DbTableToCombo(tblAbkuerzung, cboBundesland, "Text", "Nr", "[kein]", "Art=BL")

        If hFormTurnierklassenOffen Then
            fTurnierklassen.stbMeldung.Panels(1).Text = ""
            fTurnierklassen.stbMeldung.Refresh()
        End If

        ' With no participants a new entry is started at once. Otherwise the first row with Paar
        ' >= 0 is shown, or a new entry is started if that row is missing or lies outside this Nr
        ' and Zeile.
        If tblTurnierteilnehmer.RecordCount = 0 Then
            cmdNeu_Click(cmdNeu, New System.EventArgs())
        Else
            If xDatenuebergabe = "" Then
                tblTurnierteilnehmer.FindFirst("Nr = " & CStr(Microsoft.VisualBasic.Val(txtNr.Text)) & " AND Zeile = " & CStr(Microsoft.VisualBasic.Val(txtZeile.Text)) & " AND Paar >= 0")
                Utilities.DbTblToKon(tblTurnierteilnehmer, hNr, "Nr")
                Utilities.DbTblToKon(tblTurnierteilnehmer, hZeile, "Zeile")
                If tblTurnierteilnehmer.NoMatch Or (hNr <> Microsoft.VisualBasic.Val(txtNr.Text)) Or (hZeile <> Microsoft.VisualBasic.Val(txtZeile.Text)) Then
                    cmdNeu_Click(cmdNeu, New System.EventArgs())
                    NeuerSatz = -1
                Else
                    tblTurnierteilnehmerToVar()
                    NeuerSatz = 0
                End If
            Else
            End If
        End If

        ' A couple handed in Tag ("HerrZuname;HerrVorname;DameZuname;DameVorname") is shown; one
        ' not entered in this class begins a new entry with that man and lady.
        If CStr(Me.Tag) <> "" Then
            ' Each name is rebuilt as Zuname and Vorname joined by a space to match the combo
            ' text, and the couple is then sought by the item data of those two entries.
            iHerr = cboHerr.FindStringExact(Utilities.ExtractFldFromStr(CStr(Me.Tag), 1, "T") & " " & Utilities.ExtractFldFromStr(CStr(Me.Tag), 2, "T"))
            iDame = cboDame.FindStringExact(Utilities.ExtractFldFromStr(CStr(Me.Tag), 3, "T") & " " & Utilities.ExtractFldFromStr(CStr(Me.Tag), 4, "T"))
            tblTurnierteilnehmer.FindFirst("Herr = " & CStr(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboHerr, iHerr)) & " AND Dame = " & CStr(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboDame, iDame)))
            If tblTurnierteilnehmer.NoMatch Then
                cmdNeu_Click(cmdNeu, New System.EventArgs())
                ' The new entry gets the two persons preselected; they are written only when the
                ' user saves.
                cboHerr.SelectedIndex = iHerr
                cboDame.SelectedIndex = iDame
            Else
                tblTurnierteilnehmerToVar()
                NeuerSatz = 0
            End If
        End If

    End Sub
	
	Private Sub frmNennungen_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed


		' Closes the participant recordset, then stores the window position that FensterPosLesen
		' reads on the next Load.
		tblTurnierteilnehmer.Close()
		
        Utilities.FensterPosSchreiben(Me, Nothing)

End Sub
	
    ''' <summary>
    ''' Copies the current participant record into the controls; the combos are matched by stored
    ''' number, and the Club field goes to cboKlub. Afterwards both persons are sought by the item
    ''' data of the selected entries, and their TKIDPerson is shown.
    ''' </summary>
    Private Sub tblTurnierteilnehmerToVar()
        Dim Einzelperson As New cEinzelperson



        Utilities.DbTblToCtl(tblTurnierteilnehmer, txtNr.Text, "Nr")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, txtZeile.Text, "Zeile")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, txtPaar.Text, "Paar")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, cboHerr, "Herr")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, cboDame, "Dame")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, cboKlub, "Club")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, cboBundesland, "Bundesland")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, txtPlatz.Text, "Platz")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, txtRunde.Text, "Runde")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, txtPunkteVor.Text, "PunkteVor")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, txtPunkte.Text, "Punkte")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, txtKlasseVor.Text, "klasse_vor")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, txtAnzStartsVor.Text, "anz_starts_vor")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, txtPunkteLaVor.Text, "Punkte_vor_la")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, txtKlasseLaVor.Text, "klasse_vor_la")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, txtAnzStartsLaVor.Text, "anz_starts_vor_la")
        Utilities.DbTblToCtl(tblTurnierteilnehmer, txtAufstieg.Text, "Aufstieg")

        ' TKIDPerson comes from Einzelperson, so the ID boxes show the stored person values rather
        ' than anything in the participant row.
        Einzelperson.Nr = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboHerr, cboHerr.SelectedIndex)
        Einzelperson.SeekNr()
        txtOETSVIDHerr.Text = CStr(Einzelperson.TKIDPerson)

        Einzelperson.Nr = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboDame, cboDame.SelectedIndex)
        Einzelperson.SeekNr()
        txtOETSVIDDame.Text = CStr(Einzelperson.TKIDPerson)


    End Sub
	
    Private Sub txtNr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.TextChanged


    End Sub
	
    Private Sub txtNr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Enter


        FocusTxtNr = CShort("-1")

    End Sub
	
    Private Sub txtNr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Leave


        FocusTxtNr = CShort("0")

        ' With participants loaded, the first row of the typed Nr with Zeile above 0 is shown.
        ' With none, a new entry keeping the typed Nr is started, and NrNichtLoeschen returns to 0
        ' afterwards.
        If tblTurnierteilnehmer.RecordCount > 0 Then
            tblTurnierteilnehmer.FindFirst("Nr = " & CStr(Microsoft.VisualBasic.Val(txtNr.Text)) & " AND Zeile > 0 AND Paar >= 0")
            If tblTurnierteilnehmer.NoMatch Then
                NrNichtLoeschen = -1
                cmdNeu_Click(cmdNeu, New System.EventArgs())
                NrNichtLoeschen = 0
            Else
                tblTurnierteilnehmerToVar()
            End If
        End If

    End Sub
	
    ''' <summary>
    ''' Writes all controls into the current record, which must already be in Edit or AddNew, and
    ''' sets reihenfolge to 0. After the update it seeks the saved row by Nr, Zeile and Paar so it
    ''' stays current, and reports the key if the search fails.
    ''' </summary>
    Private Sub VarTotblTurnierteilnehmer()
        


        On Error GoTo err_VarTotblTurnierteilnehmer

start_VarTotblTurnierteilnehmer:
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, txtNr, "Nr")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, txtZeile, "Zeile")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, txtPaar, "Paar")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, cboHerr, "Herr")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, cboDame, "Dame")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, cboKlub, "Club")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, cboBundesland, "Bundesland")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, txtPlatz, "Platz")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, txtRunde, "Runde")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, txtPunkteVor, "PunkteVor")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, txtPunkte, "Punkte")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, txtKlasseVor, "klasse_vor")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, txtAnzStartsVor, "anz_starts_vor")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, txtPunkteLaVor, "Punkte_vor_la")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, txtKlasseLaVor, "klasse_vor_la")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, txtAnzStartsLaVor, "anz_starts_vor_la")
        Utilities.DbCtlToTbl(tblTurnierteilnehmer, txtAufstieg, "Aufstieg")
        Utilities.DbKonToTbl(tblTurnierteilnehmer, 0, "reihenfolge")

        Utilities.DbXUpdate(tblTurnierteilnehmer)

        tblTurnierteilnehmer.FindFirst("Nr = " & CStr(Microsoft.VisualBasic.Val(txtNr.Text)) & " AND Zeile = " & CStr(Microsoft.VisualBasic.Val(txtZeile.Text)) & " AND Paar = " & CStr(Microsoft.VisualBasic.Val(txtPaar.Text)))
        If tblTurnierteilnehmer.NoMatch Then
            System.Windows.Forms.MessageBox.Show("Paar " & Microsoft.VisualBasic.Trim(txtNr.Text) & "/" & Microsoft.VisualBasic.Trim(txtZeile.Text) & "/" & Microsoft.VisualBasic.Trim(txtPaar.Text) & " nicht gefunden ...")
        End If
        Exit Sub

err_VarTotblTurnierteilnehmer:
        Select Case Err.Number
            ' 3022 is the Jet duplicate-key error. The existing row with this key is opened for
            ' Edit, or a fresh AddNew is made when it is not found, and every field is written
            ' again from the start label.
            Case 3022
                tblTurnierteilnehmer.FindFirst("Nr = " & CStr(Microsoft.VisualBasic.Val(txtNr.Text)) & " AND Zeile = " & CStr(Microsoft.VisualBasic.Val(txtZeile.Text)) & " AND Paar = " & CStr(Microsoft.VisualBasic.Val(txtPaar.Text)))
                If tblTurnierteilnehmer.NoMatch Then
                    tblTurnierteilnehmer.AddNew()
                Else
                    tblTurnierteilnehmer.Edit()
                End If
                Resume start_VarTotblTurnierteilnehmer
        End Select
        Exit Sub

    End Sub
End Class

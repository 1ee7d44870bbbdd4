' Edits the rows of Turnier_Teilnehmer, one per pair, keyed by Nr, Zeile and Paar and holding
' Herr, Dame, Klub, Bundesland and result fields. tblTurnierteilnehmerToVar copies the current row
' into the controls and VarTotblTurnierteilnehmer copies them back. The four navigation buttons
' first save through cmdSpeichern, then stay inside the current Nr and Zeile group. cmdNeu opens a
' pending AddNew row and sets NeuerSatz, which cmdSpeichern reads to choose between Edit and
' finishing that AddNew. Combo entries flagged as new are first stored through frmAbkuerzung,
' frmKlubs and frmPersonen, which are loaded hidden in Load and closed in FormClosed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmEinzelergebnisse
    Inherits System.Windows.Forms.Form
    '------------------------------------------------------
    ' Einzelergebnisse (Turnier_Teilnehmer)
    '------------------------------------------------------
    Dim tblTurnierteilnehmer As DAO.Recordset
    Dim tblAbkuerzung As DAO.Recordset
    Dim rsKlubs As DAO.Recordset
    Dim tblEinzelpersonen As DAO.Recordset
    Dim tblTurnierklassen As DAO.Recordset
    Dim SQLStmt As String
    ''' <summary>
    ''' When nonzero, cmdNeu takes Nr and Zeile from frmTurnierklassen and computes the next Paar
    ''' there. When zero, cmdNeu blanks the three key fields instead.
    ''' </summary>
    Dim NrNichtLoeschen As Short
    ''' <summary>
    ''' A typing-search buffer shared by all four combos. It is cleared on each Enter and Leave.
    ''' cmdSpeichern also uses it to remember a combo's text across a refill.
    ''' </summary>
    Dim FindText As String
    Dim gefunden As Short
    ''' <summary>
    ''' Each flag holds what ComboLostFocus returned for its combo. A nonzero value makes
    ''' cmdSpeichern store the typed text as a new entry and then reset the flag to 0.
    ''' </summary>
    Dim ngHerr As Short
    Dim ngDame As Short
    Dim ngKlub As Short
    Dim ngBundesland As Short
    ''' <summary>
    ''' Nonzero while the recordset holds a pending AddNew row from cmdNeu; 0 while an existing row
    ''' is shown. Because the field is a Short, True is stored as -1.
    ''' </summary>
    Dim NeuerSatz As Short
    Dim X As Short
    Dim Antwort As Short
    Dim FocusTxtNr As Short
    ''' <summary>
    ''' These hold the key values read from the current row, so they can be compared with the keys
    ''' typed on the form.
    ''' </summary>
    Dim hNr, hZeile As Object
    Dim hPaar As Integer

    ''' <summary>
    ''' Does nothing unless Nr, Zeile and Paar are all non-blank. An empty table always starts a new
    ''' row.
    ''' </summary>
    Public Sub RecordsLaden()
        If Trim(txtNr.Text) <> "" And Trim(txtZeile.Text) <> "" And Trim(txtPaar.Text) <> "" Then
            If tblTurnierteilnehmer.RecordCount = 0 Then
                cmdNeu_Click(cmdNeu, New System.EventArgs())
            Else
                If HWS.xDatenuebergabe = "" Then
                    ' The search takes the first row at or above the typed Paar, then the exact
                    ' test below decides. Example: keys 3/2/5 with existing Paars 4 and 7 finds
                    ' Paar 7; 7 differs from 5, so a new row is started with the typed keys.
                    tblTurnierteilnehmer.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile = " & Val(txtZeile.Text) & " AND Paar >= " & Val(txtPaar.Text))
                    Call DbTblToKon(tblTurnierteilnehmer, hNr, "Nr")
                    Call DbTblToKon(tblTurnierteilnehmer, hZeile, "Zeile")
                    Call DbTblToKon(tblTurnierteilnehmer, hPaar, "Paar")
                    If tblTurnierteilnehmer.NoMatch Or hNr <> Val(txtNr.Text) Or hZeile <> Val(txtZeile.Text) Or hPaar <> Val(txtPaar.Text) Then
                        cmdNeu_Click(cmdNeu, New System.EventArgs())
                        NeuerSatz = True
                    Else
                        Call tblTurnierteilnehmerToVar()
                        NeuerSatz = 0
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub cboBundesland_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBundesland.Enter
        FindText = ""
    End Sub
    ''' <summary>
    ''' The key code goes through ComboFindText together with the shared FindText, and whatever code
    ''' is left is written back. A code of 0 sets Handled, so the combo does not also take the key.
    ''' </summary>
    Private Sub cboBundesland_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboBundesland.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call ComboFindText(cboBundesland, KeyAscii, FindText)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' FindText is cleared so the next combo starts its search from nothing. The same pattern
    ''' repeats for Dame, Herr and Klub.
    ''' </summary>
    Private Sub cboBundesland_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBundesland.Leave
        ngBundesland = ComboLostFocus(cboBundesland, "Bundesland")
        FindText = ""
    End Sub
    Private Sub cboDame_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDame.Enter
        FindText = ""
    End Sub
    Private Sub cboDame_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboDame.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call ComboFindText(cboDame, KeyAscii, FindText)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub cboDame_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDame.Leave
        ngDame = ComboLostFocus(cboDame, "Dame")
        FindText = ""
    End Sub
    Private Sub cboHerr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboHerr.Enter
        FindText = ""
    End Sub
    Private Sub cboHerr_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboHerr.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call ComboFindText(cboHerr, KeyAscii, FindText)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub cboHerr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboHerr.Leave
        Dim i As Short
        Dim hDamenNr As Integer
        Dim hKlubNr As Integer
        Dim hBundeslandNr As Integer
        ' Only for a Herr already in the list: his stored partner, club and state are preselected
        ' in the other three combos.
        ngHerr = ComboLostFocus(cboHerr, "Herr")
        FindText = ""
        If ngHerr = 0 Then
            ' The person row is found by the selected item's ItemData, not by the shown text. If
            ' no row is found, message 31010 is shown and the other combos stay as they are.
            tblEinzelpersonen.FindFirst("Nr = " & VB6.GetItemData((cboHerr), (cboHerr.SelectedIndex)))
            If tblEinzelpersonen.NoMatch Then
                X = DoMsg(31010, "Einzelpersonen / Herr", vbNullString)
            Else
                Call DbTblToKon(tblEinzelpersonen, hDamenNr, "tanzt_mit")
                ' The search starts at index 1, so index 0 is never chosen. If no entry carries
                ' the stored number, the current selection is left unchanged. Example: tanzt_mit
                ' 42 with ItemData 42 at index 3 selects index 3.
                For i = 1 To cboDame.Items.Count - 1
                    If VB6.GetItemData((cboDame), (i)) = hDamenNr Then
                        cboDame.SelectedIndex = i
                        Exit For
                    End If
                Next i
                Call DbTblToKon(tblEinzelpersonen, hKlubNr, "Klub")
                For i = 1 To cboKlub.Items.Count - 1
                    If VB6.GetItemData((cboKlub), (i)) = hKlubNr Then
                        cboKlub.SelectedIndex = i
                        Exit For
                    End If
                Next i
                Call DbTblToKon(tblEinzelpersonen, hBundeslandNr, "Bundesland")
                For i = 1 To cboBundesland.Items.Count - 1
                    If VB6.GetItemData((cboBundesland), (i)) = hBundeslandNr Then
                        cboBundesland.SelectedIndex = i
                        Exit For
                    End If
                Next i
            End If
        End If

    End Sub
    Private Sub cboKlub_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlub.Enter
        FindText = ""
    End Sub
    Private Sub cboKlub_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboKlub.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call ComboFindText(cboKlub, KeyAscii, FindText)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub cboKlub_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlub.Leave
        ngKlub = ComboLostFocus(cboKlub, "Klub")
        FindText = ""
    End Sub
    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub
    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        ' Opens the browse form over Einzelperson, showing Nr, Text02 and Vorname, with this form
        ' passed as the owner.
        Call frmBrowseDaten.ExecBrowseDaten("Einzelperson", Me, dbDRANOVAN, "Nr;Text02;Vorname", "Text02", "Text02;Vorname", "Text02", 0)
    End Sub
    Private Sub cmdFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFirst.Click

        ' The current row is saved before moving, so edits are not lost. The same order is used in
        ' cmdLast, cmdNext and cmdPrev.
        Call cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
        ' Jumps to the first row of the current Nr/Zeile group with a positive Paar.
        tblTurnierteilnehmer.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile = " & Val(txtZeile.Text) & " AND Paar > 0")
        Call tblTurnierteilnehmerToVar()
        NeuerSatz = 0
    End Sub
    Private Sub cmdLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLast.Click

        Call cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
        tblTurnierteilnehmer.MoveNext()
        ' FindLast limited to Paar below 99999 lands on the highest pair number of the group.
        tblTurnierteilnehmer.FindLast("Nr = " & Val(txtNr.Text) & " AND Zeile = " & Val(txtZeile.Text) & " AND Paar < 99999")
        Call tblTurnierteilnehmerToVar()
        ' Nothing assigned to a Short gives 0, the same state the other navigation buttons set.
        NeuerSatz = Nothing
    End Sub
    Private Sub cmdListeDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListeDrucken.Click

    End Sub
    Private Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click

        ' Only an answer of Yes to message 31003 deletes. Any other answer shows message 31009 and
        ' reloads the current row.
        Antwort = DoMsg(31003, "", vbNullString)
        If Antwort = MsgBoxResult.Yes Then
            tblTurnierteilnehmer.Delete()
            ' After Delete there is no current row. MoveNext goes to the following row, and the
            ' loop steps back once if that ran past the end.
            tblTurnierteilnehmer.MoveNext()
            Do While tblTurnierteilnehmer.EOF And Not tblTurnierteilnehmer.BOF
                tblTurnierteilnehmer.MovePrevious()
            Loop
            ' Both BOF and EOF means the table is now empty, so a new row is started and the final
            ' reload is skipped.
            If tblTurnierteilnehmer.BOF And tblTurnierteilnehmer.EOF Then
                Call cmdNeu_Click(cmdNeu, New System.EventArgs())
                Exit Sub
            End If
            Call DbTblToKon(tblTurnierteilnehmer, hNr, "Nr")
            Call DbTblToKon(tblTurnierteilnehmer, hZeile, "Zeile")

            ' If the row reached belongs to another Nr/Zeile, the code jumps back to the first row
            ' of the form's group. If that group has no rows left, a new row is started.
            If hNr <> Val(txtNr.Text) Or hZeile <> Val(txtZeile.Text) Then
                tblTurnierteilnehmer.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile = " & Val(txtZeile.Text) & " AND Paar < 99999")
                Call DbTblToKon(tblTurnierteilnehmer, hNr, "Nr")
                Call DbTblToKon(tblTurnierteilnehmer, hZeile, "Zeile")
                If hNr <> Val(txtNr.Text) Or hZeile <> Val(txtZeile.Text) Then

                    Call cmdNeu_Click(cmdNeu, New System.EventArgs())
                End If
            End If
        Else
            X = DoMsg(31009, "", vbNullString)
        End If

        Call tblTurnierteilnehmerToVar()

    End Sub
    ''' <summary>
    ''' All navigation is disabled until cmdSpeichern turns it on again. This keeps the pending
    ''' AddNew row from being left without being saved.
    ''' </summary>
    Private Sub cmdNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click
        cmdFirst.Enabled = False
        cmdPrev.Enabled = False
        cmdNext.Enabled = False
        cmdLast.Enabled = False

        If NrNichtLoeschen = 0 Then
            Call CtlLeersetzen(tblTurnierteilnehmer, txtNr, "Nr")
            Call CtlLeersetzen(tblTurnierteilnehmer, txtZeile, "Zeile")
            Call CtlLeersetzen(tblTurnierteilnehmer, txtPaar, "Paar")
        Else
            txtNr.Text = frmTurnierklassen.txtNr.Text
            txtZeile.Text = frmTurnierklassen.txtZeile.Text
            ' Example: MinStartnummer 100 and AnzPaare 5 give Paar 105, and AnzPaare becomes 6 on
            ' frmTurnierklassen.
            txtPaar.Text = Val(frmTurnierklassen.txtMinStartnummer.Text) + Val(frmTurnierklassen.txtAnzPaare.Text)
            frmTurnierklassen.txtAnzPaare.Text = Val(frmTurnierklassen.txtAnzPaare.Text) + 1
        End If

        tblTurnierteilnehmer.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile = " & Val(txtZeile.Text) & " AND Paar = " & Val(txtPaar.Text))
        ' Paar is raised until no row with these keys exists, and AnzPaare is counted up with it.
        ' Example: if 105 and 106 are taken, Paar ends at 107 and AnzPaare at 8.
        Do While Not tblTurnierteilnehmer.NoMatch
            frmTurnierklassen.txtAnzPaare.Text = Val(frmTurnierklassen.txtAnzPaare.Text) + 1
            txtPaar.Text = Val(txtPaar.Text) + 1
            tblTurnierteilnehmer.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile = " & Val(txtZeile.Text) & " AND Paar = " & (Val(txtPaar.Text)))
        Loop

        ' The row stays pending until cmdSpeichern calls VarTotblTurnierteilnehmer and DbXUpdate.
        tblTurnierteilnehmer.AddNew()
        Call CtlLeersetzen(tblTurnierteilnehmer, cboHerr, "Herr")
        Call CtlLeersetzen(tblTurnierteilnehmer, cboDame, "Dame")
        Call CtlLeersetzen(tblTurnierteilnehmer, cboKlub, "Klub")
        Call CtlLeersetzen(tblTurnierteilnehmer, cboBundesland, "Bundesland")
        ' A new row starts with Platz 0 and Runde 1. The other result fields are blanked.
        txtPlatz.Text = CStr(0)
        txtRunde.Text = CStr(1)
        Call CtlLeersetzen(tblTurnierteilnehmer, txtPunkteVor, "PunkteVor")
        Call CtlLeersetzen(tblTurnierteilnehmer, txtPunkte, "Punkte")
        Call CtlLeersetzen(tblTurnierteilnehmer, txtAufstieg, "Aufstieg")
        NeuerSatz = True
        ' The handler covers only the focus call. Error 5 is skipped, and any other error is
        ' raised again.
        On Error GoTo Err_Renamed
        cboHerr.Focus()
        Exit Sub

Err_Renamed:
        Select Case Err.Number
            Case 5
                Resume Next
        End Select
        Error Err.Number
        Resume Next

    End Sub
    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click

        ' PerformClick raises cmdSpeichern's Click, so it saves just as the direct calls in the
        ' other buttons do.
        Call cmdSpeichern.PerformClick()
        tblTurnierteilnehmer.MoveNext()

        ' Running past the end of the table, or into another Nr/Zeile group, shows message 31007
        ' and wraps to the group's first row.
        If tblTurnierteilnehmer.EOF Then
            X = DoMsg(31007, "", vbNullString)
            tblTurnierteilnehmer.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile = " & Val(txtZeile.Text) & " AND Paar < 99999")
        Else
            Call DbTblToKon(tblTurnierteilnehmer, hNr, "Nr")
            Call DbTblToKon(tblTurnierteilnehmer, hZeile, "Zeile")
            If hNr <> Val(txtNr.Text) Or hZeile <> Val(txtZeile.Text) Then
                X = DoMsg(31007, "", vbNullString)
                tblTurnierteilnehmer.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile = " & Val(txtZeile.Text) & " AND Paar < 99999")
            End If
        End If

        Call tblTurnierteilnehmerToVar()
        NeuerSatz = 0
    End Sub
    Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click

        Call cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
        tblTurnierteilnehmer.MovePrevious()
        ' At BOF, or on leaving the group, message 31007 is shown and the group's first row is
        ' loaded again. The code does not wrap to the last row.
        If tblTurnierteilnehmer.BOF Then
            X = DoMsg(31007, "", vbNullString)
            tblTurnierteilnehmer.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile = " & Val(txtZeile.Text) & " AND Paar >= 0")
        Else
            Call DbTblToKon(tblTurnierteilnehmer, hNr, "Nr")
            Call DbTblToKon(tblTurnierteilnehmer, hZeile, "Zeile")
            If hNr <> Val(txtNr.Text) Or hZeile <> Val(txtZeile.Text) Then
                X = DoMsg(31007, "", vbNullString)
                tblTurnierteilnehmer.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile = " & Val(txtZeile.Text) & " AND Paar >= 0")
            End If
        End If
        Call tblTurnierteilnehmerToVar()
        NeuerSatz = 0
    End Sub
    Private Sub cmdRecordsLaden_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRecordsLaden.Click
        Call RecordsLaden()
    End Sub
    ''' <summary>
    ''' Saves any typed-in Bundesland, Klub, Herr and Dame before the participant row. Bundesland and
    ''' Klub come before Herr and Dame because their person record looks them up in
    ''' frmPersonen.cboBundesland and frmPersonen.cboKlub, which are refilled here.
    ''' </summary>
    Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
        Dim Herr As Object
        Dim hZuname As String
        ' A Bundesland typed new is stored as an Abkuerzung entry of kind BL.
        If ngBundesland Then
            lblMeldungen01.Text = "Daten neues Bundesland werden gespeichert"
            lblMeldungen01.Refresh()
            ' Show raises frmAbkuerzung's Load, and Hide keeps it out of sight while its fields
            ' are filled.
            frmAbkuerzung.Show()
            frmAbkuerzung.Hide()
            ' Trigger is set to N before the fields are filled and to S after. The blocks for
            ' frmKlubs and frmPersonen below use the same sequence.
            frmAbkuerzung.txtTrigger.Text = "N"
            frmAbkuerzung.txtAbk.Text = ""
            frmAbkuerzung.txtText.Text = cboBundesland.Text
            frmAbkuerzung.txtArt.Text = "BL"
            frmAbkuerzung.txtTrigger.Text = "S"
            ' closed again, so the next code list opened from the menu loads its own kind
            frmAbkuerzung.Close()
            ' The typed text is kept in FindText before the refill, so the new entry can be
            ' selected again by its text.
            FindText = cboBundesland.Text
            ' Requery runs before the refill so the new entry is in the list. Both this combo and
            ' frmPersonen's combo are rebuilt.
            tblAbkuerzung.Requery()
            Call DbTableToCombo(tblAbkuerzung, frmPersonen.cboBundesland, "Text", "Nr", "[kein]", "Art=BL")
            Call DbTableToCombo(tblAbkuerzung, cboBundesland, "Text", "Nr", "[kein]", "Art=BL")
            ' FindStringExact returns -1 when nothing matches, which leaves the combo with no
            ' selection.
            cboBundesland.SelectedIndex = cboBundesland.FindStringExact(FindText)
            lblMeldungen01.Text = "Daten neues Bundesland sind gespeichert"
            lblMeldungen01.Refresh()
            ngBundesland = 0
        End If
        If ngKlub Then
            lblMeldungen01.Text = "Daten neuer Klub werden gespeichert"
            lblMeldungen01.Refresh()
            ' frmKlubs was loaded hidden in Load, so its fields can be set directly here.
            frmKlubs.txtTrigger.Text = "N"
            frmKlubs.txtName.Text = cboKlub.Text
            frmKlubs.txtTrigger.Text = "S"
            rsKlubs.Requery()
            Call DbTableToCombo(rsKlubs, frmPersonen.cboKlub, "Zuname", "Nr", "[kein]", "")
            FindText = cboKlub.Text
            Call DbTableToCombo(rsKlubs, cboKlub, "Zuname", "Nr", "[kein]", "")
            cboKlub.SelectedIndex = cboKlub.FindStringExact(FindText)
            lblMeldungen01.Text = "Daten neuer Klub sind gespeichert"
            lblMeldungen01.Refresh()
            ngKlub = 0
        End If
        If ngHerr Then
            lblMeldungen01.Text = "Daten neuer Herr werden gespeichert"
            lblMeldungen01.Refresh()
            ' The combo shows "Zuname;Vorname", so ExtractFldFromStr field 1 is stored as Zuname
            ' and field 2 as Vorname.
            Herr = ExtractFldFromStr(cboHerr.Text, 2, "B")
            hZuname = ExtractFldFromStr(cboHerr.Text, 1, "B")
            frmPersonen.txtTrigger.Text = "N"
            frmPersonen.txtVorname.Text = Herr
            frmPersonen.txtZuname.Text = hZuname
            ' frmPersonen's Klub and Bundesland are chosen by the text of this form's combos.
            frmPersonen.cboKlub.SelectedIndex = frmPersonen.cboKlub.FindStringExact(cboKlub.Text)
            frmPersonen.cboBundesland.SelectedIndex = frmPersonen.cboBundesland.FindStringExact(cboBundesland.Text)
            frmPersonen.txtGeschlecht.Text = "M"
            frmPersonen.txtTrigger.Text = "S"
            FindText = cboHerr.Text
            tblEinzelpersonen.Requery()
            Call DbTableToCombo(tblEinzelpersonen, cboHerr, "Zuname;Vorname", "Nr", "[kein]", "Geschlecht=M")
            cboHerr.SelectedIndex = cboHerr.FindStringExact(FindText)
            lblMeldungen01.Text = "Daten neuer Herr sind gespeichert"
            lblMeldungen01.Refresh()
            ngHerr = 0
        End If
        If ngDame Then
            lblMeldungen01.Text = "Daten neue Dame werden gespeichert"
            lblMeldungen01.Refresh()
            ' The variable Herr is reused here for the Dame's first name. Geschlecht is set to W
            ' instead of M.
            Herr = ExtractFldFromStr(cboDame.Text, 2, "B")
            hZuname = ExtractFldFromStr(cboDame.Text, 1, "B")
            frmPersonen.txtTrigger.Text = "N"
            frmPersonen.txtVorname.Text = Herr
            frmPersonen.txtZuname.Text = hZuname
            frmPersonen.cboKlub.SelectedIndex = frmPersonen.cboKlub.FindStringExact(cboKlub.Text)
            frmPersonen.cboBundesland.SelectedIndex = frmPersonen.cboBundesland.FindStringExact(cboBundesland.Text)
            frmPersonen.txtGeschlecht.Text = "W"
            frmPersonen.txtTrigger.Text = "S"
            FindText = cboDame.Text
            tblEinzelpersonen.Requery()
            Call DbTableToCombo(tblEinzelpersonen, cboDame, "Zuname;Vorname", "Nr", "[kein]", "Geschlecht=W")
            cboDame.SelectedIndex = cboDame.FindStringExact(FindText)
            lblMeldungen01.Text = "Daten neue Dame sind gespeichert"
            lblMeldungen01.Refresh()
            ngDame = 0
        End If
        ' An existing row is put into Edit first. A new row is already in AddNew from cmdNeu.
        If NeuerSatz = 0 Then tblTurnierteilnehmer.Edit()
        Call VarTotblTurnierteilnehmer()
        Call DbXUpdate(tblTurnierteilnehmer)
        ' After a DAO AddNew/Update the cursor goes back to the earlier row, so moving to
        ' LastModified puts the newly added row back in view.
        If NeuerSatz Then tblTurnierteilnehmer.Move(0, tblTurnierteilnehmer.LastModified)
        ' After a save, the navigation that cmdNeu disabled for a new record is free again.
        cmdFirst.Enabled = True
        cmdPrev.Enabled = True
        cmdNext.Enabled = True
        cmdLast.Enabled = True
        lblMeldungen01.Text = ""
        lblMeldungen01.Refresh()
        NeuerSatz = 0
    End Sub
    Private Sub datKlassen_Reposition()
    End Sub
    Private Sub frmEinzelergebnisse_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        FocusTxtNr = 0
        ' NrNichtLoeschen is set here so that the first cmdNeu, reached through RecordsLaden or
        ' txtNr_Leave, takes its keys from frmTurnierklassen.
        NrNichtLoeschen = True
        Call FensterPosLesen(Me, Nothing, Nothing)
        Me.Text = "Einzelergebnisse"
        ngHerr = 0
        ngDame = 0
        ngKlub = 0
        ngBundesland = 0
        ' Speichern stores a dancer or club typed new through these forms' own code: they are loaded
        ' (Show raises Load) and kept out of sight.
        frmPersonen.Show()
        frmPersonen.Hide()
        frmKlubs.Show()
        frmKlubs.Hide()
        ' Turnier_Teilnehmer is opened as a table on Turnier_Teilnehmer_Index. rsKlubs,
        ' tblAbkuerzung and tblTurnierklassen stay open for the form's lifetime.
        tblTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, "Turnier_Teilnehmer", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Teilnehmer_Index", 0, Nothing)
        rsKlubs = DbXOpenRecordset(dbDRANOVAN, "qKlubs", DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
        tblAbkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenTable, Me, "", 0, Nothing)
        tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, "Turnier_Klassen", DAO.RecordsetTypeEnum.dbOpenTable, Me, "", 0, Nothing)
        ' The men's and women's queries each fill one combo and are closed again right away.
        ' tblEinzelpersonen is then reused for the whole table.
        SQLStmt = "SELECT * FROM Einzelperson WHERE Geschlecht = 'M' ORDER BY Zuname, Vorname;"
        tblEinzelpersonen = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing)
        Call DbTableToCombo(tblEinzelpersonen, cboHerr, "Zuname;Vorname", "Nr", "[kein]", "")
        Call DbXCloseRecordset(tblEinzelpersonen)

        SQLStmt = "SELECT * FROM Einzelperson WHERE Geschlecht = 'W' ORDER BY Zuname, Vorname;"
        tblEinzelpersonen = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing)
        Call DbTableToCombo(tblEinzelpersonen, cboDame, "Zuname;Vorname", "Nr", "[kein]", "")
        Call DbXCloseRecordset(tblEinzelpersonen)
        ' the whole table stays open for cboHerr_Leave and Speichern
        tblEinzelpersonen = DbXOpenRecordset(dbDRANOVAN, "Einzelperson", DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing)
        Call DbTableToCombo(rsKlubs, cboKlub, "Zuname", "Nr", "[kein]", "")
        Call DbTableToCombo(tblAbkuerzung, cboBundesland, "Text", "Nr", "[kein]", "Art=BL")
        ' This runs last, because loading a row selects entries in the combos filled above.
        Call RecordsLaden()
    End Sub
    Private Sub frmEinzelergebnisse_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Only tblTurnierteilnehmer and tblEinzelpersonen are closed here.
        tblTurnierteilnehmer.Close()
        Call DbXCloseRecordset(tblEinzelpersonen)
        ' the forms loaded for Speichern are closed with it, so the menu opens them afresh
        frmPersonen.Close()
        frmKlubs.Close()
        ' Stores the window position that FensterPosLesen applied in Load.
        Call FensterPosSchreiben(Me, Nothing)
    End Sub
    ''' <summary>
    ''' The mirror of VarTotblTurnierteilnehmer; the two field lists must stay in step. The Klub
    ''' combo maps to the column Club.
    ''' </summary>
    Private Sub tblTurnierteilnehmerToVar()
        Call DbTblToCtl(tblTurnierteilnehmer, txtNr, "Nr")
        Call DbTblToCtl(tblTurnierteilnehmer, txtZeile, "Zeile")
        Call DbTblToCtl(tblTurnierteilnehmer, txtPaar, "Paar")
        Call DbTblToCtl(tblTurnierteilnehmer, cboHerr, "Herr")
        Call DbTblToCtl(tblTurnierteilnehmer, cboDame, "Dame")
        Call DbTblToCtl(tblTurnierteilnehmer, cboKlub, "Club")
        Call DbTblToCtl(tblTurnierteilnehmer, cboBundesland, "Bundesland")
        Call DbTblToCtl(tblTurnierteilnehmer, txtPlatz, "Platz")
        Call DbTblToCtl(tblTurnierteilnehmer, txtRunde, "Runde")
        Call DbTblToCtl(tblTurnierteilnehmer, txtPunkteVor, "PunkteVor")
        Call DbTblToCtl(tblTurnierteilnehmer, txtPunkte, "Punkte")
        Call DbTblToCtl(tblTurnierteilnehmer, txtAufstieg, "Aufstieg")
    End Sub
    Private Sub txtNr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.TextChanged
    End Sub
    Private Sub txtNr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Enter
        FocusTxtNr = True
    End Sub
    Private Sub txtNr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Leave
        FocusTxtNr = 0
        ' When the table has rows, the first row of the entered Nr is loaded. If there is none, a
        ' new row is started with keys taken from frmTurnierklassen.
        If tblTurnierteilnehmer.RecordCount > 0 Then
            tblTurnierteilnehmer.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile >= 0  AND Paar >= 0")
            If tblTurnierteilnehmer.NoMatch Then
                NrNichtLoeschen = True
                Call cmdNeu_Click(cmdNeu, New System.EventArgs())
                ' The flag is reset to 0 whatever Load had set. Later cmdNeu clicks therefore
                ' blank the keys.
                NrNichtLoeschen = 0
            Else
                Call tblTurnierteilnehmerToVar()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes every control into the current row. cmdSpeichern calls this only after Edit or during
    ''' a pending AddNew.
    ''' </summary>
    Private Sub VarTotblTurnierteilnehmer()
        Call DbCtlToTbl(tblTurnierteilnehmer, txtNr, "Nr")
        Call DbCtlToTbl(tblTurnierteilnehmer, txtZeile, "Zeile")
        Call DbCtlToTbl(tblTurnierteilnehmer, txtPaar, "Paar")
        Call DbCtlToTbl(tblTurnierteilnehmer, cboHerr, "Herr")
        Call DbCtlToTbl(tblTurnierteilnehmer, cboDame, "Dame")
        Call DbCtlToTbl(tblTurnierteilnehmer, cboKlub, "Club")
        Call DbCtlToTbl(tblTurnierteilnehmer, cboBundesland, "Bundesland")
        Call DbCtlToTbl(tblTurnierteilnehmer, txtPlatz, "Platz")
        Call DbCtlToTbl(tblTurnierteilnehmer, txtRunde, "Runde")
        Call DbCtlToTbl(tblTurnierteilnehmer, txtPunkteVor, "PunkteVor")
        Call DbCtlToTbl(tblTurnierteilnehmer, txtPunkte, "Punkte")
        Call DbCtlToTbl(tblTurnierteilnehmer, txtAufstieg, "Aufstieg")
    End Sub
End Class

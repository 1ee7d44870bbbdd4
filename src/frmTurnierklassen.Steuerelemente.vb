' Event handlers and helpers for the form that edits tournament classes, the Turnier_Klassen
' records keyed by tournament number Nr and class row Zeile. Navigation buttons save the current
' class first, move tblTurnierklassen, and then reload the controls through
' TblTurnierklassenToVar. After loading, they set NeuerSatz to 0 and remember the "together with"
' selection in hZusammenMitAlt. Edits set frmTurnierklassenDirty to -1, while the Enter/Leave
' pairs keep the old value in hAnzRunden or hZusammenMitAlt to detect real changes.
' KlassenZusammenlegen merges one class row into another: it copies participants, sets the merged
' class to floor, stream and panel 0, and deletes its Turnier_Abfolge rows.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmTurnierklassen
    Inherits System.Windows.Forms.Form

	Public Sub KlassenZusammenlegen(ByRef xNr As Integer, ByRef xZeileBleibt As Integer, ByRef xZeileWirdZusammengelegt As Integer)
		Dim t1 As Integer
		Dim wMarker As Boolean ' Marker oder Flag. Hier Flag.
		Dim wFragetext As String 'Inhalt der Frage
		Dim w2 As Integer
		Dim dummy As Integer
		Dim rs1 As DAO.Recordset
		Dim rs_any As String
		Dim TurnierKlasse As cTurnierklassen
		TurnierKlasse = New cTurnierklassen
		On Error GoTo Errorhandler ' Activate error-routine
		wMarker = False
		' The confirmation text names both classes through TurnierklasseBezeichnung with "A", the
		' merged class first and the kept class second.
		wFragetext = "von " & TurnierklasseBezeichnung(xNr, xZeileWirdZusammengelegt, "A") & " nach " & TurnierklasseBezeichnung(xNr, xZeileBleibt, "A")
		' DoMsg returns 6 for Yes, as MsgBox does; any other answer leaves the method without
		' changing anything.
		X = DoMsg(31054, wFragetext, Nothing)
		If X = 6 Then
			' Self-join on Paar and Nr: it lists the couples entered both in the row being merged
			' (TT1) and in the row that stays (TT2), so duplicates can be reported before copying.
			rs_any = "SELECT TT1.Nr, TT1.Zeile, TT2.Zeile" & " FROM Turnier_Teilnehmer AS TT1 INNER JOIN Turnier_Teilnehmer AS TT2" & " ON (TT1.Paar = TT2.Paar) AND (TT1.Nr = TT2.Nr)" & " WHERE (((TT1.Nr)=" & xNr & ") AND ((TT1.Zeile)=" & xZeileWirdZusammengelegt & ") AND ((TT2.Zeile)=" & xZeileBleibt & "));"
			rs1 = DbXOpenRecordset(dbDRANOVAN, rs_any, DAO.RecordsetTypeEnum.dbOpenDynaset, System.DBNull.Value, Nothing, 0, Nothing)
			If rs1.RecordCount > 0 Then
				' A DAO dynaset counts only the rows already visited, so MoveLast is needed before
				' RecordCount gives the full number shown in message 31055.
				rs1.MoveLast(0)
				' The number of couples entered in both classes is shown, and the merge goes ahead
				' only if the user answers Yes again.
				X = DoMsg(31055, rs1.RecordCount, Nothing)
				If X = 6 Then
					wMarker = True
				End If
			Else
				' With no shared couples, the merge proceeds without a second question.
				wMarker = True
			End If
			DbXCloseRecordset(rs1)

			If wMarker = True Then
				TurnierKlasse.Nr = xNr
				TurnierKlasse.Zeile = xZeileWirdZusammengelegt
				TurnierKlasse.SeekNr()
				' When SeekNr leaves Proc_Status at 1, message 31050 names the Nr and Zeile, and
				' nothing is copied, saved or deleted.
				If TurnierKlasse.Proc_Status = 1 Then
					dummy = DoMsg(31050, "Nr: " & xNr & "/Zeile: " & xZeileWirdZusammengelegt, Nothing)
				Else
					' TabelleKopieren gets the merged row as the first Nr/Zeile pair and the kept
					' row as the second.
					t1 = TabelleKopieren("Turnier_Teilnehmer", xNr, xZeileWirdZusammengelegt, xNr, xZeileBleibt, False, "", "")
					' Floor 0 marks the merged class as not held once it is shown again, through
					' txtFlaeche_TextChanged; stream and panel are cleared with it before Save.
					TurnierKlasse.Flaeche = 0
					TurnierKlasse.Stream = 0
					TurnierKlasse.WRPanel = 0
					TurnierKlasse.Save()
					' Only the sequence rows of the merged class are removed; the kept class keeps
					' its own.
					rs_any = "DELETE FROM Turnier_Abfolge WHERE Nr = " & xNr & " AND Zeile = " & xZeileWirdZusammengelegt & ";"
                    w2 = DbXExecute(dbDRANOVAN, rs_any, 0, 0, Nothing)
                End If
            End If
            Dim frmTurnierstammdaten As New frmTurnierstammdaten
            ' Aktuell.Zeile now points at the class that remains.
            Aktuell.Zeile = xZeileBleibt
            ' The form is shown modally only when it is not already visible, so a call from the
            ' open form does not open it twice.
            If Not (Me.Visible) Then
                ShowDialog()
            End If
        Else
            Exit Sub
        End If
        Exit Sub
' Errors 400 and 402 resume with the next statement; any other error is shown and ends the merge,
' so a failing step does not run the later steps.
Errorhandler:  ' Error-handler
        Select Case Err.Number()
            Case 400
                Resume Next
            Case 402
                Resume Next
            Case Else
                MsgBox(VB.ErrorToString())
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' All four selection lists feed the same lookup, so changing any of them recalculates the
    ''' dance list.
    ''' </summary>
    Private Sub cboAlter_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAlter.SelectedIndexChanged
        TKTaenzeErmitteln()
    End Sub

    Private Sub cboDisziplin_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDisziplin.SelectedIndexChanged
        TKTaenzeErmitteln()
    End Sub

    Private Sub cboKlasse_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKlasse.SelectedIndexChanged
        TKTaenzeErmitteln()
    End Sub

    Private Sub cboTurnierart_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTurnierart.SelectedIndexChanged
        TKTaenzeErmitteln()
    End Sub

    ''' <summary>
    ''' Finds the dances of the chosen age group, discipline, class and type and shows their
    ''' count and abbreviations. While the lists are still being filled, nothing is looked up.
    ''' </summary>
    Private Sub TKTaenzeErmitteln()
        Dim AnzTaenze As Short
        Dim n As Short
        If cboAlter.SelectedIndex = -1 Or cboKlasse.SelectedIndex = -1 Or cboDisziplin.SelectedIndex = -1 Or cboTurnierart.SelectedIndex = -1 Then Exit Sub
        ' The ItemData values of the four selections are passed, not their texts; the dances are
        ' then read back from Taenze and AnzTaenze.
        TaenzeErmitteln(VB6.GetItemData(cboAlter, cboAlter.SelectedIndex), VB6.GetItemData(cboKlasse, cboKlasse.SelectedIndex), VB6.GetItemData(cboDisziplin, cboDisziplin.SelectedIndex), VB6.GetItemData(cboTurnierart, cboTurnierart.SelectedIndex), Taenze, AnzTaenze)
        ' Writing the count raises txtAnzTaenze_TextChanged, which marks the form as changed.
        txtAnzTaenze.Text = AnzTaenze
        lblTaenze.Text = ""
        ' Taenze is read from index 1. With AnzTaenze 3, the label shows three abbreviations, each
        ' followed by a space; with 0, it stays empty.
        For n = 1 To AnzTaenze
            lblTaenze.Text = lblTaenze.Text & Taenze(n).Abk & " "
        Next n
    End Sub

    Private Sub cboZusammenMit_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboZusammenMit.Enter
        ' No selection is stored as -1, so that any later selection counts as a change in
        ' cboZusammenMit_Leave.
        If IsDBNull(cboZusammenMit.SelectedIndex) Or cboZusammenMit.SelectedIndex = -1 Then
            hZusammenMitAlt = -1
        Else
            hZusammenMitAlt = VB6.GetItemData(Me.cboZusammenMit, Me.cboZusammenMit.SelectedIndex)
        End If
    End Sub

    Private Sub cboZusammenMit_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboZusammenMit.Leave
        ' With no selection on leaving, nothing is compared and the dirty flag stays as it was.
        If cboZusammenMit.SelectedIndex = -1 Then
        Else
            If hZusammenMitAlt <> VB6.GetItemData(Me.cboZusammenMit, Me.cboZusammenMit.SelectedIndex) Then
                ' -1 is the Boolean True value of VB and is used as the dirty marker throughout
                ' the form.
                frmTurnierklassenDirty = -1
            End If
        End If
    End Sub

    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        frmBrowseDaten.ExecBrowseDaten("Einzelperson", Me, dbDRANOVAN, "Nr;Text02;Vorname", "Text02", "Text02;Vorname", "Text02", 0)
    End Sub

    Private Sub cmdCheckIn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheckIn.Click
        Dim frmCheckIn As New frmCheckIn
        ' The check-in form receives its settings through these globals, so they must be set
        ' before ShowDialog.
        glbCheckInWinState = 9999
        glbCheckInZeile = txtZeile.Text
        frmCheckIn.ShowDialog()
        frmCheckIn.Dispose()
    End Sub

    Private Sub cmdDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefault.Click
        Dim frmDefault As New frmDefault
        frmDefault.ShowDialog()
        frmDefault.Dispose()
    End Sub

    Private Sub cmdFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFirst.Click
        Dim Nr As Integer
        ' The current class is saved before moving, so edits are not lost by navigation.
        cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
        ' The search stays within the tournament number typed in txtNr and starts at class row 1.
        tblTurnierklassen.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile >= 1")
        If tblTurnierklassen.EOF Then
            X = DoMsg(31007, "", Nothing)
            tblTurnierklassen.MoveLast()
        Else
            DbTblToKon(tblTurnierklassen, Nr, "Nr")
            ' When the record found belongs to another tournament number, message 31007 is shown
            ' and the search is repeated with Zeile <= 99.
            If Nr <> Val(txtNr.Text) Then
                X = DoMsg(31007, "", Nothing)
                tblTurnierklassen.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile <= 99")
            End If
        End If
        ' The found record is loaded into the controls, and NeuerSatz 0 marks it as an existing
        ' class rather than a new one.
        TblTurnierklassenToVar()
        NeuerSatz = 0
        ' The loaded "together with" value becomes the baseline that cboZusammenMit_Leave compares
        ' against.
        If IsDBNull(cboZusammenMit.SelectedIndex) Or cboZusammenMit.SelectedIndex = -1 Then
            hZusammenMitAlt = -1
        Else
            hZusammenMitAlt = VB6.GetItemData(Me.cboZusammenMit, Me.cboZusammenMit.SelectedIndex)
        End If
    End Sub

    Private Sub cmdLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLast.Click
        Dim Nr As Integer
        ' PerformClick raises the click only while the save button can be selected, unlike the
        ' direct call in cmdFirst_Click.
        cmdSpeichern.PerformClick()
        ' MoveLast goes to the last record of the whole table, which may belong to another
        ' tournament number; then 31007 is shown, but that record is still loaded.
        tblTurnierklassen.MoveLast()
        If tblTurnierklassen.EOF Then
            X = DoMsg(31007, "", Nothing)
            tblTurnierklassen.MoveLast()
        Else
            DbTblToKon(tblTurnierklassen, Nr, "Nr")
            If Nr <> Val(txtNr.Text) Then
                X = DoMsg(31007, "", Nothing)
            End If
        End If
        TblTurnierklassenToVar()
        NeuerSatz = 0
        If IsDBNull(cboZusammenMit.SelectedIndex) Or cboZusammenMit.SelectedIndex = -1 Then
            hZusammenMitAlt = -1
        Else
            hZusammenMitAlt = VB6.GetItemData(Me.cboZusammenMit, Me.cboZusammenMit.SelectedIndex)
        End If
    End Sub

    Private Sub cmdListeDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListeDrucken.Click
        Dim frmWertungDrucken As New frmWertungDrucken
        frmWertungDrucken.ShowDialog()
        frmWertungDrucken.Dispose()
    End Sub

    Public Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click
        Dim NrAlt As Integer
        Dim MoveOK As Boolean
        Dim Antwort As Short
        MoveOK = True
        dsTurnierklassen = dbDRANOVAN.CreateDynaset("Turnier_Klassen")
        ' Deletion runs only on Yes (6); any other answer shows message 31009 and reloads the
        ' current record.
        Antwort = DoMsg(31003, "", Nothing)
        If Antwort = 6 Then
            tblTurnierklassen.Delete()
            ' After deleting, the next record is shown, or the previous one when the deleted
            ' record was the last. With no class left, a new class is started.
            tblTurnierklassen.MoveNext()
            If tblTurnierklassen.EOF And Not tblTurnierklassen.BOF Then
                tblTurnierklassen.MovePrevious()
            End If
            If tblTurnierklassen.BOF And tblTurnierklassen.EOF Then
                txtZeile.Text = ""
                cmdNeu_Click(cmdNeu, New System.EventArgs())
                Exit Sub
            End If
            DbTblToKon(tblTurnierklassen, NrAlt, "Nr")
            ' If the next record belongs to a higher number, for example Nr 6 after deleting the
            ' last class of Nr 5, the first class of Nr 5 is looked up instead.
            If NrAlt > Val(txtNr.Text) Then
                X = DoMsg(31007, "", Nothing)
                tblTurnierklassen.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile <= 99")
                DbTblToKon(tblTurnierklassen, NrAlt, "Nr")
            End If
            ' If the record now current has a lower number, the controls are not reloaded.
            If NrAlt < Val(txtNr.Text) Then
                MoveOK = False
            End If
        Else
            X = DoMsg(31009, "", Nothing)
        End If
        If MoveOK = True Then
            TblTurnierklassenToVar()
        End If
    End Sub

    Private Sub cmdNennung_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNennung.Click
        Dim frmNennungen As New frmNennungen
        frmNennungen.ShowDialog()
        frmNennungen.Dispose()
    End Sub

    Public Sub cmdNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click
        Dim Spalte, Zeile As Short
        Dim str As String
        Dim rs_any As String
        ' The current class is saved first only when both number and row are filled in.
        If txtNr.Text <> "" And txtZeile.Text <> "" Then
            cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
        End If
        tblTurnierklassen.AddNew()
        ' When NrNichtLoeschen is not 0, the number field is not cleared here.
        If NrNichtLoeschen = 0 Then
            CtlLeersetzen(tblTurnierklassen, txtNr, "Nr")
        End If
        CtlLeersetzen(tblTurnierklassen, txtZeile, "Zeile")
        CtlLeersetzen(tblTurnierklassen, cboAlter, "Alter")
        CtlLeersetzen(tblTurnierklassen, cboKlasse, "Klasse")
        CtlLeersetzen(tblTurnierklassen, txtAnzPaare, "")
        CtlLeersetzen(tblTurnierklassen, cboTurnierart, "Turnierart")
        CtlLeersetzen(tblTurnierklassen, txtAnzMinHeat, "")
        CtlLeersetzen(tblTurnierklassen, txtAnzMaxHeat, "")
        ' A new class starts with 0 rounds, so the rounds grid is emptied as well.
        txtAnzRunden.Text = 0
        Me.Grid1.RowCount = Val(txtAnzRunden.Text)
        CtlLeersetzen(tblTurnierklassen, txtMinStartnummer, "")
        CtlLeersetzen(tblTurnierklassen, cboDisziplin, "Disziplin")
        CtlLeersetzen(tblTurnierklassen, txtAnzTaenze, "")
        CtlLeersetzen(tblTurnierklassen, chkNennungsschluss, "Nennungsschluss")
        CtlLeersetzen(tblTurnierklassen, cboPunktemethode, "Punktemethode")
        CtlLeersetzen(tblTurnierklassen, txtFlaeche, "Flaeche")
        ' After clearing, floor and stream default to 1; through txtFlaeche_TextChanged this also
        ' ticks the "class is held" box.
        txtFlaeche.Text = 1
        CtlLeersetzen(tblTurnierklassen, txtStream, "Stream")
        txtStream.Text = 1
        CtlLeersetzen(tblTurnierklassen, cboZusammenMit, "zusammen_mit")
        CtlLeersetzen(tblTurnierklassen, txtNenngeldBetrag, "Nenngeld_Betrag")
        CtlLeersetzen(tblTurnierklassen, chkPalmGesamtmarksAnzeigen, "palm_gesamtmarks_anzeigen")
        CtlLeersetzen(tblTurnierklassen, txtUrkundenname, "urkunde_dateiname")
        CtlLeersetzen(tblTurnierklassen, txtKlassenbezeichnungLang, "bezeichnung_lang")
        ' The judges count comes from the master-data form when it is loaded, otherwise 0.
        If FensterGeladen("frmTurnierstammdaten", Nothing) <> 0 Then
            Me.txtAnzWR.Text = frmTurnierstammdaten.txtAnzWRichter.Text
        Else
            Me.txtAnzWR.Text = 0
        End If
        ' -1 marks the record as new for the save logic.
        NeuerSatz = -1
        ' The number is taken from the master-data form, with Aktuell.Nr as the fallback when that
        ' field is blank.
        txtNr.Text = frmTurnierstammdaten.txtNr.Text
        If Trim(txtNr.Text) = "" Then
            txtNr.Text = Aktuell.Nr
        End If
        ' The new row number is the highest Zeile of this Nr plus 1, for example 4 gives 5; with
        ' no class for the number, the query returns no row and Zeile becomes 1.
        rs_any = "SELECT Turnier_Klassen.Nr, Max(Turnier_Klassen.Zeile) AS MaxZeile " & "From Turnier_Klassen GROUP BY Turnier_Klassen.Nr HAVING (((Turnier_Klassen.Nr)=" & Val(Trim(txtNr.Text)) & "));"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, rs_any, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
        If rsTemp.RecordCount = 0 Then
            txtZeile.Text = 1
        Else
            DbTblToCtl(rsTemp, txtZeile.Text, "MaxZeile")
            txtZeile.Text = Val(txtZeile.Text) + 1
        End If
        DbXCloseRecordset(rsTemp)
        str = ""
        ' Cells are cleared from the first non-fixed row and column up to the next-to-last column.
        For Zeile = Me.grdFixedRows To Grid1.RowCount - 1
            For Spalte = Me.grdFixedCols To Grid1.ColumnCount - 2
                str = str & vbTab
                Me.Grid1.Item(Spalte, Zeile).Value = ""
            Next Spalte
            str = str & vbCr
        Next Zeile
        cmdRuDatenErstellen.Enabled = True
        ' The handler covers only the focus call; error 5 is skipped and any other error is shown.
        On Error GoTo Errorhandler ' Activate error-routine
        txtZeile.Focus()
        Exit Sub
Errorhandler:  ' Error-handler
        Select Case Err.Number()
            Case 5
                Resume Next
        End Select
        MsgBox(VB.ErrorToString())
    End Sub

    Private Sub Text1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.Enter
        ' Above development level 5, each entry is placed on top of the debug window's message
        ' list.
        If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = "frmTurnierklassen: Text1_Enter" & vbNewLine & frmDebug.lblMeldungen.Text
    End Sub

    ''' <summary>
    ''' Enter ends the entry in the editing field and returns to the rounds grid; Leave then
    ''' writes the entry into the current cell.
    ''' </summary>
    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = ASC_ENTER Then
            Grid1.Focus()
            KeyAscii = 0
        End If
        ' A key set to 0 is marked as handled, so Enter does not reach the text box.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub Text1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.Leave
        ' A non-empty Tag skips writing back once, and the Tag is then cleared. The value is
        ' stored in upper case, as the tie-break round fields expect.
        If Text1.Tag = "" And Not Grid1.CurrentCell Is Nothing Then
            Grid1.CurrentCell.Value = UCase(Text1.Text)
            Text1.SelectionStart = 0
            Text1.Visible = False
        End If
        Text1.Tag = ""
    End Sub

    Private Sub lblTaenze_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblTaenze.DoubleClick
        TKTaenzeErmitteln()
    End Sub

    Private Sub txtAnzMaxHeat_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAnzMaxHeat.Leave
        ' Val keeps only the leading number, so "12a" becomes 12 and an empty field becomes 0.
        txtAnzMaxHeat.Text = Val(txtAnzMaxHeat.Text)
    End Sub

    Private Sub txtAnzMinHeat_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAnzMinHeat.Leave
        txtAnzMinHeat.Text = Val(txtAnzMinHeat.Text)
    End Sub

    Private Sub txtAnzPaare_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAnzPaare.TextChanged
        frmTurnierklassenDirty = -1
    End Sub

    Private Sub txtAnzTaenze_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAnzTaenze.TextChanged
        frmTurnierklassenDirty = -1
    End Sub

    ''' <summary>
    ''' Keeps the "class is held" box in step with the floor: floor 0 means not held.
    ''' </summary>
    Private Sub txtFlaeche_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFlaeche.TextChanged
        chkKlasseWirdDurchgefuehrt.Checked = (Val(txtFlaeche.Text) <> 0)
        frmTurnierklassenDirty = -1
    End Sub

    Private Sub txtAnzRunden_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAnzRunden.Enter
        hAnzRunden = Val(txtAnzRunden.Text)
    End Sub

    ''' <summary>
    ''' A changed round count sets the rows of the rounds grid; rows already filled keep their
    ''' values.
    ''' </summary>
    Private Sub txtAnzRunden_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAnzRunden.Leave
        ' The text is normalised first, so "" counts as 0 rounds.
        txtAnzRunden.Text = Val(txtAnzRunden.Text)
        ' hAnzRunden holds the value from txtAnzRunden_Enter; going from 3 to 5 sets five grid
        ' rows, and an unchanged count leaves both the grid and the dirty flag alone.
        If Val(txtAnzRunden.Text) <> hAnzRunden Then
            Grid1.RowCount = Val(txtAnzRunden.Text)
            frmTurnierklassenDirty = -1
        End If
    End Sub

    ''' <summary>
    ''' FocusTxtNr is 1 while txtNr has the focus, 2 once the number was typed over, 0 otherwise.
    ''' </summary>
    Private Sub txtNr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Enter
        FocusTxtNr = 1
    End Sub

    Private Sub txtNr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.TextChanged
        If FocusTxtNr = 1 Then FocusTxtNr = 2
    End Sub

    ''' <summary>
    ''' Jumps to the first class of the typed tournament number, with message 31011 when none
    ''' matches; the class shown is then loaded again.
    ''' </summary>
    Private Sub txtNr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Leave
        ' The jump happens only when the number was typed over (state 2) and the table holds
        ' records.
        If FocusTxtNr = 2 And tblTurnierklassen.RecordCount > 0 Then
            tblTurnierklassen.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile >= 1")
            If tblTurnierklassen.NoMatch Then
                X = DoMsg(31011, "", Nothing)
            End If
            TblTurnierklassenToVar()
            NeuerSatz = 0
        End If
        ' The state is reset so that the next entry starts fresh.
        FocusTxtNr = 0
    End Sub

    Private Sub txtStichrundeAuswtg_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStichrundeAuswtg.Enter
        ' Selecting all of the text on entry lets typing replace the old code.
        txtStichrundeAuswtg.SelectionStart = 0
        txtStichrundeAuswtg.SelectionLength = Len(txtStichrundeAuswtg.Text)
    End Sub

    ''' <summary>
    ''' Codes are upper-cased so they match the upper-case codes of the rounds grid.
    ''' </summary>
    Private Sub txtStichrundeAuswtg_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStichrundeAuswtg.Leave
        txtStichrundeAuswtg.Text = UCase(txtStichrundeAuswtg.Text)
    End Sub

    Private Sub txtStichrundeWtg_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStichrundeWtg.Enter
        txtStichrundeWtg.SelectionStart = 0
        txtStichrundeWtg.SelectionLength = Len(txtStichrundeWtg.Text)
    End Sub

    Private Sub txtStichrundeWtg_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStichrundeWtg.Leave
        txtStichrundeWtg.Text = UCase(txtStichrundeWtg.Text)
    End Sub
End Class

' Code-behind for a form that edits one record of the recordset tblTurnierklassen, identified by
' Nr and Zeile. The navigation buttons save before moving and keep the cursor within records of
' the current Nr. Saving recounts the matching Turnier_Teilnehmer rows and writes the form
' variables back. It merges classes through KlassenZusammenlegen only when the cboZusammenMit
' selection differs from hZusammenMitAlt, which every save, move and load resets. A button derives
' the round count from the pair count and appends one Turnier_Runden row per round, and other
' buttons open modal dialogs.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmTurnierklassen
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Saves first so edits are not lost, then moves forward. Leaving the table end or reaching a
	''' record of another Nr shows message 31007 and returns to the last record of the current Nr.
	''' </summary>
	Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
		' =============================================================================================
		
		Call cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblTurnierklassen.MoveNext()
		If tblTurnierklassen.EOF Then
			X = DoMsg(31007, "", Nothing)
			tblTurnierklassen.MoveLast()
		Else
			Dim tblTurnierklassen_Nr As Integer
			DbTblToKon(tblTurnierklassen, tblTurnierklassen_Nr, "Nr")
			If tblTurnierklassen_Nr <> Val(Me.txtNr.Text) Then
				X = DoMsg(31007, "", Nothing)
				' The Zeile <= 99 bound limits the search to rows of this Nr up to 99, so the
				' cursor lands on the boundary record.
				tblTurnierklassen.FindLast("Nr = " & CStr(Val(txtNr.Text)) & " AND Zeile <= 99")
			End If
		End If
		' After the move, the variables are reloaded and the new-record flag is cleared. The shown
		' selection becomes the baseline that a later save compares against, where -1 means
		' nothing is selected.
		Call TblTurnierklassenToVar()
		NeuerSatz = 0
		If IsDBNull(cboZusammenMit.SelectedIndex) Or cboZusammenMit.SelectedIndex = -1 Then
			hZusammenMitAlt = -1
		Else 
			hZusammenMitAlt = VB6.GetItemData(cboZusammenMit, cboZusammenMit.SelectedIndex)
		End If

	End Sub
	
	Private Sub cmdPaarKopieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPaarKopieren.Click
		Dim frm As New frmTeilnehmerKopieren
		frm.ShowDialog()
		frm.Dispose()
	End Sub
	
	''' <summary>
	''' Mirrors cmdNext_Click in the other direction: passing the start or reaching another Nr
	''' returns to the first record of the current Nr with Zeile &gt;= 0.
	''' </summary>
	Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click
		' =============================================================================================
		Call cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblTurnierklassen.MovePrevious()
		If tblTurnierklassen.BOF Then
			X = DoMsg(31007, "", Nothing)
			tblTurnierklassen.MoveFirst()
		Else
			Dim tblTurnierklassen_Nr As Integer
			DbTblToKon(tblTurnierklassen, tblTurnierklassen_Nr, "Nr")
			If tblTurnierklassen_Nr <> Val(Me.txtNr.Text) Then
				X = DoMsg(31007, "", Nothing)
				tblTurnierklassen.FindFirst("Nr = " & CStr(Val(txtNr.Text)) & " AND Zeile >= 0")
			End If
		End If
		Call TblTurnierklassenToVar()
		NeuerSatz = 0
		If IsDBNull(cboZusammenMit.SelectedIndex) Or cboZusammenMit.SelectedIndex = -1 Then
			hZusammenMitAlt = -1
		Else 
			hZusammenMitAlt = VB6.GetItemData(cboZusammenMit, cboZusammenMit.SelectedIndex)
		End If
	End Sub
	
	
	Private Sub cmdRuDatenErstellen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRuDatenErstellen.Click
		' =============================================================================================
		' Abhängig von Anz_Paare und Max_Vergabe_Sollstaende werden in tblTurnierRunden die Runden-Datensätze
		' erstellt
		' =============================================================================================
		Dim hAnzPaare, hMaxVergabe As Short
		Dim X As Integer
		Dim hLog2 As Double
		Dim hAnzRu As Short
		Dim tblTurnierrunden As DAO.Recordset
		Dim Zeile As Short
		Dim hWert As Integer
		
		' A zero or non-numeric pair count is treated as 1, so the round formula below never takes
		' the log of zero.
		If Val(txtAnzPaare.Text) = 0 Then
			hAnzPaare = 1
		Else
			hAnzPaare = CShort(txtAnzPaare.Text)
		End If
		
		
		If Val(txtAnzRunden.Text) = 0 Then
			txtAnzRunden.Text = System.Convert.ToString(1)
		End If
		hMaxVergabe = 6
		hLog2 = System.Math.Log(2)
		If hAnzPaare <= hMaxVergabe Then
			hAnzRu = 1
		Else
            ' The round count is Int(log2(pairs / 6)) + 1, plus one more round. For 20 pairs: 20/6
            ' = 3.33, log2 = 1.74, Int = 1, so 2, then 3 rounds. For 7 pairs the result is 2, and
            ' up to 6 pairs it is 1.
            hAnzRu = Int((Math.Log(hAnzPaare / hMaxVergabe) / hLog2)) + 1
			hAnzRu = CShort(hAnzRu + 1)
		End If
		If hAnzRu <> CDbl(txtAnzRunden.Text) Then
			X = MsgBox("Anzahl der Runden von " & txtAnzRunden.Text & " auf " & CStr(hAnzRu) & " ändern?", MsgBoxStyle.YesNo)
			If X = MsgBoxResult.Yes Then
				txtAnzRunden.Text = CStr(hAnzRu)
			End If
		End If
		hAnzRu = CShort(Val(txtAnzRunden.Text))
		
		Grid1.RowCount = Val(txtAnzRunden.Text)
		
		' The table is opened directly and rows are only appended. Nothing in this method removes
		' rows already stored for this Nr and Zeile.
		tblTurnierrunden = DbXOpenRecordset(dbDRANOVAN, "Turnier_Runden", DAO.RecordsetTypeEnum.dbOpenTable, Me, Nothing, 0, Nothing)
		' The loop uses the round count shown in txtAnzRunden, so the records written match the
		' grid rows.
		For Zeile = 1 To hAnzRu
			tblTurnierrunden.AddNew()
			DbCtlToTbl(tblTurnierrunden, txtNr, "Nr")
			DbCtlToTbl(tblTurnierrunden, txtZeile, "Zeile")
			DbKonToTbl(tblTurnierrunden, Zeile, "Runde")
			' The last round gets its own fixed codes and zero advancement values. The others get
			' different codes, and the first row overrides Art_Runde 100 with 99. With one round,
			' the single row is the last one.
			If Zeile = hAnzRu Then
				hWert = 129
				DbKonToTbl(tblTurnierrunden, hWert, "Art_Wtg")
				hWert = 39
				DbKonToTbl(tblTurnierrunden, hWert, "Art_Auswtg")
				hWert = 101
				DbKonToTbl(tblTurnierrunden, hWert, "Art_Runde")
				hWert = 0
				DbKonToTbl(tblTurnierrunden, hWert, "Runden_weiter")
				DbKonToTbl(tblTurnierrunden, hWert, "Anz_vergebene_Marks")
				DbKonToTbl(tblTurnierrunden, hWert, "Paare_weiter")
			Else
				hWert = 17
				DbKonToTbl(tblTurnierrunden, hWert, "Art_Wtg")
				hWert = 38
				DbKonToTbl(tblTurnierrunden, hWert, "Art_Auswtg")
				hWert = 100
				DbKonToTbl(tblTurnierrunden, hWert, "Art_Runde")
				If Zeile = 1 Then
					hWert = 99
					DbKonToTbl(tblTurnierrunden, hWert, "Art_Runde")
				End If
				hWert = 1
				DbKonToTbl(tblTurnierrunden, hWert, "Runden_weiter")
				' Gives 2^(rounds - row - 1) * 6. With 3 rounds, row 1 gets 12 and row 2 gets 6,
				' so the count that advances halves each round down to 6.
				hWert = CInt(System.Math.Pow(2, (hAnzRu - Zeile - 1)) * hMaxVergabe)
				DbKonToTbl(tblTurnierrunden, hWert, "Anz_vergebene_Marks")
				DbKonToTbl(tblTurnierrunden, hWert, "Paare_weiter")
			End If
			DbXUpdate(tblTurnierrunden)
		Next Zeile
		DbXCloseRecordset(tblTurnierrunden)
		' Reloads the round variables so the form shows the rows just written.
		Call TblTurnierrundenToVar()
	End Sub
	
	
	Private Sub cmdRundenteinteilung_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRundenteinteilung.Click
		Dim frm As New frmHeatErstellen
		frm.ShowDialog()
		frm.Dispose()
	End Sub

	
	Private Sub cmdSonderzustand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSonderzustand.Click
		Dim frm As New frmSonderzustand
		frm.ShowDialog()
		frm.Dispose()
	End Sub

	''' <summary>
	''' Also called by the navigation handlers before every move.
	''' </summary>
	Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
		' ==============================================================================================
		Dim strSQL As String
		On Error GoTo Err_cmdSpeichern_Click

		strSQL = "SELECT Nr, Zeile FROM Turnier_Teilnehmer WHERE Nr = " & CStr(Val(txtNr.Text)) & " AND Zeile = " & CStr(Val(txtZeile.Text)) & ";"
		rsTemp = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing) 'DB_Snapshot
		With rsTemp
			If .RecordCount > 0 Then
				' MoveLast is needed because DAO reports RecordCount only for rows already
				' visited. Without it, a snapshot could show 1 instead of the full participant
				' count.
				.MoveLast()
				txtAnzPaare.Text = CStr(.RecordCount)
			Else
				txtAnzPaare.Text = System.Convert.ToString(0)
			End If
		End With
		DbXCloseRecordset(rsTemp)
		
		VarToTblTurnierklassen()
		VarToTblTurnierrunden()
		DbXUpdate(tblTurnierklassen)
         ' Moves back onto the saved record by its key, and shows message 31011 if it cannot be
         ' found.
         tblTurnierklassen.FindFirst("Nr = " & CStr(Val(txtNr.Text)) & " AND Zeile = " & CStr(Val(txtZeile.Text)))
		If tblTurnierklassen.NoMatch Then
			X = DoMsg(31011, "", Nothing)
		End If
		' Keeps the class count on frmTurnierstammdaten at the highest Zeile saved. For example, a
		' count of "3" with Zeile 5 becomes "5", and an empty box becomes "1".
		If frmTurnierstammdaten.txtAnzKlassen.Text = "" Then
			frmTurnierstammdaten.txtAnzKlassen.Text = "1"
		Else
			If Val(txtZeile.Text) > CDbl(frmTurnierstammdaten.txtAnzKlassen.Text) Then
				frmTurnierstammdaten.txtAnzKlassen.Text = Me.txtZeile.Text
			End If
		End If
		NeuerSatz = 0
		
		' Merging runs only for a real entry (item data not -1) that differs from the baseline, so
		' saving again without changing the selection does not merge twice.
		If cboZusammenMit.SelectedIndex <> -1 Then
			If VB6.GetItemData(cboZusammenMit, cboZusammenMit.SelectedIndex) <> -1 Then
				If hZusammenMitAlt <> VB6.GetItemData(cboZusammenMit, cboZusammenMit.SelectedIndex) Then
					Call KlassenZusammenlegen(CInt(txtNr.Text), VB6.GetItemData(cboZusammenMit, cboZusammenMit.SelectedIndex), CInt(txtZeile.Text))
					Call TblTurnierklassenToVar()
				End If
			End If
		End If

        ' Stores the current selection as the new baseline for the next comparison.
        If cboZusammenMit.SelectedIndex <> -1 Then
            hZusammenMitAlt = VB6.GetItemData(cboZusammenMit, cboZusammenMit.SelectedIndex)
        Else 
            hZusammenMitAlt = -1
        End If

        Call AktuelleRundeSchreiben(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, Aktuell.Stream)
        Exit Sub
' Error 0 ends quietly. Any other error is shown, and Resume Next continues with the statement
' after the failing one, so the rest of the save still runs.
Err_cmdSpeichern_Click:
        Select Case Err.Number
            Case 0
                Exit Sub
        End Select
        System.Windows.Forms.MessageBox.Show("[Fehler in cmdSpeichern.Click]: " & Err.Description)
        Resume Next

	End Sub
	
	
	Private Sub cmdWertung_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWertung.Click
		' ==============================================================================================
		On Error GoTo Err_cmdWertung_Click


        ' The dialog is modal; the form is disposed only after it closes. The other dialog buttons
        ' work the same way.
        Dim frm As New frmWertung
        frm.ShowDialog()
        frm.Dispose()

        Exit Sub
Err_cmdWertung_Click:
        ' Keeps the error number in the shared hErrNr before it is handled.
        hErrNr = Err.Number
        Select Case Err.Number
            ' Error 364 is skipped. Any other error is shown, and the procedure ends.
            Case 364
                Resume Next
        End Select
        MsgBox(Err.Description)
        Exit Sub

	End Sub
	
	Private Sub frmTurnierklassen_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		' ==============================================================================================
		Dim Start As Boolean
		Dim X As Short
		
		
		Me.Visible = True
		
		' When the debug level from the ini setting is above 5, a line is prepended to the
		' frmDebug message label.
		xEntwicklung = Val(PrivIniLesen("Entwicklung", "0", ""))
		If xEntwicklung > 5 Then
			frmDebug.lblMeldungen.Text = "frmTurnierklassen: Fenster ist aktiviert" & vbNewLine & frmDebug.lblMeldungen.Text
		End If
		
		Start = False
		' Records are repositioned only while frmAblaufGrafisch is open; otherwise activation only
		' refreshes the headline.
		For X = My.Application.OpenForms.Count - 1 To 0 Step -1
			If My.Application.OpenForms(X).Name = "frmAblaufGrafisch" Then
				Start = True
			End If
		Next X
		
		If Start Then
			If tblTurnierklassen.RecordCount = 0 Then
				cmdNeu.PerformClick()
			Else
				' Looks for the first record of the tournament shown on frmTurnierstammdaten with
				' Zeile at or above Aktuell.Zeile. If there is none, a new record is started
				' instead.
				tblTurnierklassen.FindFirst("Nr = " & CStr(Val(frmTurnierstammdaten.txtNr.Text)) & " AND Zeile >= " & CStr(Aktuell.Zeile))
				If tblTurnierklassen.NoMatch Then
					Call cmdNeu_Click(cmdNeu, New System.EventArgs())
				Else
                    If ((tblTurnierklassen.Fields("Nr").Value <> Val(frmTurnierstammdaten.txtNr.Text))) Then
                        Call cmdNeu_Click(cmdNeu, New System.EventArgs())
                    Else
                        Call TblTurnierklassenToVar()
                        NeuerSatz = 0
                    End If
				End If
			End If
			' Runs after positioning, so even a freshly started record carries the Nr from
			' frmTurnierstammdaten.
			txtNr.Text = frmTurnierstammdaten.txtNr.Text
		End If
		
        ' Runs on every activation, whether or not a record was repositioned.
        Call AktuelleRundeInHeadline(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde)

	End Sub
	
	Private Sub frmTurnierklassen_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		' ==============================================================================================
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Select Case KeyAscii
			' Escape acts like the cancel button.
			Case 27
				Call cmdAbbrechen_Click(cmdAbbrechen, New System.EventArgs())
		End Select
        ' The key code is written back, and a code of 0 marks the key as handled so it is dropped.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

	End Sub
End Class

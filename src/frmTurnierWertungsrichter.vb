' Edits the judge rows of the tournament numbered glbWRTurnierNr. Load opens a dynaset over
' Turnier_Wertungsrichter for that tournament, fills the person, device-id and language combos,
' and then either shows the first row or starts a new entry. tblTurnierWertungsrichterToVar copies
' the current row into the controls, and VarToTblTurnierWertungsrichter writes the controls back
' with a pass-through insert-or-update statement. The first, last, next and previous buttons all
' save the shown entry before moving the cursor. NeuerSatz marks a new entry, and hKeinWRvorhanden
' lets the first new entry skip that save.
Option Strict Off
Option Explicit On
Friend Class frmTurnierWertungsrichter
	Inherits System.Windows.Forms.Form
	
	'/*****************************************************************************************
	'/*
	'/* frmTurnierWertungsrichter        Turnier - Wertungsrichter
	'/*
	'/*****************************************************************************************
	Private tblTurnierWertungsrichter As DAO.Recordset ' Wird erst bei Instanzierung generiert.
	''' <summary>
	''' Scratch recordset reused for each combo source; it is closed right after its combo is
	''' filled.
	''' </summary>
	Private tblHelp As DAO.Recordset
	Private SQLStmt As String ' Enthält physical Query.
	''' <summary>
	''' Set to True (-1) by cmdNeu and back to 0 after a save or a move;
	''' VarToTblTurnierWertungsrichter requeries only while it is nonzero.
	''' </summary>
	Private NeuerSatz As Short ' 0 kein neuer Satz / -1 neuer Satz
	Private Antwort As Short
	''' <summary>
	''' Receives DoMsg results whose value is never read.
	''' </summary>
	Private X As Short
	''' <summary>
	''' True only while the tournament had no judge rows at load, so the automatic cmdNeu does not
	''' try to save an empty form first.
	''' </summary>
	Private hKeinWRvorhanden As Boolean
    ''' <summary>
    ''' Loaded by SeekNr in Load; txtWRNr_Leave later reads AnzWRMaxSD from it, so Load must run
    ''' first.
    ''' </summary>
    Private TSD As New cTurnierstammdaten
	
	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Opens the person dialog, then reloads cboName so persons added there can be chosen.
	''' </summary>
	Private Sub cmdEinzelperson_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEinzelperson.Click
		frmPersonen.ShowDialog()
		tblHelp = DbXOpenRecordset(dbDRANOVAN, "Einzelperson", DAO.RecordsetTypeEnum.dbOpenTable, Me)
		Call DbTableToCombo(tblHelp, cboName, "Zuname;Vorname", "Nr", "[keiner]", "Status=W")
		'Status Weiblich, da nur mäßig sinnvoll männliche WR zu BB-WR zu machen
		tblHelp.Close()
	End Sub
	
	''' <summary>
	''' Each navigation handler saves first, even if the save only shows the missing-letter message,
	''' then loads the reached row and clears the new-entry mark.
	''' </summary>
	Private Sub cmdFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFirst.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblTurnierWertungsrichter.MoveFirst()
		Call tblTurnierWertungsrichterToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLast.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblTurnierWertungsrichter.MoveLast(0)
		Call tblTurnierWertungsrichterToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdListeDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListeDrucken.Click
	End Sub
	
	''' <summary>
	''' After a confirmed delete the cursor moves on; deleting the final row leaves it at EOF, so
	''' the loop steps back onto the new last row before the controls are refilled.
	''' </summary>
	Private Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click
		On Error GoTo LocalErr
		Antwort = DoMsg(31003)
		
		If Antwort = System.Windows.Forms.DialogResult.Yes Then
            tblTurnierWertungsrichter.Delete()
            tblTurnierWertungsrichter.MoveNext()
            While tblTurnierWertungsrichter.EOF = True
                tblTurnierWertungsrichter.MovePrevious()
            End While

        Else
			X = DoMsg(31009)
		End If
		Call tblTurnierWertungsrichterToVar()
		Exit Sub
		
LocalErr: 
        ' 3200 is raised when related records block the delete. Only this code gets its own message.
        Select Case Err.Number
            Case 3200
                X = DoMsg(31025)
                Exit Sub
            Case Else
                MsgBox(ErrorToString())
        End Select
	End Sub
	
	''' <summary>
	''' Saves the shown entry unless the table was empty at load, then opens an AddNew buffer and
	''' blanks the controls, keeping the tournament number.
	''' </summary>
	Private Sub cmdNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click
        Dim TurnierS As New cTurnierstammdaten

        On Error GoTo LocalErr
        If Not hKeinWRvorhanden Then
            cmdSpeichern.PerformClick()
        End If
        tblTurnierWertungsrichter.AddNew()
        txtNr.Text = CStr(glbWRTurnierNr)
        Call CtlLeersetzen(tblTurnierWertungsrichter, txtFlaeche, "Flaeche")
        Call CtlLeersetzen(tblTurnierWertungsrichter, txtWRNr, "Buchstabe")
        Call CtlLeersetzen(tblTurnierWertungsrichter, cboName, "Name")
        Call CtlLeersetzen(tblTurnierWertungsrichter, cboPDAHWKennungGenerisch, "pda_hw_generisch")
        Call CtlLeersetzen(tblTurnierWertungsrichter, cboPDAHWKennungSpezifisch, "pda_hw_spezifisch")
        Call CtlLeersetzen(tblTurnierWertungsrichter, cboSprache, "sprache_nr")
        ' cboArt is blanked only if the letter field still reads above 1 after the clears above.
        If Val(txtWRNr.Text) > 1 Then
            Call CtlLeersetzen(tblTurnierWertungsrichter, cboArt, "art")
        End If
        cboSprache.SelectedIndex = 0
        txtBuchstabe.Text = ""
        NeuerSatz = True
        ' Müssen wir Flaeche wieder leersetzen?
        hKeinWRvorhanden = False
        ' A separate master-data object is used here; with at most one panel the area is fixed to
        ' 1 and focus goes to the judge number, otherwise focus goes to the area field.
        TurnierS.Nr = glbWRTurnierNr
        TurnierS.SeekNr()
        If TurnierS.AnzWRPanels <= 1 Then
            ' Ankommen auf Flaeche 1
            txtFlaeche.Text = 1
            txtWRNr.Focus()
        Else
            txtFlaeche.Focus()
        End If
        TurnierS.Close()
        Exit Sub


LocalErr:

        ' Error 5 skips the failing line. Any other error is reported and ends the action.
        Select Case Err.Number

            Case 5
                Resume Next
        End Select
        MsgBox(ErrorToString())

    End Sub
	
	Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
		cmdSpeichern.PerformClick()
		tblTurnierWertungsrichter.MoveNext()
		If tblTurnierWertungsrichter.EOF = True Then
			X = DoMsg(31007)
			tblTurnierWertungsrichter.MoveLast(0)
		End If
		Call tblTurnierWertungsrichterToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		tblTurnierWertungsrichter.MovePrevious()
		If tblTurnierWertungsrichter.BOF = True Then
			X = DoMsg(31007)
			tblTurnierWertungsrichter.MoveFirst()
		End If
		Call tblTurnierWertungsrichterToVar()
		NeuerSatz = 0
	End Sub
	
	''' <summary>
	''' Saving needs a judge number; an empty txtWRNr shows a message and writes nothing.
	''' </summary>
	Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
		If txtWRNr.Text = "" Then
			X = DoMsg(31039, "'Buchstabe'")
		Else
			Call VarToTblTurnierWertungsrichter()
			NeuerSatz = 0
		End If
	End Sub
	
	Private Sub frmTurnierWertungsrichter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Call FensterPosLesen(Me)
		' The row order by Nr, Zeile, Flaeche, Buchstabe sets the order used by the first, last,
		' next and previous buttons.
		SQLStmt = "SELECT * FROM Turnier_Wertungsrichter " & " WHERE Nr = " & Str(glbWRTurnierNr) & " ORDER BY Nr, Zeile, Flaeche, Buchstabe;"
		tblTurnierWertungsrichter = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing)
		' Erste Liste in Combo - Box 1 laden
		tblHelp = DbXOpenRecordset(dbDRANOVAN, "SELECT * FROM Einzelperson WHERE Status ='W';", DAO.RecordsetTypeEnum.dbOpenDynaset, Me)
		'WICHTIG: Nur Weibliche Personen als BB-WR eintragen
		Call DbTableToCombo(tblHelp, cboName, "Zuname;Vorname", "Nr", "[keiner]", "")
		Call DbXCloseRecordset(tblHelp)
		' One device-id snapshot feeds both the generic and the specific device combos.
		tblHelp = DbXOpenRecordset(dbDRANOVAN, "pda_hw_kennung", DAO.RecordsetTypeEnum.dbOpenSnapshot, Me)
		Call DbTableToCombo(tblHelp, cboPDAHWKennungGenerisch, "hw_kennung", "nr", "[keiner]", "")
		Call DbTableToCombo(tblHelp, cboPDAHWKennungSpezifisch, "hw_kennung", "nr", "[keiner]", "")
		Call DbXCloseRecordset(tblHelp)
		SQLStmt = "SELECT * FROM Abkuerzung WHERE Art = 'SP' ORDER BY Text;"
		tblHelp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me)
		Call DbTableToCombo(tblHelp, cboSprache, "Text", "Nr", "[keine]", "")
		Call DbXCloseRecordset(tblHelp)
		hKeinWRvorhanden = False
		' With no rows the form opens straight into a new entry; with rows, an empty
		' xDatenuebergabe shows the first row and any other value also starts a new entry.
		If tblTurnierWertungsrichter.RecordCount() = 0 Then
			hKeinWRvorhanden = True
			cmdNeu.PerformClick()
            'UPGRADE_WARNING: Die Standardeigenschaft .xDatenuebergabe hat den Typ geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Else
            If xDatenuebergabe = "" Then
                tblTurnierWertungsrichter.MoveFirst()
                Call tblTurnierWertungsrichterToVar()
                NeuerSatz = 0
            Else
                cmdNeu.PerformClick()
            End If
        End If
        TSD.Nr = glbWRTurnierNr
        TSD.SeekNr()
        ' The area field can only be edited when the tournament has more than one panel, which
        ' matches the fixed area 1 that cmdNeu sets.
        If TSD.AnzWRPanels <= 1 Then
            txtFlaeche.Enabled = False
        Else
            txtFlaeche.Enabled = True
        End If
    End Sub
	
	''' <summary>
	''' Closes the main recordset and stores the window position read in Load.
	''' </summary>
	Private Sub frmTurnierWertungsrichter_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Call DbXCloseRecordset(tblTurnierWertungsrichter)
		Call FensterPosSchreiben(Me)
	End Sub
	
	Private Sub tblTurnierWertungsrichterToVar()
		Call DbTblToCtl(tblTurnierWertungsrichter, txtNr.Text, "Nr")
		Call DbTblToCtl(tblTurnierWertungsrichter, txtFlaeche.Text, "Flaeche")
		Call DbTblToCtl(tblTurnierWertungsrichter, txtWRNr.Text, "Buchstabe")
		'UPGRADE_WARNING: Das Zielobjekt von DbTblToCtl hat nur Standardeigenschaften und kann nicht auf ein ByRef-Argument angewendet werden. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="361C5A92-6AD5-4072-AEDF-AC632DC8061F"'
		Call DbTblToCtl(tblTurnierWertungsrichter, cboName, "Name")
		Call DbTblToCtl(tblTurnierWertungsrichter, cboPDAHWKennungGenerisch.Text, "pda_hw_generisch")
		Call DbTblToCtl(tblTurnierWertungsrichter, cboPDAHWKennungSpezifisch.Text, "pda_hw_spezifisch")
		'UPGRADE_WARNING: Das Zielobjekt von DbTblToCtl hat nur Standardeigenschaften und kann nicht auf ein ByRef-Argument angewendet werden. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="361C5A92-6AD5-4072-AEDF-AC632DC8061F"'
		Call DbTblToCtl(tblTurnierWertungsrichter, cboSprache, "sprache_nr")
		'UPGRADE_WARNING: Das Zielobjekt von DbTblToCtl hat nur Standardeigenschaften und kann nicht auf ein ByRef-Argument angewendet werden. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="361C5A92-6AD5-4072-AEDF-AC632DC8061F"'
		Call DbTblToCtl(tblTurnierWertungsrichter, cboArt, "art")
		' Shows the judge number as a letter: 1 gives "A", 3 gives "C"; an empty number gives Val
		' 0 and so "@".
		txtBuchstabe.Text = Chr(Val(txtWRNr.Text) + 64)
	End Sub
	
	Private Sub VarToTblTurnierWertungsrichter()
		On Error GoTo LocalErr
CheckWV: 
		' Inserts a row keyed by tournament, Zeile 0, area and number, or, when that key exists,
		' updates only name, device ids, language and art. The device ids in the update part are
		' escaped by doubling backslashes and then single quotes, so O'B becomes 'O''B'.
		SQLStmt = "INSERT INTO Turnier_Wertungsrichter SET Nr = " & Val(txtNr.Text) & ", " & "    Zeile = 0, " & "    Buchstabe = " & DbVarToTbl(txtWRNr.Text, "INTEGER") & ", " & "    Flaeche = " & DbVarToTbl(txtFlaeche.Text, "INTEGER") & ", " & "    Name = " & DbVarToTbl(cboName, "INTEGER") & ", " & "    pda_hw_generisch = " & DbVarToTbl(cboPDAHWKennungGenerisch.Text, "TEXT") & ", " & "    pda_hw_spezifisch = " & DbVarToTbl(cboPDAHWKennungSpezifisch.Text, "TEXT") & ", " & "    sprache_nr = " & DbVarToTbl(cboSprache, "INTEGER") & ", " & "    art = " & DbVarToTbl(cboArt.Text, "TEXT") & " " & "ON DUPLICATE KEY UPDATE " & "    Name = " & DbVarToTbl(cboName, "INTEGER") & ", " & "    pda_hw_generisch = '" & Replace(Replace(cboPDAHWKennungGenerisch.Text, "\", "\\"), "'", "''") & "', " & "    pda_hw_spezifisch = '" & Replace(Replace(cboPDAHWKennungSpezifisch.Text, "\", "\\"), "'", "''") & "', " & "    sprache_nr = " & DbVarToTbl(cboSprache, "INTEGER") & ", " & "    art = " & DbVarToTbl(cboArt.Text, "TEXT") & ";"
		Call DbXExecute(dbDRANOVAN, SQLStmt, DAO.RecordsetOptionEnum.dbSQLPassThrough, 0)
		' Richtigstellung beim FRINT - Kennung
		If Mid(cboPDAHWKennungSpezifisch.Text, 1, 3) <> "FL-" And Val(txtFlaeche.Text) < 900 And (Trim(cboPDAHWKennungSpezifisch.Text) <> "") Then
			SQLStmt = "UPDATE Turnier_Wertungsrichter SET pda_hw_spezifisch = " & DbVarToTbl(cboPDAHWKennungSpezifisch.Text, "TEXT") & ", " & "    sprache_nr = " & DbVarToTbl(cboSprache, "INTEGER") & " " & "WHERE Nr = " & Val(txtNr.Text) & " " & "  AND Name = " & DbVarToTbl(cboName, "INTEGER") & ";"
			Call DbXExecute(dbDRANOVAN, SQLStmt, DAO.RecordsetOptionEnum.dbSQLPassThrough, 0)
		End If
		' A new entry is only visible in the dynaset after Requery; the cursor then goes to the
		' last row.
		If NeuerSatz Then
			tblTurnierWertungsrichter.Requery()
			If tblTurnierWertungsrichter.RecordCount > 0 Then tblTurnierWertungsrichter.MoveLast(0)
		Else
		End If
		Exit Sub
		
LocalErr: 
        Select Case Err.Number


            ' On error 3022 the user is asked; Yes finds the existing row with the same
            ' tournament, Zeile 0, area and number, puts it in edit mode and runs the statement
            ' again from CheckWV, while any other answer shows a message and ends the save.
            Case 3022
                Antwort = DoMsg(31062, "Wertungsrichter " & Trim(txtBuchstabe.Text))
                Select Case Antwort
                    Case System.Windows.Forms.DialogResult.Yes
                        ' Entgegen der Absicht des Benutzers gibt es bereits ein Turnier mit dieser Turnier-Nr. und Flaeche-Nr
                        ' Rückwärts-Lookup auf vorhandenen Datensatz
                        tblTurnierWertungsrichter.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile = 0 AND Flaeche = " & Val(txtFlaeche.Text) & " AND Buchstabe = " & Val(txtWRNr.Text))
                        tblTurnierWertungsrichter.Edit()
                        ' Versuchen wir jetzt zum ursprünglichen Code zurückzukehren und die Anweisung zu wiederholen.
                        Resume CheckWV
                    Case System.Windows.Forms.DialogResult.No
                        Antwort = DoMsg(31022, "", Me.Name)
                        Exit Sub
                    Case Else
                        Antwort = DoMsg(31022, "", Me.Name)
                        Exit Sub


                End Select
        End Select


        '- Die Fehlernummer konnte nicht erkannt werden. Ausgeben Beschreibung des Datenbank - Fehlers
        MsgBox(ErrorToString())
        ' Any error not handled above shows its text and then the form's own message.
        Antwort = DoMsg(31022, "", Me.Name)
        Exit Sub



    End Sub

    ''' <summary>
    ''' Rejects a judge number above the tournament's AnzWRMaxSD, e.g. 7 when the maximum is 5, by
    ''' clearing the field and refocusing it; otherwise updates the letter, so 2 shows "B".
    ''' </summary>
    Private Sub txtWRNr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWRNr.Leave
        'UPGRADE_WARNING: Die Standardeigenschaft .Text des Steuerelements wurde hinzugefügt. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If Val(txtWRNr.Text) > TSD.AnzWRMaxSD Then
            X = DoMsg(31038, "")
            txtWRNr.Text = ""
            txtWRNr.Focus()
        Else
            txtBuchstabe.Text = Chr(Val(txtWRNr.Text) + 64)
        End If
    End Sub


End Class

''' <summary>
''' Maintains the rows of the Abkuerzung table that share one Art value, shown in a modal dialog.
''' AbkuerzungErfassen stores the caller's settings in fields and shows the form; Load then opens
''' the database and a dynaset of the matching rows ordered by Nr. The navigation buttons and the
''' PageUp/PageDown keys first save the current entry, then move, then copy the new current row into
''' the text boxes. Saving goes through a cAbkuerzung object rather than the recordset, and the
''' NeuerSatz flag decides whether a save may insert. Before a delete, the form checks whether a
''' base table still uses the value in txtNr.
''' </summary>
Friend Class frmAbkuerzung
	Inherits System.Windows.Forms.Form
    Private myConnection As OleDb.OleDbConnection
    ''' <summary>
    ''' Field names read one by one with Utilities.ExtractFldFromStr until it returns "\\\"; empty
    ''' means no usage check before deleting.
    ''' </summary>
    Private abkBasisFelder As String
    Private abkArt As String
    Private abkTitel As String
    Private abkBasisTable As String
    Private abkBasisDbName As String
    ''' <summary>
    ''' Its first part labels the Abk box and its second labels the Text box; an empty first part
    ''' hides the Abk label and box.
    ''' </summary>
    Private abkFeldBezeichnung As String
    ''' <summary>
    ''' Created only in cmdLoeschen when a base table is set, so it can still be Nothing when the
    ''' form closes.
    ''' </summary>
    Private dsBasis As DAO.Recordset
    Private tblAbkuerzung As DAO.Recordset
    Private dsAbkuerzung As DAO.Recordset
    Private dbBasis As DAO.Database
    Private IndexAlt As String
    Private X As Short
    Private Antwort As Short
    ''' <summary>
    ''' Set to -1 by cmdNeu and reset to 0 after a save or a move; only a nonzero value lets
    ''' VarToTblAbkuerzung insert.
    ''' </summary>
    Private NeuerSatz As Short
	
	Public Sub AbkuerzungErfassen(ByRef BasisDbname As String, ByRef BasisTable As String, ByRef BasisFelder As String, ByRef Titel As String, ByRef FeldBezeichnung As String, ByRef Art As String)
		abkBasisDbName = BasisDbname
		abkBasisTable = BasisTable
		abkBasisFelder = BasisFelder
		abkTitel = Titel
		abkFeldBezeichnung = FeldBezeichnung
		abkArt = Art
		Me.ShowDialog()
	End Sub
	
	''' <summary>
	''' Returns -1 as soon as one listed field of dsBasis matches txtNr, showing message 31018 once;
	''' the loop condition stops at the first hit. For example, if the list has fields A and B and A
	''' matches, B is never searched.
	''' </summary>
	Private Function AbkuerzungSuchen(ByRef xName As String) As Short
		Dim FeldNummer, IX As Short
		Dim Index1, SZeichen, Index As String
		IX = 1
		AbkuerzungSuchen = 0
		Do While Utilities.ExtractFldFromStr(xName, IX, "T") <> "\\\" And AbkuerzungSuchen = 0
			' Doubling apostrophes keeps a ' in txtNr from ending the SQL literal.
			Index1 = "[" & Utilities.ExtractFldFromStr(xName, IX, "T") & "] LIKE '" & Replace(txtNr.Text, "'", "''") & "'"
			dsBasis.FindFirst(Index1)
			If Not dsBasis.NoMatch Then
				X = Utilities.DoMsg(31018, "Gruppe", Nothing)
				AbkuerzungSuchen = -1
			End If
			IX = IX + 1
		Loop 
	End Function
	
	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub
	
	Private Sub cmdFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFirst.Click
		' Saving first makes sure edits to the shown entry are written before the position
		' changes.
		cmdSpeichern.PerformClick()
		' Moving on an empty recordset would raise an error, hence the count check.
		If tblAbkuerzung.RecordCount > 0 Then tblAbkuerzung.MoveFirst()
		TblAbkuerzungToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLast.Click
		cmdSpeichern.PerformClick()
		If tblAbkuerzung.RecordCount > 0 Then tblAbkuerzung.MoveLast()
		TblAbkuerzungToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdListeDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListeDrucken.Click
		
	End Sub
	
	Private Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click
		Dim counter As Short
		Dim gefunden As Short
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		' Rebuilt on each delete so the usage check sees the base table as it is now.
		If abkBasisTable <> "" Then
			dsBasis = dbBasis.CreateDynaset(abkBasisTable)
		End If
		
		
		If abkBasisFelder <> "" And abkBasisTable <> "" Then
			gefunden = AbkuerzungSuchen(abkBasisFelder)
		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		' gefunden stays 0 when no base table or field list is set, so the delete goes straight to
		' the confirmation.
		If Not gefunden Then
			Antwort = Utilities.DoMsg(31003, "", Nothing)
			If Antwort = vbYes Then
				tblAbkuerzung.Delete()
				' After Delete there is no valid current row, so the code steps forward, and if
				' that passes the end it steps back. For example, deleting the last of three rows
				' lands on the second one.
				tblAbkuerzung.MoveNext()
				Do While tblAbkuerzung.EOF And Not tblAbkuerzung.BOF
					tblAbkuerzung.MovePrevious()
				Loop 
				' BOF and EOF together mean the set is now empty, so a blank new entry is shown
				' and the row copy is skipped.
				If tblAbkuerzung.BOF And tblAbkuerzung.EOF Then
					cmdNeu_Click(cmdNeu, New System.EventArgs())
					Exit Sub
				End If
			Else
				X = Utilities.DoMsg(31009, "", Nothing)
			End If
		Else
			X = Utilities.DoMsg(31009, "", Nothing)
		End If
		TblAbkuerzungToVar()
	End Sub
	
	Private Sub cmdNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click
        ' Every error is resumed at the next line, so a failing step leaves the remaining fields
        ' to be cleared.
        On Error GoTo Error_Renamed
        ' Because the value is 0, txtNr_TextChanged returns at once and no row is looked up.
        txtNr.Text = 0
        Utilities.CtlLeersetzen(tblAbkuerzung, txtAbk, "Abk")
        Utilities.CtlLeersetzen(tblAbkuerzung, txtText, "Text")
		Utilities.CtlLeersetzen(tblAbkuerzung, txtTextEN, "TextEN")
		txtArt.Text = abkArt
		NeuerSatz = -1
        txtAbk.Focus()
        Exit Sub
Error_Renamed: 
		Select Case Err.Number
			Case 5
				Resume Next
		End Select
		Resume Next
	End Sub
	
	Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
		cmdSpeichern.PerformClick()
		tblAbkuerzung.MoveNext()
		' At the end, the code shows a message and returns to the last row so a current row exists
		' for the copy below.
		If tblAbkuerzung.EOF Then
			X = Utilities.DoMsg(31007, "", Nothing)
			If tblAbkuerzung.RecordCount > 0 Then tblAbkuerzung.MoveLast()
		End If
		TblAbkuerzungToVar()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click
		'UPGRADE_WARNING: Event cmdSpeichern.Click wird ausgelöst. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		cmdSpeichern.PerformClick()
		tblAbkuerzung.MovePrevious()
		' At the start, the code likewise returns to the first row.
		If tblAbkuerzung.BOF Then
			X = Utilities.DoMsg(31007, "", Nothing)
			If tblAbkuerzung.RecordCount > 0 Then tblAbkuerzung.MoveFirst()
		End If
		TblAbkuerzungToVar()
		NeuerSatz = 0
	End Sub
	
	''' <summary>
	''' Also raised by PerformClick from every navigation button and by the "S" trigger.
	''' </summary>
	Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
		VarToTblAbkuerzung()
		NeuerSatz = 0
	End Sub
	
	Private Sub cmdSuchen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSuchen.Click
        frmBrowseDaten.ExecBrowseDaten("Abkuerzung", Me, dbBasis, "Nr;Abk;Text", "Text", "Nr;Abk;Text", "Text", 0)
    End Sub
	
	Private Sub frmAbkuerzung_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = CType(eventArgs.KeyData \ &H10000, Short)
        Select Case KeyCode
            Case System.Windows.Forms.Keys.PageUp
                ' Rückwärts blättern in der Tabelle
                'UPGRADE_WARNING: Event cmdPrev.Click wird ausgelöst. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                cmdPrev_Click(cmdPrev, New System.EventArgs())
                KeyCode = 0
            Case System.Windows.Forms.Keys.PageDown
                ' Vorwärts blättern in der Tabelle
                'UPGRADE_WARNING: Event cmdNext.Click wird ausgelöst. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                cmdNext_Click(cmdNext, New System.EventArgs())
                KeyCode = 0
            Case System.Windows.Forms.Keys.Escape
                ' ESC = Abbruch
                'UPGRADE_WARNING: Event cmdAbbrechen.Click wird ausgelöst. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                cmdAbbrechen_Click(cmdAbbrechen, New System.EventArgs())
                KeyCode = 0
        End Select
    End Sub
	
	Private Sub frmAbkuerzung_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim abkTage As String
		
		Utilities.FensterPosLesen(Me, Nothing, Nothing)
		Me.Text = abkTitel
		
		' The box text and its visibility both depend on the first part of abkFeldBezeichnung.
		lblAbkuerzung.Text = Utilities.ExtractFldFromStr(abkFeldBezeichnung, 1, "T")
		If Utilities.ExtractFldFromStr(abkFeldBezeichnung, 1, "T") = "" Then
			lblAbkuerzung.Visible = False
			txtAbk.Visible = False
		Else
			lblAbkuerzung.Visible = True
			txtAbk.Visible = True
		End If
		
		lblText.Text = Utilities.ExtractFldFromStr(abkFeldBezeichnung, 2, "T")
		
		dbBasis = Utilities.DbXOpenDatabase(abkBasisDbName, Nothing, "DRANOVAN", "")
		
		' Art is quoted with doubled apostrophes; the rows come sorted by Nr for navigation.
		abkTage = "SELECT * FROM Abkuerzung WHERE Art = '" & Replace(abkArt, "'", "''") & "'  ORDER BY Nr;"
		tblAbkuerzung = Utilities.DbXOpenRecordset(dbBasis, abkTage, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
		
		' From here on, any error jumps to the empty label at the end and leaves Load quietly.
		On Error GoTo Error_Renamed
		' With no rows, a new entry opens prefilled with HWS.xDatenuebergabe, which is then
		' cleared so the value is used only once.
		If tblAbkuerzung.RecordCount = 0 Then
			cmdNeu.PerformClick()
			txtAbk.Text = HWS.xDatenuebergabe
			HWS.xDatenuebergabe = ""
		Else
			If HWS.xDatenuebergabe = "" Then
				If tblAbkuerzung.RecordCount = 0 Then
					cmdNeu.PerformClick()
				Else
					' If the first row's Art differs from abkArt, the form starts a new entry
					' instead of showing that row.
					If tblAbkuerzung.Fields("Art").Value <> abkArt Then
						cmdNeu.PerformClick()
					Else
						TblAbkuerzungToVar()
						NeuerSatz = 0
					End If
				End If
			Else
				' A handed-over value always opens a new entry with that text in txtAbk, even when
				' rows exist.
				cmdNeu.PerformClick()
				txtAbk.Text = HWS.xDatenuebergabe
				HWS.xDatenuebergabe = ""
			End If
		End If
        Exit Sub
Error_Renamed: 
	End Sub
	
	Private Sub frmAbkuerzung_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Errors are resumed so the later cleanup still runs; for example, error 91 occurs when
		' dsBasis was never created because no delete happened.
		On Error GoTo Error_Renamed
		' Stores the window position that FensterPosLesen restores in Load.
		Utilities.FensterPosSchreiben(Me, Nothing)
		
		Utilities.DbXCloseRecordset(tblAbkuerzung)
		
		dsBasis.Close()
		X = Utilities.DbXCloseDatabase(dbBasis)
		Exit Sub
Error_Renamed: 
		Select Case Err.Number
			Case 91
				Resume Next
		End Select
		Resume Next
	End Sub
	
	''' <summary>
	''' Copies the Nr, Abk, Text, TextEN and Art columns of the current row into their text boxes.
	''' </summary>
	Private Sub TblAbkuerzungToVar()
		Utilities.DbTblToCtl(tblAbkuerzung, txtNr.Text, "Nr")
		Utilities.DbTblToCtl(tblAbkuerzung, txtAbk.Text, "Abk")
		Utilities.DbTblToCtl(tblAbkuerzung, txtText.Text, "Text")
		Utilities.DbTblToCtl(tblAbkuerzung, txtTextEN.Text, "TextEN")
		Utilities.DbTblToCtl(tblAbkuerzung, txtArt.Text, "Art")
	End Sub
	
	''' <summary>
	''' A number set from outside (frmBrowseDaten) looks up that record and shows it; the 0 of a
	''' new record looks up nothing.
	''' </summary>
	Private Sub txtNr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.TextChanged
		If Val(txtNr.Text) = 0 Then Exit Sub
		' Val takes the leading number, so "12" searches "Nr = 12".
		tblAbkuerzung.FindFirst("Nr = " & Val(txtNr.Text))
		If tblAbkuerzung.NoMatch Then
			X = Utilities.DoMsg(31010, "", Nothing)
		Else
			TblAbkuerzungToVar()
		End If
	End Sub
	
	''' <summary>
	''' Lets other code drive the form by writing "N" for a new entry or "S" for save; any other
	''' value reports message 31032 with the form name and the value.
	''' </summary>
	Private Sub txtTrigger_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrigger.TextChanged
		Dim Trigger As String
		Trigger = txtTrigger.Text
		Select Case Trigger
			Case "N"
				cmdNeu_Click(cmdNeu, New System.EventArgs())
			Case "S"
				cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
			Case Else
				X = Utilities.DoMsg(31032, "frmAbkuerzung/" & txtTrigger.Text, Nothing)
		End Select
	End Sub
	
	''' <summary>
	''' Looks up txtNr through cAbkuerzung.SeekNr. With Proc_Status 1 and NeuerSatz set, the fields
	''' are stored with Nr 0 and saved; with status 0, the looked-up object gets the fields and is
	''' saved. Any other status, or 1 without NeuerSatz, writes nothing.
	''' </summary>
	Private Sub VarToTblAbkuerzung()
		Dim xAbkuerzung As New cAbkuerzung
		xAbkuerzung.Nr = Utilities.DbVarToTbl(txtNr, "LONG")
		xAbkuerzung.SeekNr()
		' NeuerSatz holds -1 or 0, so here it acts as a Boolean.
		If (xAbkuerzung.Proc_Status = 1) And NeuerSatz Then
			xAbkuerzung.Nr = 0
			xAbkuerzung.Abk = Utilities.DbVarToTbl(txtAbk, "TEXT")
			xAbkuerzung.Text = Utilities.DbVarToTbl(txtText, "TEXT")
			xAbkuerzung.Text_EN = Utilities.DbVarToTbl(txtTextEN, "TEXT")
			xAbkuerzung.Art = Utilities.DbVarToTbl(txtArt, "TEXT")
			xAbkuerzung.Save()
		ElseIf xAbkuerzung.Proc_Status = 0 Then 
			xAbkuerzung.Abk = Utilities.DbVarToTbl(txtAbk, "TEXT")
			xAbkuerzung.Text = Utilities.DbVarToTbl(txtText, "TEXT")
			xAbkuerzung.Text_EN = Utilities.DbVarToTbl(txtTextEN, "TEXT")
			xAbkuerzung.Art = Utilities.DbVarToTbl(txtArt, "TEXT")
			xAbkuerzung.Save()
		End If
	End Sub
End Class

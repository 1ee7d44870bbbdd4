' Lets the user browse, create, edit and delete rows of the Einzelperson table one at a time, with
' combo boxes filled at load from clubs, Abkuerzung codes and the persons themselves. One dynaset,
' tblPersonen, ordered by Nr, is the current-record cursor shared by every handler;
' TblPersonenToVar copies its current row into the controls and VarToTblPersonen copies them back.
' Each navigation button saves the shown record first, and NeuerSatz tells the save whether to add
' or edit. Other code can drive the form by writing N or S into txtTrigger.
Option Strict Off
Option Explicit On
Friend Class frmPersonen
	Inherits System.Windows.Forms.Form
	
	Dim dsPersonen As DAO.Recordset
	''' <summary>
	''' Working cursor over Einzelperson ordered by Nr, opened in Load and closed in FormClosed.
	''' </summary>
	Dim tblPersonen As DAO.Recordset
	Dim rsKlubs As DAO.Recordset
	Dim tblAbkuerzung As DAO.Recordset
	''' <summary>
	''' -1 while the controls hold a record not yet in the table, 0 when they show an existing row;
	''' cmdSpeichern_Click reads it to choose AddNew or Edit.
	''' </summary>
	Dim NeuerSatz As Short
	Dim TriggerKennung As Short
	' True while the user is in the Nr box: typing there searches only when the box is left.
	Dim OK As Boolean
	
    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        frmBrowseDaten.ExecBrowseDaten("Einzelperson", Me, dbDRANOVAN, "Nr;Zuname;Vorname", "Zuname", "Nr;Zuname;Vorname", "Zuname", 0)
    End Sub

    Private Sub cmdFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFirst.Click
        cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
        tblPersonen.MoveFirst()
        TblPersonenToVar()
        NeuerSatz = 0
    End Sub

    Private Sub cmdLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLast.Click
        cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
        tblPersonen.MoveLast()
        TblPersonenToVar()
        NeuerSatz = 0
    End Sub

    Private Sub cmdListeDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListeDrucken.Click
    End Sub

    Private Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click
        ' Only a Yes answer deletes; otherwise another message is shown and the controls are
        ' reloaded from the unchanged current row.
        Antwort = DoMsg(31003)
        If Antwort = MsgBoxResult.Yes Then
            tblPersonen.Delete()
            ' After Delete there is no current row, so the cursor steps forward; if that runs past
            ' the end it steps back until it rests on a row again, e.g. deleting the last of five
            ' rows lands on the new last one.
            tblPersonen.MoveNext()
            Do While tblPersonen.EOF And Not tblPersonen.BOF
                tblPersonen.MovePrevious()
            Loop
            ' Both flags set means the table is now empty, so the form switches to a blank new
            ' record instead of reading a missing row.
            If tblPersonen.BOF And tblPersonen.EOF Then
                cmdNeu_Click(cmdNeu, New System.EventArgs())
                Exit Sub
            End If
        Else
            X = DoMsg(31009)
        End If
        TblPersonenToVar()
    End Sub

	Private Sub cmdNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click
		
		' Clears each editable control; Nr is not cleared here because the save reads it back from
		' the stored row.
		CtlLeersetzen(tblPersonen, txtZuname, "Zuname")
		CtlLeersetzen(tblPersonen, txtVorname, "Vorname")
		CtlLeersetzen(tblPersonen, cboKlub, "Klub")
		CtlLeersetzen(tblPersonen, cboBundesland, "Bundesland")
		CtlLeersetzen(tblPersonen, cbotanztmit, "tanzt_mit")
		CtlLeersetzen(tblPersonen, cboNation, "Nation")
		CtlLeersetzen(tblPersonen, txtStatus, "Status")
		CtlLeersetzen(tblPersonen, txtGeschlecht, "Geschlecht")
		CtlLeersetzen(tblPersonen, txtWDSFMIN, "wdsf_min")
		NeuerSatz = - 1
		If Me.Visible Then txtZuname.Focus()
		' Resets the trigger to its resting value so that a later N or S written by other code is
		' a real change and fires txtTrigger_TextChanged.
		txtTrigger.Text = "R"
	End Sub
	
    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
        ' Saving first keeps edits to the shown record when the user moves on.
        Me.cmdSpeichern.PerformClick()

        tblPersonen.MoveNext()
        ' At the end the user is told and the cursor goes back to the last row, so the form never
        ' reads the EOF position.
        If tblPersonen.EOF Then
            X = DoMsg((31007))
            tblPersonen.MoveLast()
        End If
        TblPersonenToVar()
        NeuerSatz = 0
    End Sub

    Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click
        cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
        tblPersonen.MovePrevious()
        ' Same guard at the start: the cursor returns to the first row after the message.
        If tblPersonen.BOF Then
            X = DoMsg((31007))
            tblPersonen.MoveFirst()
        End If
        TblPersonenToVar()
        NeuerSatz = 0
    End Sub

    Public Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
        Dim savNr As Long
        Dim myName, myVor As Object
        Dim myNr, varValue As Object
        Dim mySearchkrit As String
        Dim S As String

        ' A failing step shows its error number and text, then Resume Next carries on with the
        ' following statement, so the remaining steps still run.
        On Error GoTo HError
        If NeuerSatz = - 1 Then
            tblPersonen.AddNew()
        Else
            ' Remembers the key of an existing row so the cursor can be put back on it after
            ' Update.
            DbTblToKon(tblPersonen, savNr, "Nr")
            tblPersonen.Edit()
        End If
        VarToTblPersonen()
        DbXUpdate(tblPersonen)
        ' NeuerSatz is -1, which counts as true, for an added row, reached with MoveLast; an
        ' edited row is found again by its saved Nr.
        If NeuerSatz Then
            tblPersonen.MoveLast()
        Else
            tblPersonen.FindFirst("Nr=" & savNr)
        End If
        DbTblToCtl(tblPersonen, txtNr.Text, "Nr")
        ' An empty or 99 value is replaced by 8 followed by Nr padded to seven digits, e.g. Nr 123
        ' gives 80000123; this needs the stored Nr, which is why it runs after the first update.
        If Trim(txtWDSFMIN.Text) = "" Or Trim(txtWDSFMIN.Text) = "99" Then
            savNr = Val(txtNr.Text)
            txtWDSFMIN.Text = "8" & savNr.ToString("D7")
            tblPersonen.Edit()
            DbCtlToTbl(tblPersonen, txtWDSFMIN.Text, "wdsf_min")
            DbXUpdate(tblPersonen)
            tblPersonen.FindFirst("Nr=" & savNr)
        End If


        ' When a partner is set, the partner's row gets this person's Nr in its own tanzt_mit, so
        ' the pairing is stored on both sides; myVor is reused for the partner's Nr, and the
        ' cursor is returned to this person's row afterwards.
        If tblPersonen.Fields("tanzt_mit").Value <> - 1 Then
            myNr = txtNr.Text
            myVor = tblPersonen.Fields("tanzt_mit").Value
            tblPersonen.FindFirst("Nr = " & myVor)
            If tblPersonen.NoMatch Then
                X = DoMsg((31011))
            Else
                tblPersonen.Edit()
                DbKonToTbl(tblPersonen, myNr, "tanzt_mit")
                DbXUpdate(tblPersonen)
                tblPersonen.FindFirst("Nr = " & Val(myNr))
                If tblPersonen.NoMatch Then
                    X = DoMsg(31011)
                End If
            End If
        End If

        ' A newly added person is appended to the partner list with Nr as item data, so it can be
        ' chosen as a partner without reloading the form.
        If NeuerSatz = - 1 Then
            DbTblToKon(tblPersonen, myName, "Zuname")
            DbTblToKon(tblPersonen, myVor, "Vorname")
            mySearchkrit = myName & " " & myVor
            cbotanztmit.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(mySearchkrit, Val(txtNr.Text)))
        End If

        NeuerSatz = 0
        txtTrigger.Text = "R"
        Exit Sub

HError: 
        Select Case Err.Number
            Case 0
            Case Else
                S = "[cmdSpeichern]: " & CStr(Err.Number) & ": " & Err.Description
                MessageBox.Show(S, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Resume Next
        End Select

    End Sub

    Private Sub frmPersonen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim sql As String
        Dim OK As Boolean
        OK = False
        FensterPosLesen(Me)
        Me.Text = "Einzelpersonen erfassen"

        ' This first pass, sorted by surname, only fills the partner combo; the working cursor is
        ' then reopened sorted by Nr.
        sql = "SELECT * FROM Einzelperson ORDER BY Zuname;"
        tblPersonen = DbXOpenRecordset(dbDRANOVAN, sql, DAO.RecordsetTypeEnum.dbOpenDynaset, Me)
        DbTableToCombo(tblPersonen, cbotanztmit, "Zuname;Vorname", "Nr", "[kein]")
        DbXCloseRecordset(tblPersonen)

        sql = "SELECT * FROM Einzelperson ORDER BY Nr;"
        tblPersonen = DbXOpenRecordset(dbDRANOVAN, sql, DAO.RecordsetTypeEnum.dbOpenDynaset, Me)

        ' Clubs with a non-empty name, then the BL and NA abbreviation rows, each fill one combo
        ' with Nr as value and a [kein] entry, and each recordset is closed right after.
        sql = "SELECT * FROM qKlubs WHERE Zuname <> '' ORDER BY Zuname;"
        rsKlubs = DbXOpenRecordset(dbDRANOVAN, sql, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "")
        DbTableToCombo(rsKlubs, cboKlub, "Zuname", "Nr", "[kein]")
        DbXCloseRecordset(rsKlubs)

        sql = "SELECT * FROM Abkuerzung WHERE Art = 'BL' ORDER BY Text;"
        tblAbkuerzung = DbXOpenRecordset(dbDRANOVAN, sql, DAO.RecordsetTypeEnum.dbOpenTable, Me, "")
        DbTableToCombo(tblAbkuerzung, cboBundesland, "Text", "Nr", "[kein]")
        DbXCloseRecordset(tblAbkuerzung)

        sql = "SELECT * FROM Abkuerzung WHERE Art = 'NA' ORDER BY Text;"
        tblAbkuerzung = DbXOpenRecordset(dbDRANOVAN, sql, DAO.RecordsetTypeEnum.dbOpenTable, Me, "")
        DbTableToCombo(tblAbkuerzung, cboNation, "Text", "Nr", "[kein]")
        DbXCloseRecordset(tblAbkuerzung)

        ' An empty table starts with a blank record; a name handed over in xDatenuebergabe also
        ' starts a new record with that surname filled in, and the global is cleared so it is used
        ' once.
        If tblPersonen.RecordCount = 0 Then
            cmdNeu.PerformClick()
        Else
            If xDatenuebergabe = "" Then
                tblPersonen.MoveFirst()
                TblPersonenToVar()
                NeuerSatz = 0
            Else
                cmdNeu.PerformClick()
                txtZuname.Text = xDatenuebergabe
                xDatenuebergabe = ""
            End If
        End If
    End Sub

    Private Sub frmPersonen_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closes the working cursor and stores the window position that was read at load.
        tblPersonen.Close()
        FensterPosSchreiben(Me)
    End Sub

    Private Sub PersonenSuchen(ByRef xName As String)
        Dim mySearchkrit As String
        Dim myName As Object

        ' Builds a LIKE filter on the given field from the Nr box text with single quotes doubled;
        ' for each matching row its Nr is handed over through xDatenuebergabe and the form is
        ' shown modally once.
        mySearchkrit = "[" & xName & "] LIKE '" & Replace(txtNr.Text, "'", "''") & "'"
        dsPersonen.FindFirst(mySearchkrit)
        Do While Not dsPersonen.NoMatch
            xDatenuebergabe = Str(dsPersonen.Fields("Nr").Value)
            Me.ShowDialog()
            dsPersonen.FindNext(mySearchkrit)
        Loop
    End Sub

    ''' <summary>
    ''' Copies the current row's fields into the matching text boxes and combos, so the cursor must
    ''' be on a valid row.
    ''' </summary>
    Private Sub TblPersonenToVar()
        DbTblToCtl(tblPersonen, txtNr.Text, "Nr")
        DbTblToCtl(tblPersonen, txtZuname.Text, "Zuname")
        DbTblToCtl(tblPersonen, txtVorname.Text, "Vorname")
        DbTblToCtl(tblPersonen, txtStatus.Text, "Status")
        DbTblToCtl(tblPersonen, txtGeschlecht.Text, "Geschlecht")
        DbTblToCtl(tblPersonen, txtWDSFMIN.Text, "wdsf_min")
        DbTblToCtl(tblPersonen, cboKlub, "Klub")
        DbTblToCtl(tblPersonen, cboBundesland, "Bundesland")
        DbTblToCtl(tblPersonen, cbotanztmit, "tanzt_mit")
        DbTblToCtl(tblPersonen, cboNation, "Nation")
	End Sub
	
    Private Sub txtGeschlecht_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGeschlecht.TextChanged
        ' Upper-cases as the user types; setting Text again fires this handler once more, which
        ' then leaves the text unchanged.
        txtGeschlecht.Text = UCase(txtGeschlecht.Text)
    End Sub

    Private Sub txtNr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.TextChanged
        ' Changes while the box has focus wait for Leave; changes made while it is not focused
        ' search at once.
        If OK = False Then
            txtNr_Leave(txtNr, New System.EventArgs())
        End If
    End Sub

    Private Sub txtNr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Enter
        OK = True
    End Sub
	Private Sub txtNr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Leave
		
		OK = False
		' Moves the cursor to the row whose Nr matches the box, with Val turning non-numeric text
		' into 0; on no match a message is shown and the controls are reloaded from wherever the
		' cursor now is.
		If tblPersonen.RecordCount > 0 Then
			tblPersonen.FindFirst("Nr = " & Val(txtNr.Text))
			If tblPersonen.NoMatch Then
				X = DoMsg(31011)
			End If
			TblPersonenToVar()
		End If
	End Sub
	
    Private Sub txtStatus_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStatus.TextChanged
        txtStatus.Text = UCase(txtStatus.Text)
    End Sub

    Private Sub txtTrigger_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrigger.TextChanged
        Dim Value As String
        Value = txtTrigger.Text
        ' N starts a new record, S saves, R is the resting value both write back, and anything
        ' else is reported to the user.
        Select Case Value
            Case "N"
                cmdNeu_Click(cmdNeu, New System.EventArgs())
            Case "S"
                cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
            Case "R"
                Exit Sub
            Case Else
                MsgBox("Unbekannter Befehl in txtTrigger_Change")
        End Select
    End Sub

    ''' <summary>
    ''' Writes the controls into the row opened by AddNew or Edit; Nr is not written because it
    ''' comes from the stored row.
    ''' </summary>
    Private Sub VarToTblPersonen()
        DbCtlToTbl(tblPersonen, txtZuname.Text, "Zuname")
        DbCtlToTbl(tblPersonen, txtVorname.Text, "Vorname")
        DbCtlToTbl(tblPersonen, txtStatus.Text, "Status")
        DbCtlToTbl(tblPersonen, txtGeschlecht.Text, "Geschlecht")
        DbCtlToTbl(tblPersonen, txtWDSFMIN.Text, "wdsf_min")
        DbCtlToTbl(tblPersonen, cboKlub, "Klub")
        DbCtlToTbl(tblPersonen, cboBundesland, "Bundesland")
        DbCtlToTbl(tblPersonen, cbotanztmit, "tanzt_mit")
        DbCtlToTbl(tblPersonen, cboNation, "Nation")
	End Sub
	
End Class

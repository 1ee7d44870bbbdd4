' Copies the per-round settings of one tournament class line between the Turnier_Runden table and
' Grid1, and handles a few small form events. TblTurnierrundenToVar clears the grid and places
' each stored round in its row, turning stored numbers into letter codes via AbkErmitteln.
' VarToTblTurnierrunden goes the other way: it checks and defaults the letter codes, writes one
' record per grid row, and adds a turnier_abfolge row for any round that lacks one. Both methods
' find records through the Nr and Zeile text boxes, so those must hold the class line before
' either is called. The cell handlers upper-case the current cell so the letter checks match typed
' input.
Option Strict Off
Option Explicit On
Partial Friend Class frmTurnierklassen
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Fills the rounds grid from Turnier_Runden of this class line, one grid row per round. The
	''' stored numbers are shown as the letter codes that VarToTblTurnierrunden writes back.
	''' </summary>
	Private Sub TblTurnierrundenToVar()
		Dim Runde As Short
		Dim Spalte As Short
		Dim hWert As Integer
		Dim strSQL As String
		
		' Blanks every cell first, so rows with no stored round keep nothing from a previously
		' loaded class line.
		For Runde = 0 To Grid1.RowCount - 1
			For Spalte = 0 To Grid1.ColumnCount - 1
				Grid1(Spalte, Runde).Value = ""
			Next Spalte
		Next Runde
		strSQL = "SELECT * FROM Turnier_Runden WHERE Nr = " & Val(txtNr.Text) & " AND Zeile = " & Val(txtZeile.Text) & " ORDER BY Runde;"
		tblTurnierrunden = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
		Do While Not tblTurnierrunden.EOF
			' Runde is reused here to hold the stored round number, and round n goes to row n-1;
			' for example, Runde 3 fills row 2.
			DbTblToKon(tblTurnierrunden, Runde, "Runde")
			' Rounds beyond the grid rows set from Anz_Runden are not shown.
			If Runde >= 1 And Runde <= Grid1.RowCount Then
				Grid1(0, Runde - 1).Value = Runde
				DbTblToKon(tblTurnierrunden, hWert, "Art_Wtg")
				' With "ABK", AbkErmitteln maps the stored number to its abbreviation; the writer
				' maps back with "NR" and a group code (WA, AA or RA).
				Grid1(1, Runde - 1).Value = AbkErmitteln(tblAbkuerzung, hWert, "ABK", "DE", "")
				DbTblToKon(tblTurnierrunden, hWert, "Art_Auswtg")
				Grid1(2, Runde - 1).Value = AbkErmitteln(tblAbkuerzung, hWert, "ABK", "DE", "")
				DbTblToKon(tblTurnierrunden, hWert, "Anz_vergebene_Marks")
				Grid1(3, Runde - 1).Value = hWert
				DbTblToKon(tblTurnierrunden, hWert, "Paare_weiter")
				Grid1(4, Runde - 1).Value = hWert
				DbTblToKon(tblTurnierrunden, hWert, "Runden_weiter")
				Grid1(5, Runde - 1).Value = hWert
				DbTblToKon(tblTurnierrunden, hWert, "Art_Runde")
				Grid1(6, Runde - 1).Value = AbkErmitteln(tblAbkuerzung, hWert, "ABK", "DE", "")
				DbTblToKon(tblTurnierrunden, hWert, "Anz_Heats")
				Grid1(7, Runde - 1).Value = hWert
			End If
			tblTurnierrunden.MoveNext()
		Loop
		DbXCloseRecordset(tblTurnierrunden)
	End Sub
	
	Private Sub VarToTblTurnierrunden()
        Dim Runde As Short
        Dim RundeVar As Integer
        Dim strRunde As String
		Dim strSQL As String
		' This local recordset shadows the tblTurnierrunden that TblTurnierrundenToVar opens and
		' closes.
		Dim tblTurnierrunden As DAO.Recordset
		Dim tblAbfolge As DAO.Recordset
		Dim Buchstabe As Short
		Dim intARR As Integer
		
		' Only runs when at least one round is given. Val treats empty or non-numeric text as 0,
		' like the Val calls further down.
		If (Val(txtAnzRunden.Text) > 0) Then 
			' Every grid row is written, even an empty one, and row i becomes round i+1, so row 0
			' is saved as Runde 1.
			For Runde = 0 To Grid1.RowCount - 1
				RundeVar = Runde + 1
				strSQL = "SELECT * FROM Turnier_Runden WHERE Nr = " & Val(txtNr.Text) & " AND Zeile = " & Val(txtZeile.Text) & " AND Runde = " & RundeVar & ";"
                tblTurnierrunden = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing)
				
				' No record yet for this Nr/Zeile/Runde means one is added; otherwise the existing
				' record is edited, which keeps one record per round.
				If (tblTurnierrunden.RecordCount = 0) Then
					tblTurnierrunden.AddNew()
				Else
					tblTurnierrunden.Edit()
				End If
				
                DbCtlToTbl(tblTurnierrunden, txtNr, "Nr")
                DbCtlToTbl(tblTurnierrunden, txtZeile, "Zeile")
                ' Str puts a leading space before non-negative numbers, so round 3 is passed as "
                ' 3".
                strRunde = Str(RundeVar)
                DbKonToTbl(tblTurnierrunden, strRunde, "Runde")
				' The empty case accepts a valid code unchanged. Anything else, including a blank
				' cell, shows message 31093 and is replaced by "M" in the grid before saving.
				Select Case Grid1(1, Runde).Value
				Case "A", "M", "PE", "PO", "PV", "PZ"
				Case Else
                    intARR = DoMsg(31093, Nothing, Nothing)
					'Msg "Unzulässige Art der Wertung." & vbcr & "Daher wird keine Wertung durchgeführt!"
                    Grid1(1, Runde).Value = "M"
				End Select
				
				' Converts the checked code back to its stored number within group "WA";
				' Auswertung uses "AA" and Art_Runde uses "RA".
				Buchstabe = AbkErmitteln(tblAbkuerzung, (Grid1(1, Runde).Value), "NR", "DE", "WA")
                DbKonToTbl(tblTurnierrunden, Str(Buchstabe), "Art_Wtg")
				
				Select Case Grid1(2, Runde).Value
				Case "M", "S", "P"
				Case Else
                    intARR = DoMsg(31094, Nothing, Nothing)
					'Msg "Unzulässige Art der Auswertung." & vbcr & "Daher wird die Auswertung als Rennmusik durchgeführt!"
                    Grid1(2, Runde).Value = "M"
				End Select
                Buchstabe = AbkErmitteln(tblAbkuerzung, (Grid1(2, Runde).Value), "NR", "DE", "AA")
                DbKonToTbl(tblTurnierrunden, Str(Buchstabe), "Art_Auswtg")

                ' Writing Val back into the cell makes blank or non-numeric input 0 in both the
                ' grid and the record.
                Grid1(3, Runde).Value = Val(Grid1(3, Runde).Value)
                DbKonToTbl(tblTurnierrunden, (Grid1(3, Runde).Value), "Anz_vergebene_Marks")
                Grid1(4, Runde).Value = Val(Grid1(4, Runde).Value)
                DbKonToTbl(tblTurnierrunden, (Grid1(4, Runde).Value), "Paare_weiter")
                Grid1(5, Runde).Value = Val(Grid1(5, Runde).Value)
                DbKonToTbl(tblTurnierrunden, (Grid1(5, Runde).Value), "Runden_weiter")


                ' An unknown Geltung code shows message 31095 and falls back to "V".
                Select Case Grid1(6, Runde).Value
                    Case "F", "G", "K", "H", "L", "N", "S", "V", "Z"
                    Case Else
                        intARR = DoMsg(31095, Nothing, Nothing)
                        'Msg "Unzulässige Geltung der Runde." & vbcr & "Daher wird die Runde als Vorlauf bearbeitet!"
                        Grid1(6, Runde).Value = "V"
                End Select

                Buchstabe = AbkErmitteln(tblAbkuerzung, Grid1(6, Runde).Value, "NR", "DE", "RA")
                DbKonToTbl(tblTurnierrunden, Str(Buchstabe), "Art_Runde")

                Grid1(7, Runde).Value = Val(Grid1(7, Runde).Value)
                DbKonToTbl(tblTurnierrunden, (Grid1(7, Runde).Value), "Anz_Heats")
                
                'Kontrolle der eingegebenen Runden
                If (Runde = 0) And (Grid1(6, Runde).Value <> "V") And (Val(txtAnzRunden.Text) > 1) Then
                    'wenn nur noch Paare weiterkommen ohne Feinale
                    intARR = DoMsg(31068, Nothing, Nothing)
                End If
                
                ' Together with the check above, the first round should be "V" when more than one
                ' round is set and "F" when exactly one is set. These checks only warn; the record
                ' is still saved with the value shown.
                If (Runde = 0) And (Grid1(6, Runde).Value <> "F") And (Val(txtAnzRunden.Text) = 1) Then
                    'wenn nur noch Paare weiterkommen ohne Feinale
                    intARR = DoMsg(31069, Nothing, Nothing)
                    'Msg "Ist die Anzahl der angegebenen zu tanzenden Runden = 1, so muss es sich dabei um ein Finale handeln!"
                End If

                If (Runde > 0) Then
                    ' An "H" round warns when the previous row's Runden_weiter is below 2; for
                    ' example, a 1 there gives message 31096. That cell was already made numeric
                    ' in the previous pass of the loop.
                    If (Grid1(6, Runde).Value = "H") And (Val(Grid1(5, Runde - 1).Value) < 2) Then
                        intARR = DoMsg(31096, Nothing, Nothing)
                    End If
                End If


                ' Each row's record is saved and closed before the abfolge check, and every row
                ' opens its own recordsets.
                DbXUpdate(tblTurnierrunden)
                DbXCloseRecordset(tblTurnierrunden)
                strSQL = "SELECT Nr FROM turnier_abfolge  WHERE Nr = " & Val(txtNr.Text) & "   AND Zeile = " & Val(txtZeile.Text) & "   AND Runde = " & RundeVar & ";"
                tblAbfolge = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
				
				' A turnier_abfolge row is inserted only when none exists for this round, so
				' existing Stream and Reihenfolge values are kept. Reihenfolge is Zeile*10+Runde,
				' so Zeile 4, Runde 2 gives 42.
				If (tblAbfolge.RecordCount = 0) Then
                    strSQL = "INSERT INTO turnier_abfolge  " & "SET Nr = " & Val(txtNr.Text) & "," & _
                            "      Zeile = " & Val(txtZeile.Text) & "," & _
                            "      Runde = " & RundeVar & "," & _
                            "      Stream = " & Val(txtStream.Text) & "," & _
                            "      Reihenfolge = " & Val(txtZeile.Text) * 10 + RundeVar & _
                            " ON DUPLICATE KEY UPDATE " & _
                            " Nr = " & Val(txtNr.Text) & _
                            ";"
                    ' The pass-through option sends the statement as written to the server, whose
                    ' dialect accepts INSERT ... SET with ON DUPLICATE KEY UPDATE.
                    DbXExecute(dbDRANOVAN, strSQL, DAO.RecordsetOptionEnum.dbSQLPassThrough, 0, Nothing)
				End If
				DbXCloseRecordset(tblAbfolge)
			Next 
		End If
	End Sub
    Private Sub txtUrkundenname_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUrkundenname.DoubleClick 'Urkundenname
        cdDateinameOpen.Filter = "Alle Dateien (*.*)|*.*|Comma Delimited(*.RPT)|*.RPT"
        ' FilterIndex is 1-based, so 2 preselects the RPT filter, and the current name is offered
        ' as the start value.
        cdDateinameOpen.FilterIndex = 2
        cdDateinameOpen.FileName = txtUrkundenname.Text
        cdDateinameOpen.ShowDialog()
        ' The dialog result isn't checked, so the box receives whatever FileName holds after the
        ' dialog closes.
        cdDateinameOpen.Dispose()
        txtUrkundenname.Text = cdDateinameOpen.FileName
    End Sub
    Private Sub Grid1_CellLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellLeave
        ' Upper-casing on leave and again on validation lets typed lowercase codes pass the letter
        ' checks in VarToTblTurnierrunden.
        Grid1(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex).Value = UCase(Grid1(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex).Value)
    End Sub

    Private Sub Grid1_CellValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellValidated
        Grid1(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex).Value = UCase(Grid1(Grid1.CurrentCell.ColumnIndex, Grid1.CurrentCell.RowIndex).Value)
    End Sub
#Region "Def Properties"

#End Region

    Private Sub cmdSternchenpaare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSternchenpaare.Click
        Dim frmSternchenpaare As New DRANOVAN.frmStichrundeNotwendig

        frmSternchenpaare.ShowDialog()
        frmSternchenpaare.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlaetzeAnpassen.Click
        ' Passes the current class line's Nr and Zeile, read through Val like the database
        ' queries.
        Wertung.PlaetzeVerschieben(Val(txtNr.Text), Val(txtZeile.Text))
    End Sub

    Private Sub chkKlasseWirdDurchgefuehrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKlasseWirdDurchgefuehrt.Click
        ' While the box is checked, txtFlaeche stays nonzero: 0 becomes 1 and any other value is
        ' kept. Unchecking always sets it to 0.
        If chkKlasseWirdDurchgefuehrt.Checked Then
            If Val(txtFlaeche.Text) = 0 Then
                txtFlaeche.Text = 1
            End If
        Else
            txtFlaeche.Text = 0
        End If
    End Sub

    Private Sub cmdKlassenbezeichnungRuecksetzen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKlassenbezeichnungRuecksetzen.Click
        ' Rebuilds the long name from the age, discipline and class combo boxes, joined by single
        ' spaces.
        txtKlassenbezeichnungLang.Text = cboAlter.Text & " " & cboDisziplin.Text & " " & cboKlasse.Text
    End Sub
End Class

' Generates test data for one tournament class, which is picked by Nr and Zeile. cmdStart pairs
' people from Einzelperson into new Turnier_Teilnehmer couples and stores the couple count in
' Turnier_Klassen. cmdRuecksetzen sets Platz and Runde back on that class's couple rows.
' cmdWertungErzeugen writes random judge marks into Wertung for one round, and repeats while the
' checkbox stays checked. The Turnier_Klassen recordset that Load opens is used later by cmdStart
' and txtNr_Leave, so Load must have run before either of them.
Option Strict Off
Option Explicit On
Friend Class frmTestPaareErzeugen
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Opened once in Load and kept for the life of the form. cmdStart updates it, and txtNr_Leave
    ''' reads from it to fill the Zeile list.
    ''' </summary>
    Dim tblTurnierklassen As DAO.Recordset
	''' <summary>
	''' Each button that uses this field reopens it. cmdWertungErzeugen declares a local with the
	''' same name, which hides this field inside that method.
	''' </summary>
	Dim tblTurnierteilnehmer As DAO.Recordset
	Dim tblEinzelperson As DAO.Recordset
	
	Private Sub cmdRuecksetzen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRuecksetzen.Click
		
        Dim KltestPaareErzeugen As New cTurnierklassen
        Dim iStartnummer As Short
        Dim lTanzpartner As Object
        Dim lstartnummerFrau As Integer
        tblTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, "Turnier_Teilnehmer", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Teilnehmer_Index", 0, Nothing)

        KltestPaareErzeugen.Nr = CInt(txtNr.Text)
        KltestPaareErzeugen.Zeile = CInt(Val(cboZeile.Text))

        KltestPaareErzeugen.SeekNr()

        ' If SeekNr sets Proc_Status to 1, a message is shown and the reset still goes on.
        If KltestPaareErzeugen.Proc_Status = 1 Then
            DoMsg(31010, "", Nothing)
        Else
            iStartnummer = KltestPaareErzeugen.MinStartnummer
        End If
        ' The walk starts at the class's first couple row, which is one with Paar > 0. eof uses -1
        ' (VB True) to mean "keep going".
        tblTurnierteilnehmer.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile = " & Val(cboZeile.Text) & " AND Paar > 0")
        Dim eof As Short = -1
        If tblTurnierteilnehmer.NoMatch Then eof = 0

        ' The loop ends at the end of the table or at the first row of another class. It relies on
        ' one class's rows lying next to each other in Turnier_Teilnehmer_Index order.
        Do While eof = -1
            tblTurnierteilnehmer.Edit()

            DbKonToTbl(tblTurnierteilnehmer, 0, "Platz")
            DbKonToTbl(tblTurnierteilnehmer, 1, "Runde")
            ' Update keeps the walk's place (DbXUpdate requeries and would start again at the first row).
            tblTurnierteilnehmer.Update()
            tblTurnierteilnehmer.MoveNext()

            If Not tblTurnierteilnehmer.EOF Then
                ' Here lTanzpartner and lstartnummerFrau receive the next row's Nr and Zeile,
                ' which are compared with the form's class.
                DbTblToKon(tblTurnierteilnehmer, lTanzpartner, "Nr")
                DbTblToKon(tblTurnierteilnehmer, lstartnummerFrau, "Zeile")
                If lTanzpartner <> Val(txtNr.Text) Or Not lstartnummerFrau = Val(cboZeile.Text) Then eof = 0
            Else
                eof = 0
            End If
        Loop
    End Sub
	
	Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click
		
        Dim kltestpaareerzeugen As New cTurnierklassen
        Dim iPaar As Object
        Dim iStartnummer As Short
        Dim sGeschlecht As String
        Dim lMann, lFrau, lKlub, lTanzpartner As Integer
        Dim iBundesland As Integer
		
        tblTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, "Turnier_Teilnehmer", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Teilnehmer_Index", 0, Nothing)
        tblEinzelperson = DbXOpenRecordset(dbDRANOVAN, "Einzelperson", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Einzelperson_Index", 0, Nothing)

        kltestpaareerzeugen.Nr = CInt(txtNr.Text)
        kltestpaareerzeugen.Zeile = CInt(Val(cboZeile.Text))

        kltestpaareerzeugen.SeekNr()

        If kltestpaareerzeugen.Proc_Status = 1 Then
            DoMsg(31010, "", Nothing)
        Else
            iStartnummer = kltestpaareerzeugen.MinStartnummer
        End If
        ' Both bounds are inclusive. With MinStartnummer 100 and 10 couples, numbers 100 to 109
        ' are checked.
        For iPaar = iStartnummer To iStartnummer + Val(txtAnzPaare.Text) - 1
            ' A couple number that already exists is left as it is. Running Start again therefore
            ' only fills gaps in the number range.
            tblTurnierteilnehmer.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile = " & Val(cboZeile.Text) & " AND Paar = " & iPaar)

            If tblTurnierteilnehmer.NoMatch Then
                lMann = 0
                lFrau = 0
                ' The Einzelperson cursor is never moved back to the start, so each couple number
                ' picks up reading where the previous one stopped. A later M row replaces an
                ' earlier unmatched man.
                Do While (lMann = 0 Or lFrau = 0) And Not tblEinzelperson.EOF
                    DbTblToKon(tblEinzelperson, sGeschlecht, "Geschlecht")

                    Select Case sGeschlecht
                        Case "M"
                            DbTblToKon(tblEinzelperson, lMann, "Nr")
                            DbTblToKon(tblEinzelperson, lKlub, "Klub")
                            DbTblToKon(tblEinzelperson, lTanzpartner, "tanzt_mit")
                            DbTblToKon(tblEinzelperson, iBundesland, "Bundesland")
                            ' A tanzt_mit of 0 or -1 means the man has no fixed partner, and the
                            ' lady is taken from the next W row instead. For example, M Nr 5 with
                            ' tanzt_mit 12 gives couple 5/12 straight away.
                            If Not lTanzpartner = 0 And Not lTanzpartner = -1 Then
                                lFrau = lTanzpartner
                            End If
                        Case "W"
                            DbTblToKon(tblEinzelperson, lFrau, "Nr")
                    End Select
                    tblEinzelperson.MoveNext()
                Loop
                ' With no man or lady left in Einzelperson, no further couple is made.
                If lMann = 0 Or lFrau = 0 Then Exit For

                ' Club and Bundesland are copied from the man. Every new couple starts with Platz
                ' 0 in Runde 1.
                tblTurnierteilnehmer.AddNew()
                DbCtlToTbl(tblTurnierteilnehmer, txtNr, "Nr")
                DbCtlToTbl(tblTurnierteilnehmer, cboZeile, "Zeile")
                DbKonToTbl(tblTurnierteilnehmer, iPaar, "Paar")
                DbKonToTbl(tblTurnierteilnehmer, lMann, "Herr")
                DbKonToTbl(tblTurnierteilnehmer, lFrau, "Dame")
                DbKonToTbl(tblTurnierteilnehmer, lKlub, "Club")
                DbKonToTbl(tblTurnierteilnehmer, iBundesland, "Bundesland")
                DbKonToTbl(tblTurnierteilnehmer, 0, "Platz")
                DbKonToTbl(tblTurnierteilnehmer, 1, "Runde")
                DbXUpdate(tblTurnierteilnehmer)
            End If
        Next iPaar

        ' The couple count goes into the class's row of the Turnier_Klassen recordset opened on
        ' Load.
        tblTurnierklassen.FindFirst("Nr = " & Val(txtNr.Text) & " AND Zeile = " & Val(cboZeile.Text))
        tblTurnierklassen.Edit()
        ' Anz_Paare receives the requested count even when the loop exited early because no people
        ' were left.
        DbCtlToTbl(tblTurnierklassen, txtAnzPaare, "Anz_Paare")
        DbXUpdate(tblTurnierklassen)
        tblEinzelperson.Close()
        tblTurnierteilnehmer.Close()

    End Sub
	
	Private Sub cmdWertungErzeugen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWertungErzeugen.Click
		
		Dim iAnzTanzPaare As Short
		Dim iMarksZuVergeben As Short
        Dim iStelle As Short
		Dim iMark As Short
		Dim iWrNr As Short
		Dim iAnzWR As Short
		Dim iLfdNr As Integer, iStartnummer As Object

		Dim SQLstring As String
		Dim tblWertung As DAO.Recordset
		Dim tblTurnierteilnehmer As DAO.Recordset
		Dim lTmpCheckState As Short
		Dim lRueck As Short

        Dim KltestPaaredy As New cTurnierklassen
        Dim rndTestPaaredy As New cTurnierrunden

        Dim tbl As DAO.Recordset
        Dim tblDummy As DAO.Recordset

        ' Every early Exit Sub below leaves the wait cursor showing.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        tbl = DbXOpenRecordset(dbDRANOVAN, "Turnier_Stammdaten", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Stammdaten_Index", 0, Nothing)
        tblDummy = DbXOpenRecordset(dbDRANOVAN, "Turnier_Runden", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Runden_Index", 0, Nothing)


        KltestPaaredy.Nr = CInt(txtNr.Text)
        KltestPaaredy.Zeile = CInt(cboZeile.Text)
        KltestPaaredy.SeekNr()

        If KltestPaaredy.Proc_Status = 1 Then
            MsgBox("Fehler")
        Else
            ' AnzWR is the number of judges, so the outer For writes one set of marks per judge.
            iAnzWR = KltestPaaredy.AnzWR
        End If

        ' Anzahl der Taenze pro Tanzrunde feststellen
        rndTestPaaredy.Nr = CInt(txtNr.Text)
        rndTestPaaredy.Zeile = CInt(cboZeile.Text)
        rndTestPaaredy.Runde = CInt(txtRunde.Text)
        rndTestPaaredy.SeekNr()

        If rndTestPaaredy.Proc_Status = 1 Then
            MsgBox("Fehler Runde")
        Else
            iMarksZuVergeben = rndTestPaaredy.MarksZuVergeben
            iAnzTanzPaare = rndTestPaaredy.AnzTaenze
        End If

        ' The name is misleading: this is the total of marks one judge hands out, which is dances
        ' × marks per dance. For example, 3 dances × 2 marks gives 6.
        iStartnummer = iAnzTanzPaare * iMarksZuVergeben

        SQLstring = "SELECT * FROM Turnier_Teilnehmer WHERE "
        SQLstring = SQLstring & "Nr = " & CInt(txtNr.Text) & " AND Zeile = " & CInt(cboZeile.Text)
        SQLstring = SQLstring & " AND Runde = " & CInt(txtRunde.Text)
        tblTurnierteilnehmer = dbDRANOVAN.CreateDynaset(SQLstring)
        'erzeugen der Dynaset
        If tblTurnierteilnehmer.EOF Then Exit Sub

        lTmpCheckState = CShort(chkLaufendSchreiben.CheckState)
        'Sichern des CheckBox-Zustands

        chkLaufendSchreiben.CheckState = 1
        While chkLaufendSchreiben.CheckState = 1
            tblTurnierteilnehmer.MoveFirst()

            For iWrNr = 1 To iAnzWR
                iStelle = 0
                Do While Not tblTurnierteilnehmer.EOF
                    DbDsToKon(tblTurnierteilnehmer, iLfdNr, "Paar")
                    ' Randomize is called for every couple and reseeds from the system timer.
                    Randomize()

                    If iStelle < iStartnummer Then
                        ' Int(n * Rnd() + 1) gives a whole number from 1 to n, where n is the
                        ' number of dances. Once the budget is used up, later couples get 0.
                        iMark = Int(iAnzTanzPaare * Rnd() + 1)
                    Else
                        iMark = 0
                    End If
                    iStelle = iStelle + iMark
                    ' This clips the last mark so one judge's total never goes over the budget.
                    ' With budget 6, running total 5 and a draw of 3, the total becomes 8, so the
                    ' mark becomes 3 − 2 = 1 and the total becomes 6.
                    If iStelle > iStartnummer Then
                        iMark = iMark - (iStelle - iStartnummer)
                        iStelle = iStartnummer
                    End If
                    ' There is one Wertung row per class, round, judge and start number. An
                    ' existing row is edited, and a missing row is added with its key fields
                    ' filled in.
                    SQLstring = "SELECT * FROM Wertung WHERE Nr = " & CInt(txtNr.Text) & _
                               "  AND Zeile = " & CInt(cboZeile.Text) & _
                               "  AND Runde = " & CInt(txtRunde.Text) & _
                               "  AND WRichter = " & iWrNr & _
                               "  AND Startnummer = " & iLfdNr & ";"

                    tblWertung = DbXOpenRecordset(dbDRANOVAN, SQLstring, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)

                    If tblWertung.RecordCount = 0 Then
                        ' lRueck is True only when DbXAddNew returned a nonzero value. Otherwise
                        ' the method stops and leaves the open recordsets as they are.
                        lRueck = (DbXAddNew(tblWertung) <> 0)
                        If Not lRueck Then Exit Sub

                        DbCtlToTbl(tblWertung, txtNr, "Nr")
                        DbCtlToTbl(tblWertung, cboZeile, "Zeile")
                        DbCtlToTbl(tblWertung, txtRunde, "Runde")
                        DbKonToTbl(tblWertung, iLfdNr, "Startnummer")
                        DbKonToTbl(tblWertung, iWrNr, "WRichter")
                    Else
                        lRueck = (DbXEdit(tblWertung) <> 0)
                        If Not lRueck Then Exit Sub
                    End If

                    DbKonToTbl(tblWertung, iMark, "Mark")

                    ' The recordset is closed both on failure and on success, so each couple opens
                    ' a fresh query.
                    lRueck = (DbXUpdate(tblWertung) <> 0)
                    If Not lRueck Then
                        DbXCloseRecordset(tblWertung)
                        Exit Sub
                    End If

                    DbXCloseRecordset(tblWertung)

                    tblTurnierteilnehmer.MoveNext()
                Loop

                ' Moving back to the first couple lets the next judge go through the same couples
                ' again.
                tblTurnierteilnehmer.MoveFirst()
            Next iWrNr

            chkLaufendSchreiben.CheckState = CShort(lTmpCheckState)

            System.Windows.Forms.Application.DoEvents()
        End While

        tbl.Close()
        tblDummy.Close()

        ' tblWertung was closed by DbXCloseRecordset in the loop.
        tblTurnierteilnehmer.Close()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
	
	
	''' <summary>
	''' The saved window position is restored before the Turnier_Klassen table is opened, and the
	''' other handlers use that table.
	''' </summary>
	Private Sub frmTestPaareErzeugen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
        FensterPosLesen(Me, Nothing, Nothing)
        tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, "Turnier_Klassen", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Klassen_Index", 0, Nothing)
		
	End Sub
	
	Private Sub frmTestPaareErzeugen_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
        ' Stores the window position so that FensterPosLesen can restore it on the next Load.
        FensterPosSchreiben(Me, Nothing)
		
    End Sub
	
	Private Sub txtNr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Leave
        ' Fills cboZeile with the Zeile values of the Turnier_Klassen rows for the typed Nr. Str
        ' puts a leading space before a positive number and Trim removes it. CDbl raises an error
        ' if the text is not numeric.
        DbTableToCombo(tblTurnierklassen, Me.cboZeile, "Zeile", "Zeile", "", "Nr=" & Trim(Str(CDbl(txtNr.Text))))

    End Sub
End Class

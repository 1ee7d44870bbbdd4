Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmWertung
	Inherits System.Windows.Forms.Form

    Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
        Dim Sonderzustand As String
        Dim RecordsAffected As Long
        Dim dWertung As Double
        Dim I As Long
        Dim FirstFlag As Integer

        Dim sStatement As String
        Dim iPaar, iTanz, iWR As Short
        Dim iStartnummer As Short
        Dim sTanz_Str As String
        Dim tmp0, tmp1, hVersatz As Short
        Dim sGPPOK As Boolean
        Dim sNr, sZeile, sRunde As String
        Dim bWertungZu As Boolean

        sStatement = ""
        ' Val takes the leading number and CLng makes it whole, so only digits reach the SQL text.
        ' "12abc" gives "12", and non-numeric text gives "0".
        sNr = CStr(CLng(Val(txtTurnier.Text)))
        sZeile = CStr(CLng(Val(txtStartklasse.Text)))
        sRunde = CStr(CLng(Val(txtRunde.Text)))
        FirstFlag = 1
        On Error GoTo ICT_Err_Handler

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        
		tblWertung = DbXOpenRecordset(dbDRANOVAN, "Wertung", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Skating_Index", 0, Nothing)
		
		'UPGRADE_INFO (#7197): Mit erweiterter Eigenschaft, Standard-Hinweis: 'Least'. Neue Funktion 'Max' unbedingt überprüfen!'
		sTanz_Str = ""
		'UPGRADE_WARNING: Es wurde eine Obergrenze von Wertung.AnzTaenze angegeben. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8AE1DE22-2FFD-4D83-8E85-3BBD0314CAA5"'
		For iTanz = 1 To Wertung.AnzTaenze
			'UPGRADE_WARNING: Es kann auf die Standardeigenschaft eines Objekts nicht verwiesen werden. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v70/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			If sTanz_Str <> "" Then
				sTanz_Str = sTanz_Str & ";"
			End If
			sTanz_Str = sTanz_Str & Taenze(iTanz).Abk
		Next iTanz

        Select Case Wertung.Wertungsart

            Case "M", "A" 'Versionsänderung
                I = 0
				'UPGRADE_WARNING: Es wurde eine Obergrenze von Wertung.AnzWRichter angegeben. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8AE1DE22-2FFD-4D83-8E85-3BBD0314CAA5"'
				For iWR = 1 To Wertung.AnzWRichter
					hRow = iWR - 1
					' In "M"/"A" each grid row is a judge (row = iWR - 1). Columns 1 to
					' ColumnCount - 2 are couples, with the start number in the header text.
					For iPaar = 1 To CShort(Grid1.ColumnCount - 2)
                        hCol = iPaar
                        iStartnummer = Val(Grid1.Columns(iPaar).HeaderText.ToString)
                        ' An empty cell is stored as mark 0.
                        If Grid1.Item(hCol, hRow).Value.ToString = "" Then
                            dWertung = 0
                        Else
                            ' With Option Strict Off the cell text is converted to Double
                            ' implicitly. Non-numeric text raises an error, which ICT_Err_Handler
                            ' reports.
                            dWertung = Grid1.Item(hCol, hRow).Value.ToString
                        End If

                        ' This is an upsert keyed by Nr, Zeile, Runde, Startnummer and WRichter.
                        ' The UPDATE runs first and the INSERT runs only when no row matched, so
                        ' saving twice never creates duplicates.
                        If FirstFlag = 1 Then
                            sStatement = "UPDATE Wertung SET Nr = " & sNr & ", " & _
                            "    Zeile = " & sZeile & ", " & _
                            "    Runde = " & sRunde & ", " & _
                            "    Startnummer = " & CStr(iStartnummer) & ", " & _
                            "    WRichter = " & CStr(iWR) & ", " & _
                            "    Mark = " & DbVarToTbl(dWertung, "DOUBLE") & ", " & _
                            "    Tanz_str = '" & Replace(sTanz_Str, "'", "''") & "' " & _
                            "WHERE Nr = " & sNr & " " & _
                            "  AND Zeile = " & sZeile & " " & _
                            "  AND Runde = " & sRunde & " " & _
                            "  AND Startnummer = " & iStartnummer & " " & _
                            "  AND WRichter = " & iWR & ";"

							DbXExecute(dbDRANOVAN, sStatement, 0, RecordsAffected, Nothing)
                            If RecordsAffected = 0 Then
                                'UPGRADE_WARNING: '=' kann eine Beginnzersetzung durchführen, die zu Fehlern führen kann. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="115DA5A4-E1B1-478C-B1F7-CC9848D1080F"'
                                sStatement = "INSERT INTO Wertung (Nr, Zeile, Runde, Startnummer, WRichter,  Mark, Tanz_str) " & _
                                "VALUES (" & sNr & ", " & _
                                sZeile & ", " & _
                                sRunde & ", " & _
                                CStr(iStartnummer) & ", " & _
                                CStr(iWR) & ", " & _
                                DbVarToTbl(dWertung, "DOUBLE") & ", " & _
                                "'" & Replace(sTanz_Str, "'", "''") & "');"

								DbXExecute(dbDRANOVAN, sStatement, 0, RecordsAffected, Nothing)
                            End If
                        Else
                            With TWE
                                .Nr = txtTurnier.Text
                                .Zeile = txtStartklasse.Text
                                .Runde = txtRunde.Text
                                .WRNr = iWR
                                .Startnummer = iStartnummer
                                .SeekNrDirekt()

                                OpenToTblLogDatei()
                                glbToTblLog = ""
                                .Mark = dWertung

                                .Tanz_Str = sTanz_Str
                                .Save()

                                WriteToTblLogDatei(glbToTblLog)
                                CloseToTblLogDatei()

                            End With
                        End If
                        I = I + 1
                        stbMeldung.Panels(1).Text = CStr(I) & " Wertungen gespeichert"
                    Next iPaar
                Next iWR

                'UPGRADE_INFO (#7197): Mit erweiterter Eigenschaft, Standard-Hinweis: 'Least'. Neue Funktion 'Max' unbedingt überprüfen!'
                For iPaar = 1 To CShort(Grid1.ColumnCount - 2)
                    hRow = 0
                    hCol = iPaar
                    iStartnummer = Val(Grid1.Columns(hCol).HeaderText.ToString)
                    ' The last grid row holds the special status. It is upper-cased before saving.
                    hRow = Grid1.RowCount - 1 - 0
                    Sonderzustand = UCase(Grid1.Item(hCol, hRow).Value.ToString)

                    If FirstFlag = 1 Then
                        sStatement = "UPDATE Turnier_Teilnehmer SET Sonderzustand = '" & Replace(Sonderzustand, "'", "''") & "' " & _
                        "WHERE Nr = " & sNr & "   " & _
                        "AND Zeile = " & sZeile & "   " & _
                        "AND Paar = " & iStartnummer & ";"

						DbXExecute(dbDRANOVAN, sStatement, 0, RecordsAffected, Nothing)
                        If RecordsAffected = 0 Then
                            ' Only an existing participant row is updated. When none matches,
                            ' message 31010 is shown and nothing is inserted.
                            X = DoMsg(31010, "Wertung / cmdSpeichern / Sonderzustand;Turnierteilnehmer", Nothing)
                        End If
                    Else
                        With TTN
                            .Nr = txtTurnier.Text
                            .Zeile = txtStartklasse.Text
                            .Paar = iStartnummer
                            .SeekNr()
                            If .Proc_Status = 1 Then
                                X = DoMsg(31010, "Wertung / cmdSpeichern / Sonderzustand;Turnierteilnehmer", Nothing)
                            End If

                            .Sonderzustand = Sonderzustand
                            .Save()
                        End With
                    End If
                    stbMeldung.Panels(1).Text = "Startnummer " & CStr(iStartnummer)
                Next iPaar

            Case "PV"
				'UPGRADE_WARNING: Es wurde eine Obergrenze von Wertung.AnzWRichter angegeben. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8AE1DE22-2FFD-4D83-8E85-3BBD0314CAA5"'
				For iWR = 1 To Wertung.AnzWRichter

                    With TWE
                        .Nr = txtTurnier.Text
                        .Zeile = txtStartklasse.Text
                        .Runde = txtRunde.Text
                        .WRNr = iWR
                        .Startnummer = txtStartnummer.Text
                        .SeekNrDirekt()

                    End With
					'UPGRADE_WARNING: Es wurde eine Obergrenze von Wertung.AnzTaenze angegeben. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8AE1DE22-2FFD-4D83-8E85-3BBD0314CAA5"'
					For iTanz = 1 To Wertung.AnzTaenze
						' In "PV" rows are dances and columns are judges, all for the single start
						' number in txtStartnummer.
						hRow = iTanz - 1
						hCol = iWR
						TWE.Tanz = iTanz
						If Grid1.Item(hCol, hRow).Value.ToString = "" Then
							' An empty cell is stored as 0. The completeness check below counts
							' zeros as missing.
							TWE.Wertung = 0
						Else
							TWE.Wertung = CDbl(Grid1.Item(hCol, hRow).Value.ToString)
						End If
						TWE.Save()
					Next iTanz

                    ' Tanz_Str is written once per judge after the per-dance saves, so the record
                    ' is saved a second time.
                    TWE.Tanz_Str = sTanz_Str
                    TWE.Save()


				Next iWR

			Case "PO"
				'UPGRADE_WARNING: Es wurde eine Obergrenze von Wertung.AnzWRichter angegeben. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8AE1DE22-2FFD-4D83-8E85-3BBD0314CAA5"'
				For iWR = 1 To Wertung.AnzWRichter
					
					'UPGRADE_WARNING: Es kann auf die Standardeigenschaft eines Objekts nicht verwiesen werden. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v70/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
					For iPaar = 0 To CShort(Grid1.RowCount - 1)
                        ' In "PO" column 0 holds the start number, and columns 1 to AnzWRichter
                        ' hold that couple's mark from each judge.
                        hCol = 0
                        hRow = iPaar
                        iStartnummer = Val(Grid1.Item(hCol, hRow).Value.ToString)
                        With TWE
                            .Nr = txtTurnier.Text
                            .Zeile = txtStartklasse.Text
                            .Runde = txtRunde.Text
                            .WRNr = iWR
                            .Startnummer = iStartnummer
                            .SeekNrDirekt()
                            hCol = iWR
                            ' Me.iTanz is the form's dance, not the local loop variable of the
                            ' same name, so every row in "PO" is saved for one fixed dance.
                            .Tanz = Me.iTanz
                            If Grid1.Item(hCol, hRow).Value.ToString = "" Then
                                .Wertung = 0
                            Else
                                .Wertung = CDbl(Grid1.Item(hCol, hRow).Value.ToString)
                            End If
                            .Tanz_Str = sTanz_Str
                            .Save()
                        End With
                    Next iPaar
				Next iWR
                ' PerformClick raises Click only when the button can be selected. If it is hidden
                ' or disabled, no intermediate result is calculated.
                Call cmdZwischenergebnisRechnen.PerformClick()

			Case "PZ"
				'UPGRADE_WARNING: Es wurde eine Obergrenze von Wertung.AnzTaenze angegeben. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8AE1DE22-2FFD-4D83-8E85-3BBD0314CAA5"'
				For iTanz = 1 To Wertung.AnzTaenze
					
					'UPGRADE_INFO (#7197): Mit erweiterter Eigenschaft, Standard-Hinweis: 'Least'. Neue Funktion 'Max' unbedingt überprüfen!'
					For iPaar = 1 To CShort(Grid1.ColumnCount - 1)
                        hRow = 0
                        hCol = iPaar
                        iStartnummer = Val(Grid1.Columns(hCol).HeaderText.ToString)
                        With TWE
                            .Nr = txtTurnier.Text
                            .Zeile = txtStartklasse.Text
                            .Runde = txtRunde.Text
                            ' Me.iWR is the form-level judge, so "PZ" stores every cell for that
                            ' one judge. Rows are dances and column headers are start numbers.
                            .WRNr = Me.iWR
                            .Startnummer = iStartnummer
                            .SeekNrDirekt()
                            hRow = iTanz - 1
                            .Tanz = iTanz
                            If Grid1.Item(hCol, hRow).Value.ToString = "" Then
                                .Wertung = 0
                            Else
                                .Wertung = CDbl(Grid1.Item(hCol, hRow).Value.ToString)
                            End If
                            .Tanz_Str = sTanz_Str
                            .Save()
                        End With
                    Next iPaar

                Next iTanz

			Case "PE"
				'UPGRADE_INFO (#7197): Mit erweiterter Eigenschaft, Standard-Hinweis: 'Least'. Neue Funktion 'Max' unbedingt überprüfen!'
				For iPaar = 1 To CShort(Grid1.RowCount)
					'UPGRADE_WARNING: Es wurde eine Obergrenze von Wertung.AnzTaenze angegeben. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8AE1DE22-2FFD-4D83-8E85-3BBD0314CAA5"'
					For iTanz = 1 To CShort(Grid1.ColumnCount - 1)
                        hCol = 0
                        ' In "PE" each grid row is a judge (WRNr = row + 1). Column headers are
                        ' start numbers.
                        hRow = iPaar - 1
                        iStartnummer = Val(Grid1.Columns(iTanz).HeaderText.ToString)
                        With TWE
                            .Nr = txtTurnier.Text
                            .Zeile = txtStartklasse.Text
                            .Runde = txtRunde.Text
                            .WRNr = iPaar
                            .Startnummer = iStartnummer
                            .SeekNrDirekt()
                            hCol = iTanz
                            ' Me.iTanz is the form-level dance, so all "PE" marks go to one dance,
                            ' and iTanz here only picks the grid column.
                            .Tanz = Me.iTanz
                            If Grid1.Item(hCol, hRow).Value.ToString = "" Then
                                .Wertung = 0
                            Else
                                .Wertung = CDbl(Grid1.Item(hCol, hRow).Value.ToString)
                            End If
                            .Tanz_Str = sTanz_Str
                            .Save()
                        End With
                    Next iTanz
				Next iPaar
                Call cmdZwischenergebnisRechnen.PerformClick()

            Case Else
                X = DoMsg(31010, "Wertung / cmdSpeichern_Click - 1 (" & Wertung.Wertungsart & ")", Nothing)

		End Select

        ' This closes the recordset opened at the start of the method. When an error stops the
        ' save before this point, ICT_Err_Handler closes it instead.
        DbXCloseRecordset(tblWertung)
        bWertungZu = True

        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' These flags are cleared before cmdWertung_Click may be called, so that call does not ask
        ' about unsaved data.
        Text1Changed = 0
        DatenGespeichert = True

        Select Case Wertung.Wertungsart
            Case "M", "A" 'Versionsänderung
                sGPPOK = True

            Case "PV", "PO", "PZ", "PE"
                sGPPOK = True
                ' The count is reset here, so it covers only the current check. The completeness
                ' check does not reset it for "M"/"A".
                hAnzWertungenFehlen = 0
                ' Grid1_CellValidated keeps PO and PE places under the couple's 0-based grid
                ' position, PV and PZ places under the dance's 0-based grid row.
                hVersatz = IIf(Wertung.Wertungsart = "PO" Or Wertung.Wertungsart = "PE", 1, 0)
                With Aktuell
                    'UPGRADE_WARNING: Es wurde eine Obergrenze von Wertung.AnzTaenze angegeben. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8AE1DE22-2FFD-4D83-8E85-3BBD0314CAA5"'
                    For tmp0 = hVersatz To Wertung.AnzTaenze - 1 + hVersatz
						'UPGRADE_WARNING: Es wurde eine Obergrenze von .AnzPaare angegeben. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8AE1DE22-2FFD-4D83-8E85-3BBD0314CAA5"'
						For tmp1 = 1 - hVersatz To .AnzPaare - hVersatz
							'UPGRADE_WARNING: Es wurde eine Obergrenze von Wertung.AnzWRichter angegeben. Klicken Sie hier, um weitere Informationen zu erhalten: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8AE1DE22-2FFD-4D83-8E85-3BBD0314CAA5"'
							For iWR = 1 To Wertung.AnzWRichter
								' tabGPP is indexed (dance, couple, judge), and a 0 entry counts
								' as missing. With 2 dances, 6 couples and 5 judges there are 60
								' entries, and 3 zeros show "3 Wertungen fehlen noch".
								If tabGPP(tmp0, tmp1, iWR) = 0 Then
									sGPPOK = False
									hAnzWertungenFehlen = hAnzWertungenFehlen + 1
								End If
							Next iWR
						Next tmp1
					Next tmp0
				End With
			Case Else
                X = DoMsg(31010, "Wertung / cmdSpeichern_Click - 2 (" & Wertung.Wertungsart & ")", Nothing)
        End Select

        stbMeldung.Panels(1).Text = CStr(hAnzWertungenFehlen) & " Wertungen fehlen noch"
        stbMeldung.Refresh()

        ' The prompt to start the evaluation appears only when no mark is missing. "M"/"A" always
        ' reach it.
        If sGPPOK Then
            X = DoMsg(31059, Nothing, Nothing)

            Select Case X
                Case vbYes
                    cmdWertung_Click(cmdWertung, New System.EventArgs())
                    ' After a Yes, the form closes unless frmTurnierklassen is open.
                    If Not FensterSichtbar("frmTurnierklassen") Then
                        Me.Close()
                    End If
                Case vbNo
                    'DoNothing
                Case Else
                    X = DoMsg(31010, "Wertung / cmdSpeichern_Click - 3 ()", Nothing)
            End Select
        End If

        Exit Sub
ICT_Err_Handler:
        Select Case Err.Number

            Case Else
                MessageBox.Show(Err.Description)
                ' A bad cell or a failed statement stops the save. The recordset is closed, the
                ' data stays marked as unsaved, and the completeness check and final prompt do not run.
                If Not bWertungZu Then DbXCloseRecordset(tblWertung)
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub

        End Select


 
    End Sub
	Private Sub cmdWertung_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWertung.Click
        Dim tmp As String
        Dim frmR As frmRundeSetzen

		' The comparison is text against text. When the current round differs from the one shown,
		' the shown round is made current first, so the evaluation uses these marks.
		If Aktuell.Nr <> txtTurnier.Text Or Aktuell.Zeile <> txtStartklasse.Text Or Aktuell.Runde <> txtRunde.Text Then
			X = DoMsg(31040, Nothing, Nothing)
            ' Show raises the form's Load so its class list is filled before the fields below are
            ' set. Hide keeps it out of sight.
            frmR = New frmRundeSetzen
            frmR.Show()
            frmR.Hide()
            frmR.txtNr.Text = txtTurnier.Text
            ' Class numbers start at 1 and combo indexes at 0, so class 1 selects index 0.
            frmR.cboZeile.SelectedIndex = txtStartklasse.Text - 1
            frmR.txtRunde.Text = txtRunde.Text
            frmR.cmdStarten_Click(Nothing, New System.EventArgs())
            frmR.Close()
		End If
		' Answering No to message 31045 aborts the evaluation while unsaved changes remain.
		If DatenGespeichert = False Then
            X = DoMsg(31045, "", Nothing)
			If X = vbNo Then
				Exit Sub
			End If
		End If
        ' The choice uses Auswertungsart, not the Wertungsart used for entry, so the entry layout
        ' and the calculation method are chosen separately.
        Select Case Wertung.Auswertungsart
            Case "M", "A" 'Versionsänderung
                tmp = "Markwertung"
                LogfileSchreiben("WE", tmp, "", "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
                Wertung.MarkWertung()

            Case "S"
                tmp = "Skatingwertung"
                LogfileSchreiben("WE", tmp, "", "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
                ' ReDim clears the array and sizes it to indexes 0 to 99 in both dimensions before
                ' each skating run.
                ReDim hZwischenergebnis(99, 99)
                Wertung.SkatingWertung("", hZwischenergebnis)

            Case "P"
                tmp = "Platzsummen"
                LogfileSchreiben("WE", tmp, "", "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
                Wertung.PlatzsummenWertung()

            Case Else
                'No Action

        End Select
    End Sub

    Private Sub cmdWertungOnline_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWertungOnline.Click
        Select Case Wertung.Wertungsart

            Case "M", "A" 'Versionsänderung
                WertungOnlineErmitteln()

            Case Else
                'No Action

        End Select

    End Sub

    Private Sub frmWertung_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Modifier flags sit above bit 16 of KeyData. Ctrl+PageUp (&H20021) gives 2, and Shift
        ' alone gives 1.
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        ' These keys reach the form while a control has focus only when KeyPreview is set.
        Select Case KeyCode

            Case System.Windows.Forms.Keys.Escape
                Call cmdAbbrechen_Click(cmdAbbrechen, New System.EventArgs())

            Case System.Windows.Forms.Keys.PageUp
                Call cmdPrev_Click(cmdPrev, New System.EventArgs())

            Case System.Windows.Forms.Keys.PageDown
                Call cmdNext_Click(cmdNext, New System.EventArgs())

            Case Else
                '-

        End Select

    End Sub

End Class

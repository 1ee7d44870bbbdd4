' Writes an HTML menu page for one tournament class that links to one detail page per round. The
' tournament number comes from txtNr and the class row from the item data of cboZeile's selected
' entry. That pair feeds the output file name, the database lookups and each round link.
' HTML_Wertungsdetails_Menu writes the head, title and event line, then one link per
' Turnier_Runden row. It ends by calling HTML_Copyright, which writes the footer and the closing
' body and html tags, so the file must be closed only after that call.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmWertungDrucken
	Inherits System.Windows.Forms.Form

	Public Sub HTML_Wertungsdetails_Menu()
		Dim xFNr As Short
        Dim xKlasseBez, xText, xTitel, xAnlassOrt, xAnlassDatum, xAnlassVeranstalter, xDisziplin, xKlasseDetail, xTurnierart As String
		Dim r, xNr As Integer
		Dim r3 As DAO.Recordset
		Dim r8 As DAO.Recordset
		Dim xAbk, xErgebnis As String
        Dim xBezeichnung As String

        Dim myTur As New cTurnierstammdaten
		Dim myTurnierklasse As New cTurnierklassen
		Dim SQL As String


		Dim xDataDir, sDateiname As String
		Dim xOffset As Integer
		' The offset is read from the private ini file with a default of "0", so without an entry
		' the file numbers equal the tournament number.
		xOffset = PrivIniLesen("OffsetNennungsDb", "0", "")
		
		xDataDir = PrivIniLesen("DataDir", "%AppPath", "")
		
		' The offset shifts only the number in file names; the database lookups and the footer use
		' the plain number from txtNr. Example: number 12, offset 100, class row 3 gives
		' DRANOVAN_0112_WM_03.HTM. Sums above 9999 simply get more digits.
		sDateiname = xDataDir & "DRANOVAN_" & VB6.Format(CDbl(txtNr.Text) + xOffset, "0000") & "_WM_" & VB6.Format(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "00") & ".HTM"
		
		xFNr = SeqFileOpen(sDateiname, "OUTPUT", "WRITE")
		
		SQL = "SELECT * FROM abkuerzung ORDER BY nr;"
		' A snapshot of every abbreviation, ordered by nr, stays open through the round loop so
		' AbkErmitteln can look up each round type. It is closed only after the loop.
		r3 = dbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
		
		' txtNr must hold a number here and in the CInt calls below; SeekNr supplies the place,
		' date and organizer used in the event line.
		myTur.Nr = txtNr.Text
		Call myTur.SeekNr()
		
		xAnlassOrt = myTur.Ort
		xAnlassDatum = myTur.Datum
		xAnlassVeranstalter = myTur.Veranstalter
		
		myTurnierklasse.Nr = txtNr.Text
		myTurnierklasse.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
		
		Call myTurnierklasse.SeekNr()
		
		Select Case Sprache_Renamed
			Case "DE"
                xKlasseDetail = myTurnierklasse.AlterLangtext
                xDisziplin = myTurnierklasse.KlasseLangtext
                xKlasseBez = myTurnierklasse.DisziplinLangtext
                xTurnierart = myTurnierklasse.TurnierartLangtext
            Case "EN"
                xKlasseDetail = myTurnierklasse.AlterLangtextEN
                xDisziplin = myTurnierklasse.KlasseLangtextEN
                xKlasseBez = myTurnierklasse.DisziplinLangtextEN
                xTurnierart = myTurnierklasse.TurnierartLangtextEN
            Case Else

        End Select

        ' Every language other than DE takes the English description, even where the Select above
        ' left the long texts empty.
        If Sprache_Renamed = "DE" Then
            xBezeichnung = myTurnierklasse.BezeichnungLang
        Else
            xBezeichnung = myTurnierklasse.BezeichnungLangEN
        End If

        ' The class description wins; only when it is empty is the title built from four parts,
        ' e.g. "Turnierart / Klasse / Alter / Disziplin" with the language's long texts.
        If xBezeichnung <> "" Then
            xTitel = xBezeichnung
        Else
            xTitel = xTurnierart & " / " & xKlasseBez & " / " & xKlasseDetail & " / " & xDisziplin
        End If

        ' xAnlassDatum is reused to hold the whole event line, e.g. "Ort / Datum / Veranstalter".
        xAnlassDatum = xAnlassOrt & " / " & xAnlassDatum & " / " & xAnlassVeranstalter
		
		
		' The head is written first, then the stylesheet, so the styles sit inside head before the
		' visible heading.
		xText = ConvertANSItoHTML("<html><head><title>")
		SeqFileWrite(xFNr, xText)

		xText = ConvertANSItoHTML(lblText("wertungsdetails", Sprache_Renamed) & " - " & xTitel)
		SeqFileWrite(xFNr, xText)
		
		xText = ConvertANSItoHTML("</title>")
		SeqFileWrite(xFNr, xText)
		
		Call HTML_Stylesheet(xFNr, "PROP")
		
		xText = ConvertANSItoHTML("</head>")
		SeqFileWrite(xFNr, xText)
		
		xText = ConvertANSItoHTML("<center><H1>" & lblText("wertungsdetails", Sprache_Renamed) & "</H1></center>")
		SeqFileWrite(xFNr, xText)
		
		xText = ConvertANSItoHTML("<p>")
		SeqFileWrite(xFNr, xText)
		
		xText = ConvertANSItoHTML("<center>" & xTitel & "<br>")
		SeqFileWrite(xFNr, xText)
		
		xText = ConvertANSItoHTML(xAnlassDatum & "</center>")
		SeqFileWrite(xFNr, xText)
		
		xText = ConvertANSItoHTML("<p>")
		SeqFileWrite(xFNr, xText)
		
		' Rows are ordered by Runde, so links appear in round order. With no rows the page still
		' gets its heading and footer but no links.
		SQL = "SELECT * FROM Turnier_Runden WHERE Nr = " & CInt(txtNr.Text) & " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " ORDER BY Runde;"
		r8 = dbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
		
		Do While Not r8.EOF
			' xBezeichnung is overwritten here with the round's own name; the class description is
			' no longer needed once xTitel is set.
			Call DbTblToKon(r8, r, "Runde")
			Call DbTblToKon(r8, xNr, "Art_Runde")
			Call DbTblToKon(r8, xBezeichnung, "Bez_Runde")
			
			xAbk = AbkErmitteln(r3, xNr, "TEXT", "", "")
			' This relative name must match the file written for each round's detail page, with
			' the round number padded to two digits. Example: round 2 gives DRANOVAN_0112_WE_03_02.HTM.
			' Because the link carries no DataDir, those pages have to sit in the same folder as
			' this menu.
			sDateiname = "DRANOVAN_" & VB6.Format(CDbl(txtNr.Text) + xOffset, "0000") & "_WE_" & VB6.Format(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "00") & "_" & VB6.Format(r, "00") & ".HTM"
			
			' German and any other language add the round-type abbreviation in parentheses;
			' English leaves it out. Example: unnamed round 3 gives "3. <round label> (abbr)",
			' while a round named "Final" gives "Final <round label> (abbr)".
			Select Case Sprache_Renamed
				Case "DE"
                    If xBezeichnung <> "" Then
                        xErgebnis = xBezeichnung & " " & lblText("runde", Sprache_Renamed) & " (" & xAbk & ")"
                    Else
                        xErgebnis = Trim(CStr(r)) & ". " & lblText("runde", Sprache_Renamed) & " (" & xAbk & ")"
                    End If

                Case "EN"
                    If xBezeichnung <> "" Then
                        xErgebnis = xBezeichnung & " " & lblText("runde", Sprache_Renamed)
                    Else
                        xErgebnis = Trim(CStr(r)) & ". " & lblText("runde", Sprache_Renamed)
                    End If
                Case Else
                    If xBezeichnung <> "" Then
                        xErgebnis = xBezeichnung & " " & lblText("runde", Sprache_Renamed) & " (" & xAbk & ")"
                    Else
                        xErgebnis = Trim(CStr(r)) & ". " & lblText("runde", Sprache_Renamed) & " (" & xAbk & ")"
                    End If
            End Select


            xErgebnis = "<a href=""" & sDateiname & """>" & xErgebnis & "</a>"

			
			xText = ConvertANSItoHTML(xErgebnis & "<br>")
			SeqFileWrite(xFNr, xText)
			
			r8.MoveNext()
		Loop 
		
		xText = ConvertANSItoHTML("<p>")
		SeqFileWrite(xFNr, xText)
		
		' Both recordsets are closed before the footer, which opens its own tournament lookup.
		Call dbXCloseRecordset(r8)
		Call dbXCloseRecordset(r3)
		
		Call HTML_Copyright(CInt(txtNr.Text), xFNr)
		
		Call SeqFileClose(xFNr)
	End Sub

    ''' <summary>
    ''' Writes the page footer and closes the document, so it must be the last write before
    ''' SeqFileClose. xNr selects the tournament whose SpracheAbk picks the footer language,
    ''' independent of Sprache_Renamed.
    ''' </summary>
    Public Sub HTML_Copyright(ByVal xNr As Long, ByRef xFNr As Short)
        Dim Tur As New cTurnierstammdaten

        Tur.Nr = xNr
        Tur.SeekNr()
		
		' In IDSF mode the footer opens a small colored centered block; otherwise it writes a rule
		' and a last-updated line with the current date and time.
		Select Case hHTMLOutput
			Case "IDSF"
				SeqFileWrite(xFNr, ConvertANSItoHTML("<DIV STYLE='font-size: 8pt; color: #CC00CC'><center>"))
			Case Else
				SeqFileWrite(xFNr, ConvertANSItoHTML("<hr size=1>"))
				SeqFileWrite(xFNr, ConvertANSItoHTML("<font size=-1><I>Last updated: " & Now & "<br></font>"))
		End Select
		
		' Only EN gets English text; DE and any unknown language get the German wording, with the
		' serial number taken from Aktuell.Seriennummer.
		Select Case Tur.SpracheAbk
			Case "DE"
                SeqFileWrite(xFNr, ConvertANSItoHTML("<font size=-1>Erstellt mit DRANOVAN 11.15 / Copyright (c) by Karl Renvilix 1994 - 2014 (SNr.: " & SeriennummerExtrahieren(Aktuell.Seriennummer) & ")"))
                SeqFileWrite(xFNr, ConvertANSItoHTML(" / nähere Informationen unter <a href=""http://www.weissl.com"" target=_blank>http://www.weissl.com</a>"))
            Case "EN"
                SeqFileWrite(xFNr, ConvertANSItoHTML("<font size=-1>Created by DRANOVAN 11.15 / Copyright (c) by Karl Renvilix 1994 - 2014 (SNr.: " & SeriennummerExtrahieren(Aktuell.Seriennummer) & ")"))
                SeqFileWrite(xFNr, ConvertANSItoHTML(" / more information see at <a href=""http://www.weissl.com"" target=_blank>http://www.weissl.com</a>"))
            Case Else
                SeqFileWrite(xFNr, ConvertANSItoHTML("<font size=-1>Erstellt mit DRANOVAN 11.15 / Copyright (c) by Karl Renvilix 1994 - 2014 (SNr.: " & SeriennummerExtrahieren(Aktuell.Seriennummer) & ")"))
                SeqFileWrite(xFNr, ConvertANSItoHTML(" / nähere Informationen unter <a href=""http://www.weissl.com"" target=_blank>http://www.weissl.com</a>"))
        End Select
		
		' Each opening branch above has its matching close here, so both Select statements must
		' test the same hHTMLOutput values.
		Select Case hHTMLOutput
			Case "IDSF"
				SeqFileWrite(xFNr, ConvertANSItoHTML("</center></div></div>"))
			Case Else
				SeqFileWrite(xFNr, ConvertANSItoHTML("</font>"))
		End Select
		
		SeqFileWrite(xFNr, ConvertANSItoHTML("</body>"))
        SeqFileWrite(xFNr, ConvertANSItoHTML("</html>"))
    End Sub
End Class

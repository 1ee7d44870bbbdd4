' Writes an HTML table of marks for one class of a tournament and returns the path of the written
' file. For each couple, the table lists each judge's marks in each dance for every round the
' couple danced. Header data comes from the tournament, class and round objects looked up by Nr
' and Zeile. Couples are then read in place order, and each couple's Wertung rows, sorted by round
' and judge, are buffered into a dance-by-judge array. Whenever the round changes, and once after
' the last row, WertungDrucken01 renders the buffered round, so the array and the many variables
' passed to it are shared between the two methods. A start number of zero reports every couple,
' any other value only that couple, and the HTMLOutput setting switches between the default and an
' IDSF layout.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Runtime.InteropServices
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmWertungDrucken
    Inherits System.Windows.Forms.Form

    'Einen PaarWertungsspiegel als HTML-Datei erstellen
    Public Function HTML_Wertungen_Alle_Paare(ByVal xNr As Long, ByVal xZeile As Long, ByVal xStartnummer As Long) As String
        Dim AuswertMode As Short
        Dim AktuellesPaar As Short
        Dim hFileNr As Short
        Dim PrintLine As String
        Dim FileName As String
        Dim Rundentitel() As String
        Dim Absatz As String
        Dim TblBgCol As String
        Dim Tanzname() As String
        Dim Klammer As Short
        Dim AuswertArt As Short
        Dim P0 As Short
        Dim Zeichen As String
        Dim j As Integer
        Dim Fontsize As Integer
        Dim AnzTaenze As Short
        Dim hPlatz20Anz As Short
        Dim rs2 As DAO.Recordset
        Dim rs, rs3 As DAO.Recordset
        Dim hSQL As String
        Dim hInhalt As Object
        Dim ap As New cTurnierstammdaten ''Klasseninstanz bilden
        Dim aKl As New cTurnierklassen ''Klasseninstanz bilden
        Dim aRd As New cTurnierrunden ''Klasseninstanz bilden
        Dim aTN As New cTurnierteilnehmer ''Klasseninstanz bilden

        ' Marks buffer, first index the dance (filled from 1 to AnzTaenze), second the judge
        ' number read from the Wertung row; it is refilled for each round before being handed to
        ' WertungDrucken01.
        Dim Wertung(20, 20) As Double
        Dim der_die As String = ""
        Dim Mode As String = ""
        Dim Runde As Integer
        Dim WRichter As Integer
        Dim PlatzVon As Integer
        Dim PlatzBis As Integer
        Dim AnzWR As Short

        Dim LastPlatz As Short
        Dim LastRunde As Integer

        Dim LastAngezeigteRnd As Short

        Dim Platzangabe As String
        Dim Resultat As String

        Dim RndTrenner As Integer

        Dim embelishTitel As String
        Dim r As Boolean

        Dim S As Double
        Dim RndSatz As Integer

        Dim outLine2 As String
        Dim hBgcolor, hTitle As String

        Dim myStartNummer As Integer

        Dim RekIDOffset As Integer      'Offset der Bezugsdatenbasis

        ' Defaults to DRANOVAN. Only the value IDSF changes the layout below: an extra title row,
        ' a place column on the right, couple names on one line and no club.
        Me.hHTMLOutput = PrivIniLesen("HTMLOutput", "DRANOVAN", "")

        hBgcolor = "#DDDDDD"
        TblBgCol = "#CCCCCC"
        hTitle = "#FFDDDD"

        Select Case hHTMLOutput
            Case "IDSF"
                embelishTitel = "#DDDDDD"
            Case Else
                embelishTitel = "#DDDDDD"
        End Select

        'Kopfdaten für Turnier ermitteln

        On Error GoTo ErrorHandler

        ' The offset is added to xNr only in the file name; every query below uses xNr unchanged.
        RekIDOffset = CInt(PrivIniLesen("OffsetNennungsDb", "0", ""))

        LastPlatz = 0

        With ap
            .Nr = xNr : .SeekNr() : Sprache_Renamed = .SpracheAbk
        End With

        With aKl
            .Nr = xNr : .Zeile = xZeile : .SeekNr() : AnzWR = .AnzWR
        End With

        With aRd
            ' Positions on the record of the class's last round (MaxRunde). Its dance count is
            ' then also handed to TaenzeErmitteln together with the Taenze array used for the
            ' column headers.
            .Nr = xNr : .Zeile = xZeile : .Runde = aKl.MaxRunde : .SeekNr()
            AnzTaenze = aRd.AnzTaenze
        End With

        'Kopfdaten für Seite generieren

        Select Case Sprache_Renamed
            Case "DE"
                Absatz = aKl.TurnierartLangtext & " / " & aKl.DisziplinLangtext & " / " & aKl.AlterLangtext & " / " & aKl.KlasseLangtext
            Case "EN"
                If aKl.BezeichnungLangEN <> "" Then
                    Absatz = aKl.TurnierartLangtextEN & " / " & aKl.DisziplinLangtextEN & " / " & aKl.AlterLangtextEN & " / " & aKl.KlasseLangtextEN
                Else
                    Absatz = aKl.BezeichnungLangEN
                End If
            Case Else
                Absatz = aKl.TurnierartLangtext & " / " & aKl.DisziplinLangtext & " / " & aKl.AlterLangtext & " / " & aKl.KlasseLangtext
        End Select

        Platzangabe = ap.Ort & " / " & ap.Datum & " / " & ap.Veranstalter
        ' Example with xNr = 12, offset 0 and xZeile = 3: "DRANOVAN_0012_WG_03.HTM", or
        ' "DRANOVAN_0012_WG_03_0007.HTM" for start number 7. The single-couple report therefore never
        ' overwrites the full report.
        If xStartnummer = 0 Then
            FileName = PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_" & VB6.Format(xNr + RekIDOffset, "0000") & "_WG_" & VB6.Format(xZeile, "00") & ".HTM"
        Else
            FileName = PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_" & VB6.Format(xNr + RekIDOffset, "0000") & "_WG_" & VB6.Format(xZeile, "00") & "_" & xStartnummer.ToString("0000") & ".HTM"
        End If

        ' The file name becomes the return value right after opening. A caller therefore still
        ' receives it when a later step raises an error and the handler resumes.
        hFileNr = SeqFileOpen(FileName, "OUTPUT", "WRITE")
        HTML_Wertungen_Alle_Paare = FileName

        PrintLine = ConvertANSItoHTML("<html><head>")
        SeqFileWrite(hFileNr, PrintLine)

        'Formatvorlagen (Stylesheets) definieren und einbinden
        If AnzWR > 7 Then
            HTML_Stylesheet(hFileNr, "PROPSMALL")
        Else
            HTML_Stylesheet(hFileNr, "PROP")
        End If

        PrintLine = ConvertANSItoHTML("<title>")
        SeqFileWrite(hFileNr, PrintLine)
        PrintLine = ConvertANSItoHTML(lblText("rankingreport", Sprache_Renamed) & " - " & Platzangabe)
        SeqFileWrite(hFileNr, PrintLine)
        PrintLine = ConvertANSItoHTML("</title></head>")
        SeqFileWrite(hFileNr, PrintLine)

        'Seitenkopfdaten einbinden
        HTML_Header(hFileNr, "rankingreport", 100)

        'Angaben zur Veranstaltung
        HTML_Veranstaltungsdaten(hFileNr, xNr, xZeile)

        'Wertungsrichter auflisten

        HTML_Wertungsrichter(xNr, xZeile, hFileNr, aKl, 100)

        'Table Init
        PrintLine = ConvertANSItoHTML("<table width=100% border=0 ALIGN=CENTER CELLPADDING=1 CELLSPACING=1>")
        SeqFileWrite(hFileNr, PrintLine)

        With aKl
            Call TaenzeErmitteln(.AlterNr, .KlasseNr, .DisziplinNr, .TurnierartNr, Taenze, AnzTaenze, Sprache_Renamed, "", 0, 0, 0)
        End With
        ' With more than 5 dances, each header column shows two dances, i and i + RndTrenner. For
        ' example, 10 dances give 5 columns headed "1/6", "2/7" and so on; 7 dances give 4 columns,
        ' the last one with dance 7 alone, as in WertungDrucken01.
        If AnzTaenze > 5 Then
            ' j is reused afterwards as the number of column groups in both header rows and in the
            ' separator colspan.
            j = Int((AnzTaenze + 1) / 2)
            RndTrenner = j
        Else
            j = AnzTaenze
            RndTrenner = 0
        End If

        Select Case hHTMLOutput
            Case "IDSF"
                PrintLine = ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD ALIGN=CENTER COLSPAN=99 STYLE='font-size: 10pt; color: #FFFFDD'><B>Table of Marks</B></TD></TR>")
                SeqFileWrite(hFileNr, PrintLine)
            Case Else
        End Select

        ' The place, participant and round headers span both header rows; the dance headers take
        ' the first row and the judge letters the second.
        PrintLine = ConvertANSItoHTML("<tr><td align=center rowspan=2 bgcolor='" & hBgcolor & "'>" & lblText("platz", Sprache_Renamed))
        SeqFileWrite(hFileNr, PrintLine)
        PrintLine = ConvertANSItoHTML("<td align=center rowspan=2 bgcolor='" & hBgcolor & "'>" & lblText("teilnehmer", Sprache_Renamed))
        SeqFileWrite(hFileNr, PrintLine)
        PrintLine = ConvertANSItoHTML("<td align=center rowspan=2 bgcolor='" & hBgcolor & "'>" & lblText("runde", Sprache_Renamed))
        SeqFileWrite(hFileNr, PrintLine)

        For AktuellesPaar = 1 To j
            ' Each dance group spans one cell per judge plus the sum cell S of the second header
            ' row. With 5 judges that is colspan 6.
            PrintLine = ConvertANSItoHTML("<td align=center colspan=" & aKl.AnzWR + 1 & " bgcolor='" & hBgcolor & "'>" & Taenze(AktuellesPaar).Text)
            SeqFileWrite(hFileNr, PrintLine)
            ' A second dance is added only when its index exists. With 7 dances RndTrenner is 4,
            ' so groups 1 to 3 show 1/5, 2/6 and 3/7, while group 4 shows only dance 4 because 4 +
            ' 4 exceeds 7.
            If RndTrenner > 0 And AktuellesPaar + RndTrenner <= AnzTaenze Then
                PrintLine = ConvertANSItoHTML("/" & "<br>" & Taenze(AktuellesPaar + RndTrenner).Text)
                SeqFileWrite(hFileNr, PrintLine)
            End If
        Next

        PrintLine = ConvertANSItoHTML("<td align=center rowspan=2 bgcolor='" & hBgcolor & "'>" & lblText("summeoderplatz", Sprache_Renamed))
        SeqFileWrite(hFileNr, PrintLine)

        Select Case hHTMLOutput
            Case "IDSF"
                PrintLine = ConvertANSItoHTML("<td align=center rowspan=2 bgcolor='" & hBgcolor & "'>" & lblText("platz", Sprache_Renamed))
                SeqFileWrite(hFileNr, PrintLine)
            Case Else
        End Select

        PrintLine = ConvertANSItoHTML("</tr>")
        SeqFileWrite(hFileNr, PrintLine)

        PrintLine = ConvertANSItoHTML("<tr>")
        SeqFileWrite(hFileNr, PrintLine)
        outLine2 = ""

        'Briefkopfzeile
        For hPlatz20Anz = 1 To AnzWR
            ' Judges are lettered from A, since Chr(1 + 64) is "A". Five judges therefore give A
            ' to E, followed by the sum column S.
            outLine2 = outLine2 & "<td align=center bgcolor='" & hBgcolor & "'>" & Chr(hPlatz20Anz + 64)
        Next
        outLine2 = outLine2 & "<td align=center bgcolor='" & hBgcolor & "'><i>S</i>"

        'Briefkopfzeilenausgabe
        For AktuellesPaar = 1 To j
            ' The same judge-letter block is repeated once per dance group so that it lines up
            ' under each dance header.
            PrintLine = ConvertANSItoHTML(outLine2)
            SeqFileWrite(hFileNr, PrintLine)
        Next

        PrintLine = ConvertANSItoHTML("</tr>")
        SeqFileWrite(hFileNr, PrintLine)

        ' The separator row spans one cell per judge plus S in each of the j groups, plus five
        ' fixed columns. With 5 judges and 5 groups that is 6 * 5 + 5 = 35.
        PrintLine = ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN=" & CStr((aKl.AnzWR + 1) * j + 5) & "><IMG src='' WIDTH=1></TD></TR>")
        SeqFileWrite(hFileNr, PrintLine)

        If xStartnummer = 0 Then
            ' Ordering by Platz lists couples in their final ranking. With a start number, the
            ' query returns only that couple.
            hSQL = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & xNr & "   AND Zeile = " & xZeile & " ORDER BY Platz;"
        Else
            hSQL = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & xNr & "   AND Zeile = " & xZeile & " AND Paar = " & xStartnummer & " ORDER BY Platz;"
        End If

        rs3 = DbXOpenRecordset(dbDRANOVAN, hSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)

        While Not rs3.EOF
            ' r marks that the current couple's row has been opened and its IDSF place cell is
            ' still pending.
            r = False
            Call DbTblToKon(rs3, myStartNummer, "Paar")
            'Teilnehmerzeile

            With aTN
                .Nr = xNr : .Zeile = xZeile : .Paar = myStartNummer : .SeekNr()
            End With

            PlatzVon = aTN.PlatzVon : PlatzBis = aTN.PlatzBis
            LastRunde = 0

            ' Sorting by Runde and then WRichter keeps all judges of a round together, which the
            ' round-change test below relies on.
            hSQL = "SELECT * FROM Wertung WHERE Nr = " & xNr & "   AND Zeile = " & xZeile & "   AND Startnummer = " & myStartNummer & " ORDER BY Runde, WRichter"

            ' The recordset of the previous couple is closed before the next one is opened; the
            ' last one is closed after the loop.
            If Not rs Is Nothing Then DbXCloseRecordset(rs)
            rs = DbXOpenRecordset(dbDRANOVAN, hSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)

            Do While Not rs.EOF
                Call DbTblToKon(rs, WRichter, "WRichter") 'per Wertungsrichter...
                Call DbTblToKon(rs, Runde, "Runde")
                ' LastRunde is 0 only on the couple's first Wertung row, so the place and name
                ' cells are opened once per couple.
                If LastRunde = 0 Then
                    'Ermitteln Anzahl Runden
                    hSQL = "SELECT Count(*) AS AnzRunden FROM Wertung WHERE Nr = " & xNr & "   AND Zeile = " & xZeile & "   AND Startnummer = " & myStartNummer & "   AND WRichter = 1;"

                    rs2 = DbXOpenRecordset(dbDRANOVAN, hSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
                    If rs2.RecordCount > 0 Then
                        Call DbTblToKon(rs2, LastAngezeigteRnd, "AnzRunden")
                    Else
                        LastAngezeigteRnd = 0
                    End If
                    DbXCloseRecordset(rs2)

                    PrintLine = ConvertANSItoHTML("<tr>")
                    SeqFileWrite(hFileNr, PrintLine)

                    PrintLine = ConvertANSItoHTML("<td rowspan=" & Trim(CShort(LastAngezeigteRnd)) & " align=center bgcolor='" & hBgcolor & "'>")
                    SeqFileWrite(hFileNr, PrintLine)
                    r = True
                    ' A single place prints as "4."; a shared place, e.g. PlatzVon 4 and PlatzBis
                    ' 6, prints as "4. - 6.".
                    If PlatzVon = PlatzBis Or PlatzBis = 0 Then
                        PrintLine = ConvertANSItoHTML(Trim(PlatzVon) & ".")
                        SeqFileWrite(hFileNr, PrintLine)
                    Else
                        PrintLine = ConvertANSItoHTML(Trim(PlatzVon) & ". - " & Trim(PlatzBis) & ".")
                        SeqFileWrite(hFileNr, PrintLine)
                    End If

                    PrintLine = ConvertANSItoHTML("<td rowspan=" & Trim(CShort(LastAngezeigteRnd)) & " align=center>")
                    SeqFileWrite(hFileNr, PrintLine)
                    Select Case hHTMLOutput
                        Case "IDSF"
                            PrintLine = ConvertANSItoHTML(aTN.NameHerr & " & " & aTN.NameDame & " (" & Trim(aTN.Paar) & ")")
                            SeqFileWrite(hFileNr, PrintLine)
                        Case Else
                            PrintLine = ConvertANSItoHTML(aTN.NameHerr & "<br>" & aTN.NameDame & " (" & Trim(aTN.Paar) & ")")
                            SeqFileWrite(hFileNr, PrintLine)
                    End Select
                    If aTN.Bundesland <> "" Then
                        Select Case Sprache_Renamed
                            Case "DE"
                                PrintLine = ConvertANSItoHTML("<br>" & aTN.Bundesland)
                                SeqFileWrite(hFileNr, PrintLine)
                            Case "EN"
                                PrintLine = ConvertANSItoHTML("<br>" & aTN.BundeslandEN)
                                SeqFileWrite(hFileNr, PrintLine)
                            Case Else
                                PrintLine = ConvertANSItoHTML("<br>" & aTN.Bundesland)
                                SeqFileWrite(hFileNr, PrintLine)
                        End Select
                    End If

                    Select Case hHTMLOutput
                        Case "IDSF"
                        Case Else
                            If aTN.Klub <> "" Then
                                PrintLine = ConvertANSItoHTML("<br>" & aTN.Klub)
                                SeqFileWrite(hFileNr, PrintLine)
                            End If
                    End Select

                    PrintLine = ConvertANSItoHTML("</td>")
                    SeqFileWrite(hFileNr, PrintLine)

                    ' Set on each couple's first row before WertungDrucken01 renders the first
                    ' round.
                    LastPlatz = 1

                End If

                ' A changed round number means the buffer holds the complete previous round, which
                ' must be rendered before the new round's marks overwrite it. For example, after
                ' round 1 judges 1 to 5, the row for round 2 judge 1 triggers output of round 1.
                If Runde <> LastRunde And LastRunde <> 0 Then
                    'Satzergebnis ausgeben, außer in Hauptrunde

                    WertungDrucken01(xNr, xZeile, LastRunde, hFileNr, LastPlatz, Zeichen, RndSatz, AnzTaenze, der_die, Mode, Tanzname, _
                                      AuswertArt, Klammer, Rundentitel, AuswertMode, P0, Fontsize, outLine2, S, Wertung, _
                                      hTitle, embelishTitel, AnzWR, PlatzVon, myStartNummer, _
                                      aKl)

                    ' The IDSF place cell follows only the couple's first rendered round and spans
                    ' all its rounds; clearing r keeps it from repeating.
                    If r Then
                        Select Case hHTMLOutput
                            Case "IDSF"

                                PrintLine = ConvertANSItoHTML("<td rowspan=" & Trim(CShort(LastAngezeigteRnd)) & " align=center bgcolor='" & hBgcolor & "'>")
                                SeqFileWrite(hFileNr, PrintLine)

                                If PlatzVon = PlatzBis Or PlatzBis = 0 Then
                                    PrintLine = ConvertANSItoHTML(Trim(PlatzVon) & ".")
                                    SeqFileWrite(hFileNr, PrintLine)
                                Else
                                    PrintLine = ConvertANSItoHTML(Trim(PlatzVon) & ". - " & Trim(PlatzBis) & ".")
                                    SeqFileWrite(hFileNr, PrintLine)
                                End If

                            Case Else
                        End Select
                        r = False
                    End If

                    ' Ends the table row of the round just rendered.
                    PrintLine = ConvertANSItoHTML("</tr>")
                    SeqFileWrite(hFileNr, PrintLine)

                End If

                ' Reads the columns Platz_01, Platz_02 and so on for this judge. A value that
                ' arrives as a String is stored as 0, so only numeric marks enter the buffer.
                For AktuellesPaar = 1 To AnzTaenze
                    Resultat = "Platz_" & VB6.Format(AktuellesPaar, "00")
                    Call DbTblToKon(rs, hInhalt, Resultat)
                    If hInhalt.GetType().ToString() = "System.String" Then
                        Wertung(AktuellesPaar, WRichter) = 0
                    Else
                        Wertung(AktuellesPaar, WRichter) = hInhalt
                    End If
                Next

                ' Remembers the round for the change test. After the loop it holds the last round,
                ' which is rendered below.
                LastRunde = Runde

                rs.MoveNext()
            Loop

            'Ergebnisausgabe letzte Restdaten

            WertungDrucken01(xNr, xZeile, LastRunde, hFileNr, LastPlatz, Zeichen, RndSatz, AnzTaenze, der_die, Mode, Tanzname, _
                                 AuswertArt, Klammer, Rundentitel, AuswertMode, P0, Fontsize, outLine2, S, Wertung, _
                                 hTitle, embelishTitel, AnzWR, PlatzVon, myStartNummer, _
                                 aKl)

            ' For a couple with a single round no round change ever happened, so r is still set
            ' and the IDSF place cell is written here after the final round.
            If r Then
                Select Case hHTMLOutput
                    Case "IDSF"
                        PrintLine = ConvertANSItoHTML("<td rowspan=" & Trim(CShort(LastAngezeigteRnd)) & " align=center bgcolor='" & hBgcolor & "'>")
                        SeqFileWrite(hFileNr, PrintLine)

                        If PlatzVon = PlatzBis Or PlatzBis = 0 Then
                            PrintLine = ConvertANSItoHTML(Trim(PlatzVon) & ".")
                            SeqFileWrite(hFileNr, PrintLine)
                        Else
                            PrintLine = ConvertANSItoHTML(Trim(PlatzVon) & ". - " & Trim(PlatzBis) & ".")
                            SeqFileWrite(hFileNr, PrintLine)
                        End If
                    Case Else
                End Select

                r = False
            End If

            ' Ends the row of the last round before the couple's separator row.
            PrintLine = ConvertANSItoHTML("</tr>")
            SeqFileWrite(hFileNr, PrintLine)

            ' The separator uses the same colspan as the one under the headers, so each couple is
            ' framed by a full-width line.
            PrintLine = ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN=" & CStr((aKl.AnzWR + 1) * j + 5) & "><IMG src='' WIDTH=1></TD></TR>")
            SeqFileWrite(hFileNr, PrintLine)

            rs3.MoveNext()
        End While

        PrintLine = ConvertANSItoHTML("</table>")
        SeqFileWrite(hFileNr, PrintLine)

        ' Both recordsets are closed only after every couple has been written.
        DbXCloseRecordset(rs3)
        DbXCloseRecordset(rs)

        'Seitenenden
        Call HTML_Copyright(xNr, hFileNr)
        SeqFileClose(hFileNr)

        Exit Function

ErrorHandler:
        Select Case Err.Number
            Case 1 'Return Hdl , aber als als Fkt definiert!
                Exit Function
            Case Else
                ' Other errors show the form name, number and text. Processing then resumes at the
                ' statement after the failing one, so the file is still completed and closed.
                MessageBox.Show(Me.Name & ": " & Err.Number & ": " & Err.Description)
                Resume Next
        End Select

    End Function

End Class

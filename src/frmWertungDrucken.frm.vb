' Builds two HTML reports for one round of one tournament class from the turnier_ergebnisdruck
' table. The first is a marks page, the _WE_ file. The second is the _WS_ file, which the S layout
' fills with its later tables. One function does all the work: it looks up the event, class and
' round, opens both files and a recordset, then writes the head, event data, judges, body tables
' and footer in that order. The body layout depends on the shared flags modWertungsart ("M"/"A",
' "S", "P") and hHTMLOutput ("IDSF" or anything else), and on the xArt argument ("" or "GESAMT");
' the language for every lblText lookup is taken from the event record and kept in the shared
' Sprache_Renamed.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmWertungDrucken
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the full path of the _WE_ file, even when the query finds no rows and both files are
    ''' left empty. xNr, xZeile and xRunde pick the event, the class row and the round. An empty
    ''' xArt gives the per-round report, and "GESAMT" gives one table over every round of the class.
    ''' </summary>
    Function HTML_Wertungen(ByVal xNr As Long, ByVal xZeile As Long, ByVal xRunde As Long, ByRef xArt As String) As String
        Dim t_veranstaltung As New cTurnierstammdaten
        Dim t_Turnierklassen As New cTurnierklassen
        Dim t_Runden As New cTurnierrunden
        Dim OffsetNennungsDb As Integer
        Dim RecWert As DAO.Recordset
        Dim SQL As String
        Dim Datei As String
        ' The two file handles: Dateinummer is the _WE_ file and DateinummerH the _WS_ file. Both
        ' are closed on the early exit and again at the end.
        Dim Dateinummer As Short
        Dim DateiH As String
        Dim DateinummerH As Short
        ' Loesch flips on each cell to shade every second one; Loesch2 marks an M/A row whose pair
        ' cells all take AltFarbe instead of alternating.
        Dim Loesch As Boolean
        Dim Loesch2 As Boolean
        Dim tmpHTML_Wertungen_Runde As String
        Dim RundeNr As Integer
        Dim tmpHTML_Wertungen_Datum As String
        Dim tmpHTML_Wertungen_Ort As String
        Dim tmpHTML_Wertungen_Meisterschaft As String
        Dim tmpHTML_Wertungen_Turnier As String
        Dim tmpHTML_Wertungen_Richter As Integer
        Dim tmpHTML_Wertungen_Richter_Name As String
        Dim tmpHTML_Wertungen_Tanz As Integer
        Dim tmpHTML_Wertungen_Tanz_Name As String
        Dim tmpHTML_Wertungen_Paar As String
        Dim Turnierart As String
        Dim Disziplin As String
        Dim Altersgruppe As String
        Dim Klasse As String
        Dim Veranstalter As String
        Dim Schattierung As String
        Dim AltFarbe As String
        Dim AltFarbeT As String
        Dim AltFarbeZ As String
        Dim AltFarbe3 As String
        Dim AltFarbe4 As String
        Dim AltFarbe5 As String
        Dim AltFarbe6 As String

        ' PaarSpalte walks the two-digit Paar_nn columns (Paar_01, Paar_02, ...). Anz keeps how
        ' many the M/A header row had. Wertungen keeps a count taken from the last non-IDSF S row
        ' whose Wertungsrichter is 0.
        Dim PaarSpalte As Short
        Dim Anz As Short
        Dim Wertungen As Short
        ' Set per M/A body row: True when Wertungsrichter_Name is empty.
        Dim Anfang As Boolean

        Dim FontFett As String
        Dim FontFett2 As String
        Dim Reserve As String
        Dim ReserveNr As Integer

        ' The ini value comes back as text and is converted to Integer on assignment; the default
        ' "0" leaves the file numbers unshifted.
        OffsetNennungsDb = PrivIniLesen("OffsetNennungsDb", "0", "")

        ' Three lookups give the event, the class and the round. t_Turnierklassen.AnzWR and
        ' t_Runden.AnzPaareRunde later set the column counts of the S table.
        t_veranstaltung.Nr = xNr
        t_veranstaltung.SeekNr()
        t_Turnierklassen.Nr = xNr
        t_Turnierklassen.Zeile = xZeile
        t_Turnierklassen.SeekNr()
        t_Runden.Nr = xNr
        t_Runden.Zeile = xZeile
        t_Runden.Runde = xRunde
        t_Runden.SeekNr()

        ' Picks colours and bold tags by report kind. Any other xArt leaves them all unset, and
        ' unset strings join as empty text, so attributes come out as bgcolor=''.
        Select Case xArt
            Case ""
                Schattierung = "#000000"
                Schattierung = "#DDDDDD"
                AltFarbe = "#CCCCCC"
                AltFarbeT = "#CCCCCC"
                AltFarbeZ = "#CC00CC"
                AltFarbe3 = "#DDDDFF"
                AltFarbe4 = "#FFDDDD"
                FontFett = "<b>"
                FontFett2 = "</b>"
            Case "GESAMT"
                Schattierung = "#FFFFFF"
                AltFarbe = "#FFFFFF"
                AltFarbeT = "#CCCCCC"
                FontFett = ""
                FontFett2 = ""
                AltFarbe5 = "#FEFA86"
                AltFarbe6 = "#C1FEF9"
            Case Else
        End Select

        ' Sprache_Renamed has to be set before the first lblText call below, which includes the
        ' page titles and the "startnummer" comparison in the GESAMT rows.
        t_veranstaltung.Nr = xNr
        t_veranstaltung.SeekNr()
        Sprache_Renamed = t_veranstaltung.SpracheAbk

        HTML_Wertungsdetails_Menu()

        ' Only the file names use OffsetNennungsDb; the database queries keep the plain number.
        ' For example, xNr 12 with offset 0, xZeile 3 and xRunde 1 gives DRANOVAN_0012_WE_03_01.HTM,
        ' and the _WS_ file gets the same numbers.
        Datei = PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_" & VB6.Format(xNr + OffsetNennungsDb, "0000") & "_WE_" & VB6.Format(xZeile, "00") & "_" & VB6.Format(xRunde, "00") & ".HTM"
        ' Setting the return value right after opening means the early exit below still hands back
        ' this path.
        Dateinummer = SeqFileOpen(Datei, "OUTPUT", "WRITE")
        HTML_Wertungen = Datei
        ' The _WS_ file is opened in every mode. In M/A and GESAMT it only gets its head, event
        ' data, judges and footer, because the M/A body writes to Dateinummer alone.
        DateiH = PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_" & VB6.Format(xNr + OffsetNennungsDb, "0000") & "_WS_" & VB6.Format(xZeile, "00") & "_" & VB6.Format(xRunde, "00") & ".HTM"
        DateinummerH = SeqFileOpen(DateiH, "OUTPUT", "WRITE")

        ' The query decides which rows each body layout walks through; an xArt other than "" or
        ' "GESAMT" leaves SQL empty.
        Select Case xArt
            Case ""
                ' M/A keeps Tanz up to 1000 and sorts by judge, then dance, so each judge's rows
                ' come together. S sorts by dance first, so all rows below Tanz 99 come before the
                ' rest and the first S loop can stop at Tanz 99. P and the default sort like M/A.
                Select Case modWertungsart
                    Case "M", "A"
                        ' The queries filter on the number in txtNr, while the lookups and file
                        ' names use xNr. Both have to name the same event for the files to match
                        ' what they hold.
                        SQL = "SELECT * FROM turnier_ergebnisdruck WHERE " & "Nr = " & CLng(Val(txtNr.Text)) & " AND " & "Zeile = " & xZeile & " AND " & "Runde = " & xRunde & " AND " & "Tanz <= 1000 " & " ORDER BY Nr, Zeile, Runde, Wertungsrichter, Tanz;"
                    Case "S"
                        SQL = "SELECT * FROM turnier_ergebnisdruck WHERE " & "Nr = " & CLng(Val(txtNr.Text)) & " AND " & "Zeile = " & xZeile & " AND " & "Runde = " & xRunde & " ORDER BY Nr, Zeile, Runde, Tanz, Wertungsrichter;"
                    Case "P"
                        SQL = "SELECT * FROM turnier_ergebnisdruck WHERE " & "Nr = " & CLng(Val(txtNr.Text)) & " AND " & "Zeile = " & xZeile & " AND " & "Runde = " & xRunde & " ORDER BY Nr, Zeile, Runde, Wertungsrichter, Tanz;"
                    Case Else
                        SQL = "SELECT * FROM turnier_ergebnisdruck WHERE " & "Nr = " & CLng(Val(txtNr.Text)) & " AND " & "Zeile = " & xZeile & " AND " & "Runde = " & xRunde & " ORDER BY Nr, Zeile, Runde, Wertungsrichter, Tanz;"
                End Select
            Case "GESAMT"
                ' GESAMT drops the Runde filter and keeps only Tanz 0 rows, so all rounds of the
                ' class go into one table, ordered by Wertungsrichter.
                SQL = "SELECT * FROM turnier_ergebnisdruck WHERE " & "Nr = " & CLng(Val(txtNr.Text)) & " AND " & "Zeile = " & xZeile & " AND " & "Tanz = 0 " & " ORDER BY Nr, Zeile, Wertungsrichter, Tanz;"
            Case Else
        End Select
        RecWert = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)

        ' For a dynaset, RecordCount is above zero as soon as one row exists. With no rows, the
        ' recordset and both files are closed without content. In GESAMT mode modWertungsart is
        ' then left as it was, since the override below has not run yet.
        If RecWert.RecordCount > 0 Then
            RecWert.MoveFirst()
        Else
            DbXCloseRecordset(RecWert)
            SeqFileClose(Dateinummer)
            SeqFileClose(DateinummerH)
            Exit Function
        End If

        ' GESAMT forces the M/A layout by overwriting the shared modWertungsart. The value stays
        ' "M" after this function returns.
        If xArt = "GESAMT" Then
            modWertungsart = "M"
        End If

        ' The two heading texts come only from the first row. With an empty modWertungsart both
        ' stay empty, and the body falls into the "no marks" branch further down.
        If Not modWertungsart = "" Then
            DbTblToKon(RecWert, RundeNr, "Runde")
            DbTblToKon(RecWert, tmpHTML_Wertungen_Runde, "Bez_Runde")
            DbTblToKon(RecWert, Turnierart, "Turnierart")
            DbTblToKon(RecWert, Disziplin, "Disziplin")
            DbTblToKon(RecWert, Altersgruppe, "Alter")
            DbTblToKon(RecWert, Klasse, "Klasse")
            DbTblToKon(RecWert, tmpHTML_Wertungen_Ort, "Ort")
            DbTblToKon(RecWert, tmpHTML_Wertungen_Datum, "Datum")
            DbTblToKon(RecWert, Veranstalter, "Veranstalter")
            ' Example: with Bez_Runde empty and Runde 2, the round part becomes "2. " plus the
            ' lblText for "runde" in the event language. A non-empty Bez_Runde is used as it
            ' stands. GESAMT leaves the round out because its table covers all rounds.
            If xArt = "GESAMT" Then
                tmpHTML_Wertungen_Meisterschaft = Turnierart & " / " & Disziplin & " / " & Altersgruppe & " / " & Klasse
            ElseIf Not tmpHTML_Wertungen_Runde = "" Then
                tmpHTML_Wertungen_Meisterschaft = Turnierart & " / " & Disziplin & " / " & Altersgruppe & " / " & Klasse & " / " & tmpHTML_Wertungen_Runde
            Else
                tmpHTML_Wertungen_Meisterschaft = Turnierart & " / " & Disziplin & " / " & Altersgruppe & " / " & Klasse & " / " & Trim(CStr(RundeNr)) & ". " & lblText("runde", Sprache_Renamed)
            End If
            ' The second heading line is Ort / Datum / Veranstalter; it also ends both page
            ' titles.
            tmpHTML_Wertungen_Turnier = tmpHTML_Wertungen_Ort & " / " & tmpHTML_Wertungen_Datum & " / " & Veranstalter
        Else
            tmpHTML_Wertungen_Meisterschaft = ""
            tmpHTML_Wertungen_Turnier = ""
        End If

        ' IDSF pages get their title and banner from HTML_Header with a label key
        ' ("tableofresults" for GESAMT, otherwise "reportfinalround") and skip the two heading
        ' lines. Other pages get an H1 and both centered heading lines in each file.
        Select Case hHTMLOutput
            Case "IDSF"
                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<html><head>")) : HTML_Stylesheet(Dateinummer, "PROPSMALL") : SeqFileWrite(Dateinummer, ConvertANSItoHTML("<title>")) : SeqFileWrite(Dateinummer, ConvertANSItoHTML(lblText("reportfinalround", Sprache_Renamed) & " - " & tmpHTML_Wertungen_Turnier)) : SeqFileWrite(Dateinummer, ConvertANSItoHTML("</title></head>"))
                Select Case xArt
                    Case "GESAMT"
                        HTML_Header(Dateinummer, "tableofresults", 80)
                    Case Else
                        HTML_Header(Dateinummer, "reportfinalround", 80)
                End Select
                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<html><head>")) : HTML_Stylesheet(DateinummerH, "PROPSMALL") : SeqFileWrite(DateinummerH, ConvertANSItoHTML("<title>")) : SeqFileWrite(DateinummerH, ConvertANSItoHTML(lblText("skatingreport", Sprache_Renamed) & " - " & tmpHTML_Wertungen_Turnier)) : SeqFileWrite(DateinummerH, ConvertANSItoHTML("</title></head>"))
                HTML_Header(DateinummerH, "skatingreport", 80)
            Case Else
                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<html><head>")) : HTML_Stylesheet(Dateinummer, "PROPSMALL") : SeqFileWrite(Dateinummer, ConvertANSItoHTML("<title>")) : SeqFileWrite(Dateinummer, ConvertANSItoHTML(lblText("wertungsdetails", Sprache_Renamed) & " - " & tmpHTML_Wertungen_Turnier)) : SeqFileWrite(Dateinummer, ConvertANSItoHTML("</title></head>"))
                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<center><H1>" & lblText("wertungsdetails", Sprache_Renamed) & "</H1></center>"))
                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<p>"))
                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<center>"))
                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<p>" & tmpHTML_Wertungen_Meisterschaft & "<br>"))
                SeqFileWrite(Dateinummer, ConvertANSItoHTML(tmpHTML_Wertungen_Turnier & "</center>"))
                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<p>"))
                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<html><head>")) : HTML_Stylesheet(DateinummerH, "PROPSMALL") : SeqFileWrite(DateinummerH, ConvertANSItoHTML("<title>")) : SeqFileWrite(DateinummerH, ConvertANSItoHTML(lblText("skatingreport", Sprache_Renamed) & " - " & tmpHTML_Wertungen_Turnier)) : SeqFileWrite(DateinummerH, ConvertANSItoHTML("</title></head>"))
                HTML_Header(DateinummerH, "skatingreport", 80)
                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<p>"))
                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<center>"))
                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<p>" & tmpHTML_Wertungen_Meisterschaft & "<br>"))
                SeqFileWrite(DateinummerH, ConvertANSItoHTML(tmpHTML_Wertungen_Turnier & "</center>"))
                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<p>"))
        End Select

        ' Event data and the judges list go to both files before any body table is started.
        Call HTML_Veranstaltungsdaten(Dateinummer, xNr, xZeile)
        Call HTML_Veranstaltungsdaten(DateinummerH, xNr, xZeile)
        Call HTML_Wertungsrichter(xNr, xZeile, Dateinummer, t_Turnierklassen, 80)
        Call HTML_Wertungsrichter(xNr, xZeile, DateinummerH, t_Turnierklassen, 80)


        ' M/A layout: the first row supplies the column headings, and every later row becomes one
        ' judge or dance row with exactly as many pair cells.
        Select Case modWertungsart
            Case "M", "A"

                Select Case xArt
                    Case ""
                        ' For "" the table opens with <tr>, so the header cells written next start
                        ' the first row. For GESAMT the round title row ends in "<tr>" for the
                        ' same purpose.
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<center><table width=90% cellspacing=1 cellpadding=1 border=0 STYLE='font-size: 8pt'><tr>"))
                    Case "GESAMT"
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<center><table width=80% cellspacing=0 cellpadding=1 border=0>"))

                        Select Case hHTMLOutput
                            Case "IDSF"
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD ALIGN=CENTER COLSPAN='16' STYLE='font-size: 10pt; color: #FFFFDD'>"))
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<B>Marks of the Couples</B>"))
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("</TD></TR>"))
                            Case Else
                        End Select

                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<tr><td colspan=16 bgcolor='" & AltFarbeT & "'>" & tmpHTML_Wertungen_Runde & "<tr>"))
                    Case Else
                End Select

                ' The header row is a name cell followed by one cell per Paar_nn, stopping at the
                ' first empty value. Example: Paar_01 to Paar_05 filled and Paar_06 empty ends the
                ' loop with PaarSpalte 6, so Anz becomes 5.
                DbTblToKon(RecWert, tmpHTML_Wertungen_Richter_Name, "Wertungsrichter_Name")
                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td width='25%' align='left'>")) : SeqFileWrite(Dateinummer, ConvertANSItoHTML(tmpHTML_Wertungen_Richter_Name))
                PaarSpalte = 1
                ' Starting from False, the first pair cell only sets Loesch, the second is shaded
                ' and clears it. So the 2nd, 4th, 6th cells get Schattierung.
                Loesch = False
                DbTblToKon(RecWert, tmpHTML_Wertungen_Paar, "Paar_" & VB6.Format(PaarSpalte, "00"))
                Do While tmpHTML_Wertungen_Paar <> ""
                    SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td width='5%' align='center'"))
                    If Loesch Then
                        If Not tmpHTML_Wertungen_Paar = "" Then
                            SeqFileWrite(Dateinummer, ConvertANSItoHTML(" bgcolor='" & Schattierung & "'"))
                        End If
                        Loesch = False
                    Else
                        Loesch = True
                    End If
                    SeqFileWrite(Dateinummer, ConvertANSItoHTML(">")) : SeqFileWrite(Dateinummer, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                    PaarSpalte = PaarSpalte + 1
                    DbTblToKon(RecWert, tmpHTML_Wertungen_Paar, "Paar_" & VB6.Format(PaarSpalte, "00"))
                Loop
                SeqFileWrite(Dateinummer, ConvertANSItoHTML("</tr>"))

                Select Case hHTMLOutput
                    Case "IDSF"
                        ' IDSF pages draw a thin coloured separator row under the header row.
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN='16'><IMG src='' width=1></TD></TR>"))
                    Case Else
                End Select

                ' Anz fixes the column count for all later rows. MoveNext skips the header row,
                ' which has already been written.
                Anz = PaarSpalte - 1
                RecWert.MoveNext()

                Do While Not RecWert.EOF
                    ' Judge, round and dance values are re-read for every row. In GESAMT the round
                    ' title can change from row to row because all rounds are mixed.
                    DbTblToKon(RecWert, tmpHTML_Wertungen_Richter, "Wertungsrichter")
                    DbTblToKon(RecWert, tmpHTML_Wertungen_Richter_Name, "Wertungsrichter_Name")
                    DbTblToKon(RecWert, tmpHTML_Wertungen_Runde, "Bez_Runde")
                    DbTblToKon(RecWert, RundeNr, "Runde")
                    If tmpHTML_Wertungen_Richter_Name = "" Then
                        Anfang = True
                    Else
                        Anfang = False
                    End If
                    DbTblToKon(RecWert, tmpHTML_Wertungen_Tanz, "Tanz")
                    DbTblToKon(RecWert, tmpHTML_Wertungen_Tanz_Name, "Tanz_Name")
                    SeqFileWrite(Dateinummer, ConvertANSItoHTML("<tr>"))
                    ' In GESAMT, a row whose name equals the "startnummer" label plus " -->" and
                    ' that carries a round title first gets a full-width round title row. It is
                    ' tinted AltFarbeT only when Tanz is 0.
                    If xArt = "GESAMT" Then
                        If tmpHTML_Wertungen_Richter_Name = lblText("startnummer", Sprache_Renamed) & " -->" And Not tmpHTML_Wertungen_Runde = "" Then
                            If tmpHTML_Wertungen_Tanz = 0 Then
                                Select Case hHTMLOutput
                                    Case "IDSF"
                                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN='16'><IMG src='' width=1></TD></TR>"))
                                    Case Else
                                End Select
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td colspan=16 bgcolor='" & AltFarbeT & "'>" & tmpHTML_Wertungen_Runde & "<tr>"))
                            Else
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td colspan=16>" & tmpHTML_Wertungen_Runde & "<tr>"))
                            End If
                        End If
                    End If
                    ' Tanz 0 rows are either a separator (empty name) or a bold name cell in
                    ' AltFarbe; the latter sets Loesch2 so the whole row is tinted. Other Tanz
                    ' values give an indented dance-name cell.
                    If tmpHTML_Wertungen_Tanz = 0 Then
                        If Anfang Then
                            SeqFileWrite(Dateinummer, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN=16><IMG src='' WIDTH=1></TD></TR>"))
                            Loesch2 = False
                        Else
                            SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td width='25%' bgcolor='" & AltFarbe & "'>" & FontFett & tmpHTML_Wertungen_Richter_Name & FontFett2))
                            Loesch2 = True
                        End If
                    Else
                        Loesch2 = False
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td width='25%' align='left'"))
                        If Loesch Then
                            If Not tmpHTML_Wertungen_Tanz_Name = "" Then
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML(" bgcolor='" & Schattierung & "'"))
                            End If
                            Loesch = False
                        Else
                            Loesch = True
                        End If
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML(">"))
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("&nbsp;&nbsp;&nbsp;&nbsp;"))
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML(tmpHTML_Wertungen_Tanz_Name))
                    End If
                    ' Resetting here restarts the alternation for the pair cells of each row, so
                    ' the same columns are shaded in every row: with Anz 5, columns 2 and 4.
                    Loesch = False
                    For PaarSpalte = 1 To Anz
                        DbTblToKon(RecWert, tmpHTML_Wertungen_Paar, "Paar_" & VB6.Format(PaarSpalte, "00"))
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td width='5%' align='center'"))
                        ' Loesch2 rows tint every non-empty pair cell AltFarbe. Other rows
                        ' alternate Schattierung on even columns, and an empty cell still advances
                        ' the alternation while staying unshaded.
                        If Loesch2 Then
                            If Not tmpHTML_Wertungen_Paar = "" Then
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML(" bgcolor='" & AltFarbe & "'"))
                            End If
                        Else
                            If Loesch Then
                                If Not tmpHTML_Wertungen_Paar = "" Then
                                    SeqFileWrite(Dateinummer, ConvertANSItoHTML(" bgcolor='" & Schattierung & "'"))
                                End If
                                Loesch = False
                            Else
                                Loesch = True
                            End If
                        End If
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML(">")) : SeqFileWrite(Dateinummer, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                    Next
                    SeqFileWrite(Dateinummer, ConvertANSItoHTML("</tr>"))
                    ' Because of this reset, the dance-name cell at the start of each later row
                    ' always finds Loesch False. Only the first body row can inherit the state
                    ' left by the header loop.
                    Loesch = False
                    RecWert.MoveNext()
                Loop
                ' Closes the single M/A table; GESAMT ends here too, since it always runs in this
                ' layout.
                SeqFileWrite(Dateinummer, ConvertANSItoHTML("</table>")) : SeqFileWrite(Dateinummer, ConvertANSItoHTML("<p>"))
                Loesch = False

            ' S layout makes two passes over the same recordset. The first writes rows below Tanz
            ' 99 into the _WE_ file. The second writes rows from Tanz 99 up to below 201 into the
            ' _WS_ file (IDSF) or into both files.
            Case "S"
                Select Case hHTMLOutput
                    Case "IDSF"
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<center>"))
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<table cellspacing=1 CELLPADDING=1 STYLE='font-size: 8pt' border=0 width=""80%"">"))
                        ' The heading spans every column of a data row. Example: AnzWR 5 and
                        ' AnzPaareRunde 6 give 5 + 6 + 2 = 13, which is one leading cell, 5 plain
                        ' cells, 6 tinted cells and one closing cell.
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD ALIGN=CENTER COLSPAN=" & t_Turnierklassen.AnzWR + t_Runden.AnzPaareRunde + 2 & " STYLE='font-size: 10pt; color: #FFFFDD'><B>Marks of the Couples</B></TD></TR>"))
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<TR BGCOLOR='#DDDDFF'><TD ALIGN=CENTER><B>Couple<BR>No."))
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<TD COLSPAN=" & t_Turnierklassen.AnzWR & " ALIGN=CENTER><B>Adjudicators"))
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<TD COLSPAN=" & t_Runden.AnzPaareRunde & " ALIGN=CENTER><B>Calculation"))
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<TD ALIGN=CENTER><B>Place<BR>Dance"))
                    Case Else
                End Select
                ' The first row is skipped without being written. tmpHTML_Wertungen_Tanz is still
                ' 0 from its declaration, so the loop test passes on entry.
                RecWert.MoveNext()
                ' Because of the dance-first sort, the first row with Tanz 99 or more ends this
                ' pass.
                Do While Not RecWert.EOF And tmpHTML_Wertungen_Tanz < 99
                    DbTblToKon(RecWert, tmpHTML_Wertungen_Richter, "Wertungsrichter")
                    DbTblToKon(RecWert, tmpHTML_Wertungen_Tanz, "Tanz")
                    DbTblToKon(RecWert, tmpHTML_Wertungen_Tanz_Name, "Tanz_Name")
                    ' A row with Wertungsrichter -1 writes its Tanz_Name as a title. Non-IDSF
                    ' pages also open a nested table per title, which a 9999 row closes again;
                    ' IDSF pages keep one table throughout.
                    If tmpHTML_Wertungen_Richter = -1 Then
                        Select Case hHTMLOutput
                            Case "IDSF"
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD ALIGN=CENTER COLSPAN=" & t_Turnierklassen.AnzWR + t_Runden.AnzPaareRunde + 2 & " STYLE='font-size: 10pt; color: #FFFFDD'>"))
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML(FontFett & tmpHTML_Wertungen_Tanz_Name & FontFett2))
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("</td></tr>"))
                            Case Else
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML(FontFett & tmpHTML_Wertungen_Tanz_Name & FontFett2))
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<table cellspacing=1 CELLPADDING=1 STYLE='font-size: 8pt' border=0 width=""100%"">"))
                        End Select
                        Loesch = True
                    ElseIf tmpHTML_Wertungen_Richter = 9999 Then
                        Select Case hHTMLOutput
                            Case "IDSF"

                            Case Else
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("</table>"))
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<p>"))
                        End Select
                    Else
                        ' A data row puts its Wertungsrichter value in the leading cell under the
                        ' "Couple No." heading, or a blank for 0. It then writes the Paar_nn
                        ' values in three groups. Example: AnzWR 5 and AnzPaareRunde 6 give
                        ' Paar_01–05 plain, Paar_06–11 in AltFarbe4 and Paar_12 in AltFarbe3.
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<tr bgcolor='" & AltFarbe3 & "'>"))
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td width='10%' align='center'>"))
                        If tmpHTML_Wertungen_Richter = 0 Then
                            SeqFileWrite(Dateinummer, ConvertANSItoHTML("&nbsp;"))
                        Else
                            SeqFileWrite(Dateinummer, ConvertANSItoHTML(Trim(CStr(tmpHTML_Wertungen_Richter))))
                        End If
                        For PaarSpalte = 1 To t_Turnierklassen.AnzWR
                            DbTblToKon(RecWert, tmpHTML_Wertungen_Paar, "Paar_" & VB6.Format(PaarSpalte, "00"))
                            SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td width='5%' align='center'>")) : SeqFileWrite(Dateinummer, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                        Next
                        For PaarSpalte = t_Turnierklassen.AnzWR + 1 To t_Turnierklassen.AnzWR + t_Runden.AnzPaareRunde
                            DbTblToKon(RecWert, tmpHTML_Wertungen_Paar, "Paar_" & VB6.Format(PaarSpalte, "00"))
                            SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td width='5%' align='center' bgcolor='" & AltFarbe4 & "'>")) : SeqFileWrite(Dateinummer, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                        Next
                        ' Start and end bounds are equal, so this loop writes exactly one cell.
                        For PaarSpalte = t_Turnierklassen.AnzWR + t_Runden.AnzPaareRunde + 1 To t_Turnierklassen.AnzWR + t_Runden.AnzPaareRunde + 1
                            DbTblToKon(RecWert, tmpHTML_Wertungen_Paar, "Paar_" & VB6.Format(PaarSpalte, "00"))
                            SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td width='5%' align='center' bgcolor='" & AltFarbe3 & "'>")) : SeqFileWrite(Dateinummer, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                        Next
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("</tr>"))
                    End If
                    RecWert.MoveNext()
                    ' Tanz is read from the new current row so that the loop test checks that
                    ' row's dance number.
                    DbTblToKon(RecWert, tmpHTML_Wertungen_Tanz, "Tanz")
                Loop
                Select Case hHTMLOutput
                    Case "IDSF"
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN='99'><IMG src='' width=1></TD></TR>"))
                    Case Else
                End Select
                SeqFileWrite(Dateinummer, ConvertANSItoHTML("</table>")) : SeqFileWrite(Dateinummer, ConvertANSItoHTML("<p>"))

                ' Every row in the recordset already has these Nr, Zeile and Runde values. So the
                ' search lands on the first row in sort order with Tanz 99 or more and
                ' Wertungsrichter at least -1, instead of relying on where the first pass stopped.
                SQL = "Nr >= " & CLng(Val(txtNr.Text)) & " AND " & "Zeile >= " & xZeile & " AND " & "Runde >= " & xRunde & " AND " & "Tanz >= 99 " & " AND Wertungsrichter >= -1 "
                RecWert.FindFirst(SQL)

                Select Case hHTMLOutput
                    Case "IDSF"
                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<center>"))
                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<table cellspacing=0 border=0 width=""80%"">"))
                    Case Else
                End Select

                ' The second pass stops at the first row with Tanz 201 or more. The non-IDSF list
                ' below uses rows with Tanz exactly 201.
                Do While Not RecWert.EOF And tmpHTML_Wertungen_Tanz < 201
                    DbTblToKon(RecWert, tmpHTML_Wertungen_Richter, "Wertungsrichter")
                    DbTblToKon(RecWert, tmpHTML_Wertungen_Tanz, "Tanz")
                    DbTblToKon(RecWert, tmpHTML_Wertungen_Tanz_Name, "Tanz_Name")

                    ' A -1 row always writes its Tanz_Name as a title. On IDSF pages, Tanz 99, 110
                    ' and 111 each add their own heading row, and other values add only the title.
                    If tmpHTML_Wertungen_Richter = -1 Then
                        Select Case hHTMLOutput
                            Case "IDSF"
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD ALIGN=CENTER COLSPAN=14 STYLE='font-size: 10pt; color: #FFFFDD'>"))
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML(FontFett & tmpHTML_Wertungen_Tanz_Name & FontFett2))
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML("</td></tr>"))
                                If tmpHTML_Wertungen_Richter = -1 And tmpHTML_Wertungen_Tanz = 99 Then

                                    ' The Tanz 99 heading adds up to the 14-column width used
                                    ' throughout this table: 1 couple cell + 10 place cells + sum
                                    ' + place + Qu. = 14.
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TR BGCOLOR='#DDDDFF'><TD ALIGN=CENTER WIDTH='11%'><B>Couple No."))
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TD COLSPAN=10 ALIGN=CENTER><B>Place in each dance of final round"))
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TD ALIGN=CENTER WIDTH='12%'><B>Sum of Places"))
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TD ALIGN=CENTER WIDTH='12%'><B>Place Skating"))
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TD ALIGN=CENTER WIDTH='5%'><B>Qu.</TD></TR><TR BGCOLOR='#DDDDFF'>"))

                                Else
                                    If tmpHTML_Wertungen_Richter = -1 And tmpHTML_Wertungen_Tanz = 110 Then

                                        ' The Tanz 110 and 111 headings also fill 14 columns, as 1
                                        ' + 11 + place + Qu.
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TR BGCOLOR='#DDDDFF'><TD ALIGN=CENTER WIDTH='11%'><B>Couple No."))
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TD COLSPAN=11 ALIGN=CENTER><B>Number and sum of places in all dances"))
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TD ALIGN=CENTER WIDTH='12%'><B>Place Skating"))
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TD ALIGN=CENTER WIDTH='5%'><B>Qu.</TD></TR><TR BGCOLOR='#DDDDFF'>"))

                                    Else
                                        If tmpHTML_Wertungen_Richter = -1 And tmpHTML_Wertungen_Tanz = 111 Then

                                            SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TR BGCOLOR='#DDDDFF'><TD ALIGN=CENTER WIDTH='11%'><B>Couple No."))
                                            SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TD COLSPAN=11 ALIGN=CENTER><B>Number and sum of marks of all judges in all dances"))
                                            SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TD ALIGN=CENTER WIDTH='12%'><B>Place Skating"))
                                            SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TD ALIGN=CENTER WIDTH='5%'><B>Qu.</TD></TR><TR BGCOLOR='#DDDDFF'>"))

                                        End If
                                    End If
                                End If
                            Case Else
                                ' Non-IDSF pages write the title and open a fresh nested table in
                                ' both files.
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML(FontFett & tmpHTML_Wertungen_Tanz_Name & FontFett2))
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<table cellspacing=0 border=0 width=""100%"">"))
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML(FontFett & tmpHTML_Wertungen_Tanz_Name & FontFett2))
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<table cellspacing=0 border=0 width=""100%"">"))
                        End Select

                    ElseIf tmpHTML_Wertungen_Richter = 99 Then
                        Select Case hHTMLOutput
                            Case "IDSF"
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN=14><IMG src='' width=1></TD></TR>"))
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<tr>"))
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<td colspan=14>"))

                                SeqFileWrite(DateinummerH, ConvertANSItoHTML(tmpHTML_Wertungen_Tanz_Name))
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML("</tr>"))
                            Case Else
                                ' Non-IDSF pages close the current nested table, write the text
                                ' and reopen a table in both files, so the following rows continue
                                ' inside a table.
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("</table>"))
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<tr>"))
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td>"))

                                SeqFileWrite(Dateinummer, ConvertANSItoHTML(tmpHTML_Wertungen_Tanz_Name))
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML("</table>"))
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<table cellspacing=0 border=0 width=""100%"">"))
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<table cellspacing=0 border=0 width=""100%"">"))
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<tr>"))
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<td>"))

                                SeqFileWrite(DateinummerH, ConvertANSItoHTML(tmpHTML_Wertungen_Tanz_Name))
                        End Select

                    ElseIf tmpHTML_Wertungen_Richter = 9999 Then
                        Select Case hHTMLOutput
                            Case "IDSF"
                                Select Case tmpHTML_Wertungen_Tanz
                                    Case 99
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN=14><IMG src='' width=1></TD></TR>"))
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<tr><td colspan=14>Qu.: ""X"" = Place has been reached by this rule&nbsp;&nbsp;&nbsp;"">"" = Place has been reached by next rule(s)</td></tr>"))
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<tr><td colspan=14>&nbsp;</td></tr>"))
                                    Case 111
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN=14><IMG src='' width=1></TD></TR>"))
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<tr><td colspan=14>Qu.: ""X"" = Place has been reached by this rule&nbsp;&nbsp;&nbsp;"">"" = Place has been reached by next rule</td></tr>"))
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<tr><td colspan=14>&nbsp;</td></tr>"))
                                    Case 112
                                    Case Else
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN=14><IMG src='' width=1></TD></TR>"))
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<tr><td colspan=14>Text</td></tr>"))
                                End Select
                            Case Else
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("</table>"))
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<p>"))
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML("</table>"))
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<p>"))
                        End Select
                    Else
                        Select Case hHTMLOutput
                            Case "IDSF"
                                ' IDSF data rows: a row with Wertungsrichter 0 fills 1 + 11 + 2
                                ' blank = 14 cells and ends with a separator. Any other value goes
                                ' in the first cell, followed by 11 tinted Paar cells, Feld_01 and
                                ' Paar_12, again 14 cells in all.
                                If tmpHTML_Wertungen_Richter = 0 Then
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TR BGCOLOR='#DDDDFF'><TD ALIGN=CENTER WIDTH='5%'>"))
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("&nbsp;"))
                                Else
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("<tr>"))
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("<td width=""5%"" align=""center"" bgcolor='#DDDDFF'>"))
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML(Trim(CStr(tmpHTML_Wertungen_Richter))))
                                End If
                                If tmpHTML_Wertungen_Richter = 0 Then
                                    PaarSpalte = 1
                                    For PaarSpalte = 1 To 11
                                        DbTblToKon(RecWert, tmpHTML_Wertungen_Paar, "Paar_" & VB6.Format(PaarSpalte, "00"))
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<td width=""5%"" align=""center"">")) : SeqFileWrite(DateinummerH, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                                    Next
                                    For PaarSpalte = 1 To 2
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<td width=""5%"" align=""center"">"))
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("&nbsp;"))
                                    Next
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("</tr>"))
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("<TR BGCOLOR='#CC00CC'><TD COLSPAN=14><IMG src='' width=1></TD></TR>"))
                                Else
                                    DbTblToKon(RecWert, tmpHTML_Wertungen_Paar, "Paar_01")
                                    ' When Paar_01 holds "--", one cell spanning 11 columns
                                    ' replaces the eleven Paar cells, so the row keeps its width
                                    ' of 14.
                                    If tmpHTML_Wertungen_Paar = "--" Then
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<td colspan=11 align='center' BGCOLOR='#FFDDDD'>"))
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("- rule not used -"))
                                    Else
                                        For PaarSpalte = 1 To 11
                                            DbTblToKon(RecWert, tmpHTML_Wertungen_Paar, "Paar_" & VB6.Format(PaarSpalte, "00"))
                                            SeqFileWrite(DateinummerH, ConvertANSItoHTML("<td width='5%' align='center' BGCOLOR='#FFDDDD'>")) : SeqFileWrite(DateinummerH, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                                        Next
                                    End If
                                    DbTblToKon(RecWert, tmpHTML_Wertungen_Paar, "Feld_01")
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("<td width='10%' align='center' bgcolor='#DDDDFF'>")) : SeqFileWrite(DateinummerH, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                                    DbTblToKon(RecWert, tmpHTML_Wertungen_Paar, "Paar_12")
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("<td width='10%' align='center' BGCOLOR='#FFDDDD'>")) : SeqFileWrite(DateinummerH, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("</tr>"))
                                End If
                            Case Else
                                ' Non-IDSF pages write every cell to both files, so the _WE_ and
                                ' _WS_ files get the same rows.
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<tr>"))
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td width=""5%"" align=""right"">"))
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<tr>"))
                                SeqFileWrite(DateinummerH, ConvertANSItoHTML("<td width=""5%"" align=""right"">"))
                                If tmpHTML_Wertungen_Richter = 0 Then
                                    SeqFileWrite(Dateinummer, ConvertANSItoHTML("&nbsp;"))
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("&nbsp;"))
                                Else
                                    SeqFileWrite(Dateinummer, ConvertANSItoHTML(Trim(CStr(tmpHTML_Wertungen_Richter))))
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML(Trim(CStr(tmpHTML_Wertungen_Richter))))
                                End If
                                If tmpHTML_Wertungen_Richter = 0 Then
                                    PaarSpalte = 1
                                    ' The "xxx" seed makes the loop body run at least once.
                                    ' Because a cell is written before the test, the first empty
                                    ' Paar value is also written as a blank cell.
                                    tmpHTML_Wertungen_Paar = "xxx"
                                    Do While Not tmpHTML_Wertungen_Paar = ""
                                        DbTblToKon(RecWert, tmpHTML_Wertungen_Paar, "Paar_" & VB6.Format(PaarSpalte, "00"))
                                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td width=""5%"" align=""right"">")) : SeqFileWrite(Dateinummer, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<td width=""5%"" align=""right"">")) : SeqFileWrite(DateinummerH, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                                        PaarSpalte = PaarSpalte + 1
                                    Loop
                                    ' Example: Paar_01–03 filled and Paar_04 empty write four
                                    ' cells and end with PaarSpalte 5, so Wertungen becomes 6.
                                    ' Later rows then write Paar_01–05. A data row met before any
                                    ' Wertungsrichter 0 row finds Wertungen at 0 and writes no
                                    ' Paar cells.
                                    Wertungen = PaarSpalte + 1
                                    For PaarSpalte = 1 To 4
                                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td width=""5%"" align=""right"">"))
                                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("&nbsp;"))
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<td width=""5%"" align=""right"">"))
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("&nbsp;"))
                                    Next
                                Else
                                    For PaarSpalte = 1 To Wertungen - 1
                                        DbTblToKon(RecWert, tmpHTML_Wertungen_Paar, "Paar_" & VB6.Format(PaarSpalte, "00"))
                                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td width=""5%"" align=""right"">")) : SeqFileWrite(Dateinummer, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("<td width=""5%"" align=""right"">")) : SeqFileWrite(DateinummerH, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                                    Next
                                    DbTblToKon(RecWert, tmpHTML_Wertungen_Paar, "Feld_01")
                                    SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td width=""10%"" align=""right"">")) : SeqFileWrite(Dateinummer, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("<td width=""10%"" align=""right"">")) : SeqFileWrite(DateinummerH, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                                    DbTblToKon(RecWert, tmpHTML_Wertungen_Paar, "Feld_02")
                                    SeqFileWrite(Dateinummer, ConvertANSItoHTML("<td width=""30%"">")) : SeqFileWrite(Dateinummer, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                                    SeqFileWrite(Dateinummer, ConvertANSItoHTML("</tr>"))
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("<td width=""30%"">")) : SeqFileWrite(DateinummerH, ConvertANSItoHTML(tmpHTML_Wertungen_Paar))
                                    SeqFileWrite(DateinummerH, ConvertANSItoHTML("</tr>"))
                                End If
                        End Select
                    End If
                    ' Tanz is read after moving so that the loop test judges the new row.
                    RecWert.MoveNext()
                    DbTblToKon(RecWert, tmpHTML_Wertungen_Tanz, "Tanz")
                Loop
                ' Only IDSF pages close the _WS_ table here; non-IDSF pages close their tables
                ' only at 9999 rows.
                Select Case hHTMLOutput
                    Case "IDSF"
                        SeqFileWrite(DateinummerH, ConvertANSItoHTML("</table>"))
                    Case Else
                End Select
            ' The P layout writes no body in this block; the trailing text list below still runs
            ' for P.
            Case "P"
            ' Any other modWertungsart, including empty, writes a fixed notice into the _WE_ file
            ' only.
            Case Else
                SeqFileWrite(Dateinummer, ConvertANSItoHTML("keine Wertungen gefunden!<p>"))
        End Select
        ' This check keeps GESAMT out of the trailing lists. GESAMT has set modWertungsart to "M"
        ' above and would otherwise get the M/A participant list.
        If Not xArt = "GESAMT" Then
            Select Case modWertungsart
                Case "M", "A"
                    ' Rows from Tanz 1000 upward hold the participant list. The old recordset is
                    ' closed before the variable is reused.
                    SQL = "SELECT * FROM turnier_ergebnisdruck WHERE " & "Nr = " & CLng(Val(txtNr.Text)) & " AND " & "Zeile = " & xZeile & " AND " & "Runde = " & xRunde & " AND " & "Tanz >= 1000 " & " ORDER BY Nr, Zeile, Runde, Wertungsrichter, Tanz;"
                    DbXCloseRecordset(RecWert)
                    RecWert = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
                    SeqFileWrite(Dateinummer, ConvertANSItoHTML("<table>"))
                    SeqFileWrite(Dateinummer, ConvertANSItoHTML("<tr>"))
                    ' The label and the per-row values in this list are written without
                    ' ConvertANSItoHTML, unlike the lines built with it elsewhere.
                    SeqFileWrite(Dateinummer, "<td colspan=2>" & lblText("teilnehmer", Sprache_Renamed) & ":")
                    SeqFileWrite(Dateinummer, "</tr>")
                    Do While Not RecWert.EOF
                        ' Each participant row shows Paar_30 as a right-aligned number next to the
                        ' text in Feld_01.
                        DbTblToKon(RecWert, ReserveNr, "Paar_30")
                        DbTblToKon(RecWert, Reserve, "Feld_01")
                        SeqFileWrite(Dateinummer, ConvertANSItoHTML("<tr>"))
                        SeqFileWrite(Dateinummer, "<td align=right>" & Trim(CStr(ReserveNr)))
                        SeqFileWrite(Dateinummer, "<td>" & Reserve)
                        SeqFileWrite(Dateinummer, "</tr>")
                        RecWert.MoveNext()
                    Loop
                    SeqFileWrite(Dateinummer, ConvertANSItoHTML("<tr>"))
                    SeqFileWrite(Dateinummer, "<td colspan=2>&nbsp;<br>")
                    SeqFileWrite(Dateinummer, "</tr>")
                    SeqFileWrite(Dateinummer, "</table>")
                ' For S and P on non-IDSF pages, each row with Tanz 201 becomes one line from its
                ' Tanz_Name; IDSF pages get no such list.
                Case "S", "P"
                    Select Case hHTMLOutput
                        Case "IDSF"
                        Case Else
                            SQL = "SELECT * FROM turnier_ergebnisdruck WHERE " & "Nr = " & CLng(Val(txtNr.Text)) & " AND " & "Zeile = " & xZeile & " AND " & "Runde = " & xRunde & " AND " & "Tanz = 201 " & " ORDER BY Nr, Zeile, Runde, Wertungsrichter, Tanz;"
                            DbXCloseRecordset(RecWert)
                            RecWert = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
                            SeqFileWrite(Dateinummer, ConvertANSItoHTML("<table>"))
                            Do While Not RecWert.EOF
                                DbTblToKon(RecWert, Reserve, "Tanz_Name")
                                SeqFileWrite(Dateinummer, ConvertANSItoHTML("<tr>"))
                                SeqFileWrite(Dateinummer, "<td>" & Reserve)
                                SeqFileWrite(Dateinummer, "</tr>")
                                RecWert.MoveNext()
                            Loop
                            SeqFileWrite(Dateinummer, ConvertANSItoHTML("<tr>"))
                            SeqFileWrite(Dateinummer, "<td>&nbsp;<br>")
                            SeqFileWrite(Dateinummer, "</tr>")
                            SeqFileWrite(Dateinummer, "</table>")
                    End Select
                Case Else
            End Select
        End If

        ' The footer goes to both files before anything is closed. The recordset and both files
        ' are released only after the last write.
        Call HTML_Copyright(xNr, Dateinummer)
        Call HTML_Copyright(xNr, DateinummerH)
        DbXCloseRecordset(RecWert)

        SeqFileClose(Dateinummer)
        SeqFileClose(DateinummerH)

    End Function

End Class

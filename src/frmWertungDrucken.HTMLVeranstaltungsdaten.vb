' Writes a block of event details into an already open sequential output file as an HTML table. It
' loads the tournament record, the class row selected by xZeile, and the chairman judge. It then
' emits one label/value row per item, in a fixed order. Every fragment, whether a tag, a
' translated label or a stored value, goes through ConvertANSItoHTML and then SeqFileWrite as its
' own call, so the output order is exactly the call order. The method also leaves two values
' behind in shared state: the language code in Sprache_Renamed and the judge count in
' Wertung.AnzWRichter.
Partial Friend Class frmWertungDrucken
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' FNr is only passed on to SeqFileWrite, so the caller must have opened that file and closes
    ''' it afterwards. xNr is the tournament key used for all three lookups, and xZeile picks the
    ''' class row within that tournament.
    ''' </summary>
    Public Sub HTML_Veranstaltungsdaten(ByVal FNr As Short, ByVal xNr As Long, ByVal xZeile As Long)
        Dim AnzWR As Short
        Dim ChairmanNr As Long
        Dim Datum, Turnier, Veranstaltungsort, Ort, Veranstalter, Bezeichnung As String
        Dim Organisator, Turnierleiter, Beisitzer1, Beisitzer2, Support As String
        Dim OutputZeile, OutputZeile2 As String
        Dim OutputZeile3 As String
        Dim Chairman As String
        ' Each helper object is used the same way: key properties are assigned first, then a Seek
        ' method is called, and only after that are its fields read.
        Dim TS As New cTurnierstammdaten
        Dim TKl As New cTurnierklassen
        Dim WR As New cTurnierwertungsrichter
        ' TS is located by the tournament number alone. Every text field copied below comes from
        ' the record this SeekNr call positions on.
        TS.Nr = xNr
        TS.SeekNr()
        ' The language code is stored in the form-level Sprache_Renamed field rather than a local,
        ' so it stays set after this method returns. It drives both the choice of the heading text
        ' and every Sprache.lblText label below.
        Sprache_Renamed = TS.SpracheAbk
        Ort = TS.Ort
        Veranstaltungsort = TS.Veranstaltungsort
        Datum = TS.Datum
        Veranstalter = TS.Veranstalter
        Bezeichnung = TS.Bezeichnung
        Organisator = TS.Organisator
        Turnierleiter = TS.Turnierleiter
        Beisitzer1 = TS.Beisitzer1
        Beisitzer2 = TS.Beisitzer2
        Support = TS.Support
        AnzWR = TS.AnzWRPanels
        ' The class lookup needs both the tournament number and the row xZeile. The long texts for
        ' the heading and the ChairmanNr are taken from that row.
        TKl.Nr = xNr
        TKl.Zeile = xZeile
        TKl.SeekNr()
        ' Side effect outside the HTML output: the judge count of the selected class is written
        ' into the shared Wertung object.
        Wertung.AnzWRichter = TKl.AnzWR
        ChairmanNr = TKl.ChairmanNr
        ' The chairman is looked up with Zeile fixed at 0, the class's ChairmanNr in Flaeche and
        ' BuchstabeNr 1, through SeekNrChairman instead of a plain seek. Its GesNameBundeslandEN
        ' text decides whether the last optional row is written.
        WR.Nr = xNr
        WR.Zeile = 0
        WR.Flaeche = ChairmanNr
        WR.BuchstabeNr = 1
        WR.SeekNrChairman()
        Chairman = WR.GesNameBundeslandEN
        ' Only "EN" selects the English long texts. "DE" and any other code both use the German
        ' ones, so a tournament with the code "FR" gets the same heading text as "DE", while its
        ' labels are still requested in "FR".
        Select Case Sprache_Renamed
            Case "DE"
                Turnier = TKl.AlterLangtext & " " & TKl.DisziplinLangtext
            Case "EN"
                Turnier = TKl.AlterLangtextEN & " " & TKl.DisziplinLangtextEN
            Case Else
                Turnier = TKl.AlterLangtext & " " & TKl.DisziplinLangtext
        End Select
        ' The value of hHTMLOutput only changes the opening tag. "IDSF" gives a centred table at
        ' 70% width with an 8pt font, and any other value gives a plain full-width table. All rows
        ' that follow are identical in both cases.
        Select Case hHTMLOutput
            Case "IDSF"
                OutputZeile = "<TABLE BORDER='0' ALIGN=CENTER CELLPADDING='1' CELLSPACING='1' WIDTH='70%' STYLE='font-size: 8pt'>"
                OutputZeile2 = ConvertANSItoHTML(OutputZeile)
                SeqFileWrite(FNr, OutputZeile2)
            Case Else
                OutputZeile2 = "<table width=""100%"">"
                OutputZeile = ConvertANSItoHTML(OutputZeile2)
                SeqFileWrite(FNr, OutputZeile)
        End Select
        ' Every row has the same shape: an opening row tag, a 20% label cell, a 80% value cell,
        ' then a closing row tag. Changing the cell widths means editing every row separately,
        ' including the optional rows further down.
        OutputZeile2 = "<tr>"
        OutputZeile = ConvertANSItoHTML(OutputZeile2)
        SeqFileWrite(FNr, OutputZeile)
        OutputZeile2 = "<td width=""20%"">"
        OutputZeile = ConvertANSItoHTML(OutputZeile2)
        SeqFileWrite(FNr, OutputZeile)
        ' Labels are looked up by a lowercase key in the current language, and a colon is appended
        ' before conversion. The key "datum" therefore yields the translated date label followed
        ' by ":".
        OutputZeile2 = "datum"
        OutputZeile = Sprache.lblText(OutputZeile2, Sprache_Renamed) & ":"
        OutputZeile3 = ConvertANSItoHTML(OutputZeile)
        SeqFileWrite(FNr, OutputZeile3)
        OutputZeile3 = "<td width=""80%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        ' The date is written as stored in the tournament record, with no formatting applied here.
        OutputZeile3 = ConvertANSItoHTML(Datum)
        SeqFileWrite(FNr, OutputZeile3)
        OutputZeile3 = "</tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<td width=""20%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "ort"
        OutputZeile2 = Sprache.lblText(OutputZeile3, Sprache_Renamed) & ":"
        OutputZeile = ConvertANSItoHTML(OutputZeile2)
        SeqFileWrite(FNr, OutputZeile)
        OutputZeile3 = "<td width=""80%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = ConvertANSItoHTML(Ort)
        SeqFileWrite(FNr, OutputZeile3)
        OutputZeile3 = "</tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<td width=""20%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "bewerb"
        OutputZeile2 = Sprache.lblText(OutputZeile3, Sprache_Renamed) & ":"
        OutputZeile = ConvertANSItoHTML(OutputZeile2)
        SeqFileWrite(FNr, OutputZeile)
        OutputZeile3 = "<td width=""80%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        ' The value cell receives the age class and discipline text chosen by the language switch
        ' above, joined by one space.
        OutputZeile3 = ConvertANSItoHTML(Turnier)
        SeqFileWrite(FNr, OutputZeile3)
        OutputZeile3 = "</tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<td width=""20%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        ' The venue row uses Veranstaltungsort, which is a different field from Ort written two
        ' rows earlier.
        OutputZeile3 = "austragungsort"
        OutputZeile2 = Sprache.lblText(OutputZeile3, Sprache_Renamed) & ":"
        OutputZeile = ConvertANSItoHTML(OutputZeile2)
        SeqFileWrite(FNr, OutputZeile)
        OutputZeile3 = "<td width=""80%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = ConvertANSItoHTML(Veranstaltungsort)
        SeqFileWrite(FNr, OutputZeile3)
        OutputZeile3 = "</tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<td width=""20%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "bezeichnung"
        OutputZeile2 = Sprache.lblText(OutputZeile3, Sprache_Renamed) & ":"
        OutputZeile = ConvertANSItoHTML(OutputZeile2)
        SeqFileWrite(FNr, OutputZeile)
        OutputZeile3 = "<td width=""80%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = ConvertANSItoHTML(Bezeichnung)
        SeqFileWrite(FNr, OutputZeile3)
        OutputZeile3 = "</tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<td width=""20%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "veranstalter"
        OutputZeile2 = Sprache.lblText(OutputZeile3, Sprache_Renamed) & ":"
        OutputZeile = ConvertANSItoHTML(OutputZeile2)
        SeqFileWrite(FNr, OutputZeile)
        OutputZeile3 = "<td width=""80%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = ConvertANSItoHTML(Veranstalter)
        SeqFileWrite(FNr, OutputZeile3)
        OutputZeile3 = "</tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<td width=""20%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "organisator"
        OutputZeile2 = Sprache.lblText(OutputZeile3, Sprache_Renamed) & ":"
        OutputZeile = ConvertANSItoHTML(OutputZeile2)
        SeqFileWrite(FNr, OutputZeile)
        OutputZeile3 = "<td width=""80%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = ConvertANSItoHTML(Organisator)
        SeqFileWrite(FNr, OutputZeile3)
        OutputZeile3 = "</tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<td width=""20%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        ' This spacer row has a non-breaking space in both cells. It separates the event details
        ' above from the officials below, and it is written unconditionally.
        OutputZeile3 = "&nbsp;"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<td width=""80%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "&nbsp;"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "</tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<td width=""20%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        ' The tournament leader row is always written, even if the field is empty. The officials
        ' after it appear only when their text is present.
        OutputZeile3 = "turnierleiter"
        OutputZeile2 = Sprache.lblText(OutputZeile3, Sprache_Renamed) & ":"
        OutputZeile = ConvertANSItoHTML(OutputZeile2)
        SeqFileWrite(FNr, OutputZeile)
        OutputZeile3 = "<td width=""80%"">"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = ConvertANSItoHTML(Turnierleiter)
        SeqFileWrite(FNr, OutputZeile3)
        OutputZeile3 = "</tr>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        ' An empty assessor field skips the whole row rather than writing an empty one. In Visual
        ' Basic, comparing against "" is also true for Nothing, so a missing value is skipped as
        ' well.
        If Beisitzer1 <> "" Then
            OutputZeile3 = "<tr>"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
            OutputZeile3 = "<td width=""20%"">"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
            OutputZeile3 = "beisitzer"
            OutputZeile2 = Sprache.lblText(OutputZeile3, Sprache_Renamed) & ":"
            OutputZeile = ConvertANSItoHTML(OutputZeile2)
            SeqFileWrite(FNr, OutputZeile)
            OutputZeile3 = "<td width=""80%"">"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
            OutputZeile3 = ConvertANSItoHTML(Beisitzer1)
            SeqFileWrite(FNr, OutputZeile3)
            OutputZeile3 = "</tr>"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
        End If
        ' The second assessor gets a blank label cell so that it reads as a continuation of the
        ' row above. If the first assessor is empty and the second is not, this row appears with
        ' no label at all.
        If Beisitzer2 <> "" Then
            OutputZeile3 = "<tr>"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
            OutputZeile3 = "<td width=""20%"">"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
            OutputZeile3 = "&nbsp;"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
            OutputZeile3 = "<td width=""80%"">"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
            OutputZeile3 = ConvertANSItoHTML(Beisitzer2)
            SeqFileWrite(FNr, OutputZeile3)
            OutputZeile3 = "</tr>"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
        End If
        ' The support row follows the same rule as the assessors: it is written only when the
        ' stored text is not empty.
        If Support <> "" Then
            OutputZeile3 = "<tr>"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
            OutputZeile3 = "<td width=""20%"">"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
            OutputZeile3 = "support"
            OutputZeile2 = Sprache.lblText(OutputZeile3, Sprache_Renamed) & ":"
            OutputZeile = ConvertANSItoHTML(OutputZeile2)
            SeqFileWrite(FNr, OutputZeile)
            OutputZeile3 = "<td width=""80%"">"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
            OutputZeile3 = ConvertANSItoHTML(Support)
            SeqFileWrite(FNr, OutputZeile3)
            OutputZeile3 = "</tr>"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
        End If
        ' The chairman row depends on the judge lookup made near the start, not on the tournament
        ' record. If SeekNrChairman yields no name, this row is omitted.
        If Chairman <> "" Then
            OutputZeile3 = "<tr>"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
            OutputZeile3 = "<td width=""20%"">"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
            OutputZeile3 = "chairman"
            OutputZeile2 = Sprache.lblText(OutputZeile3, Sprache_Renamed) & ":"
            OutputZeile = ConvertANSItoHTML(OutputZeile2)
            SeqFileWrite(FNr, OutputZeile)
            OutputZeile3 = "<td width=""80%"">"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
            OutputZeile3 = ConvertANSItoHTML(Chairman)
            SeqFileWrite(FNr, OutputZeile3)
            OutputZeile3 = "</tr>"
            OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
            SeqFileWrite(FNr, OutputZeile2)
        End If
        ' The table is closed and a paragraph tag follows. This separates the block from whatever
        ' the caller writes next to the same file.
        OutputZeile3 = "</table>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
        OutputZeile3 = "<p>"
        OutputZeile2 = ConvertANSItoHTML(OutputZeile3)
        SeqFileWrite(FNr, OutputZeile2)
    End Sub

End Class

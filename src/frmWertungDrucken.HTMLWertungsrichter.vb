' Writes the adjudicator section of a printed result page as HTML and can open the finished file
' in an Internet Explorer window. HTML_Wertungsrichter reads the judges of one tournament entry
' from the database, either for a single panel or for all panels. It first fills an array in which
' every panel takes a block of exactly TSD.AnzWRMax slots. It then writes those blocks as a
' two-column table through SeqFileWrite, in one of two layouts chosen by hHTMLOutput. OpenBrowser
' and ie_OnClick share the form-level ie object.
Imports VB = Microsoft.VisualBasic
Imports SHDocVw

Partial Friend Class frmWertungDrucken
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Writes the judge list for entry xNr to the open file FNr. A header is written first, then
    ''' one table row per slot. With several panels, the first half of the panel blocks goes in the
    ''' left column and the rest in the right column. Passing xZeile = -1 lists every panel; any
    ''' other value lists only the panel of that TKL row.
    ''' </summary>
    Sub HTML_Wertungsrichter(ByVal xNr As Long, ByVal xZeile As Long, ByVal FNr As Short, ByVal TKL As cTurnierklassen, ByVal xTabBreite As Integer)
        Dim WR As cEinzelperson
        Dim T As String
        Dim Temp1 As String
        Dim AR() As String
        Dim Satz As DAO.Recordset
        Dim Count2 As Short
        Dim Count As Long
        Dim CountVollzaehler As Long
        Dim CountRichter As Long
        Dim TempFlaeche As Short
        Dim WR1() As WRTabelle
        Dim i As Long
        Dim i2 As Short
        Dim Breite As Short
        Dim anzZeilen As Short
        Dim j As Integer
        Dim WRNr As Integer
        Dim BuchstabeNr As Short
        Dim AnzahlPanels As Short
        Dim Temp As String
        Dim max As Short

        WR = New cEinzelperson

        On Error GoTo MyErrorHandler

        ' TSD must be positioned on entry xNr before AnzWRPanels and AnzWRMax are read here and in
        ' the layout arithmetic below.
        TSD.Nr = xNr
        TSD.SeekNr()

        AnzahlPanels = TSD.AnzWRPanels

        ' The "IDSF" layout opens a fixed three-column table for letter, name and country. Every
        ' other value writes a translated heading and a plain full-width table.
        Select Case hHTMLOutput
            Case "IDSF"
                T = "<TABLE BORDER='0' ALIGN=CENTER CELLPADDING='1' CELLSPACING='1' WIDTH='" & CStr(xTabBreite) & "%' STYLE='font-size: 8pt'>"
                Temp1 = ConvertANSItoHTML(T)
                SeqFileWrite(FNr, Temp1)
                T = "<TR BGCOLOR='#CC00CC'><TD COLSPAN='3' ALIGN=CENTER STYLE='font-size: 10pt; color: #FFFFDD'><B>Adjudicators</B></TD></TR>"
                T = ConvertANSItoHTML(T)
                SeqFileWrite(FNr, T)
                T = "<TR BGCOLOR='#DDDDFF'><TD ALIGN=CENTER WIDTH='5%'><B>ID<TD WIDTH='60%'><B>Name<TD WIDTH='35%'><B>Country</TD></TR>"
                T = ConvertANSItoHTML(T)
                SeqFileWrite(FNr, T)
                T = "<TR BGCOLOR='#CC00CC'><TD COLSPAN='3'><IMG src='' width=1></TD></TR>"
                T = ConvertANSItoHTML(T)
                SeqFileWrite(FNr, T)
            Case Else
                T = "<b>" & Sprache.lblText("wertungsrichter", Sprache_Renamed) & "</b>"
                Temp1 = ConvertANSItoHTML(T)
                SeqFileWrite(FNr, Temp1)
                Temp1 = "<table width=""100%"">"
                T = ConvertANSItoHTML(Temp1)
                SeqFileWrite(FNr, T)
        End Select

        ' The TKL seek only supplies the panel number used to filter the query. The ORDER BY keeps
        ' each panel's judges together and in letter order, which the block building below depends
        ' on.
        If xZeile <> -1 Then
            TKL.Nr = xNr
            TKL.Zeile = xZeile
            TKL.SeekNr()
            Temp = "SELECT * FROM Turnier_Wertungsrichter " & _
                   "WHERE Nr = " & xNr & _
                   "  AND Flaeche = " & TKL.Flaeche & _
                   " ORDER BY Nr, Zeile, Flaeche, Buchstabe;"
        Else
            Temp = "SELECT * FROM Turnier_Wertungsrichter " & _
                   "WHERE Nr = " & xNr & _
                   " ORDER BY Nr, Zeile, Flaeche, Buchstabe;"
        End If

        Satz = DbXOpenRecordset(dbDRANOVAN, Temp, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)

        ' CountRichter holds the panel currently being collected, where 0 means none yet.
        ' CountVollzaehler counts the slots used in that panel, and Count counts the records
        ' actually read.
        TempFlaeche = 0
        Count2 = 0
        Count = 0
        CountVollzaehler = 0
        CountRichter = 0
        While Not Satz.EOF
            Count2 = Count2 + 1
            CountVollzaehler = CountVollzaehler + 1
            ' WR1 is used from index 1. Index 0 is never filled.
            ReDim Preserve WR1(Count2)
            DbTblToKon(Satz, j, "Nr")
            DbTblToKon(Satz, WRNr, "Name")
            DbTblToKon(Satz, BuchstabeNr, "Buchstabe")
            DbTblToKon(Satz, TempFlaeche, "Flaeche")

            Debug.Print(Count2 & " - " & TempFlaeche)

            ' When the panel changes, the previous panel is padded with blank slots up to
            ' AnzWRMax. CountVollzaehler already includes the new record here, so the loop adds
            ' AnzWRMax minus the previous count. Example: with AnzWRMax 3 and a first panel of 2
            ' judges, the third record gives CountVollzaehler 3, so one blank slot is added at
            ' index 3 and the new judge lands at index 4.
            If TempFlaeche <> CountRichter Then
                If CountRichter <> 0 Then
                    For i = CountVollzaehler To TSD.AnzWRMax
                        WR1(Count2).Flaeche = CountRichter
                        WR1(Count2).Buchstabe = " "
                        Count2 = Count2 + 1
                        ReDim Preserve WR1(Count2)
                    Next
                End If
                CountRichter = TempFlaeche
                CountVollzaehler = 1
            End If

            WR.Nr = WRNr
            WR.SeekNr()
            WR1(Count2).Flaeche = TempFlaeche
            ' The letter number is turned into a capital letter by adding 64, so 1 becomes "A" and
            ' 2 becomes "B".
            WR1(Count2).Buchstabe = Chr(BuchstabeNr + 64)
            ' German and any unlisted language use the same name text. Only "EN" selects the
            ' English variant.
            Select Case Sprache_Renamed
                Case "DE"
                    WR1(Count2).name = WR.GesNameBundesland
                Case "EN"
                    WR1(Count2).name = WR.GesNameBundeslandEN
                Case Else
                    WR1(Count2).name = WR.GesNameBundesland
            End Select

            Count = Count + 1
            Satz.MoveNext()
            DbTblToKon(Satz, j, "Nr")
        End While

        ' After the loop, Count2 points past the last judge. The loop below pads the last panel
        ' the same way, so Count2 - 1 ends up as the number of panels times AnzWRMax.
        Count2 = Count2 + 1
        ReDim Preserve WR1(Count2)

        For i = CountVollzaehler + 1 To TSD.AnzWRMax
            WR1(Count2).Flaeche = CountRichter
            WR1(Count2).Buchstabe = " "
            Count2 = Count2 + 1
            ReDim Preserve WR1(Count2)
        Next

        For i = 1 To UBound(WR1)
            Debug.Print(i & " -> " & WR1(i).Buchstabe & " - " & WR1(i).Flaeche & " - " & WR1(i).name)
        Next

        TempFlaeche = 0

        ' Breite is the number of panel blocks. Example: 6 slots with AnzWRMax 3 give Breite 2.
        If TSD.AnzWRMax = 0 Then
            Breite = 0
        Else
            Breite = CShort((Count2 - 1) / TSD.AnzWRMax)
        End If

        ' This works out to Breite / 2 rounded up, i.e. the number of blocks in the left column.
        ' Breite 1 gives Int(-0.5) = -1, plus 1 plus 1, which is 1. Breite 3 gives 0 + 1 + 1 = 2,
        ' and Breite 4 gives 1 + 1 + 0 = 2.
        anzZeilen = Int(((Breite / 2) - 1)) + 1 + Breite Mod 2

        ' max is the number of table rows. Each row i2 pairs slot i2 on the left with slot i2 +
        ' max on the right. Example: 3 panels of 3 give max 6, so slots 7 to 9 sit beside rows 1
        ' to 3 and rows 4 to 6 get an empty right column.
        max = anzZeilen * TSD.AnzWRMax
        If max = 0 Then max = TSD.AnzWRMax

        If Count > 0 Then ' Wenn keine Wertungsrichter eingetragen wurden, können nicht welche gedruckt werden.
        ' Rows and the closing table tag are written only when at least one record was read.
        For i2 = 1 To max
            Select Case hHTMLOutput
                Case "IDSF"
                Case Else
                    ' A "Panel n" caption row is inserted wherever the left column starts a new
                    ' panel, but only if the entry has more than one panel. TempFlaeche was reset
                    ' to 0 so that the first slot always gets a caption.
                    If (WR1(i2).Flaeche <> TempFlaeche) And AnzahlPanels > 1 Then
                        T = "<tr>"
                        Temp1 = ConvertANSItoHTML(T)
                        SeqFileWrite(FNr, Temp1)

                        T = "<td width=""5%"">&nbsp;"
                        Temp1 = ConvertANSItoHTML(T)
                        SeqFileWrite(FNr, Temp1)
                        T = "<td width=""45%""><font size=-1>"
                        Temp1 = ConvertANSItoHTML(T)
                        SeqFileWrite(FNr, Temp1)
                        T = "<i>Panel " & Trim(CStr(WR1(i2).Flaeche)) & "</i>"
                        Temp1 = ConvertANSItoHTML(T)
                        SeqFileWrite(FNr, Temp1)

                        T = "<td width=""5%"">&nbsp;"
                        Temp1 = ConvertANSItoHTML(T)
                        SeqFileWrite(FNr, Temp1)
                        T = "<td width=""45%""><font size=-1>"
                        Temp1 = ConvertANSItoHTML(T)
                        SeqFileWrite(FNr, Temp1)

                        ' The right caption comes from the slot max positions further on. Past the
                        ' last filled slot, a non-breaking space is written instead.
                        If (i2 + max) <= (Breite * TSD.AnzWRMax) Then
                            T = "<i>Panel " & Trim(CStr(WR1(i2 + max).Flaeche)) & "</i>"
                            Temp1 = ConvertANSItoHTML(T)
                            SeqFileWrite(FNr, Temp1)
                        Else
                            T = "&nbsp;"
                            Temp1 = ConvertANSItoHTML(T)
                            SeqFileWrite(FNr, Temp1)
                        End If

                        T = "</tr>"
                        Temp1 = ConvertANSItoHTML(T)
                        SeqFileWrite(FNr, Temp1)

                        TempFlaeche = WR1(i2).Flaeche
                    End If
            End Select

            Select Case hHTMLOutput
                Case "IDSF"
                    ' The IDSF layout skips padding slots, which have a blank letter.
                    If Trim(WR1(i2).Buchstabe) <> "" Then
                        T = "<tr>"
                        Temp1 = ConvertANSItoHTML(T)
                        SeqFileWrite(FNr, Temp1)
                        T = "<td ALIGN=CENTER BGCOLOR='#DDDDFF'>"
                        Temp1 = ConvertANSItoHTML(T)
                        SeqFileWrite(FNr, Temp1)
                        Temp1 = ConvertANSItoHTML(WR1(i2).Buchstabe)
                        SeqFileWrite(FNr, Temp1)

                        T = "<td>"
                        Temp1 = ConvertANSItoHTML(T)
                        SeqFileWrite(FNr, Temp1)
                        ' The stored name text is split at its commas. The part before the first
                        ' comma goes in the name column and the next part in the country column.
                        AR = Split(WR1(i2).name, ",", -1)
                        Temp1 = ConvertANSItoHTML(AR(0))
                        SeqFileWrite(FNr, Temp1)

                        T = "<td>"
                        Temp1 = ConvertANSItoHTML(T)
                        SeqFileWrite(FNr, Temp1)
                        If AR.GetUpperBound(0) > 0 Then
                            Temp1 = ConvertANSItoHTML(AR(1))
                            SeqFileWrite(FNr, Temp1)
                        Else
                            Temp1 = "&nbsp"
                            SeqFileWrite(FNr, Temp1)
                        End If
                    End If
                Case Else
                    T = "<tr>"
                    Temp1 = ConvertANSItoHTML(T)
                    SeqFileWrite(FNr, Temp1)

                    T = "<td width='5%'><font size=-1>"
                    Temp1 = ConvertANSItoHTML(T)
                    SeqFileWrite(FNr, Temp1)
                    Temp1 = ConvertANSItoHTML(WR1(i2).Buchstabe)
                    SeqFileWrite(FNr, Temp1)

                    T = "<td width=""45%""><font size=-1>"
                    Temp1 = ConvertANSItoHTML(T)
                    SeqFileWrite(FNr, Temp1)
                    Temp1 = ConvertANSItoHTML(WR1(i2).name)
                    SeqFileWrite(FNr, Temp1)
            End Select

            ' The right-hand pair of cells exists only with several panels. It uses the same bound
            ' as the caption row, Breite * AnzWRMax.
            If AnzahlPanels > 1 Then
                T = "<td width=""5%""><font size=-1>"
                Temp1 = ConvertANSItoHTML(T)
                SeqFileWrite(FNr, Temp1)
                If (i2 + max) <= (Breite * TSD.AnzWRMax) Then
                    Temp1 = ConvertANSItoHTML(WR1(i2 + max).Buchstabe)
                    SeqFileWrite(FNr, Temp1)
                Else
                    T = "&nbsp;"
                    Temp1 = ConvertANSItoHTML(T)
                    SeqFileWrite(FNr, Temp1)
                End If
                T = "<td width=""45%""><font size=-1>"
                Temp1 = ConvertANSItoHTML(T)
                SeqFileWrite(FNr, Temp1)
                If (i2 + max) <= (Breite * TSD.AnzWRMax) Then
                    Temp1 = ConvertANSItoHTML(WR1(i2 + max).name)
                    SeqFileWrite(FNr, Temp1)
                Else
                    T = "&nbsp;"
                    Temp1 = ConvertANSItoHTML(T)
                    SeqFileWrite(FNr, Temp1)
                End If
            End If

            T = "</tr>"
            Temp1 = ConvertANSItoHTML(T)
            SeqFileWrite(FNr, Temp1)
        Next i2

            Select Case hHTMLOutput
                Case "IDSF"
                    T = "<TR BGCOLOR='#CC00CC'><TD COLSPAN='3'><IMG src='' width=1></TD></TR>"
                    T = ConvertANSItoHTML(T)
                    SeqFileWrite(FNr, T)
                Case Else
            End Select

            T = "</table><br>"
            Temp1 = ConvertANSItoHTML(T)
            SeqFileWrite(FNr, Temp1)

        End If

        DbXCloseRecordset(Satz)
        Exit Sub

' Error 1 leaves the method silently. Any other error is shown in a message box, and execution
' resumes at the statement after the one that failed.
MyErrorHandler:
        Select Case Err.Number
            Case 1
                Exit Sub
            Case Else
                MessageBox.Show(Me.Name & ": " & Err.Number & ": " & Err.Description)
                Resume Next
        End Select

    End Sub
    ''' <summary>
    ''' Opens the generated file through a file URL in a new Internet Explorer window. The window is
    ''' placed at the screen's top-left corner at 1024 by 740, with the address bar, status bar and
    ''' menu bar switched off.
    ''' </summary>
    Sub OpenBrowser(ByVal xDateiname As String)

        ie = New InternetExplorer
        ie.Navigate("file://" & xDateiname)
        ie.AddressBar = False
        ie.StatusBar = False
        ie.MenuBar = False
        ie.ToolBar = 1
        ie.Visible = True
        ie.Top = 0
        ie.Left = 0
        ie.Width = 1024
        ie.Height = 740
    End Sub

    ''' <summary>
    ''' Drops the form's reference to the browser object created by OpenBrowser.
    ''' </summary>
    Sub ie_OnClick()
        ie = Nothing
    End Sub

End Class

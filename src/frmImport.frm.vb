' Form code for matching imported participant data against the program's own records, with two
' grids and shared mode state held in hZuordnung. The create-new handler reads the selected
' source-grid entry and saves it as a new club or state abbreviation, depending on hZuordnung. It
' then writes the new number into matching Import_Teilnehmer rows and removes the entry from the
' grid. The couple-key handler sets hZuordnung to "PAARSCHLUESSEL" and hides the create button. It
' fills grdQuelle with current-tournament partners lacking a GartaFenNr, fills grdZiel with
' partners from the GartaFen couples file, and sorts both grids. The sync handler calls
' FTP_gartafen_paare and then Export.AbgleichPaareGartaFenKartei.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmImport
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on the current cell of grdQuelle, so an entry must be selected first. "KLASSEN" and
    ''' any unlisted hZuordnung value change nothing.
    ''' </summary>
    Private Sub cmdNeuAnlegen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeuAnlegen.Click
        Dim strSQL As String
        Dim blnResult As Integer
        Dim lngRecAff As Integer
        Dim i As Integer
        Dim strText As String

        Dim Klub As cKlub
        Dim Abkuerzung As cAbkuerzung

        Klub = New cKlub
        Abkuerzung = New cAbkuerzung

        stbMeldung.Text = ""

        Select Case hZuordnung
            Case "KLUBS"
                Klub.Zuname = grdQuelle.Text
                Klub.Vorname = ""
                Klub.Save()

                ' Double quotes inside the name are doubled so the SQL literal stays intact: Club
                ' "A" becomes "Club ""A""". The new Klub.Nr is read after Save(), so the update
                ' relies on Save having assigned it.
                strSQL = "UPDATE Import_Teilnehmer SET Klub_Nr = " & Klub.Nr & " WHERE Klub_Name = """ & Replace(grdQuelle.Text, """", """""") & """;"
                blnResult = DbXExecute(dbDRANOVAN, strSQL, 0, 0, Nothing)

                ' Deletes the current row by copying each following row's text one row up, then
                ' dropping the last row. With Rows = 5 and Row = 1, rows 2 to 4 move to 1 to 3 and
                ' Rows becomes 4. Only the current column is shifted.
                For i = grdQuelle.Row + 1 To grdQuelle.Rows - 1
                    grdQuelle.Row = i
                    strText = grdQuelle.Text
                    grdQuelle.Row = i - 1
                    grdQuelle.Text = strText
                Next i
                grdQuelle.Rows = grdQuelle.Rows - 1

            Case "BUNDESLAENDER"
                Abkuerzung.Text = grdQuelle.Text
                ' The same text is stored as both the German and the English label, and its
                ' upper-case form becomes the abbreviation.
                Abkuerzung.Text_EN = grdQuelle.Text
                Abkuerzung.Abk = UCase(grdQuelle.Text)
                Abkuerzung.Art = "BL"
                Abkuerzung.Save()

                ' Rows are matched on the grid text as shown, not on the upper-cased Abk that was
                ' just saved.
                strSQL = "UPDATE Import_Teilnehmer SET Bundesland_Nr = " & Abkuerzung.Nr & " WHERE Bundesland_Abk = """ & Replace(grdQuelle.Text, """", """""") & """;"
                blnResult = DbXExecute(dbDRANOVAN, strSQL, 0, 0, Nothing)

                For i = grdQuelle.Row + 1 To grdQuelle.Rows - 1
                    grdQuelle.Row = i
                    strText = grdQuelle.Text
                    grdQuelle.Row = i - 1
                    grdQuelle.Text = strText
                Next i
                grdQuelle.Rows = grdQuelle.Rows - 1

            Case "KLASSEN"

        End Select

    End Sub

    Private Sub cmdGartaFenPaareAbgleichen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGartaFenPaareAbgleichen.Click
        ' The cursor is reset only after both calls return, so an exception leaves the wait cursor
        ' showing.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        stbMeldung.Text = ""

        FTP_gartafen_paare()

        Export.AbgleichPaareGartaFenKartei()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the two lists the user matches by hand: unkeyed partners on the left, and partners
    ''' with their TKIDs from the couples file on the right.
    ''' </summary>
    Private Sub cmdPaarschluessel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPaarschluessel.Click

        Dim intNummerH As Integer
        Dim intNummerD As Integer
        Dim strZuname As String
        Dim strVorname As String
        Dim strVerein As String
        Dim intAnzahlRecsQ As Integer
        Dim strZeile As String
        Dim rsQuelle As DAO.Recordset
        Dim GartaFenPaareImport As cGartaFenPaare

        GartaFenPaareImport = New cGartaFenPaare

        stbMeldung.Text = ""

        grdQuelle.Clear()
        grdZiel.Clear()

        hZuordnung = "PAARSCHLUESSEL"
        cmdNeuAnlegen.Visible = False

        ' Lists only couples of the current tournament (Aktuell.Nr) where at least one partner has
        ' no GartaFenNr. They must belong to one of the nine listed states, and classes containing
        ' "Breiten" or "Formation" are excluded. The '*' wildcards follow DAO/Jet LIKE syntax. One
        ' record can add up to two grid rows.
        rsQuelle = DbXOpenRecordset(dbDRANOVAN, "SELECT * FROM qTurnierteilnehmer " & _
            "WHERE (EinzelpersonHerr.GartaFenNr = 0 " & _
            "   OR  EinzelpersonDame.GartaFenNr = 0) " & _
            "  AND (AbkBundesland.Text = 'Wien' " & _
            "   OR  AbkBundesland.Text = 'Niederösterreich' " & _
            "   OR  AbkBundesland.Text = 'Oberösterreich' " & _
            "   OR  AbkBundesland.Text = 'Burgenland' " & _
            "   OR  AbkBundesland.Text = 'Steiermark' " & _
            "   OR  AbkBundesland.Text = 'Tirol' " & _
            "   OR  AbkBundesland.Text = 'Vorarlberg' " & _
            "   OR  AbkBundesland.Text = 'Kärnten' " & _
            "   OR  AbkBundesland.Text = 'Salzburg') " & _
            "  AND  AbkuerzungKlasse.Text NOT LIKE '*Breiten*' " & _
            "  AND  AbkuerzungKlasse.Text NOT LIKE '*Formation*' " & _
            "  AND  Nr = " & Aktuell.Nr & ";", DAO.RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, Nothing)

        ' The single column is sized to the grid width less 5 pixels, converted to twips for the
        ' flex grid.
        grdQuelle.ColWidth(0) = VB6.PixelsToTwipsX(grdQuelle.Width - 5)

        ' intAnzahlRecsQ counts filled rows. A row is appended only when the count exceeds the
        ' grid's current rows, so any existing rows are reused first.
        intAnzahlRecsQ = 0
        Do While Not rsQuelle.EOF
            DbTblToKon(rsQuelle, intNummerH, "EinzelpersonHerr.GartaFenNr")
            If intNummerH = 0 Then
                DbTblToKon(rsQuelle, strZuname, "EinzelpersonHerr_Zuname")
                DbTblToKon(rsQuelle, strVorname, "EinzelpersonHerr_Vorname")
                ' Both partners are labelled with the same club field of the couple's record.
                DbTblToKon(rsQuelle, strVerein, "PersonKlubname.zuname")

                intAnzahlRecsQ = intAnzahlRecsQ + 1
                If intAnzahlRecsQ > grdQuelle.Rows Then
                    grdQuelle.Rows = grdQuelle.Rows + 1
                End If
                grdQuelle.Col = 0
                grdQuelle.Row = intAnzahlRecsQ - 1
                ' Produces, for example, "Huber, Anna (TSC Graz)".
                grdQuelle.Text = Trim(strZuname & ", " & strVorname & " (" & strVerein & ")")
            End If

            DbTblToKon(rsQuelle, intNummerD, "EinzelpersonDame.GartaFenNr")
            If intNummerD = 0 Then
                DbTblToKon(rsQuelle, strZuname, "EinzelpersonDame_Zuname")
                DbTblToKon(rsQuelle, strVorname, "EinzelpersonDame_Vorname")
                DbTblToKon(rsQuelle, strVerein, "PersonKlubname.zuname")

                intAnzahlRecsQ = intAnzahlRecsQ + 1
                If intAnzahlRecsQ > grdQuelle.Rows Then
                    grdQuelle.Rows = grdQuelle.Rows + 1
                End If
                grdQuelle.Col = 0
                grdQuelle.Row = intAnzahlRecsQ - 1
                grdQuelle.Text = Trim(strZuname & ", " & strVorname & " (" & strVerein & ")")
            End If

            rsQuelle.MoveNext()
        Loop
        DbXCloseRecordset(rsQuelle)

        ' The file is read in this order: OpenFile, then loop until OePEOF with MoveNext, then
        ' CloseFile.
        GartaFenPaareImport.OpenFile()

        grdZiel.Cols = 2
        grdZiel.ColWidth(0) = VB6.PixelsToTwipsX(grdZiel.Width - 20)
        ' Column 1 is one twip wide, so it is practically hidden. It holds the TKID belonging to
        ' the name in column 0.
        grdZiel.ColWidth(1) = 1
        grdZiel.ScrollBars = MSFlexGridLib.ScrollBarsSettings.flexScrollBarVertical

        intAnzahlRecsQ = 0
        Do While Not GartaFenPaareImport.OePEOF
            With grdZiel
                strZeile = Trim(GartaFenPaareImport.HerrZuname) & ", " & Trim(GartaFenPaareImport.HerrVorname)
                ' When both names are blank, the text is just ", " and the partner is skipped, so
                ' one file record adds zero, one or two rows.
                If strZeile <> ", " Then
                    intAnzahlRecsQ = intAnzahlRecsQ + 1
                    If intAnzahlRecsQ > .Rows Then
                        .Rows = .Rows + 1
                    End If
                    .Col = 0
                    .Row = intAnzahlRecsQ - 1
                    ' Value 1 left-aligns the cell vertically centred.
                    .CellAlignment = 1
                    .Text = Trim(GartaFenPaareImport.HerrZuname) & ", " & Trim(GartaFenPaareImport.HerrVorname)
                    .Col = 1
                    .Text = GartaFenPaareImport.TKIDHerr
                End If

                strZeile = Trim(GartaFenPaareImport.DameZuname) & ", " & Trim(GartaFenPaareImport.DameVorname)
                If strZeile <> ", " Then
                    intAnzahlRecsQ = intAnzahlRecsQ + 1
                    If intAnzahlRecsQ > .Rows Then
                        .Rows = .Rows + 1
                    End If
                    .Col = 0
                    .Row = intAnzahlRecsQ - 1
                    .CellAlignment = 1
                    .Text = Trim(GartaFenPaareImport.DameZuname) & ", " & Trim(GartaFenPaareImport.DameVorname)
                    .Col = 1
                    .Text = GartaFenPaareImport.TKIDDame
                End If
            End With

            GartaFenPaareImport.MoveNext()
        Loop

        GartaFenPaareImport.CloseFile()

        ' With Col set to 0, the names are the sort key, and each hidden TKID moves with its row.
        ' Value 7 sorts as strings in ascending order.
        grdZiel.Col = 0
        grdZiel.Sort = 7
        grdQuelle.Sort = 7

    End Sub

End Class

' Builds the printable result sheet of one round in the table turnier_ergebnisdruck, for the
' tournament in txtNr and the class line stored as item data of the selected cboZeile entry. The
' single method first deletes that round's old rows. It then reads the tournament, class, judge
' names and round record, and loads the couples into the shared arrays Startnr, Paarname, RundeMin
' and RundeMax in start-number order. From these it writes rows in groups of 15 couples:
' start-number headers, placement sums, places, special states, a spacer row, and finally one name
' row per couple. Each row's position in the printed grid is encoded in its Wertungsrichter value,
' so rows of different rounds and groups interleave in a fixed pattern.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmWertungDrucken
    Inherits System.Windows.Forms.Form

#Region "Turnier: Ergebnisliste (Rückgabe der Ergebnisse an die Paare)"
    ''' <summary>
    ''' xRunde selects the round. xArt selects which couples feed the place rows: empty means the
    ''' regular final (or a stich or redance round, chosen by the round kind), and GESAMT means
    ''' every couple of the line. Both parameters are passed ByRef but are only read.
    ''' </summary>
    Public Sub ErgebnisDruck_Tabelle_erstellen_GESAMT_Finale(ByRef xRunde As Integer, ByRef xArt As String)
        Dim i As Short

        Dim Zeile As Short

        Dim AlterNr As Integer
        Dim KlasseNr As Integer
        Dim DisziplinNr As Integer
        Dim TurnierartNr As Integer
        Dim Flaeche As Short
        Dim PlatzRunde As Short
        Dim JaNein As Boolean

        Dim iniRKZRedance As String
        Dim WertungsrichterNr As Short
        Dim WR_NameTabelle As String

        Dim Anzahl As Short
        Dim ReservePaare As Short
        Dim ReserveZeilen As Short
        Dim Zeilen As Short

        Dim PaarAnzTabelle As Integer

        Dim ZeileReihenfolgeTabelle As Short

        Dim rs_Ergebnis As DAO.Recordset

        Dim rs_TurnierErgebnisDruck As DAO.Recordset

        Dim rsTurnier_Teilnehmer As DAO.Recordset
        Dim rsStichrunde_Teilnehmer As DAO.Recordset
        Dim rsTurnier_Teilnehmer_2 As DAO.Recordset

        Dim Rundenart As String
        Dim RundenartNaechsteRunde As String

        Dim Bez_Runde As String
        Dim rs_Abkuerzung As DAO.Recordset
        Dim Turnierklassen As New cTurnierklassen
        Dim TurnierWertungsrichter As New cTurnierwertungsrichter
        Dim TurnierStammdaten As New cTurnierstammdaten
        Dim SQL As String
        Dim Turnierart As String
        Dim Disziplin As String
        Dim Klasse As String
        Dim Alter As String
        Dim Datum As String
        Dim Ort As String
        Dim Veranstalter As String
        Dim iPaar As Short
        Dim MaxTanz As Integer = 19               ' Anzahl der Tänze
        Dim MaxWertungsrichter As Integer = 10    ' Anzahl der Wertungsrichter
        Dim MaxStartnr As Integer = 1000          ' Maximale Anzahl der Paare; zwischen 16 und 300 (Startnummer)
        Dim ErgebnisproTanz(0 To MaxStartnr, 0 To MaxTanz, 0 To MaxWertungsrichter) As String
        Dim WR_Name(0 To MaxTanz) As String
        Dim Einzelperson As New cEinzelperson

        Dim Wettbewerb As Short

        Dim WR As Short

        Dim WertungsrichterAnzahl As Short
        Dim WertungsrichterReihenfolge As Short
        Dim AnzahlWR As Short

        Dim StichrundenTeilnehmer As Short
        Dim Stichrunde As Short
        Dim GesetztFuerRunde As Short

        Dim Wertungsrichter As String
        Dim Rest As Short
        Dim Gruppe As Short
        Dim GruppeTabelleFelder As Short
        Dim ZeileTabelleGesamt As Double
        Dim Rueckgabe As Integer
        Dim ErgebnisTabelle As String
        Dim HerrVorname As String
        Dim HerrZuname As String
        Dim Herrname As String
        Dim Damename As String
        Dim PlatzTabelle As String
        Dim PlatzRundeS As String
        Dim PlatzTableS As String
        Dim tblTabelleAlt As Integer
        Dim iruGruppeAlt As Integer
        Dim iruArtWorksheet As Short

        On Error GoTo DB_MODUL_Err

        ' SeekNr loads the record whose key was set just before. Its language abbreviation goes
        ' into the shared Sprache_Renamed, which every Sprache.lblText label below uses.
        TurnierStammdaten.Nr = CInt(txtNr.Text)
        TurnierStammdaten.SeekNr()
        Sprache_Renamed = TurnierStammdaten.SpracheAbk
        Ort = TurnierStammdaten.Ort
        Datum = TurnierStammdaten.Datum
        Veranstalter = TurnierStammdaten.Veranstalter

        Turnierklassen.Nr = CInt(txtNr.Text)
        Turnierklassen.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
        Turnierklassen.SeekNr()
        ' Proc_Status 1 means the class line was not found. Message 31010 names the table, and the
        ' method ends before anything is deleted or the cursor is changed.
        If Turnierklassen.Proc_Status = 1 Then
            i = DoMsg(31010, "Turnierklassen", Nothing)
            Exit Sub
        End If

        WertungsrichterReihenfolge = 1
        WertungsrichterAnzahl = Turnierklassen.AnzWR
        ' Fifteen couples per group, because each print row holds the columns Paar_01 to Paar_15.
        ReservePaare = 15

        ' Reservezeilen am Ende der Tabelle?
        ReserveZeilen = ((Int((WertungsrichterAnzahl - WertungsrichterReihenfolge + 1) / 10)) + 2) * 10
        ' ReserveZeilen is the key span reserved for one round. With 7 judges, Int(0.7)=0, so
        ' (0+2)*10=20; with 10 judges it is (1+2)*10=30. It always exceeds the judge count by at
        ' least 11, which covers the largest offset, AnzahlWR+7, used below. Zeilen is one group's
        ' span across all rounds, e.g. 20*3=60 for three rounds.
        Zeilen = ReserveZeilen * Turnierklassen.MaxRunde
        ' Because numbering starts at 1, this equals the class's judge count.
        AnzahlWR = WertungsrichterAnzahl - WertungsrichterReihenfolge + 1

        ' The wait cursor is reset at GESAMT_Mitte and on the floor-number exit below.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        stbMeldung01Text01.Text = Trim(xRunde) & " / " & xArt
        stbMeldung01.Refresh()

        Flaeche = Turnierklassen.Flaeche
        ' Judge names are looked up by tournament, line, floor and judge number. A missing judge
        ' keeps an empty name, and message 31010 reports floor and number without stopping the
        ' loop.
        For WR = WertungsrichterReihenfolge To WertungsrichterAnzahl
            TurnierWertungsrichter.Nr = CInt(txtNr.Text)
            TurnierWertungsrichter.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
            TurnierWertungsrichter.Flaeche = Flaeche
            TurnierWertungsrichter.BuchstabeNr = WR
            TurnierWertungsrichter.SeekNr()
            If TurnierWertungsrichter.Proc_Status = 1 Then
                WR_Name(WR) = ""
                i = DoMsg(31010, Str(Flaeche) & "/" & Str(WR), Nothing)
            Else
                ' Wertungsrichter eintragen
                WR_Name(WR) = TurnierWertungsrichter.GesName
            End If
        Next WR

        ' Round-kind code for a redance, read from the private settings. Rundenart is compared
        ' with it just like the fixed codes S and K.
        iniRKZRedance = PrivIniLesen("KZ_Redance", "H", "")
        'Löschen, falls vorhanden
        SQL = "DELETE FROM turnier_ergebnisdruck WHERE Nr = " & txtNr.Text & _
            "  AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & _
            "  AND Runde = " & xRunde & ";"
        ' Removes this round's earlier output, so running the method again does not duplicate
        ' rows. Rows of other rounds of the same line are kept.
        Rueckgabe = DbXExecute(dbDRANOVAN, SQL, 64, 0)

        ' Opened in table mode on its index so AbkErmitteln can turn the class's number fields
        ' into texts. It is closed once the four texts are read.
        rs_Abkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Abkuerzung_Index", 0)

        ' Stich-round entries of this line whose stichrunde equals xRunde. The recordset stays
        ' open to the end, because the place loop looks couples up in it with FindFirst.
        rsStichrunde_Teilnehmer = DbXOpenRecordset(dbDRANOVAN, _
            "SELECT * FROM Stichrunde_Teilnehmer WHERE Nr = " & txtNr.Text & _
            "  AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & _
            "  AND stichrunde = " & xRunde & ";", DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0)

        ' Round record for this round. Auswertungsart drives every Select Case below, and
        ' Rundenart decides whether the place rows iterate stich-round entries or all couples.
        TRU.Nr = CInt(txtNr.Text)
        TRU.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
        TRU.Runde = xRunde
        TRU.SeekNr()
        Wertungsart = TRU.Wertungsart
        Auswertungsart = TRU.Auswertungsart
        Rundenart = TRU.Rundenart
        RundenartNaechsteRunde = TRU.RundenartNaechsteRunde
        Wettbewerb = TRU.MarksZuVergeben
        Bez_Runde = TRU.BezRunde
        modWertungsart = Auswertungsart

        AlterNr = Turnierklassen.AlterNr
        KlasseNr = Turnierklassen.KlasseNr
        DisziplinNr = Turnierklassen.DisziplinNr
        TurnierartNr = Turnierklassen.TurnierartNr
        Flaeche = Turnierklassen.Flaeche
        ' Without a floor number the method stops here, closing the two recordsets opened so far
        ' and resetting the cursor. The delete above has already run by this point.
        If Flaeche = 0 Then
            DbXCloseRecordset(rs_Abkuerzung)
            DbXCloseRecordset(rsStichrunde_Teilnehmer)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        Alter = AbkErmitteln(rs_Abkuerzung, AlterNr, "TEXT", "", "")
        Klasse = AbkErmitteln(rs_Abkuerzung, KlasseNr, "TEXT", "", "")
        Disziplin = AbkErmitteln(rs_Abkuerzung, DisziplinNr, "TEXT", "", "")
        Turnierart = AbkErmitteln(rs_Abkuerzung, TurnierartNr, "TEXT", "", "")

        TaenzeErmitteln(AlterNr, KlasseNr, DisziplinNr, TurnierartNr, _
            Taenze, AnzTaenze, Sprache_Renamed, "", 0, 0, 0)
        DbXCloseRecordset(rs_Abkuerzung)

        ' LEFT JOINs keep a couple even when a partner record is missing. ORDER BY Paar fixes the
        ' column order that every later row relies on.
        rsTurnier_Teilnehmer = DbXOpenRecordset(dbDRANOVAN, "SELECT TN.Nr, TN.Zeile, TN.Paar, " & _
                "Dame.Vorname AS DameVorname, Dame.Zuname AS DameZuname, " & _
                "Herr.Vorname AS HerrVorname, Herr.Zuname AS HerrZuname, " & _
                "TN.runde, TN.gesetzt_fuer_runde " & _
                "FROM (Turnier_Teilnehmer TN " & _
                "LEFT JOIN Einzelperson AS Dame ON TN.Dame = Dame.Nr) " & _
                "LEFT JOIN Einzelperson AS Herr ON TN.Herr = Herr.Nr " & _
                "WHERE TN.Nr = " & Trim(Str(CDbl(txtNr.Text))) & _
                " AND TN.Zeile = " & Trim(Str(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))) & _
                " ORDER BY TN.Paar;", DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0)
        rsTurnier_Teilnehmer.MoveFirst()

        iPaar = 1
        Do While Not rsTurnier_Teilnehmer.EOF
            ' The shared arrays grow by one per couple and are used from index 1. That makes iPaar
            ' a running couple index across all groups.
            ReDim Preserve Startnr(iPaar)
            ReDim Preserve Paarname(iPaar)
            ReDim Preserve RundeMin(iPaar)
            ReDim Preserve RundeMax(iPaar)
            DbDsToKon(rsTurnier_Teilnehmer, Startnr(iPaar), "Paar")

            'HerrVorname, HerrZuname, Paarname
            DbDsToKon(rsTurnier_Teilnehmer, HerrVorname, "HerrVorname")
            DbDsToKon(rsTurnier_Teilnehmer, HerrZuname, "HerrZuname")
            Herrname = HerrVorname & " " & HerrZuname
            'DameVorname, DameZuname, Paarname
            DbDsToKon(rsTurnier_Teilnehmer, HerrVorname, "DameVorname")
            DbDsToKon(rsTurnier_Teilnehmer, HerrZuname, "DameZuname")
            Damename = HerrVorname & " " & HerrZuname
            ' Each half is trimmed, so a missing first or last name leaves no stray space around
            ' the " - " separator.
            Paarname(iPaar) = Trim(Herrname) & " - " & Trim(Damename)

            'gesetzt_fuer_runde, runde
            DbDsToKon(rsTurnier_Teilnehmer, RundeMin(iPaar), "gesetzt_fuer_runde")
            DbDsToKon(rsTurnier_Teilnehmer, RundeMax(iPaar), "runde")

            iPaar = iPaar + 1
            rsTurnier_Teilnehmer.MoveNext()
        Loop
        DbXCloseRecordset(rsTurnier_Teilnehmer)
        DbXCloseRecordset(rsTurnier_Teilnehmer)

        ' iPaar is one past the last couple after the loop, so with 32 couples it ends at 33 and
        ' AnzPaare is 32.
        AnzPaare = iPaar - 1

        rs_TurnierErgebnisDruck = DbXOpenRecordset(dbDRANOVAN, "turnier_ergebnisdruck", _
            DAO.RecordsetTypeEnum.dbOpenTable, Me, "turnier_ergebnisdruck_Idx", 0)

        ' Initialisierung
        Select Case Auswertungsart
            Case "M", "A", "S", "P"
                ' Only column 1 is used in this method, holding each couple's placement sum by
                ' couple index.
                ReDim tabWertung(AnzPaare, Turnierklassen.AnzWR)
                ' Group count rounds up. For 32 couples, Int(31/15)=2 plus 1 gives 3 groups: 1-15,
                ' 16-30 and 31-32. For 0 couples, Int(-1/15) is -1, so no group is written.
                Anzahl = Int((AnzPaare - 1) / ReservePaare) + 1
                For Gruppe = 1 To Anzahl
                    ' Schleife für TabelleGröße:
                    ' Startnummern zuweisen

                    rs_TurnierErgebnisDruck.AddNew()
                    DbKonToTbl(rs_TurnierErgebnisDruck, txtNr.Text, "Nr")
                    DbKonToTbl(rs_TurnierErgebnisDruck, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                    DbKonToTbl(rs_TurnierErgebnisDruck, xRunde, "Runde")
                    DbKonToTbl(rs_TurnierErgebnisDruck, Sprache.lblText("startnummer", Sprache_Renamed) & " -->", "Wertungsrichter_Name")
                    DbKonToTbl(rs_TurnierErgebnisDruck, "0", "Tanz")

                    DbKonToTbl(rs_TurnierErgebnisDruck, Alter, "Alter")
                    DbKonToTbl(rs_TurnierErgebnisDruck, Turnierart, "Turnierart")
                    DbKonToTbl(rs_TurnierErgebnisDruck, Disziplin, "Disziplin")
                    DbKonToTbl(rs_TurnierErgebnisDruck, Klasse, "Klasse")
                    DbKonToTbl(rs_TurnierErgebnisDruck, Ort, "Ort")
                    DbKonToTbl(rs_TurnierErgebnisDruck, Datum, "Datum")
                    DbKonToTbl(rs_TurnierErgebnisDruck, Veranstalter, "Veranstalter")
                    DbKonToTbl(rs_TurnierErgebnisDruck, Bez_Runde, "Bez_Runde")

                    ' Header row at offset 0 of the group's block. For round 2, group 3, with
                    ' ReserveZeilen 20 and Zeilen 60, the key is 20+120=140.
                    Wertungsrichter = Trim(CStr((xRunde - 1) * ReserveZeilen + (Gruppe - 1) * Zeilen))
                    DbKonToTbl(rs_TurnierErgebnisDruck, Wertungsrichter, "Wertungsrichter")

                    ' The last group stops at AnzPaare instead of a full 15.
                    If Gruppe * ReservePaare > AnzPaare Then
                        ZeileReihenfolgeTabelle = AnzPaare
                    Else
                        ZeileReihenfolgeTabelle = Gruppe * ReservePaare
                    End If

                    For Zeile = (Gruppe - 1) * ReservePaare + 1 To ZeileReihenfolgeTabelle
                        ' The column number restarts in every group: couple 31 in group 3 gives
                        ' 31-30=1, so it goes to Paar_01.
                        DbKonToTbl(rs_TurnierErgebnisDruck, Startnr(Zeile), "Paar_" & VB6.Format(Zeile - (Gruppe - 1) * ReservePaare, "00"))
                    Next Zeile
                    DbXUpdate(rs_TurnierErgebnisDruck)

                    rs_TurnierErgebnisDruck.AddNew()
                    DbKonToTbl(rs_TurnierErgebnisDruck, txtNr.Text, "Nr")
                    DbKonToTbl(rs_TurnierErgebnisDruck, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                    DbKonToTbl(rs_TurnierErgebnisDruck, xRunde, "Runde")
                    DbKonToTbl(rs_TurnierErgebnisDruck, Sprache.lblText("startnummer", Sprache_Renamed) & " -->", "Wertungsrichter_Name")
                    DbKonToTbl(rs_TurnierErgebnisDruck, "0", "Tanz")

                    ' A second start-number header at offset AnzahlWR+6, below the sum, place and
                    ' state rows of the same block. With 7 judges and key base 140 it becomes 153.
                    Wertungsrichter = Trim(CStr((xRunde - 1) * ReserveZeilen + (Gruppe - 1) * Zeilen + AnzahlWR + 6))
                    DbKonToTbl(rs_TurnierErgebnisDruck, Wertungsrichter, "Wertungsrichter")

                    If Gruppe * ReservePaare > AnzPaare Then
                        ZeileReihenfolgeTabelle = AnzPaare
                    Else
                        ZeileReihenfolgeTabelle = Gruppe * ReservePaare
                    End If

                    For Zeile = (Gruppe - 1) * ReservePaare + 1 To ZeileReihenfolgeTabelle
                        DbKonToTbl(rs_TurnierErgebnisDruck, Startnr(Zeile), "Paar_" & VB6.Format(Zeile - (Gruppe - 1) * ReservePaare, "00"))
                    Next Zeile
                    DbXUpdate(rs_TurnierErgebnisDruck)
                Next Gruppe
            Case Else
                i = DoMsg(31010, _
                    "WertungDrucken - Auswertungsart (" & Auswertungsart & ")", Nothing)
        End Select

        stbMeldung01Text01.Text = Trim(xRunde) & " / " & xArt & " / Platzsumme"
        stbMeldung01.Refresh()
        Select Case Auswertungsart
            Case "M", "A", "S", "P"
                ' Anzahl von Paaren Innerhalb von Feld 1 (Startnummer)
                Anzahl = Int((AnzPaare - 1) / ReservePaare) + 1
                For Gruppe = 1 To Anzahl
                    ' Schleife für TabelleGröße:
                    For WertungsrichterNr = WertungsrichterReihenfolge To WertungsrichterAnzahl
                        ' Nothing in this block depends on WertungsrichterNr, so each judge pass
                        ' runs the same queries and stores the same sums.
                        PaarAnzTabelle = 0
                        WR_NameTabelle = WR_Name(WertungsrichterNr)
                        If Gruppe * ReservePaare > AnzPaare Then
                            ZeileReihenfolgeTabelle = AnzPaare
                        Else
                            ZeileReihenfolgeTabelle = Gruppe * ReservePaare
                        End If
                        For Zeile = (Gruppe - 1) * ReservePaare + 1 To ZeileReihenfolgeTabelle

                            ' Adds up the couple's placements over all dances of this round.
                            SQL = "SELECT SUM(Plazierung) AS sum_platz FROM Turnier_ErgebnisProTanz " & _
                                "WHERE Nr = " & txtNr.Text & _
                                "  AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & _
                                "  AND Startnummer = " & Startnr(Zeile) & _
                                "  AND Runde = " & xRunde & ";"
                            rs_Ergebnis = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0)
                            ' Without a record, a marker is chosen from the couple's round range:
                            ' "???" inside it, "-" after the last round reached, "*" before the
                            ' seeded round. For example, RundeMin 2 and xRunde 1 give "*". These
                            ' markers are not stored in tabWertung.
                            If rs_Ergebnis.RecordCount = 0 Then
                                If xRunde >= RundeMin(Zeile) And xRunde <= RundeMax(Zeile) Then
                                    ErgebnisTabelle = "???"
                                Else
                                    If xRunde > RundeMax(Zeile) Then
                                        ErgebnisTabelle = "-"
                                    Else
                                        ErgebnisTabelle = "*"
                                    End If
                                End If
                            Else
                                DbTblToKon(rs_Ergebnis, ErgebnisTabelle, "sum_platz")
                                ' A couple whose entry stays 0 is printed as "-" in the sum row
                                ' below.
                                tabWertung(Zeile, 1) = Val(ErgebnisTabelle)
                            End If
                            DbXCloseRecordset(rs_Ergebnis)
                        Next Zeile

                        If PaarAnzTabelle > 0 Then
GruppenAnzahlTabelle:
                        End If
                    Next WertungsrichterNr
                Next Gruppe
            Case "P"
                i = DoMsg(31010, _
                    "WertungDrucken - Auswertungsart (" & Auswertungsart & ")", Nothing)
            Case Else
                i = DoMsg(31010, _
                    "WertungDrucken - Auswertungsart (" & Auswertungsart & ")", Nothing)
        End Select

        ' Ergebnisliste              ****************************************
        ' ======================
        ' PUNKTERECHNUNG
        Select Case Auswertungsart
            Case "M", "A", "S", "P"
                Select Case xArt
                    Case ""
                        ' Finalrunde (kein Sonderfinale)
                        If Not Rundenart = "S" And _
                           Not Rundenart = iniRKZRedance And _
                           Not Rundenart = "K" Then
                            ' Teilnehme ohne Stichrunde-Teilnehmer
                            SQL = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & txtNr.Text & _
                                " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & _
                                " ORDER BY Nr, Zeile, Paar;"
                            ' Regular final: all couples of the line in start-number order drive
                            ' both place passes.
                            rsTurnier_Teilnehmer = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0)
                        Else
                            ' Teilnehmer mit Stichrunde-Teilnehmer:
                            ' Startnummer aus Stichrunde
                            SQL = "SELECT * FROM Stichrunde_Teilnehmer WHERE Nr = " & txtNr.Text & _
                                " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & _
                                " AND Stichrunde = " & xRunde & _
                                " ORDER BY Nr, Zeile, Startnummer;"
                            ' Stich, redance or K rounds iterate the stich-round entries. The
                            ' second recordset aliases Paar as Startnummer, so the FindFirst
                            ' criteria below use one field name for both.
                            rsTurnier_Teilnehmer = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0)
                            rsTurnier_Teilnehmer_2 = DbXOpenRecordset(dbDRANOVAN, "SELECT *, Paar AS Startnummer FROM Turnier_Teilnehmer WHERE Nr = " & txtNr.Text & _
                                " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & ";", _
                                DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0)
                        End If
                    Case "GESAMT"
                        ' GESAMT iterates every couple. The alias lets the loop read Startnummer
                        ' without distinguishing the source.
                        SQL = "SELECT *, Paar AS Startnummer FROM Turnier_Teilnehmer WHERE Nr = " & txtNr.Text & _
                            " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & _
                            " ORDER BY Nr, Zeile, Paar;"
                        rsTurnier_Teilnehmer = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0)
                        SQL = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & txtNr.Text & _
                            "  AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & _
                            ";"
                        rsTurnier_Teilnehmer_2 = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0)
                    Case "A"
                        ' noch nicht im Programm
                    Case Else
                        ' Sonderrunde(n)
                End Select
                ' WertungsrichterReihenfolge is 1, so the sum, place and state rows are written
                ' only when the class does not have exactly one judge.
                If Not (WertungsrichterReihenfolge = WertungsrichterAnzahl) Then
                    Anzahl = Int((AnzPaare - 1) / ReservePaare) + 1
                    For Gruppe = 1 To Anzahl
                        stbMeldung01Text01.Text = Trim(xRunde) & ". Runde / " & xArt & " / " & Trim(Gruppe) & ". Gruppe"
                        stbMeldung01.Refresh()

                        rs_TurnierErgebnisDruck.AddNew()
                        DbKonToTbl(rs_TurnierErgebnisDruck, txtNr.Text, "Nr")
                        DbKonToTbl(rs_TurnierErgebnisDruck, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                        DbKonToTbl(rs_TurnierErgebnisDruck, xRunde, "Runde")

                        ' Sum row at offset AnzahlWR+3, e.g. 140+7+3=150 in the earlier example.
                        Wertungsrichter = Trim(CStr((xRunde - 1) * ReserveZeilen + (Gruppe - 1) * Zeilen + AnzahlWR + 3))
                        DbKonToTbl(rs_TurnierErgebnisDruck, Wertungsrichter, "Wertungsrichter")
                        DbKonToTbl(rs_TurnierErgebnisDruck, Sprache.lblText("summeplatz", Sprache_Renamed), "Wertungsrichter_Name")
                        DbKonToTbl(rs_TurnierErgebnisDruck, "0", "Tanz")
                        If Gruppe * ReservePaare > AnzPaare Then
                            ZeileReihenfolgeTabelle = AnzPaare
                        Else
                            ZeileReihenfolgeTabelle = Gruppe * ReservePaare
                        End If
                        For Zeile = (Gruppe - 1) * ReservePaare + 1 To ZeileReihenfolgeTabelle
                            ZeileTabelleGesamt = 0

                            ZeileTabelleGesamt = tabWertung(Zeile, 1)
                            If ZeileTabelleGesamt = 0 Then
                                DbKonToTbl(rs_TurnierErgebnisDruck, "-", "Paar_" & VB6.Format(Zeile - (Gruppe - 1) * ReservePaare, "00"))
                            Else
                                DbKonToTbl(rs_TurnierErgebnisDruck, ZeileTabelleGesamt, "Paar_" & VB6.Format(Zeile - (Gruppe - 1) * ReservePaare, "00"))
                            End If
                        Next Zeile
                        DbXUpdate(rs_TurnierErgebnisDruck)
                    Next Gruppe    ' Anzahl von Paaren Innerhalb von Feld 1 (Startnummer)

                    ' GruppeTabelleFelder is the column within the current row, Rest counts rows
                    ' started (Rest-1 is the group used in the key), and JaNein ends the loop.
                    GruppeTabelleFelder = 0
                    Rest = 1
                    JaNein = False
                    Zeile = 0
                    rsTurnier_Teilnehmer.MoveFirst()
                    Do While Not rsTurnier_Teilnehmer.EOF And Not JaNein
                        ' For stich-type rounds, the couple's round, place and seeding come from
                        ' the full participant list via its start number.
                        If Rundenart = "S" Or Rundenart = iniRKZRedance Or Rundenart = "K" Then
                            DbTblToKon(rsTurnier_Teilnehmer, StichrundenTeilnehmer, "Startnummer")
                            rsTurnier_Teilnehmer_2.FindFirst("Nr = " & txtNr.Text & _
                                " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & _
                                " AND Startnummer = " & StichrundenTeilnehmer)
                            If rsTurnier_Teilnehmer_2.NoMatch Then
                                ' An unknown start number gets round 99 and place 999, so the
                                ' round test below passes for any normal xRunde.
                                PlatzRunde = 99
                                PlatzTabelle = 999
                                PlatzRundeS = "???"
                            Else
                                DbTblToKon(rsTurnier_Teilnehmer_2, PlatzRunde, "Runde")
                                DbTblToKon(rsTurnier_Teilnehmer_2, PlatzTabelle, "Platz")
                                DbTblToKon(rsTurnier_Teilnehmer_2, GesetztFuerRunde, "gesetzt_fuer_runde")
                            End If
                        Else
                            ' kann variable Vorrundengröße leisten
                            DbTblToKon(rsTurnier_Teilnehmer, PlatzRunde, "Runde")
                            DbTblToKon(rsTurnier_Teilnehmer, PlatzTabelle, "Platz")
                            DbTblToKon(rsTurnier_Teilnehmer, StichrundenTeilnehmer, "Paar")
                            DbTblToKon(rsTurnier_Teilnehmer, GesetztFuerRunde, "gesetzt_fuer_runde")
                        End If
                        ' And binds before Or: a couple counts if it reached at least this round
                        ' and was seeded no later than it, or always for GESAMT. Seeded 1, last
                        ' round 3 and xRunde 2 qualifies.
                        If (PlatzRunde >= Val(CStr(xRunde)) And GesetztFuerRunde <= Val(CStr(xRunde)) Or xArt = "GESAMT") Then
                            Zeile = Zeile + 1
                            GruppeTabelleFelder = GruppeTabelleFelder + 1

                            ' A new row starts at the first counted couple and whenever a 16th
                            ' would follow. The column count is reset to 1 and the group counter
                            ' advanced.
                            If GruppeTabelleFelder > ReservePaare Or _
                                GruppeTabelleFelder = 1 Then

                                rs_TurnierErgebnisDruck.AddNew()
                                DbKonToTbl(rs_TurnierErgebnisDruck, txtNr.Text, "Nr")
                                DbKonToTbl(rs_TurnierErgebnisDruck, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                                DbKonToTbl(rs_TurnierErgebnisDruck, xRunde, "Runde")
                                ' The string-plus-number expression evaluates to the same numeric
                                ' sum as the other keys, here with offset 4.
                                Wertungsrichter = Trim(CStr((xRunde - 1) * ReserveZeilen + (Rest - 1) * Zeilen)) + AnzahlWR + 4
                                DbKonToTbl(rs_TurnierErgebnisDruck, Wertungsrichter, "Wertungsrichter")
                                DbKonToTbl(rs_TurnierErgebnisDruck, Sprache.lblText("platz", Sprache_Renamed), "Wertungsrichter_Name")
                                DbKonToTbl(rs_TurnierErgebnisDruck, "0", "Tanz")

                                GruppeTabelleFelder = 1
                                Rest = Rest + 1
                            End If
                            ' Only the stich-round recordset opened for xRunde is searched, and no
                            ' match counts as stich round 0.
                            rsStichrunde_Teilnehmer.FindFirst("Nr = " & txtNr.Text & _
                                " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & _
                                " AND Startnummer = " & StichrundenTeilnehmer)
                            If Not rsStichrunde_Teilnehmer.NoMatch Then
                                DbTblToKon(rsStichrunde_Teilnehmer, Stichrunde, "Stichrunde")
                            Else
                                Stichrunde = 0
                            End If
                            If Stichrunde = 0 Then
                                ' "x" marks a couple that went on to a later round. Otherwise the
                                ' place is printed via Str, which puts a leading space before
                                ' positive numbers, e.g. " 5".
                                If PlatzRunde > Val(CStr(xRunde)) Then
                                    PlatzTableS = "x"
                                Else
                                    PlatzTableS = Str(CDbl(PlatzTabelle))
                                End If
                            Else
                                ' If the couple's stich round is the next round, the letter of the
                                ' next round's kind replaces the place: K, S, or R for any other
                                ' kind.
                                If Stichrunde = Val(CStr(xRunde)) + 1 Then
                                    ' es folgt eine Stichrunde
                                    Select Case RundenartNaechsteRunde
                                        Case "K"
                                            PlatzTableS = "K"
                                        Case "S"
                                            PlatzTableS = "S"
                                        Case Else ' iniRKZRedance
                                            PlatzTableS = "R"
                                    End Select
                                Else
                                    If PlatzRunde > Val(CStr(xRunde)) Then
                                        PlatzTableS = "x"
                                    Else
                                        PlatzTableS = Str(CDbl(PlatzTabelle))
                                    End If
                                End If
                            End If
                            DbKonToTbl(rs_TurnierErgebnisDruck, PlatzTableS, "Paar_" & VB6.Format(GruppeTabelleFelder, "00"))
                        End If
                        rsTurnier_Teilnehmer.MoveNext()
                        ' A full row of 15 columns is saved here, right after its last column is
                        ' filled.
                        If GruppeTabelleFelder = ReservePaare Then
                            DbXUpdate(rs_TurnierErgebnisDruck)
                        End If
                        ' The loop also stops if the next record belongs to a different tournament
                        ' or line.
                        If rsTurnier_Teilnehmer.EOF Then
                            JaNein = True
                        Else
                            DbTblToKon(rsTurnier_Teilnehmer, tblTabelleAlt, "Nr")
                            DbTblToKon(rsTurnier_Teilnehmer, iruGruppeAlt, "Zeile")
                            If (tblTabelleAlt <> Val(txtNr.Text)) Or _
                            (iruGruppeAlt <> Val(CStr(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)))) Then
                                JaNein = True
                            End If
                        End If
                    Loop
                    ' Saves a partly filled last row. A row of exactly 15 was already saved inside
                    ' the loop, and 0 means no row was started.
                    If Not GruppeTabelleFelder = ReservePaare And _
                        Not GruppeTabelleFelder = 0 Then
                        DbXUpdate(rs_TurnierErgebnisDruck)
                    End If
                    ' Second pass with the same grouping, writing each counted couple's special
                    ' state at offset AnzahlWR+5.
                    iruArtWorksheet = 0
                    GruppeTabelleFelder = 0
                    Rest = 1
                    JaNein = False
                    Zeile = 0
                    rsTurnier_Teilnehmer.MoveFirst()
                    Do While Not rsTurnier_Teilnehmer.EOF And Not JaNein
                        If Rundenart = "S" Or Rundenart = iniRKZRedance Or Rundenart = "K" Then
                            DbTblToKon(rsTurnier_Teilnehmer, StichrundenTeilnehmer, "Startnummer")
                            rsTurnier_Teilnehmer_2.FindFirst("Nr = " & txtNr.Text & _
                                " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & _
                                " AND Startnummer = " & StichrundenTeilnehmer)
                            If rsTurnier_Teilnehmer_2.NoMatch Then
                                PlatzRunde = 99
                                PlatzTabelle = 999
                                PlatzRundeS = "???"
                            Else
                                DbTblToKon(rsTurnier_Teilnehmer_2, PlatzRunde, "Runde")
                                DbTblToKon(rsTurnier_Teilnehmer_2, PlatzRundeS, "Sonderzustand")
                            End If
                        Else
                            ' kann variable Vorrundengröße leisten
                            DbTblToKon(rsTurnier_Teilnehmer, PlatzRunde, "Runde")
                            DbTblToKon(rsTurnier_Teilnehmer, PlatzRundeS, "Sonderzustand")
                        End If
                        ' Here only the round reached is tested, without the seeding condition and
                        ' without the GESAMT exception used for places.
                        If PlatzRunde >= Val(CStr(xRunde)) Then
                            ' A blank state prints "."; any other value, including "???" for an
                            ' unknown start number, counts as a real special state.
                            If Len(Trim(PlatzRundeS)) = 0 Then
                                PlatzRundeS = "."
                            Else
                                iruArtWorksheet = iruArtWorksheet + 1
                            End If
                            Zeile = Zeile + 1
                            GruppeTabelleFelder = GruppeTabelleFelder + 1
                            If GruppeTabelleFelder > ReservePaare Or _
                                GruppeTabelleFelder = 1 Then

                                rs_TurnierErgebnisDruck.AddNew()
                                DbKonToTbl(rs_TurnierErgebnisDruck, txtNr.Text, "Nr")
                                DbKonToTbl(rs_TurnierErgebnisDruck, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                                DbKonToTbl(rs_TurnierErgebnisDruck, xRunde, "Runde")
                                Wertungsrichter = Trim(CStr((xRunde - 1) * ReserveZeilen + (Rest - 1) * Zeilen + AnzahlWR + 5))
                                DbKonToTbl(rs_TurnierErgebnisDruck, Wertungsrichter, "Wertungsrichter")
                                DbKonToTbl(rs_TurnierErgebnisDruck, "Sonderzustand", "Wertungsrichter_Name")
                                DbKonToTbl(rs_TurnierErgebnisDruck, "0", "Tanz")
                                GruppeTabelleFelder = 1
                                Rest = Rest + 1
                            End If
                            DbKonToTbl(rs_TurnierErgebnisDruck, PlatzRundeS, "Paar_" & VB6.Format(GruppeTabelleFelder, "00"))
                        End If
                        rsTurnier_Teilnehmer.MoveNext()
                        If GruppeTabelleFelder = ReservePaare Then
                            ' State rows are saved only once at least one counted couple had a
                            ' non-blank state, so lines without special states get no such row.
                            If iruArtWorksheet > 0 Then
                                DbXUpdate(rs_TurnierErgebnisDruck)
                            End If
                        End If
                        If rsTurnier_Teilnehmer.EOF Then
                            JaNein = True
                        Else
                            DbTblToKon(rsTurnier_Teilnehmer, tblTabelleAlt, "Nr")
                            DbTblToKon(rsTurnier_Teilnehmer, iruGruppeAlt, "Zeile")
                            If (tblTabelleAlt <> Val(txtNr.Text)) Or _
                            (iruGruppeAlt <> Val(CStr(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)))) Then
                                JaNein = True
                            End If
                        End If
                    Loop
                    If iruArtWorksheet > 0 Then _
                        DbXUpdate(rs_TurnierErgebnisDruck)
                End If
                ' One spacer row per group at offset AnzahlWR+7 with an empty name. It is written
                ' even when the rows above were skipped.
                Anzahl = Int((AnzPaare - 1) / ReservePaare) + 1
                For Gruppe = 1 To Anzahl
                    rs_TurnierErgebnisDruck.AddNew()
                    DbKonToTbl(rs_TurnierErgebnisDruck, txtNr.Text, "Nr")
                    DbKonToTbl(rs_TurnierErgebnisDruck, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                    DbKonToTbl(rs_TurnierErgebnisDruck, xRunde, "Runde")
                    Wertungsrichter = Trim(CStr((xRunde - 1) * ReserveZeilen + (Gruppe - 1) * Zeilen)) + AnzahlWR + 7
                    DbKonToTbl(rs_TurnierErgebnisDruck, Wertungsrichter, "Wertungsrichter")
                    DbKonToTbl(rs_TurnierErgebnisDruck, "", "Wertungsrichter_Name")
                    DbKonToTbl(rs_TurnierErgebnisDruck, "0", "Tanz")
                    DbXUpdate(rs_TurnierErgebnisDruck)
                Next Gruppe
            Case "P"
                ' Auswertungsart: Punktvergabe
        End Select

        ' For IDSF HTML output, the couple name rows are left out.
        If Not hHTMLOutput = "IDSF" Then

            'Ergebnisliste              ****************************************
            Select Case Auswertungsart
                Case "M", "A", "S", "P"
                    ' Paarname was last resized to AnzPaare, so this visits each couple once.
                    For iPaar = 1 To UBound(Paarname)
                        rs_TurnierErgebnisDruck.AddNew()
                        DbKonToTbl(rs_TurnierErgebnisDruck, txtNr.Text, "Nr")
                        DbKonToTbl(rs_TurnierErgebnisDruck, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), "Zeile")
                        DbKonToTbl(rs_TurnierErgebnisDruck, xRunde, "Runde")
                        ' Name rows are keyed 1000 plus the couple index with Tanz 1001. Paar_30
                        ' carries the start number and Feld_01 the couple's names.
                        DbKonToTbl(rs_TurnierErgebnisDruck, 1000 + iPaar, "Wertungsrichter")
                        DbKonToTbl(rs_TurnierErgebnisDruck, 1001, "Tanz")
                        DbKonToTbl(rs_TurnierErgebnisDruck, Startnr(iPaar), "Paar_30")
                        DbKonToTbl(rs_TurnierErgebnisDruck, Paarname(iPaar), "Feld_01")
                        DbXUpdate(rs_TurnierErgebnisDruck)
                    Next iPaar
                Case "P"
                    ' Auswertungsart: Punktvergabe
            End Select

        End If

        ' The remaining recordsets are closed at GESAMT_Mitte, which the error path also reaches.
        DbXCloseRecordset(rsStichrunde_Teilnehmer)

' Shared exit for normal completion and handled errors: closes any recordset still assigned and
' resets the cursor.
GESAMT_Mitte:
        If Not rs_TurnierErgebnisDruck Is Nothing Then DbXCloseRecordset(rs_TurnierErgebnisDruck)
        If Not rsTurnier_Teilnehmer Is Nothing Then DbXCloseRecordset(rsTurnier_Teilnehmer)
        If Not rsTurnier_Teilnehmer_2 Is Nothing Then DbXCloseRecordset(rsTurnier_Teilnehmer_2)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
DB_MODUL_Err:
        Select Case Err.Number
            ' DAO error 3020 (Update without AddNew or Edit) resumes at the next statement. It can
            ' occur when a row already saved at 15 columns is updated again because no new row was
            ' started.
            Case 3020
                Resume Next
        End Select
        ' Any other error is shown and processing jumps to the cleanup, so the round may be left
        ' with only part of its rows.
        MsgBox(ErrorToString())
        Resume GESAMT_Mitte
        Resume
    End Sub

#End Region
End Class

' Loads, derives and saves the settings and status of one tournament round, identified by the
' public fields Nr, Zeile and Runde, which a caller sets before calling any method. SeekNr reads
' the Turnier_Runden row and turns its code numbers into abbreviations. It then fills pair, heat,
' seeded-pair and scoring-completeness figures from the participant, allocation, sequence and
' score tables. SeekNrDirekt reads only the round and sequence rows, and PalmStatusErmitteln
' recomputes a smaller status set. Save writes the round settings back by inserting or editing,
' and SeekNaechsteRunde asks NaechsteRundeErmitteln for the following round, using the Stream that
' SeekNr fills.
Option Strict Off
Option Explicit On
Friend Class cTurnierrunden
	''' <summary>
	''' Together with Zeile and Runde this is the key every query in the class filters on, in
	''' Turnier_Runden, Turnier_Abfolge, Turnier_Teilnehmer, Wertung and the other round tables.
	''' </summary>
	Public Nr As Integer
	Public Zeile As Integer
	Public Runde As Integer
    ''' <summary>
    ''' Read from orig_zeile and orig_runde by both Seek methods; Save never writes these two back.
    ''' </summary>
    Public OrigZeile As Integer
    Public OrigRunde As Integer
	Public AnzPaareRunde As Integer
	''' <summary>
	''' Set at the very end of SeekNr as a copy of AnzPaareRunde, which already leaves out pairs
	''' seeded into later rounds.
	''' </summary>
	Public AnzPaareRundeOhneGesetzte As Integer
    Public AnzPaareGesetzt As Integer
	Public AnzPaareGesetztInDieserRunde As Integer
	Public AnzPaareGesetztInDieserRundeEingecheckt As Integer
	Public AnzRundenWeiter As Integer
	Public AnzPaareWeiter As Integer
	Public AnzPaareInklDieseRunde As Integer
	''' <summary>
	''' Taken from the class record by SeekNr and raised to 1 when it is 0, so the heat calculation
	''' never divides by zero.
	''' </summary>
	Public MaxPaareProHeat As Integer
	''' <summary>
	''' Number of Turnier_Rundeneinteilung rows for this round with Tanz 1 and Heat 1, that is, how
	''' many pairs the stored allocation put into that first heat.
	''' </summary>
	Public MaxPaareProHeatRundeneinteilung As Integer
	''' <summary>
	''' Computed by SeekNr from AnzPaareRunde and MaxPaareProHeat; AnzHeatsVorgabe is the stored
	''' Anz_Heats value instead.
	''' </summary>
	Public AnzHeats As Integer
	Public AnzHeatsVorgabe As Integer
	
	Public Ablaufstatus As String
	Public Ablaufreihenfolge As Integer
	Public AblaufAnmerkung As String
	Public WartetAufKlasse As String
	
	Public WertungsartNr As Integer
	Public Wertungsart As String
	Public AuswertungsartNr As Integer
	Public Auswertungsart As String
    Public MarksZuVergeben As Short
	Public RundenartNr As Integer
	Public Rundenart As String
	Public RundenartBezeichnung As String
	Public RundenartNaechsteRundeNr As Integer
	Public RundenartNaechsteRunde As String
	Public BezRunde As String
	''' <summary>
	''' True when the number of Wertung rows with Platz_01 filled equals pairs times judges; the
	''' second flag and count check the summed place columns instead and are set only for
	''' Auswertungsart "M" or "S".
	''' </summary>
	Public WertungenAlleVorhanden As Boolean
	Public WertungenAlleVorhanden2 As Boolean
	Public WertungenAnzVorhanden As Integer
	Public WertungenAnzVorhanden2 As Integer
	Public Stream As Integer
	Public NaechsteRundeNr As Integer
	Public NaechsteRundeZeile As Integer
	Public NaechsteRundeRunde As Integer
	Public AnzGesetztePaareInklAktRunde As Integer
    Public Beginnzeit As String
    ''' <summary>
    ''' Sum of the aktion column for this round; 0 when the sum is null or no row comes back.
    ''' </summary>
    Public SummeWRAktion As Long
    Public WertungDelta As Integer
    Public WertungMin As Integer
    Public WertungMax As Integer
	Public Taenze As String
    Public AnzTaenze As Short
	Public TaenzeInRunde As String
	Public HeateinteilungLogik As String
	
    ''' <summary>
    ''' SeekNr and SeekNrDirekt set 0 on entry and 1 when the round row (in SeekNr also the class)
    ''' is not found. Save sets -9999 and changes it to 2 only when it inserts a new row, and
    ''' PalmStatusErmitteln sets 1 on a missing row and otherwise leaves the value unchanged.
    ''' </summary>
    Public Proc_Status As Integer
    Public Proc_AufgerufenVon As String
	
	Public Name As String
	
	''' <summary>
	''' Only SeekNr loads this object; PalmStatusErmitteln reads TSD.SpracheAbk without loading it,
	''' so it sees what an earlier SeekNr on the same instance left there.
	''' </summary>
	Private TSD As New cTurnierstammdaten
	Private rsTurnierklassen As DAO.Recordset
	Private rsTurnierrunden As DAO.Recordset
	Private rsAbkuerzung As DAO.Recordset
	Private rsTurnierteilnehmer As DAO.Recordset
	Private rsTemp As DAO.Recordset
	Private SQLStmt As String
	Private rcProc As Boolean
	
	
    ''' <summary>
    ''' Refreshes the round type, pair count, judge-action sum and the first completeness flag
    ''' without the full SeekNr pass, reading Art_Runde again first because the pair count depends
    ''' on the round type.
    ''' </summary>
    Public Sub PalmStatusErmitteln()
        Dim strWR As String
        Dim lngWR As Integer

        SQLStmt = "SELECT * FROM Turnier_Runden " _
& "WHERE Nr = " & Nr & "  AND Zeile = " & Zeile & "  AND Runde = " & Runde & ";"
        rsTurnierrunden = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenTable, , "Turnier_Runden_Index")

        If rsTurnierrunden.RecordCount = 0 Then
            Proc_Status = 1
            DbXCloseRecordset(rsTurnierrunden)
            Exit Sub
        End If

        ' Only the round type is taken from this row; the abbreviation lookup below needs it to
        ' pick the counting query.
        DbTblToKon(rsTurnierrunden, RundenartNr, "Art_Runde")
        DbXCloseRecordset(rsTurnierrunden)
        rsAbkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenDynaset, "TRU-PalmStatusErmitteln", "")
        Rundenart = AbkErmitteln(rsAbkuerzung, RundenartNr, "ABK", TSD.SpracheAbk)
        DbXCloseRecordset(rsAbkuerzung)

        ' Rounds of type K, H or S count their entries in Stichrunde_Teilnehmer; all others count
        ' participants whose Runde is at least this one, here without the seeding filter that
        ' SeekNr adds.
        If (Rundenart = "K") Or (Rundenart = "H") Or (Rundenart = "S") Then
            SQLStmt = "SELECT Count(*) AS Anz_Paare_Runde From Stichrunde_Teilnehmer GROUP BY Nr, Zeile, Stichrunde HAVING Nr=" & Nr & " AND Zeile=" & Zeile & " AND Stichrunde = " & Runde & ";"
        Else
            SQLStmt = "SELECT Count(Nr) AS Anz_Paare_Runde From Turnier_Teilnehmer WHERE Nr=" & Nr & " AND Zeile=" & Zeile & " AND Runde >= " & Runde & ";"
        End If
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset)
        ' The grouped query with HAVING returns no row when nobody is entered, so AnzPaareRunde
        ' then keeps whatever value it had before.
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, AnzPaareRunde, "Anz_Paare_Runde")
        End If
        DbXCloseRecordset(rsTemp)

        ' Summe WR-Aktion der letzten Wertungsrichter-Aktion holen, um Tausch Paar - Wertungsrichter erkennen zu können
        SQLStmt = "SELECT SUM(aktion) AS Summe_WR_aktion From Turnier_WR_aktion WHERE Nr=" & Nr & " AND Zeile=" & Zeile & " AND Runde = " & Runde & ";"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset)
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, strWR, "Summe_WR_aktion")
            ' SUM over no matching rows yields null, which arrives as an empty string and is
            ' mapped to 0 before conversion.
            If strWR = vbNullString Then
                SummeWRAktion = CInt(0)
            Else
                SummeWRAktion = Convert.ToInt32(strWR)
            End If
        Else
            SummeWRAktion = CInt(0)
        End If
        DbXCloseRecordset(rsTemp)

        ' Counts this round's Wertung rows whose Platz_01 is filled and fetches the judge count of
        ' the class in the same pass; without any such row the query returns nothing.
        SQLStmt = "SELECT DISTINCTROW Wertung.Nr, Count(Wertung.Nr) AS AnzWertungen, Turnier_Klassen.Anz_WRichter AS AnzWR " _
                & "FROM Wertung INNER JOIN Turnier_Klassen ON (Wertung.Nr = Turnier_Klassen.Nr AND Wertung.Zeile = Turnier_Klassen.Zeile) " _
                & "Where (((Wertung.Zeile) = " & Zeile & ") And ((Wertung.Runde) = " & Runde & ") And ((Wertung.Platz_01) Is Not Null)) " _
                & "GROUP BY Wertung.Nr, Turnier_Klassen.Anz_WRichter " _
                & "HAVING (((Wertung.Nr)=" & Nr & "));"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset)
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, WertungenAnzVorhanden, "AnzWertungen")
            DbTblToKon(rsTemp, lngWR, "AnzWR")
        Else
            WertungenAnzVorhanden = 0
            DbXCloseRecordset(rsTemp)
            rsTemp = DbXOpenRecordset(dbDRANOVAN, "SELECT Anz_WRichter AS AnzWR FROM Turnier_Klassen WHERE Nr=" & Nr & " AND Zeile=" & Zeile & ";", DAO.RecordsetTypeEnum.dbOpenDynaset)
            If rsTemp.RecordCount > 0 Then
                DbTblToKon(rsTemp, lngWR, "AnzWR")
            End If
        End If
        DbXCloseRecordset(rsTemp)
        ' Example: 6 pairs and 5 judges need 30 scored rows. With 0 pairs and no scores the check
        ' is 0 = 0 and the flag becomes True.
        If WertungenAnzVorhanden = AnzPaareRunde * lngWR Then
            WertungenAlleVorhanden = True
        Else
            WertungenAlleVorhanden = False
        End If

    End Sub

    ''' <summary>
    ''' Writes the round settings to Turnier_Runden, inserting the row with its key columns when it
    ''' is missing and otherwise editing the existing row in place.
    ''' </summary>
    Public Sub Save()

        Dim lngRc As Long
        Dim rsAbk As DAO.Recordset

        ' -9999 stays as the result after an edit; only the insert branch replaces it with 2.
        Proc_Status = -9999

        SQLStmt = "SELECT * FROM Turnier_Runden " _
        & "WHERE Nr = " & Nr & "  AND Zeile = " & Zeile & "  AND Runde = " & Runde & ";"
        rsTurnierrunden = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenTable, , "Turnier_Runden_Index")

        ' An empty result means no row with this key exists yet, so a new record is built with Nr,
        ' Zeile and Runde filled in.
        If rsTurnierrunden.RecordCount = 0 Then 'neuer Datensatz

            Proc_Status = 2
            DbXAddNew(rsTurnierrunden)
            DbKonToTbl(rsTurnierrunden, Nr, "Nr")
            DbKonToTbl(rsTurnierrunden, Zeile, "Zeile")
            DbKonToTbl(rsTurnierrunden, Runde, "Runde")
            ' When only the text form is set, the number is looked up in the German abbreviation
            ' entries of the group named by the last argument ("WA", "AA" or "RA").
            If WertungsartNr = 0 Then
                WertungsartNr = AbkErmitteln(rsAbk, Wertungsart, "NR", "DE", "WA")
            End If
            DbKonToTbl(rsTurnierrunden, WertungsartNr, "Art_Wtg")
            If AuswertungsartNr = 0 Then
                AuswertungsartNr = AbkErmitteln(rsAbk, Auswertungsart, "NR", "DE", "AA")
            End If
            DbKonToTbl(rsTurnierrunden, AuswertungsartNr, "Art_Auswtg")
            DbKonToTbl(rsTurnierrunden, MarksZuVergeben, "Anz_vergebene_Marks")
            If RundenartNr = 0 Then
                RundenartNr = AbkErmitteln(rsAbk, Rundenart, "NR", "DE", "RA")
            End If
            DbKonToTbl(rsTurnierrunden, RundenartNr, "Art_Runde")
            DbKonToTbl(rsTurnierrunden, BezRunde, "Bez_Runde")
            DbKonToTbl(rsTurnierrunden, AnzRundenWeiter, "Runden_weiter")
            DbKonToTbl(rsTurnierrunden, AnzPaareWeiter, "Paare_weiter")
            DbKonToTbl(rsTurnierrunden, AnzHeatsVorgabe, "Anz_Heats")
            DbKonToTbl(rsTurnierrunden, TaenzeInRunde, "taenze_in_runde")
            lngRc = DbXUpdate(rsTurnierrunden)

        Else

            ' Editing leaves the key columns alone and writes the same settings as the insert
            ' branch; Wertung_Delta, Wertung_Min, Wertung_Max and the orig columns are written in
            ' neither branch.
            DbXEdit(rsTurnierrunden)
            If WertungsartNr = 0 Then
                WertungsartNr = AbkErmitteln(rsAbk, Wertungsart, "NR", "DE", "WA")
            End If
            DbKonToTbl(rsTurnierrunden, WertungsartNr, "Art_Wtg")
            If AuswertungsartNr = 0 Then
                AuswertungsartNr = AbkErmitteln(rsAbk, Auswertungsart, "NR", "DE", "AA")
            End If
            DbKonToTbl(rsTurnierrunden, AuswertungsartNr, "Art_Auswtg")
            DbKonToTbl(rsTurnierrunden, MarksZuVergeben, "Anz_vergebene_Marks")
            If RundenartNr = 0 Then
                RundenartNr = AbkErmitteln(rsAbk, Rundenart, "NR", "DE", "RA")
            End If
            DbKonToTbl(rsTurnierrunden, RundenartNr, "Art_Runde")
            DbKonToTbl(rsTurnierrunden, BezRunde, "Bez_Runde")
            DbKonToTbl(rsTurnierrunden, AnzRundenWeiter, "Runden_weiter")
            DbKonToTbl(rsTurnierrunden, AnzPaareWeiter, "Paare_weiter")
            DbKonToTbl(rsTurnierrunden, AnzHeatsVorgabe, "Anz_Heats")
            DbKonToTbl(rsTurnierrunden, TaenzeInRunde, "taenze_in_runde")
            lngRc = DbXUpdate(rsTurnierrunden)

        End If

        DbXCloseRecordset(rsAbk)
        DbXCloseRecordset(rsTurnierrunden)

    End Sub

    ''' <summary>
    ''' Key values are narrowed to Short for NaechsteRundeErmitteln, which fills NaechsteRundeNr,
    ''' NaechsteRundeZeile and NaechsteRundeRunde. Stream comes from SeekNr unless the caller set
    ''' it.
    ''' </summary>
    Public Sub SeekNaechsteRunde()

        Call NaechsteRundeErmitteln(Nr, CShort(Zeile), CShort(Runde), CShort(Stream), True, NaechsteRundeNr, NaechsteRundeZeile, NaechsteRundeRunde)

    End Sub

    ''' <summary>
    ''' Lighter read than SeekNr: it copies the raw round and sequence fields but resolves no
    ''' abbreviations, computes no counts, sets no default BezRunde and leaves Beginnzeit
    ''' unshortened.
    ''' </summary>
    Public Sub SeekNrDirekt()

        Proc_Status = 0
        SQLStmt = "SELECT * FROM Turnier_Runden WHERE Nr = " & Nr & "  AND Zeile = " & Zeile & "  AND Runde = " & Runde & ";"
        rsTurnierrunden = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset, , "")

        If rsTurnierrunden.RecordCount = 0 Then
            Proc_Status = 1 'satz nicht gefunden
            DbXCloseRecordset(rsTurnierrunden)
            Exit Sub
        End If

        DbTblToKon(rsTurnierrunden, WertungsartNr, "Art_Wtg")
        DbTblToKon(rsTurnierrunden, AuswertungsartNr, "Art_Auswtg")
        DbTblToKon(rsTurnierrunden, MarksZuVergeben, "Anz_vergebene_Marks")
        DbTblToKon(rsTurnierrunden, RundenartNr, "Art_Runde")
        DbTblToKon(rsTurnierrunden, BezRunde, "Bez_Runde")
        DbTblToKon(rsTurnierrunden, AnzRundenWeiter, "Runden_weiter")
        DbTblToKon(rsTurnierrunden, AnzPaareWeiter, "Paare_weiter")
        DbTblToKon(rsTurnierrunden, WertungDelta, "Wertung_Delta")
        DbTblToKon(rsTurnierrunden, WertungMin, "Wertung_Min")
        DbTblToKon(rsTurnierrunden, WertungMax, "Wertung_Max")
        DbTblToKon(rsTurnierrunden, AnzHeatsVorgabe, "Anz_Heats")
        DbTblToKon(rsTurnierrunden, OrigZeile, "orig_zeile")
        DbTblToKon(rsTurnierrunden, OrigRunde, "orig_runde")
        DbTblToKon(rsTurnierrunden, TaenzeInRunde, "taenze_in_runde")

        DbXCloseRecordset(rsTurnierrunden)

        SQLStmt = "SELECT * FROM Turnier_Abfolge" & " WHERE Nr = " & Nr & " AND Zeile = " & Zeile & " AND Runde = " & Runde & ";"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset)
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, Ablaufstatus, "Status")
            DbTblToKon(rsTemp, WartetAufKlasse, "wartet_auf_klasse")
            DbTblToKon(rsTemp, Beginnzeit, "Uhrzeit")
            DbTblToKon(rsTemp, HeateinteilungLogik, "heateinteilung_logik")
        End If
        DbXCloseRecordset(rsTemp)

    End Sub

    ''' <summary>
    ''' Full load of one round: settings and abbreviations first, then class data and dances, then
    ''' the pair, heat, sequence, scoring and seeding figures, each from its own query.
    ''' </summary>
    Public Sub SeekNr()

        Dim i As Integer
        Dim lngWR As Integer
        Dim strWR As String
        Dim typTaenze() As typeTaenze
        Dim intt As Integer
        Dim intTaenze() As Integer

        Dim objTurnierklasse As New cTurnierklassen
        i = 0

        ' Errors go to Error_Handler, where the counter i gives the first failing statement one
        ' retry.
        On Error GoTo Error_Handler

        LogPerformanceWrite("TRU-SeekNr-B")

        ' The abbreviation table stays open for all the lookups below, so every exit path,
        ' including the early ones, has to close it.
        rsAbkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenDynaset, "TRU-SeekNr", "")

        Proc_Status = 0
        TSD.Nr = Nr
        TSD.Proc_AufgerufenVon = Name
        ' Loading the tournament master data supplies SpracheAbk, which picks the language of the
        ' abbreviations and of the default round name.
        TSD.SeekNr()

        SQLStmt = "SELECT * FROM Turnier_Runden WHERE Nr = " & Nr & "  AND Zeile = " & Zeile & "  AND Runde = " & Runde & " ORDER BY Nr, Zeile, Runde;"
        rsTurnierrunden = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset)
        If rsTurnierrunden.RecordCount = 0 Then
            Proc_Status = 1
            DbXCloseRecordset(rsTurnierrunden)
            DbXCloseRecordset(rsAbkuerzung)
            Exit Sub
        End If


        DbTblToKon(rsTurnierrunden, WertungsartNr, "Art_Wtg")
        DbTblToKon(rsTurnierrunden, AuswertungsartNr, "Art_Auswtg")
        DbTblToKon(rsTurnierrunden, MarksZuVergeben, "Anz_vergebene_Marks")
        DbTblToKon(rsTurnierrunden, RundenartNr, "Art_Runde")
        DbTblToKon(rsTurnierrunden, BezRunde, "Bez_Runde")
        DbTblToKon(rsTurnierrunden, AnzRundenWeiter, "Runden_weiter")
        DbTblToKon(rsTurnierrunden, AnzPaareWeiter, "Paare_weiter")
        DbTblToKon(rsTurnierrunden, WertungDelta, "Wertung_Delta")
        DbTblToKon(rsTurnierrunden, WertungMin, "Wertung_Min")
        DbTblToKon(rsTurnierrunden, WertungMax, "Wertung_Max")
        DbTblToKon(rsTurnierrunden, AnzHeatsVorgabe, "Anz_Heats")
        DbTblToKon(rsTurnierrunden, OrigZeile, "orig_zeile")
        DbTblToKon(rsTurnierrunden, OrigRunde, "orig_runde")
        DbTblToKon(rsTurnierrunden, TaenzeInRunde, "taenze_in_runde")
        ' A stored dance list shorter than three characters after trimming is treated as not set.
        TaenzeInRunde = Trim(TaenzeInRunde)
        If Len(TaenzeInRunde) < 3 Then
            TaenzeInRunde = vbNullString
        End If

        DbXCloseRecordset(rsTurnierrunden)

        ' Without a stored name one is built from the number, e.g. Runde 2 gives "2. Runde", or
        ' "2. round" when SpracheAbk is "EN".
        If BezRunde = vbNullString Then
            Select Case TSD.SpracheAbk
                Case "DE"
                    BezRunde = CStr(Trim(Runde)) & ". Runde"
                Case "EN"
                    BezRunde = CStr(Trim(Runde)) & ". round"
                Case Else
                    BezRunde = CStr(Trim(Runde)) & ". Runde"
            End Select
        End If

        Wertungsart = AbkErmitteln(rsAbkuerzung, WertungsartNr, "ABK", TSD.SpracheAbk)
        Auswertungsart = AbkErmitteln(rsAbkuerzung, AuswertungsartNr, "ABK", TSD.SpracheAbk, "")
        Rundenart = AbkErmitteln(rsAbkuerzung, RundenartNr, "ABK", TSD.SpracheAbk, "")
        RundenartBezeichnung = AbkErmitteln(rsAbkuerzung, RundenartNr, "TEXT", TSD.SpracheAbk, "")

        ' The type of round Runde + 1 is read here; when no such row exists the number is -1 and
        ' the abbreviation empty.
        SQLStmt = "SELECT * FROM Turnier_Runden WHERE Nr = " & Nr & "  AND Zeile = " & Zeile & "  AND Runde = " & Runde + 1 & ";"
        rsTurnierrunden = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset)
        If rsTurnierrunden.RecordCount = 0 Then
            RundenartNaechsteRundeNr = -1
            RundenartNaechsteRunde = vbNullString
        Else
            DbTblToKon(rsTurnierrunden, RundenartNaechsteRundeNr, "Art_Runde")
            RundenartNaechsteRunde = AbkErmitteln(rsAbkuerzung, RundenartNaechsteRundeNr, "ABK")
        End If
        DbXCloseRecordset(rsTurnierrunden)

        objTurnierklasse.Nr = Nr
        objTurnierklasse.Zeile = Zeile
        objTurnierklasse.SeekNr()
        ' A missing class ends the load with Proc_Status 1, leaving the counts below at their
        ' earlier values.
        If objTurnierklasse.Proc_Status = 1 Then
            Proc_Status = 1
            DbXCloseRecordset(rsAbkuerzung)
            Exit Sub
        End If
        MaxPaareProHeat = objTurnierklasse.AnzPaareHeatMax
        Stream = objTurnierklasse.Stream
        ' The judge count for both completeness checks comes from the class object, not from the
        ' score query.
        lngWR = objTurnierklasse.AnzWR

        ' TaenzeErmitteln fills typTaenze from index 1 and sets AnzTaenze, which the joining loop
        ' and the "M" and "S" checks use.
        Call TaenzeErmitteln(objTurnierklasse.AlterNr, objTurnierklasse.KlasseNr, objTurnierklasse.DisziplinNr, objTurnierklasse.TurnierartNr, typTaenze, AnzTaenze, TSD.SpracheAbk, , Nr, Zeile, Runde)

        ' The abbreviations are joined with semicolons, e.g. three dances A, B, C give "A;B;C";
        ' with AnzTaenze 0 the loop does not run and Taenze stays empty.
        Taenze = vbNullString
        For intt = 1 To AnzTaenze
            If Taenze = vbNullString Then
                Taenze = typTaenze(intt).Abk
            Else
                Taenze = Taenze & ";" & typTaenze(intt).Abk
            End If
        Next intt
        ' The loop adds no trailing separator, so one can only remain when the last abbreviation
        ' itself ends with a semicolon.
        If Right(Taenze, 1) = ";" Then
            Taenze = Left(Taenze, Len(Taenze) - 1)
        End If

        ' For ordinary rounds, pairs seeded into a later round are left out. In round 2 a pair
        ' with gesetzt_fuer_runde 3 is skipped, and one with null or 2 or lower is counted.
        If (Rundenart = "K") Or (Rundenart = "H") Or (Rundenart = "S") Then
            SQLStmt = "SELECT Count(*) AS Anz_Paare_Runde From Stichrunde_Teilnehmer GROUP BY Nr, Zeile, Stichrunde HAVING Nr=" & Nr & " AND Zeile=" & Zeile & " AND Stichrunde = " & Runde & ";"
        Else
            SQLStmt = "SELECT Count(Nr) AS Anz_Paare_Runde From Turnier_Teilnehmer WHERE Nr = " & Nr & " AND Zeile = " & Zeile & " AND Runde >= " & Runde _
  & " AND (" & Runde & " >= gesetzt_fuer_runde   OR gesetzt_fuer_runde IS NULL);"
        End If

        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, AnzPaareRunde, "Anz_Paare_Runde")
        End If
        DbXCloseRecordset(rsTemp)

        SQLStmt = "SELECT count(Nr) AS MaxPaareProHeatRundeneinteilung FROM Turnier_Rundeneinteilung" _
        & " WHERE Nr=" & Nr & " AND Zeile=" & Zeile & " AND Runde = " & Runde _
        & " AND Tanz = 1 " _
        & " AND Heat = 1;"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, MaxPaareProHeatRundeneinteilung, "MaxPaareProHeatRundeneinteilung")
        Else
            MaxPaareProHeatRundeneinteilung = 0
        End If
        DbXCloseRecordset(rsTemp)

        ' Raising 0 to 1 keeps the division and Mod below from failing on an unset class maximum.
        If MaxPaareProHeat = 0 Then
            MaxPaareProHeat = 1
        End If

        ' Rounds up: 13 pairs with 6 per heat give Int(2.17) + 1 = 3 and remainder 1, so 3 heats.
        ' 12 pairs give 3, then minus 1 for remainder 0, so 2 heats; 0 pairs give 0 heats.
        AnzHeats = Int(AnzPaareRunde / MaxPaareProHeat) + 1
        If AnzPaareRunde Mod MaxPaareProHeat = 0 Then
            AnzHeats = AnzHeats - 1
        End If

        ' When a sequence row exists, its Stream overrides the value taken from the class above.
        SQLStmt = "SELECT * FROM Turnier_Abfolge" & " WHERE Nr = " & Nr & " AND Zeile = " & Zeile & " AND Runde = " & Runde & ";"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset)
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, Ablaufstatus, "Status")
            DbTblToKon(rsTemp, WartetAufKlasse, "wartet_auf_klasse")
            DbTblToKon(rsTemp, Beginnzeit, "Uhrzeit")
            ' A time value longer than eight characters is cut down to the second field that
            ' ExtractFldFromStr returns for the "B" argument.
            If Beginnzeit.Length > 8 Then
                Beginnzeit = ExtractFldFromStr(Beginnzeit, 2, "B")
            End If
            DbTblToKon(rsTemp, Ablaufreihenfolge, "Reihenfolge")
            DbTblToKon(rsTemp, AblaufAnmerkung, "Anmerkung")
            DbTblToKon(rsTemp, Stream, "Stream")
            DbTblToKon(rsTemp, HeateinteilungLogik, "heateinteilung_logik")
        End If
        DbXCloseRecordset(rsTemp)

        ' Same row count as in PalmStatusErmitteln: Wertung rows of this round with Platz_01
        ' filled, compared below with pairs times judges.
        SQLStmt = "SELECT DISTINCTROW Wertung.Nr, Count(Wertung.Nr) AS AnzWertungen, Turnier_Klassen.Anz_WRichter AS AnzWR " _
                & "FROM Wertung INNER JOIN Turnier_Klassen ON (Wertung.Nr = Turnier_Klassen.Nr AND Wertung.Zeile = Turnier_Klassen.Zeile) " _
                & "Where (((Wertung.Zeile) = " & Zeile & ") And ((Wertung.Runde) = " & Runde & ") And ((Wertung.Platz_01) Is Not Null)) " _
                & "GROUP BY Wertung.Nr, Turnier_Klassen.Anz_WRichter " _
                & "HAVING (((Wertung.Nr)=" & Nr & "));"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, WertungenAnzVorhanden, "AnzWertungen")
        Else
            WertungenAnzVorhanden = 0
        End If
        DbXCloseRecordset(rsTemp)

        If WertungenAnzVorhanden = AnzPaareRunde * lngWR Then
            WertungenAlleVorhanden = True
        Else
            WertungenAlleVorhanden = False
        End If

        ' Indexes 1 to 10 hold the column sums Platz_01 to Platz_10; index 0 is not used.
        ReDim intTaenze(10)
        SQLStmt = "SELECT SUM(Platz_01) AS Summe01, SUM(Platz_02) AS Summe02, SUM(Platz_03) AS Summe03, " _
                & "       SUM(Platz_04) AS Summe04, SUM(Platz_05) AS Summe05, SUM(Platz_06) AS Summe06, " _
                & "       SUM(Platz_07) AS Summe07, SUM(Platz_08) AS Summe08, SUM(Platz_09) AS Summe09, " _
                & "       SUM(Platz_10) AS Summe10 FROM wertung WHERE Nr = " & Nr & "  AND Zeile = " & Zeile & "  AND Runde = " & Runde & ";"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, intTaenze(1), "Summe01")
            DbTblToKon(rsTemp, intTaenze(2), "Summe02")
            DbTblToKon(rsTemp, intTaenze(3), "Summe03")
            DbTblToKon(rsTemp, intTaenze(4), "Summe04")
            DbTblToKon(rsTemp, intTaenze(5), "Summe05")
            DbTblToKon(rsTemp, intTaenze(6), "Summe06")
            DbTblToKon(rsTemp, intTaenze(7), "Summe07")
            DbTblToKon(rsTemp, intTaenze(8), "Summe08")
            DbTblToKon(rsTemp, intTaenze(9), "Summe09")
            DbTblToKon(rsTemp, intTaenze(10), "Summe10")
        End If
        DbXCloseRecordset(rsTemp)

        ' Grand total of all place values given in this round, which the checks below compare with
        ' the expected total.
        WertungenAnzVorhanden2 = 0
        For intt = 1 To 10
            WertungenAnzVorhanden2 = WertungenAnzVorhanden2 + intTaenze(intt)
        Next intt

        ' Only "M" and "S" set the second flag; with any other Auswertungsart it keeps its earlier
        ' value.
        Select Case Auswertungsart
            Case "M"
                ' Each judge gives MarksZuVergeben marks per dance, e.g. 5 judges, 6 marks and 3
                ' dances must add up to 90.
                If (lngWR * MarksZuVergeben * AnzTaenze) = WertungenAnzVorhanden2 Then
                    WertungenAlleVorhanden2 = True
                Else
                    WertungenAlleVorhanden2 = False
                End If
            Case "S"
                If AnzPaareRunde = 0 Then
                    WertungenAlleVorhanden2 = False
                Else
                    ' Each judge places pairs 1 to n in every dance, summing to n(n+1)/2. Example:
                    ' 4 pairs give 10 per dance, so 3 judges and 2 dances expect 60.
                    If (lngWR * AnzTaenze * (AnzPaareRunde * (AnzPaareRunde + 1))) / 2 = WertungenAnzVorhanden2 Then
                        WertungenAlleVorhanden2 = True
                    Else
                        WertungenAlleVorhanden2 = False
                    End If
                End If
        End Select

        ' Unlike AnzPaareRunde this counts every participant reaching this round, seeded ones
        ' included.
        SQLStmt = "SELECT Count(Nr) AS Anz_Paare_inkl_diese_Runde From Turnier_Teilnehmer WHERE Nr=" & Nr & " AND Zeile=" & Zeile & " AND Runde >= " & Runde & ";"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, AnzPaareInklDieseRunde, "Anz_Paare_inkl_diese_Runde")
        End If
        DbXCloseRecordset(rsTemp)

        ' K, H and S rounds have no seeded pairs; otherwise pairs seeded for a later round are
        ' counted.
        If (Rundenart = "K") Or (Rundenart = "H") Or (Rundenart = "S") Then
            AnzPaareGesetzt = 0
        Else
            SQLStmt = "SELECT Count(Nr) AS Anz_Paare_Gesetzt From Turnier_Teilnehmer WHERE Nr=" & Nr & " AND zeile = " & Zeile & " AND gesetzt_fuer_runde > " & Runde & ";"
            rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            If rsTemp.RecordCount > 0 Then
                DbTblToKon(rsTemp, AnzPaareGesetzt, "Anz_Paare_Gesetzt")
            End If
        End If
        DbXCloseRecordset(rsTemp)

        ' Same condition as the count above, but filled for every round type.
        SQLStmt = "SELECT Count(Nr) AS Anz_gesetzte_Paare_inkl_diese_Runde From Turnier_Teilnehmer WHERE Nr=" & Nr & " AND Zeile=" & Zeile & " AND gesetzt_fuer_runde > " & Runde & ";"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, AnzGesetztePaareInklAktRunde, "Anz_gesetzte_Paare_inkl_diese_Runde")
        End If
        DbXCloseRecordset(rsTemp)

        ' Pairs seeded into exactly this round, then the same count restricted to those checked
        ' in.
        SQLStmt = "SELECT Count(Nr) AS Anz_gesetzte_Paare_in_dieser_Runde From Turnier_Teilnehmer WHERE Nr=" & Nr & " AND Zeile=" & Zeile & " AND gesetzt_fuer_runde = " & Runde & ";"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, AnzPaareGesetztInDieserRunde, "Anz_gesetzte_Paare_in_dieser_Runde")
        End If
        DbXCloseRecordset(rsTemp)

        SQLStmt = "SELECT Count(Nr) AS Anz_gesetzte_Paare_in_dieser_Runde_eingecheckt From Turnier_Teilnehmer WHERE Nr=" & Nr & " AND Zeile=" & Zeile & " AND gesetzt_fuer_runde = " & Runde & " AND CheckedIn = TRUE;"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, AnzPaareGesetztInDieserRundeEingecheckt, "Anz_gesetzte_Paare_in_dieser_Runde_eingecheckt")
        End If
        DbXCloseRecordset(rsTemp)

        ' Summe WR-Aktion der letzten Wertungsrichter-Aktion holen, um Tausch Paar - Wertungsrichter erkennen zu können
        SQLStmt = "SELECT SUM(aktion) AS Summe_WR_aktion From Turnier_WR_aktion WHERE Nr=" & Nr & " AND Zeile=" & Zeile & " AND Runde = " & Runde & ";"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, strWR, "Summe_WR_aktion")
            If strWR = vbNullString Then
                SummeWRAktion = CInt(0)
            Else
                SummeWRAktion = Convert.ToInt32(strWR)
            End If
        Else
            SummeWRAktion = CInt(0)
        End If
        DbXCloseRecordset(rsTemp)

        DbXCloseRecordset(rsAbkuerzung)

        ' Copy taken after every count is done; it is the seeding-filtered pair count from above.
        AnzPaareRundeOhneGesetzte = AnzPaareRunde

        LogPerformanceWrite("TRU-SeekNr-E")

        Exit Sub
' The first error retries the failing statement. Because i is never reset, any later error in the
' same call shows a message box with number and description and continues with the next statement.
Error_Handler:
        i = i + 1
        Select Case i
            Case 1
                Resume
        End Select
        MessageBox.Show("[Turnierrunden.SeekNr]: " & Err.Number & ": " & Err.Description)
        Resume Next

    End Sub

	Private Sub Class_Initialize_Renamed()
	End Sub
	
	''' <summary>
	''' Name is set here because SeekNr passes it to the master data object as its caller.
	''' </summary>
	Public Sub New() 
		MyBase.New()
		Name = "cTurnierrunden"
		Class_Initialize_Renamed()
        LogPerformanceWrite("TRU-New")
	End Sub
	
	Private Sub Class_Terminate_Renamed()
        LogPerformanceWrite("TRU-Terminate")
    End Sub
	
	''' <summary>
	''' Runs when the garbage collector finalizes the object and writes a log entry through
	''' Class_Terminate_Renamed.
	''' </summary>
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
End Class

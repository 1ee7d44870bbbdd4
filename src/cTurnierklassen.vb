''' <summary>
''' Loads, walks, creates and updates one tournament class row of Turnier_Klassen, which is
''' identified by the pair Nr and Zeile held in the public fields. FindFirst and FindNext choose a
''' Zeile for the current Nr in ascending order and then call SeekNr. SeekNr copies the row's
''' columns into the fields, resolves the Klasse, Alter, Disziplin and Turnierart codes to short and
''' German/English texts through the Abkuerzung table, and derives round and participant figures
''' from Turnier_Runden and Turnier_Teilnehmer. Save writes the editable fields back to that row,
''' AddNew inserts a fresh row for Nr and Zeile, and GetNaechsteFreieStartnummer computes the next
''' start number. Callers set the key fields before a call and read the outcome from Proc_Status.
''' </summary>
Friend Class cTurnierklassen
    ''' <summary>
    ''' Nr and Zeile together form the key in every query here; FindFirst needs only Nr, while every
    ''' other method uses both.
    ''' </summary>
    Public Nr As Integer
    Public Zeile As Integer
    ''' <summary>
    ''' Highest Runde of this class in Turnier_Runden; SeekNr only assigns it when the class has
    ''' rounds, so otherwise it keeps its earlier value, which is 0 on a new object.
    ''' </summary>
    Public MaxRunde As Integer
    Public AnzRunden As Long
    Public MinStartnummer As Short
    ''' <summary>
    ''' Result of GetNaechsteFreieStartnummer; its current value is also the starting point of that
    ''' calculation.
    ''' </summary>
    Public NaechsteFreieStartnummer As Short
    Public Flaeche As Integer
    Public Stream As Integer
    Public AnzPaareImFinale As Short
    Public AnzPaareGestartet As Short
    Public AnzPaareGenannt As Short
    Public AnzPaareCheckedIn As Short
    Public AnzPaareEntschuldigt As Short
    Public AnzPaareHeatMin As Short
    Public AnzPaareHeatMax As Short
    Public ZusammenMit As Integer
    Public KlasseNr As Integer
    Public Klasse As String
    Public KlasseLangtext As String
    Public KlasseLangtextEN As String
    Public AlterNr As Integer
    Public Alter As String
    Public AlterLangtext As String
    Public AlterLangtextEN As String
    Public DisziplinNr As Integer
    Public Disziplin As String
    Public DisziplinLangtext As String
    Public DisziplinLangtextEN As String
    Public TurnierartNr As Integer
    Public Turnierart As String
    Public TurnierartLangtext As String
    Public TurnierartLangtextEN As String
    Public AnzWR As Short
    Public UrkundeDateiname As String
    Public KlassenstartNullPaare As Short
    Public PunkteMethode As Integer
    Public StichrundeWtg As String
    Public StichrundeWtgNr As Integer
    Public StichrundeAuswtg As String
    Public StichrundeAuswtgNr As Integer
    Public NenngeldBetrag As Double
    Public PalmGesamtmarksAnzeigen As Short
    ''' <summary>
    ''' Loaded from and saved to the same "Flaeche" column as Flaeche.
    ''' </summary>
    Public WRPanel As Long
    Public Farbe As String
    Public BezeichnungLang As String
    Public BezeichnungLangEN As String
    Public BezeichnungKurz As String
    Public PDAFunk As String
    Public WeitergekommeneImmerAbfragen As Long
    Public Chairman As String
    Public ChairmanNr As Long
    Public KlassenbezeichnungKurz As String
    Public ReihenfolgeTaenze As String
    Public WDSFCompetitionID As String
    ''' <summary>
    ''' Each recordset field is passed back into DbXOpenRecordset as its last argument whenever it
    ''' is reopened.
    ''' </summary>
    Dim rsTurnierstammdaten As DAO.Recordset
    Dim rsTurnierklassen As DAO.Recordset
    Dim rsTurnierrunden As DAO.Recordset
    Dim rsAbkuerzung As DAO.Recordset
    Dim rsTurnierteilnehmer As DAO.Recordset
    Dim rsTemp As DAO.Recordset
    ''' <summary>
    ''' Statement buffer shared by Save, SeekNr and GetNaechsteFreieStartnummer; FindFirst and
    ''' FindNext declare a local of the same name instead.
    ''' </summary>
    Dim SQLStmt As String
    ''' <summary>
    ''' 0 after a successful SeekNr or Save, 1 when SeekNr finds no row, 2 when Save finds no row,
    ''' 99 when FindFirst or FindNext finds no further Zeile; Save sets -9999 on entry before
    ''' deciding.
    ''' </summary>
    Public Proc_Status As Integer
    Public Proc_AufgerufenVon As String
    Public Name As String

    ''' <summary>
    ''' Moves to the smallest Zeile greater than the current one for the same Nr, so FindFirst
    ''' followed by FindNext until Proc_Status is 99 visits the classes in Zeile order. Example:
    ''' rows with Zeile 1, 3 and 4 and a current Zeile of 1 lead to Zeile 3.
    ''' </summary>
    Public Sub FindNext()
        Dim SQLStmt As String
        SQLStmt = "SELECT * FROM Turnier_Klassen WHERE Nr = " & Nr & "  AND Zeile > " & Zeile & " ORDER BY Zeile;"

        rsTurnierklassen = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, System.DBNull.Value, Nothing, 0, rsTurnierklassen)
        If rsTurnierklassen.RecordCount > 0 Then
            rsTurnierklassen.MoveFirst()
            ' Only Zeile is taken from this query; SeekNr reads the complete row again afterwards.
            DbTblToKon(rsTurnierklassen, Zeile, "Zeile")
        Else
            ' Zeile is left unchanged and SeekNr is not called, so the fields still describe the
            ' previous class.
            Proc_Status = 99
            Exit Sub
        End If
        DbXCloseRecordset(rsTurnierklassen)

        SeekNr()
    End Sub

    ''' <summary>
    ''' Works like FindNext without the lower Zeile bound, so it positions on the lowest Zeile of
    ''' tournament Nr whatever Zeile held before.
    ''' </summary>
    Public Sub FindFirst()
        Dim SQLStmt As String
        SQLStmt = "SELECT * FROM Turnier_Klassen WHERE Nr = " & Nr & " ORDER BY Zeile;"

        rsTurnierklassen = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, System.DBNull.Value, "", 0, rsTurnierklassen)
        If rsTurnierklassen.RecordCount > 0 Then
            rsTurnierklassen.MoveFirst()
            DbTblToKon(rsTurnierklassen, Zeile, "Zeile")
        Else
            Proc_Status = 99
            Exit Sub
        End If

        DbXCloseRecordset(rsTurnierklassen)
        SeekNr()
    End Sub

    ''' <summary>
    ''' Edits the existing row through a dynaset. KlassenbezeichnungKurz, ReihenfolgeTaenze,
    ''' MaxRunde, the texts and the counts loaded by SeekNr are not written back.
    ''' </summary>
    Public Sub Save()
        ' Die SQL-Anweisung für RecordSource
        Proc_Status = -9999
        SQLStmt = "SELECT * FROM Turnier_Klassen WHERE Nr = " & Nr & "  AND Zeile = " & Zeile & ";"
        Dim rc As Long

        rsTurnierklassen = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset, System.DBNull.Value, Nothing, 0, rsTurnierklassen)
        If rsTurnierklassen.RecordCount = 0 Then
            ' Nothing is inserted here; the row must already exist, for example through AddNew.
            Proc_Status = 2
        Else
            Call DbXEdit(rsTurnierklassen)

            DbKonToTbl(rsTurnierklassen, Stream, "Stream")
            DbKonToTbl(rsTurnierklassen, ZusammenMit, "ZusammenMit")
            DbKonToTbl(rsTurnierklassen, KlasseNr, "Klasse")
            DbKonToTbl(rsTurnierklassen, UrkundeDateiname, "urkunde_dateiname")
            DbKonToTbl(rsTurnierklassen, AlterNr, "Alter")
            DbKonToTbl(rsTurnierklassen, DisziplinNr, "Disziplin")
            DbKonToTbl(rsTurnierklassen, TurnierartNr, "Turnierart")
            DbKonToTbl(rsTurnierklassen, KlassenstartNullPaare, "klassenstart_null_paare")
            DbKonToTbl(rsTurnierklassen, AnzPaareHeatMin, "Anz_Min_Heat")
            DbKonToTbl(rsTurnierklassen, AnzPaareHeatMax, "Anz_Max_Heat")
            DbKonToTbl(rsTurnierklassen, PunkteMethode, "Punktemethode")
            DbKonToTbl(rsTurnierklassen, PalmGesamtmarksAnzeigen, "palm_gesamtmarks_anzeigen")
            DbKonToTbl(rsTurnierklassen, AnzWR, "Anz_WRichter")
            DbKonToTbl(rsTurnierklassen, Farbe, "Farbe")
            DbKonToTbl(rsTurnierklassen, BezeichnungLang, "bezeichnung_lang")
            DbKonToTbl(rsTurnierklassen, BezeichnungLangEN, "bezeichnung_lang_en")
            DbKonToTbl(rsTurnierklassen, BezeichnungKurz, "bezeichnung_kurz")
            DbKonToTbl(rsTurnierklassen, ChairmanNr, "chairman")

            DbKonToTbl(rsTurnierklassen, MinStartnummer, "Min_Startnummer")
            DbKonToTbl(rsTurnierklassen, NenngeldBetrag, "NenngeldBetrag")
            ' WRPanel and Flaeche both target the "Flaeche" column, with Flaeche written second.
            DbKonToTbl(rsTurnierklassen, WRPanel, "Flaeche")
            DbKonToTbl(rsTurnierklassen, AnzRunden, "Anz_Runden")
            DbKonToTbl(rsTurnierklassen, Flaeche, "Flaeche")
            DbKonToTbl(rsTurnierklassen, PDAFunk, "PDAFunk")
            If PDAFunk Is System.DBNull.Value Or PDAFunk = "" Then
                PDAFunk = "J"
            End If
            DbKonToTbl(rsTurnierklassen, WeitergekommeneImmerAbfragen, "Weitergekommene_immer_abfragen")
            DbKonToTbl(rsTurnierklassen, WDSFCompetitionID, "wdsf_competition_id")
            rc = DbXUpdate(rsTurnierklassen)
            Proc_Status = 0
        End If

        DbXCloseRecordset(rsTurnierklassen)
    End Sub

    ''' <summary>
    ''' Fills every field of the class from the row Nr/Zeile and then derives texts, round data and
    ''' counts; the queries after the row load all reuse the same Nr and Zeile.
    ''' </summary>
    Public Sub SeekNr()
        Const cProc As String = "[Turnierklassen.SeekNr]"

        Dim iError As Integer

        ' The handler retries the failing statement once; a further error in the same call shows a
        ' message box and continues with the next statement, so the fields may end up only partly
        ' loaded.
        On Error GoTo ErrorHandler

        ' Die SQL-Anweisung für RecordSource
        SQLStmt = "SELECT * FROM Turnier_Klassen WHERE Nr = " & Nr & "  AND Zeile = " & Zeile & ";"
        rsTurnierklassen = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TKL-SeekNr", Nothing, 0, rsTurnierklassen)
        If rsTurnierklassen.RecordCount = 0 Then
            ' The fields keep whatever values they held from an earlier load.
            Proc_Status = 1
            DbXCloseRecordset(rsTurnierklassen)
            Exit Sub
        Else
            ' Each DbTblToKon copies one column into the field passed to it; WRPanel is read from
            ' the same "Flaeche" column as Flaeche.
            DbTblToKon(rsTurnierklassen, MinStartnummer, "Min_Startnummer")
            DbTblToKon(rsTurnierklassen, Flaeche, "Flaeche")
            DbTblToKon(rsTurnierklassen, Stream, "Stream")
            DbTblToKon(rsTurnierklassen, ZusammenMit, "ZusammenMit")
            DbTblToKon(rsTurnierklassen, KlasseNr, "Klasse")
            DbTblToKon(rsTurnierklassen, UrkundeDateiname, "urkunde_dateiname")
            DbTblToKon(rsTurnierklassen, AlterNr, "Alter")
            DbTblToKon(rsTurnierklassen, DisziplinNr, "Disziplin")
            DbTblToKon(rsTurnierklassen, TurnierartNr, "Turnierart")
            DbTblToKon(rsTurnierklassen, KlassenstartNullPaare, "klassenstart_null_paare")
            DbTblToKon(rsTurnierklassen, AnzPaareHeatMin, "Anz_Min_Heat")
            DbTblToKon(rsTurnierklassen, AnzPaareHeatMax, "Anz_Max_Heat")
            DbTblToKon(rsTurnierklassen, PunkteMethode, "Punktemethode")
            DbTblToKon(rsTurnierklassen, NenngeldBetrag, "NenngeldBetrag")
            DbTblToKon(rsTurnierklassen, PalmGesamtmarksAnzeigen, "palm_gesamtmarks_anzeigen")
            DbTblToKon(rsTurnierklassen, AnzRunden, "Anz_Runden")
            DbTblToKon(rsTurnierklassen, WRPanel, "Flaeche")
            DbTblToKon(rsTurnierklassen, AnzWR, "Anz_WRichter")
            DbTblToKon(rsTurnierklassen, Farbe, "Farbe")
            DbTblToKon(rsTurnierklassen, BezeichnungLang, "bezeichnung_lang")
            DbTblToKon(rsTurnierklassen, BezeichnungLangEN, "bezeichnung_lang_en")
            DbTblToKon(rsTurnierklassen, BezeichnungKurz, "bezeichnung_kurz")
            DbTblToKon(rsTurnierklassen, KlassenbezeichnungKurz, "klassenbezeichnung_kurz")
            DbTblToKon(rsTurnierklassen, PDAFunk, "PDAFunk")
            DbTblToKon(rsTurnierklassen, WeitergekommeneImmerAbfragen, "Weitergekommene_immer_abfragen")
            DbTblToKon(rsTurnierklassen, ChairmanNr, "chairman")
            DbTblToKon(rsTurnierklassen, ReihenfolgeTaenze, "reihenfolgetaenze")
            DbTblToKon(rsTurnierklassen, WDSFCompetitionID, "wdsf_competition_id")
        End If
        DbXCloseRecordset(rsTurnierklassen)

        Proc_Status = 0

        ' The whole Abkuerzung table stays open until the last-round lookups further down have
        ' used it, and is closed only after them.
        rsAbkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenSnapshot, "TKL-SeekNr", Nothing, 0, rsAbkuerzung)

        ' ABK lookups return short codes and TEXT lookups long texts in the language given by the
        ' fourth argument; only the Turnierart short code passes "DE".
        Klasse = AbkErmitteln(rsAbkuerzung, KlasseNr, "ABK", "", "")
        Alter = AbkErmitteln(rsAbkuerzung, AlterNr, "ABK", "", "")
        Disziplin = AbkErmitteln(rsAbkuerzung, DisziplinNr, "ABK", "", "")

        KlasseLangtext = AbkErmitteln(rsAbkuerzung, KlasseNr, "TEXT", "DE", "")
        KlasseLangtextEN = AbkErmitteln(rsAbkuerzung, KlasseNr, "TEXT", "EN", "")
        AlterLangtext = AbkErmitteln(rsAbkuerzung, AlterNr, "TEXT", "DE", "")
        AlterLangtextEN = AbkErmitteln(rsAbkuerzung, AlterNr, "TEXT", "EN", "")
        DisziplinLangtext = AbkErmitteln(rsAbkuerzung, DisziplinNr, "TEXT", "DE", "")
        DisziplinLangtextEN = AbkErmitteln(rsAbkuerzung, DisziplinNr, "TEXT", "EN", "")
        Turnierart = AbkErmitteln(rsAbkuerzung, TurnierartNr, "ABK", "DE", "")

        TurnierartLangtext = AbkErmitteln(rsAbkuerzung, TurnierartNr, "TEXT", "DE", "")
        TurnierartLangtextEN = AbkErmitteln(rsAbkuerzung, TurnierartNr, "TEXT", "EN", "")

        ' Grouping by Nr and Zeile and filtering in HAVING yields at most one row: the highest
        ' round number of this class.
        SQLStmt = "SELECT Nr, Zeile, Max(Runde) AS Max_von_Runde From Turnier_Runden GROUP BY Nr, Zeile HAVING Nr=" & Nr & " AND Zeile=" & Zeile & ";"
        rsTurnierrunden = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, System.DBNull.Value, Nothing, 0, rsTurnierrunden)
        If rsTurnierrunden.RecordCount > 0 Then
            DbTblToKon(rsTurnierrunden, MaxRunde, "Max_von_Runde")
        End If
        DbXCloseRecordset(rsTurnierrunden)

        ' Relies on MaxRunde from the previous query to count the participant rows of the last
        ' round. Example: with rounds 1 to 3 and six rows for round 3, AnzPaareImFinale becomes 6.
        SQLStmt = "SELECT count(*) AS Anz_Paare_im_Finale From Turnier_Teilnehmer WHERE Nr=" & Nr & " AND Zeile=" & Zeile & " AND Runde = " & MaxRunde & ";"
        rsTurnierrunden = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, System.DBNull.Value, Nothing, 0, rsTurnierrunden)
        If rsTurnierrunden.RecordCount > 0 Then
            DbTblToKon(rsTurnierrunden, AnzPaareImFinale, "Anz_Paare_im_Finale")
        End If
        DbXCloseRecordset(rsTurnierrunden)

        ' Counts every Turnier_Teilnehmer row of the class, with no round filter.
        SQLStmt = "SELECT count(*) AS Anz_Paare_Gestartet From Turnier_Teilnehmer WHERE Nr=" & Nr & " AND Zeile=" & Zeile & ";"
        rsTurnierrunden = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, System.DBNull.Value, Nothing, 0, rsTurnierrunden)
        If rsTurnierrunden.RecordCount > 0 Then
            DbTblToKon(rsTurnierrunden, AnzPaareGestartet, "Anz_Paare_Gestartet")
        End If
        DbXCloseRecordset(rsTurnierrunden)

        SQLStmt = "SELECT count(*) AS Anz_Paare_CheckedIn From Turnier_Teilnehmer WHERE Nr=" & Nr & " AND Zeile=" & Zeile & "  AND checkedIn = true;"
        rsTurnierrunden = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, System.DBNull.Value, Nothing, 0, rsTurnierrunden)
        If rsTurnierrunden.RecordCount > 0 Then
            DbTblToKon(rsTurnierrunden, AnzPaareCheckedIn, "Anz_Paare_CheckedIn")
        End If
        DbXCloseRecordset(rsTurnierrunden)

        SQLStmt = "SELECT count(*) AS Anz_Paare_entschuldigt From Turnier_Teilnehmer WHERE Nr=" & Nr & " AND Zeile=" & Zeile & "  AND entschuldigt = true;"
        rsTurnierrunden = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, System.DBNull.Value, Nothing, 0, rsTurnierrunden)
        If rsTurnierrunden.RecordCount > 0 Then
            DbTblToKon(rsTurnierrunden, AnzPaareEntschuldigt, "Anz_Paare_entschuldigt")
        End If
        DbXCloseRecordset(rsTurnierrunden)


        ' The Art_Wtg and Art_Auswtg codes of the last round are turned into German texts through
        ' the still open Abkuerzung recordset.
        SQLStmt = "SELECT * FROM Turnier_Runden WHERE Nr = " & Nr & "  AND Zeile = " & Zeile & "  AND Runde = " & MaxRunde & ";"

        rsTurnierrunden = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, System.DBNull.Value, Nothing, 0, rsTurnierrunden)
        If rsTurnierrunden.RecordCount > 0 Then
            DbTblToKon(rsTurnierrunden, StichrundeWtgNr, "Art_Wtg")
            DbTblToKon(rsTurnierrunden, StichrundeAuswtgNr, "Art_Auswtg")
            StichrundeWtg = AbkErmitteln(rsAbkuerzung, StichrundeWtgNr, "TEXT", "DE", "")
            StichrundeAuswtg = AbkErmitteln(rsAbkuerzung, StichrundeAuswtgNr, "TEXT", "DE", "")
        End If
        DbXCloseRecordset(rsTurnierrunden)
        DbXCloseRecordset(rsAbkuerzung)

        'Anzahl der Wertungsrichter ermitteln
        If AnzWR = 0 Then
            SQLStmt = "SELECT Anz_WRichter FROM Turnier_Stammdaten WHERE Nr = " & Nr & ";"
            rsTurnierstammdaten = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, System.DBNull.Value, Nothing, 0, rsTurnierstammdaten)
            If rsTurnierstammdaten.RecordCount > 0 Then
                DbTblToKon(rsTurnierstammdaten, AnzWR, "Anz_WRichter")
            End If
            DbXCloseRecordset(rsTurnierstammdaten)
        End If
        Exit Sub

ErrorHandler:
        iError = iError + 1
        ' iError is local, so each SeekNr call gets exactly one retry through Resume.
        Select Case iError
            Case 1
                Resume
        End Select
        MessageBox.Show(cProc & ": " & Err.Number & ": " & Err.Description)

        Resume Next
    End Sub

    ''' <summary>
    ''' Appends a row for the current Nr and Zeile and writes -1 into the Alter, Klasse, Disziplin
    ''' and Turnierart code columns, the codes SeekNr later resolves; Save can then fill the other
    ''' columns, since it needs the row to exist.
    ''' </summary>
    Public Sub AddNew()
        rsTurnierklassen = DbXOpenRecordset(dbDRANOVAN, "Turnier_Klassen", DAO.RecordsetTypeEnum.dbOpenDynaset, System.DBNull.Value, Nothing, 0, rsTurnierklassen)

        Call DbXAddNew(rsTurnierklassen)
        DbKonToTbl(rsTurnierklassen, Nr, "Nr")
        DbKonToTbl(rsTurnierklassen, Zeile, "Zeile")
        DbKonToTbl(rsTurnierklassen, -1, "Alter")
        DbKonToTbl(rsTurnierklassen, -1, "Klasse")
        DbKonToTbl(rsTurnierklassen, -1, "Disziplin")
        DbKonToTbl(rsTurnierklassen, -1, "Turnierart")
        Call DbXUpdate(rsTurnierklassen)

        DbXCloseRecordset(rsTurnierklassen)

    End Sub

    ''' <summary>
    ''' Takes the highest Paar of this class and adds 1, or falls back to MinStartnummer. Example: a
    ''' highest Paar of 117 gives 118; with no participants, a field value of 0 and MinStartnummer
    ''' 100, the field goes from 0 to 99 and then to 100.
    ''' </summary>
    Public Sub GetNaechsteFreieStartnummer()
        SQLStmt = "SELECT Nr, Zeile, Max(Paar) AS MaxStartnummer FROM Turnier_Teilnehmer GROUP BY Nr, Zeile HAVING ((Nr= " & Nr & ") AND (Zeile= " & Zeile & "));"

        rsTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset, System.DBNull.Value, Nothing, 0, rsTurnierteilnehmer)
        ' Without participant rows the field keeps its previous value; only a 0 there, or a
        ' highest Paar of 0, leads to the MinStartnummer fallback.
        If rsTurnierteilnehmer.RecordCount > 0 Then
            Call DbTblToKon(rsTurnierteilnehmer, NaechsteFreieStartnummer, "MaxStartnummer")
        End If
        If NaechsteFreieStartnummer = 0 Then NaechsteFreieStartnummer = MinStartnummer - 1
        DbXCloseRecordset(rsTurnierteilnehmer)
        ' The increment is applied in both cases, which is why the fallback above subtracts 1
        ' first.
        NaechsteFreieStartnummer = NaechsteFreieStartnummer + 1


    End Sub
    ''' <summary>
    ''' Sets Name for the instance and logs the creation as "TKL-New" through LogPerformanceWrite.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Name = "cTurnierklassen"

        LogPerformanceWrite("TKL-New", 0)
    End Sub

End Class

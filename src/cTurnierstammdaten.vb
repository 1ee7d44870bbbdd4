''' <summary>
''' Holds one tournament's master data in public fields and moves it between those fields and the
''' Turnier_Stammdaten table of the shared DRANOVAN database. The constructor opens that database on
''' first use. Callers then set Nr, directly or through GetNaechsteTSDNr, before calling SeekNr,
''' Save or GetNaechsteFreieStartnummer, since each of these builds its SQL from Nr. SeekNr loads
''' the stored row and then derives further values from the classes, judges and participants tables,
''' while Save inserts or updates the row from the fields. Proc_Status reports the outcome of SeekNr
''' and Save, and the recordset fields are scratch state reused from one method to the next.
''' </summary>
Friend Class cTurnierstammdaten
    Public Nr As Integer
    Public MaxZeile As Integer
    Public UrkundeDateiname As String
    Public SpracheAbk As String
    Public SpracheNr As Integer
    Public Ort As String
    Public Veranstaltungsort As String
    Public Veranstalter As String
    Public Organisator As String
    Public Datum As String
    ''' <summary>
    ''' After SeekNr this holds Max(Buchstabe) from Turnier_Wertungsrichter, not the stored
    ''' Anz_WRichter value, and Save writes whatever it holds back into Anz_WRichter.
    ''' </summary>
    Public AnzWRMax As Long
    ''' <summary>
    ''' Copy of the stored Anz_WRichter value, taken by SeekNr before AnzWRMax is overwritten; Save
    ''' never writes it.
    ''' </summary>
    Public AnzWRMaxSD As Long
    Public Nenngeld As Boolean
    Public NenngeldMax As Double
    ''' <summary>
    ''' Set by GetNaechsteFreieStartnummer; as a Short, the highest start number plus one has to
    ''' stay within 32767.
    ''' </summary>
    Public NaechsteFreieStartnummer As Short
    Public AnzWRPanels As Integer
    Public Bezeichnung As String
    Public Zeitraum As String
    Public OETSVTKID As Integer
    Public Chairman As String
    Public Turnierleiter As String
    Public Beisitzer1 As String
    Public Beisitzer2 As String
    Public Support As String
    Public MaxStartnummerTurnier As Long
    ''' <summary>
    ''' SeekNr leaves 1 when no row matches Nr and 0 once the row is loaded; Save sets -9999 and
    ''' changes it to 2 only when it inserts, so an update leaves -9999.
    ''' </summary>
    Public Proc_Status As Integer
    ''' <summary>
    ''' Already read by the constructor's log entry, which runs before any caller can assign it.
    ''' </summary>
    Public Proc_AufgerufenVon As String
    Public Name As String
    ''' <summary>
    ''' Loaded by SeekNr but not written by Save.
    ''' </summary>
    Public Publizieren As Integer
    Public AnzStreams As Integer

    ' Interne Variable ...
    Dim rsTurnierstammdaten As DAO.Recordset
    ''' <summary>
    ''' Each method opens and closes these recordsets within its own call.
    ''' </summary>
    Dim rsTurnierklassen As DAO.Recordset
    Dim rsAbkuerzung As DAO.Recordset
    Dim rsTemp As DAO.Recordset
    ''' <summary>
    ''' Shared by SeekNr, Save and GetNaechsteFreieStartnummer; GetNaechsteTSDNr declares its own
    ''' local of the same name.
    ''' </summary>
    Dim SQLStmt As String
    Dim rc As Long

    Sub New()
        Name = "cTurnierstammdaten"

        LogPerformanceWrite("TSD-New - " & Proc_AufgerufenVon, 0)

        ' The database is opened only on first use, while DRANOVANDbName is still empty.
        If DRANOVANDbName = "" Then


            DRANOVANDbName = PrivIniLesen("DataDir", "%AppPath", "")
            ' The folder must end in a backslash, because DRANOVAN.MDB is appended directly.
            If DRANOVANDbName = "" Then DRANOVANDbName = My.Application.Info.DirectoryPath & "\"
            ' If the folder is not found the message is shown and End stops the whole application
            ' at once, so construction never continues without the folder.
            If Dir(DRANOVANDbName) = "" Then
                HWS.X = DoMsg(31061, DRANOVANDbName)
                End
            End If

            ' dbDRANOVAN and DRANOVANDbName are not declared in this class, so later instances
            ' skip this block and reuse the connection opened here.
            dbDRANOVAN = DbXOpenDatabase(DRANOVANDbName & "DRANOVAN.MDB", Nothing, "DRANOVAN", "")
            HWS.DbName = DRANOVANDbName
        End If

    End Sub

    ''' <summary>
    ''' Sets Nr to one above the highest tournament number inside the range read from NrNeuerSatzVon
    ''' and NrNeuerSatzBis; with numbers 1, 2 and 5 in the range, Nr becomes 6.
    ''' </summary>
    Sub GetNaechsteTSDNr()
        'Nächstmögliche TSD-Nummer ermitteln ...

        Dim rctemp As Long
        Dim MaxSatzNr As Integer
        Dim MinSatzNr As Integer
        Dim SQLStmt As String

        MinSatzNr = CInt(PrivIniLesen("NrNeuerSatzVon", "1", ""))

        MaxSatzNr = CInt(PrivIniLesen("NrNeuerSatzBis", "999", ""))

        SQLStmt = "SELECT (MAX(Nr) + 1) AS NrNeu FROM Turnier_Stammdaten WHERE Nr >= " & CStr(MinSatzNr) & " AND Nr <= " & CStr(MaxSatzNr) & ";"
        rsTurnierstammdaten = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        ' MAX without GROUP BY still yields one row when no record lies in the range, so an empty
        ' range reaches the zero check below rather than the Else branch.
        If rsTurnierstammdaten.RecordCount > 0 Then
            DbTblToKon(rsTurnierstammdaten, rctemp, "NrNeu")
            ' If the value read is 0, numbering starts at the range start.
            If rctemp = 0 Then rctemp = MinSatzNr
        Else
            rctemp = MinSatzNr
        End If
        DbXCloseRecordset(rsTurnierstammdaten)

        Nr = CInt(rctemp)

    End Sub

    ''' <summary>
    ''' Sets NaechsteFreieStartnummer to one above the highest Paar for the current Nr, so Nr must
    ''' be set first. A highest Paar of 1017 gives 1018, and a tournament without participants gets
    ''' 1001, because grouping by Nr then returns no row and 1000 is used before the increment.
    ''' </summary>
    Sub GetNaechsteFreieStartnummer()
        'Ermitteln des höchsten Starters plus eins...

        SQLStmt = "SELECT Nr, Max(Paar) AS MaxStartnummer FROM Turnier_Teilnehmer GROUP BY Nr HAVING Nr= " & CStr(Nr) & ";"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset)

        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, NaechsteFreieStartnummer, "MaxStartnummer")
        Else
            NaechsteFreieStartnummer = 1000
        End If
        DbXCloseRecordset(rsTemp)
        NaechsteFreieStartnummer = NaechsteFreieStartnummer + 1S
    End Sub

    ''' <summary>
    ''' Writes the fields to the row for Nr, inserting it when none exists; Zeitraum, Publizieren,
    ''' AnzWRMaxSD, MaxZeile and MaxStartnummerTurnier are not stored.
    ''' </summary>
    Sub Save()

        Const ForAllTAbles As Short = 64

        Proc_Status = -9999

        ' This lookup only decides between INSERT and UPDATE; none of its columns are read.
        SQLStmt = "SELECT * FROM Turnier_Stammdaten WHERE Nr = " & CStr(Nr) & ";"
        rsTurnierstammdaten = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset)


        If rsTurnierstammdaten.RecordCount = 0 Then
            Proc_Status = 2

            ' Uses the same column list as the UPDATE below, so a column added to one statement
            ' has to be added to the other or the two paths will store different data.
            SQLStmt = "INSERT INTO Turnier_Stammdaten SET nr = " & CStr(Nr) & ", " & _
                "    urkunde_dateiname = " & DbVarToTbl(UrkundeDateiname, "TEXT") & ", " & _
                "    sprache = " & CStr(SpracheNr) & ", " & _
                "    Ort = " & DbVarToTbl(Ort, "TEXT") & ", " & _
                "    Veranstaltungsort = " & DbVarToTbl(Veranstaltungsort, "TEXT") & ", " & _
                "    Datum = " & DbVarToTbl(Datum, "DATESQL") & ", " & _
                "    Veranstalter = " & DbVarToTbl(Veranstalter, "TEXT") & ", " & _
                "    Anz_WRichter = " & CStr(AnzWRMax) & ", " & _
                "    Nenngeld = " & DbVarToTbl(Nenngeld, "BOOL") & ", " & _
                "    NenngeldMax = " & CStr(NenngeldMax) & ", " & _
                "    AnzFlaechen = " & CStr(AnzWRPanels) & ", " & _
                "    AnzStreams = " & CStr(AnzStreams) & ", " & _
                "    Bezeichnung = " & DbVarToTbl(Bezeichnung, "TEXT") & ", " & _
                "    OETSVTKID = " & CStr(OETSVTKID) & ", " & _
                "    chairman = " & DbVarToTbl(Chairman, "TEXT") & ", " & _
                "    organisator = " & DbVarToTbl(Organisator, "TEXT") & ", " & _
                "    turnierleiter = " & DbVarToTbl(Turnierleiter, "TEXT") & ", " & _
                "    Beisitzer_1 = " & DbVarToTbl(Beisitzer1, "TEXT") & ", " & _
                "    Beisitzer_2 = " & DbVarToTbl(Beisitzer2, "TEXT") & ", " & _
                "    support = " & DbVarToTbl(Support, "TEXT") & ";"

            DbXExecute(dbDRANOVAN, SQLStmt, ForAllTAbles)
        Else
            SQLStmt = "UPDATE Turnier_Stammdaten SET urkunde_dateiname = " & DbVarToTbl(UrkundeDateiname, "TEXT") & ", " & _
                "    sprache = " & CStr(SpracheNr) & ", " & _
                "    Ort = " & DbVarToTbl(Ort, "TEXT") & ", " & _
                "    Veranstaltungsort = " & DbVarToTbl(Veranstaltungsort, "TEXT") & ", " & _
                "    Datum = " & DbVarToTbl(Datum, "DATESQL") & ", " & _
                "    Veranstalter = " & DbVarToTbl(Veranstalter, "TEXT") & ", " & _
                "    Anz_WRichter = " & CStr(AnzWRMax) & ", " & _
                "    Nenngeld = " & DbVarToTbl(Nenngeld, "BOOL") & ", " & _
                "    NenngeldMax = " & CStr(NenngeldMax) & ", " & _
                "    AnzFlaechen = " & CStr(AnzWRPanels) & ", " & _
                "    AnzStreams = " & CStr(AnzStreams) & ", " & _
                "    Bezeichnung = " & DbVarToTbl(Bezeichnung, "TEXT") & ", " & _
                "    OETSVTKID = " & CStr(OETSVTKID) & ", " & _
                "    chairman = " & DbVarToTbl(Chairman, "TEXT") & ", " & _
                "    organisator = " & DbVarToTbl(Organisator, "TEXT") & ", " & _
                "    turnierleiter = " & DbVarToTbl(Turnierleiter, "TEXT") & ", " & _
                "    Beisitzer_1 = " & DbVarToTbl(Beisitzer1, "TEXT") & ", " & _
                "    Beisitzer_2 = " & DbVarToTbl(Beisitzer2, "TEXT") & ", " & _
                "    support = " & DbVarToTbl(Support, "TEXT") & " " & _
                "WHERE nr = " & CStr(Nr) & ";"

            ' The insert always passes ForAllTAbles, while the update passes it only when
            ' Aktuell.DbAnbindungArt is ODBC; DIREKT and every other value execute without it.
            Select Case Aktuell.DbAnbindungArt
                Case "ODBC"
                    DbXExecute(dbDRANOVAN, SQLStmt, ForAllTAbles)
                Case "DIREKT"
                    DbXExecute(dbDRANOVAN, SQLStmt)
                Case Else
                    DbXExecute(dbDRANOVAN, SQLStmt)

            End Select

        End If

        DbXCloseRecordset(rsTurnierstammdaten)

    End Sub

    ''' <summary>
    ''' Loads the row for Nr into the fields, then fills SpracheAbk, MaxZeile, AnzWRMax and
    ''' MaxStartnummerTurnier from further queries; Proc_Status 0 only means the main row was found.
    ''' </summary>
    Sub SeekNr()

        On Error GoTo Err_Stammdaten_SeekNr

        SQLStmt = "SELECT * FROM Turnier_Stammdaten WHERE Nr = " & CStr(Nr) & ";"
        rsTurnierstammdaten = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TSD-SeekNr", "")

        If rsTurnierstammdaten.RecordCount = 0 Then
            Proc_Status = 1
            DbXCloseRecordset(rsTurnierstammdaten)
            GoTo Exit_Log_Stammdaten_SeekNr
        End If

        DbTblToKon(rsTurnierstammdaten, UrkundeDateiname, "urkunde_dateiname")
        DbTblToKon(rsTurnierstammdaten, SpracheNr, "sprache")
        DbTblToKon(rsTurnierstammdaten, Ort, "Ort")
        DbTblToKon(rsTurnierstammdaten, Veranstaltungsort, "Veranstaltungsort")
        DbTblToKon(rsTurnierstammdaten, Datum, "Datum")
        DbTblToKon(rsTurnierstammdaten, Veranstalter, "Veranstalter")
        DbTblToKon(rsTurnierstammdaten, AnzWRMax, "Anz_WRichter")
        AnzWRMaxSD = AnzWRMax
        DbTblToKon(rsTurnierstammdaten, Nenngeld, "Nenngeld")
        DbTblToKon(rsTurnierstammdaten, NenngeldMax, "NenngeldMax")
        DbTblToKon(rsTurnierstammdaten, AnzWRPanels, "AnzFlaechen")
        DbTblToKon(rsTurnierstammdaten, Bezeichnung, "Bezeichnung")
        DbTblToKon(rsTurnierstammdaten, OETSVTKID, "OETSVTKID")
        DbTblToKon(rsTurnierstammdaten, Chairman, "chairman")
        DbTblToKon(rsTurnierstammdaten, Organisator, "Organisator")
        DbTblToKon(rsTurnierstammdaten, Turnierleiter, "Turnierleiter")
        DbTblToKon(rsTurnierstammdaten, Beisitzer1, "Beisitzer_1")
        DbTblToKon(rsTurnierstammdaten, Beisitzer2, "Beisitzer_2")
        DbTblToKon(rsTurnierstammdaten, Support, "Support")
        DbTblToKon(rsTurnierstammdaten, Publizieren, "publizieren")
        DbTblToKon(rsTurnierstammdaten, AnzStreams, "AnzStreams")

        DbXCloseRecordset(rsTurnierstammdaten)

        Proc_Status = 0


        ' The whole Abkuerzung table is opened and handed to AbkErmitteln together with SpracheNr
        ' to obtain the language abbreviation.
        rsAbkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenSnapshot, "TSD-SeekNr")
        'Nur für alte Datenbasis, bis ich sie modifiziert habe ...
        If SpracheNr = 0 Then
            SpracheAbk = ""
        Else
            SpracheAbk = AbkErmitteln(rsAbkuerzung, SpracheNr, "ABK", "", "")
        End If

        DbXCloseRecordset(rsAbkuerzung)

        ' Grouped by Nr, this returns no row for a tournament without classes, so MaxZeile is
        ' then set to 0.
        SQLStmt = "SELECT Nr, Max(Zeile) AS Max_von_Zeile From Turnier_Klassen GROUP BY Nr HAVING Nr=" & CStr(Nr) & ";"
        rsTurnierklassen = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If rsTurnierklassen.RecordCount > 0 Then
            DbTblToKon(rsTurnierklassen, MaxZeile, "Max_von_Zeile")
        Else
            MaxZeile = 0
        End If
        DbXCloseRecordset(rsTurnierklassen)

        ' Without GROUP BY this aggregate returns one row even when the tournament has no judges,
        ' so that case does not reach the Else branch.
        SQLStmt = "SELECT Max(Buchstabe) AS AnzWR_Max FROM Turnier_Wertungsrichter WHERE Nr = " & CStr(Nr) & ";"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, AnzWRMax, "AnzWR_Max")
        Else
            AnzWRMax = 0
        End If
        DbXCloseRecordset(rsTemp)

        ' Same single-row aggregate as above, here over the participants' Paar numbers, unlike the
        ' grouped query in GetNaechsteFreieStartnummer.
        SQLStmt = "SELECT Max(paar) AS Max_Startnummer_Turnier FROM Turnier_Teilnehmer WHERE Nr = " & CStr(Nr) & ";"
        rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If rsTemp.RecordCount > 0 Then
            DbTblToKon(rsTemp, MaxStartnummerTurnier, "Max_Startnummer_Turnier")
        Else
            MaxStartnummerTurnier = 0
        End If

        DbXCloseRecordset(rsTemp)

Exit_Log_Stammdaten_SeekNr:
        Exit Sub

Err_Stammdaten_SeekNr:
        ' Resume Next continues after the failing statement, so an error skips only that step and
        ' never ends SeekNr early; fields loaded before and after it keep their values.
        Resume Next

    End Sub

    ''' <summary>
    ''' Only writes a log entry, swallowing any exception from it; it closes neither the recordsets
    ''' nor dbDRANOVAN.
    ''' </summary>
    Public Sub Close()
        Try
            LogPerformanceWrite("TSD-Terminate", 0)
        Catch Ex As Exception

        End Try
    End Sub

End Class

''' <summary>
''' Holds one row of the Turnier_Teilnehmer table, keyed by Nr, Zeile and Paar, as public fields,
''' and moves it between those fields and the database. Save writes the fields back, inserting or
''' updating the row. Delete removes the row. The seek methods load it: SeekNr also resolves names,
''' club, Bundesland texts and the entry-fee total from other tables, while the Direkt variants copy
''' only the table columns. FindFirst and FindNext choose the next Paar in a round, and
''' FindFirstNrZeilePaar and FindNextNrZeilePaar walk a tournament's rows; each then loads the row
''' through SeekNr. Results come back through Status and Proc_Status: 0 means done, 1 means no
''' matching row and 99 means an incomplete key or no further row.
''' </summary>
Friend Class cTurnierteilnehmer

    ''' <summary>
    ''' Nr, Zeile and Paar form the key used by Save, Delete and the seek methods; Delete, SeekNr
    ''' and SeekNrDirekt stop with Status 99 when any of the three is 0.
    ''' </summary>
    Public Nr As Integer
    Public Zeile As Integer
    Public Paar As Integer

    ''' <summary>
    ''' Set to 0 after a successful load or delete, to 1 when no row (or, in
    ''' SeekNrStartnummerDirekt, more than one row) matches, and to 99 for an incomplete key or no
    ''' further row; SeekNrDirekt overwrites it with a trapped error number.
    ''' </summary>
    Public Status As Integer

    Public HerrNr As Integer
    Public DameNr As Integer
    Public NameHerr As String
    Public NameHerrVN As String
    Public NameHerrZN As String
    Public NameDame As String
    Public NameDameVN As String
    Public NameDameZN As String
    ''' <summary>
    ''' Built by SeekNr as "Herr - Dame", or the Herr name alone when there is no Dame name.
    ''' </summary>
    Public NamePaar As String
    ''' <summary>
    ''' Built by SeekNr from both surname-first names joined with " - ", even when the Dame part is
    ''' empty.
    ''' </summary>
    Public NamePaarZunameZuerst As String
    Public BundeslandNr As Integer
    Public BundeslandAbk As String
    Public Bundesland As String
    Public BundeslandEN As String
    Public Klub As String
    Public KlubNr As Integer
    ''' <summary>
    ''' NamePaar followed by ", " and the club name, or NamePaar alone when the club is empty or
    ''' "-".
    ''' </summary>
    Public NamePaarKlub As String
    Public PlatzVon As Integer
    ''' <summary>
    ''' SeekNr replaces a stored 0 with PlatzVon, so a single place reads as a range from that place
    ''' to itself; the Direkt loads leave the stored 0.
    ''' </summary>
    Public PlatzBis As Integer
    Public Runde As Integer
    Public Punkte As Integer
    Public PunkteLa As Integer
    Public Aufstieg As String
    Public AufstiegLa As String
    Public Sonderzustand As String
    Public CheckedIn As Boolean
    Public entschuldigt As Boolean
    ''' <summary>
    ''' Numeric code that SeekNr maps to StartbuchStr: 0 becomes "", 1 "H", 2 "D", 3 "H+D", and any
    ''' other value "X".
    ''' </summary>
    Public Startbuch As Short
    Public StartbuchStr As String
    Public anwesend As Boolean

    Public reihenfolge As Integer
    ''' <summary>
    ''' Written by Save, but not read back from the table by any load; SeekNr replaces it with the
    ''' capped class total only when the tournament's Nenngeld flag is set, and otherwise leaves the
    ''' value it had before the call.
    ''' </summary>
    Public NenngeldBetrag As Double
    Public NenngeldBezahlt As Boolean
    Public NenngeldBetragImport As Double
    Public NenngeldBezahltImport As Boolean

    Public TKIDHerr As Integer
    Public TKIDDame As Integer
    ''' <summary>
    ''' Filled from the club's Code_6 column, or -1 when SeekNr finds no club row.
    ''' </summary>
    Public TKIDKlub As Integer

    Public FremdkeyNennungsDB As String
    Public GesetztFuerRunde As Integer

    ''' <summary>
    ''' Save sets this to -9999 first and replaces it with 0 only when no error was trapped; the
    ''' seek methods copy Status into it at their end, and the NrZeilePaar iteration sets it to 99
    ''' when it runs out of rows.
    ''' </summary>
    Public Proc_Status As Integer

    Public WDSFMINDame As String
    Public WDSFMINHerr As String
    Public WDSFCoupleID As String
    Public WDSFCoupleIDTemp As String

    Public KlasseVor As String
    Public PunkteVor As Integer
    Public PunkteNotw As Integer
    Public AnzStartsVor As Integer
    Public AnzStartsNotw As Integer
    Public KlasseNeu As String

    Public KlasseVorLa As String
    Public PunkteVorLa As Integer
    Public PunkteNotwLa As Integer
    Public AnzStartsVorLa As Integer
    Public AnzStartsNotwLa As Integer
    Public KlasseNeuLa As String

    ''' <summary>
    ''' Helper objects that SeekNr reloads on every call; it sets their Nr and calls their SeekNr
    ''' before reading any of their fields.
    ''' </summary>
    Private EP As New cEinzelperson
    Private TSD As New cTurnierstammdaten
    Private rsTurnierteilnehmer As DAO.Recordset
    Private rsTurnierteilnehmer_Runde As DAO.Recordset
    ''' <summary>
    ''' Stays open after FindFirstNrZeilePaar so that FindNextNrZeilePaar can move on from the
    ''' current row; neither method closes it.
    ''' </summary>
    Private rsTurnierteilnehmer_NrZeilePaar As DAO.Recordset
    Private rsKlub As DAO.Recordset
    Private rsAbkuerzung As DAO.Recordset
    Private SQLStmt As String

    ''' <summary>
    ''' Surname-first names that SeekNr keeps from each person lookup before EP is reused for the
    ''' next person.
    ''' </summary>
    Private hNameHerrZZ As String
    Private hNameDameZZ As String

    ''' <summary>
    ''' Inserts the row when no row has the current key, or edits the existing one, then copies the
    ''' fields into the columns and commits with DbXUpdate. Only the numeric Club and Bundesland
    ''' values are stored; the resolved names and texts are not.
    ''' </summary>
    Public Sub Save()

        Dim hFehler As Boolean

        On Error GoTo L0

        ' -9999 marks "not yet succeeded"; the value survives any trapped error, so callers can
        ' tell a partial write from success.
        Proc_Status = -9999
        SQLStmt = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Nr & _
                  "  AND Zeile = " & Zeile & _
                  "  AND Paar = " & Paar & ";"

        rsTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset, "TTN-Save")

        ' On an insert the key columns come from the current Nr, Zeile and Paar, so the key must
        ' be set before calling Save.
        If rsTurnierteilnehmer.RecordCount = 0 Then
            rsTurnierteilnehmer.AddNew()
        Else
            rsTurnierteilnehmer.Edit()
        End If

        DbKonToTbl(rsTurnierteilnehmer, Nr, "Nr")
        DbKonToTbl(rsTurnierteilnehmer, Zeile, "Zeile")
        DbKonToTbl(rsTurnierteilnehmer, Paar, "Paar")
        DbKonToTbl(rsTurnierteilnehmer, HerrNr, "Herr")
        DbKonToTbl(rsTurnierteilnehmer, DameNr, "Dame")
        DbKonToTbl(rsTurnierteilnehmer, KlubNr, "Club")
        DbKonToTbl(rsTurnierteilnehmer, BundeslandNr, "Bundesland")
        DbKonToTbl(rsTurnierteilnehmer, PlatzVon, "Platz")
        DbKonToTbl(rsTurnierteilnehmer, PlatzBis, "PlatzBis")
        DbKonToTbl(rsTurnierteilnehmer, Runde, "Runde")

        DbKonToTbl(rsTurnierteilnehmer, PunkteVor, "PunkteVor")
        DbKonToTbl(rsTurnierteilnehmer, Punkte, "Punkte")
        DbKonToTbl(rsTurnierteilnehmer, Aufstieg, "Aufstieg")
        DbKonToTbl(rsTurnierteilnehmer, PunkteLa, "punkte_la")
        DbKonToTbl(rsTurnierteilnehmer, AufstiegLa, "aufstieg_la")

        DbKonToTbl(rsTurnierteilnehmer, Sonderzustand, "Sonderzustand")
        DbKonToTbl(rsTurnierteilnehmer, CheckedIn, "CheckedIn")
        DbKonToTbl(rsTurnierteilnehmer, entschuldigt, "entschuldigt")
        DbKonToTbl(rsTurnierteilnehmer, Startbuch, "Startbuch")
        DbKonToTbl(rsTurnierteilnehmer, anwesend, "anwesend")
        DbKonToTbl(rsTurnierteilnehmer, reihenfolge, "reihenfolge")

        DbKonToTbl(rsTurnierteilnehmer, NenngeldBezahlt, "Nenngeld_bezahlt")
        DbKonToTbl(rsTurnierteilnehmer, NenngeldBetrag, "Nenngeld_betrag")
        DbKonToTbl(rsTurnierteilnehmer, NenngeldBezahltImport, "Nenngeld_bezahlt_import")
        DbKonToTbl(rsTurnierteilnehmer, NenngeldBetragImport, "Nenngeld_betrag_import")
        DbKonToTbl(rsTurnierteilnehmer, FremdkeyNennungsDB, "fremdkey_nennungsdb")
        DbKonToTbl(rsTurnierteilnehmer, GesetztFuerRunde, "gesetzt_fuer_runde")

        DbKonToTbl(rsTurnierteilnehmer, WDSFCoupleID, "wdsf_paar_id")
        DbKonToTbl(rsTurnierteilnehmer, WDSFCoupleIDTemp, "wdsf_paar_id_temp")

        DbKonToTbl(rsTurnierteilnehmer, KlasseVor, "klasse_vor")
        DbKonToTbl(rsTurnierteilnehmer, PunkteVor, "PunkteVor")
        DbKonToTbl(rsTurnierteilnehmer, PunkteNotw, "punkte_notw")
        DbKonToTbl(rsTurnierteilnehmer, AnzStartsVor, "anz_starts_vor")
        DbKonToTbl(rsTurnierteilnehmer, AnzStartsNotw, "anz_starts_notw")
        DbKonToTbl(rsTurnierteilnehmer, KlasseNeu, "klasse_neu")

        DbKonToTbl(rsTurnierteilnehmer, KlasseVorLa, "klasse_vor_la")
        DbKonToTbl(rsTurnierteilnehmer, PunkteVorLa, "punkte_vor_la")
        DbKonToTbl(rsTurnierteilnehmer, PunkteNotwLa, "punkte_notw_la")
        DbKonToTbl(rsTurnierteilnehmer, AnzStartsVorLa, "anz_starts_vor_la")
        DbKonToTbl(rsTurnierteilnehmer, AnzStartsNotwLa, "anz_starts_notw_la")
        DbKonToTbl(rsTurnierteilnehmer, KlasseNeuLa, "klasse_neu_la")

        ' DbXUpdate is the step that commits the AddNew or Edit; columns assigned without it are
        ' not stored.
        DbXUpdate(rsTurnierteilnehmer)

        If Not hFehler Then Proc_Status = 0

        DbXCloseRecordset(rsTurnierteilnehmer)
        Exit Sub

L0:
        ' Every error number takes the same path: show a message, remember the failure and resume.
        Select Case Err.Number

            Case Else
                MessageBox.Show("[cTurnierteilnehmer_Save]: " & Err.Number & ": " & Err.Description)
                hFehler = True
                ' Resume Next carries on with the statement after the failing one, so the
                ' remaining columns are still assigned and the recordset is still closed, while
                ' hFehler keeps Proc_Status at -9999.
                Resume Next
        End Select

    End Sub


    ''' <summary>
    ''' Resets Status, reihenfolge and the derived name and place strings; the key, the person and
    ''' club numbers and the points fields keep their values. The constructor and Delete call it.
    ''' </summary>
    Public Sub TurnierteilnehmerLeersetzen()


        Status = 0

        NameHerr = ""
        NameDame = ""
        NamePaar = ""
        NamePaarZunameZuerst = ""
        Bundesland = ""
        Klub = ""
        NamePaarKlub = ""
        reihenfolge = 0
    End Sub

    Public Sub Delete()

        ' A zero in any key part means there is no row to address, so nothing is opened.
        If Nr = 0 Or Zeile = 0 Or Paar = 0 Then
            Status = 99
            Exit Sub
        End If

        SQLStmt = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Nr & _
                  "  AND Zeile = " & Zeile & _
                  "  AND Paar = " & Paar & ";"

        rsTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenTable, "TTN-Delete")

        ' If no row matches, Status and Proc_Status become 1 and the fields are left untouched.
        If rsTurnierteilnehmer.RecordCount = 0 Then
            Status = 1
            Proc_Status = 1
            DbXCloseRecordset(rsTurnierteilnehmer)
            Exit Sub
        End If

        rsTurnierteilnehmer.Delete()

        Status = 0
        Proc_Status = 0

        ' After removing the row, the derived strings are cleared and the key is zeroed, so the
        ' object no longer points at the deleted row.
        TurnierteilnehmerLeersetzen()
        Nr = 0
        Zeile = 0
        Paar = 0

        DbXCloseRecordset(rsTurnierteilnehmer)
    End Sub

    ''' <summary>
    ''' Moves to the next couple in the same Nr, Zeile and Runde: the query keeps only larger Paar
    ''' values, sorted ascending, and the first result becomes the new Paar. For example, with Paar
    ''' 12 and rows 10, 15 and 17, Paar becomes 15 and SeekNr loads it.
    ''' </summary>
    Public Sub FindNext()

        Status = 0

        SQLStmt = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Nr & _
                  "  AND Zeile = " & Zeile & _
                  "  AND Runde = " & Runde & _
                  "  AND Paar > " & Paar & " ORDER BY Nr, Zeile, Runde, Paar;"

        rsTurnierteilnehmer_Runde = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        If rsTurnierteilnehmer_Runde.RecordCount > 0 Then
            rsTurnierteilnehmer_Runde.MoveFirst()
            DbTblToKon(rsTurnierteilnehmer_Runde, Paar, "Paar")
        Else
            ' When no higher Paar exists, Paar keeps its old value and Status becomes 99, so
            ' callers looping on this method see the end.
            Status = 99
            DbXCloseRecordset(rsTurnierteilnehmer_Runde)
            Exit Sub
        End If

        ' SeekNr overwrites Status and the fields; if the row is not found there, Status ends up
        ' as 1 instead of 0.
        SeekNr()

        DbXCloseRecordset(rsTurnierteilnehmer_Runde)

    End Sub

    ''' <summary>
    ''' Requires an earlier FindFirstNrZeilePaar on the same object, because it advances the
    ''' recordset that method left open. It copies Zeile and Paar from the new row and loads that
    ''' row through SeekNr.
    ''' </summary>
    Public Sub FindNextNrZeilePaar()

        If Not rsTurnierteilnehmer_NrZeilePaar.EOF Then

            rsTurnierteilnehmer_NrZeilePaar.MoveNext()
            DbTblToKon(rsTurnierteilnehmer_NrZeilePaar, Zeile, "Zeile")
            DbTblToKon(rsTurnierteilnehmer_NrZeilePaar, Paar, "Paar")

            SeekNr()

        Else

            ' The end is reported through Proc_Status only; Status and the fields keep their
            ' values.
            Proc_Status = 99

        End If

        ' Zeile and Paar both 0 after the read are also treated as the end of the list.
        If Zeile = 0 And Paar = 0 Then Proc_Status = 99

    End Sub

    ''' <summary>
    ''' Opens the tournament's rows from the current Zeile upward, ordered by Zeile and then Paar,
    ''' and loads the first one. Setting Zeile to 0 before the call starts with the lowest row; rows
    ''' with Zeile 9000 or higher are left out.
    ''' </summary>
    Public Sub FindFirstNrZeilePaar()

        SQLStmt = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Nr & _
                  "  AND Zeile >= " & Zeile & _
                  "   AND Zeile < 9000 ORDER BY Zeile, Paar;"

        rsTurnierteilnehmer_NrZeilePaar = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        If rsTurnierteilnehmer_NrZeilePaar.RecordCount > 0 Then
            rsTurnierteilnehmer_NrZeilePaar.MoveFirst()
            DbTblToKon(rsTurnierteilnehmer_NrZeilePaar, Zeile, "Zeile")
            DbTblToKon(rsTurnierteilnehmer_NrZeilePaar, Paar, "Paar")
        Else
            ' With no rows, only Proc_Status is set to 99 and SeekNr is not called.
            Proc_Status = 99
            Exit Sub
        End If

        SeekNr()

    End Sub

    ''' <summary>
    ''' Loads the couple with the lowest Paar in the given Nr, Zeile and Runde; Status becomes 99
    ''' when the round has no rows.
    ''' </summary>
    Public Sub FindFirst()

        SQLStmt = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Nr & _
                  "  AND Zeile = " & Zeile & _
                  "  AND Runde = " & Runde & _
                  "   AND Zeile < 9000 ORDER BY Paar;"

        rsTurnierteilnehmer_Runde = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        If rsTurnierteilnehmer_Runde.RecordCount > 0 Then
            rsTurnierteilnehmer_Runde.MoveFirst()
            DbTblToKon(rsTurnierteilnehmer_Runde, Paar, "Paar")
        Else
            Status = 99
            DbXCloseRecordset(rsTurnierteilnehmer_Runde)
            Exit Sub
        End If

        SeekNr()

        DbXCloseRecordset(rsTurnierteilnehmer_Runde)

    End Sub

    ''' <summary>
    ''' Loads only the table's own columns for the full key. It does not resolve person, club or
    ''' Bundesland names, does not recompute the entry fee and does not default PlatzBis.
    ''' </summary>
    Public Sub SeekNrDirekt()

        Dim hFehlerNr As Integer

        On Error GoTo L0

        If Nr = 0 Or Zeile = 0 Or Paar = 0 Then
            Status = 99
        Else

            SQLStmt = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Nr & _
                      "  AND Zeile = " & Zeile & _
                      "  AND Paar = " & Paar & ";"

            rsTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenTable, "TTN-SeekNrDirekt")

            ' No matching row leaves every field unchanged and reports 1.
            If rsTurnierteilnehmer.RecordCount = 0 Then

                Status = 1
                Proc_Status = 1

            Else

                DbTblToKon(rsTurnierteilnehmer, HerrNr, "Herr")
                DbTblToKon(rsTurnierteilnehmer, DameNr, "Dame")
                DbTblToKon(rsTurnierteilnehmer, KlubNr, "Club")
                DbTblToKon(rsTurnierteilnehmer, BundeslandNr, "Bundesland")
                DbTblToKon(rsTurnierteilnehmer, Runde, "Runde")
                DbTblToKon(rsTurnierteilnehmer, PlatzVon, "Platz")
                DbTblToKon(rsTurnierteilnehmer, PlatzBis, "PlatzBis")
                DbTblToKon(rsTurnierteilnehmer, CheckedIn, "CheckedIn")
                DbTblToKon(rsTurnierteilnehmer, entschuldigt, "entschuldigt")
                DbTblToKon(rsTurnierteilnehmer, Aufstieg, "Aufstieg")
                DbTblToKon(rsTurnierteilnehmer, AufstiegLa, "aufstieg_la")
                DbTblToKon(rsTurnierteilnehmer, Startbuch, "Startbuch")
                DbTblToKon(rsTurnierteilnehmer, reihenfolge, "reihenfolge")
                DbTblToKon(rsTurnierteilnehmer, anwesend, "anwesend")

                DbTblToKon(rsTurnierteilnehmer, NenngeldBezahlt, "Nenngeld_bezahlt")
                DbTblToKon(rsTurnierteilnehmer, FremdkeyNennungsDB, "fremdkey_nennungsdb")
                DbTblToKon(rsTurnierteilnehmer, GesetztFuerRunde, "gesetzt_fuer_runde")
                DbTblToKon(rsTurnierteilnehmer, PunkteVor, "PunkteVor")
                DbTblToKon(rsTurnierteilnehmer, Punkte, "Punkte")
                DbTblToKon(rsTurnierteilnehmer, Aufstieg, "Aufstieg")
                DbTblToKon(rsTurnierteilnehmer, PunkteLa, "punkte_la")
                DbTblToKon(rsTurnierteilnehmer, AufstiegLa, "aufstieg_la")
                DbTblToKon(rsTurnierteilnehmer, Sonderzustand, "Sonderzustand")
                DbTblToKon(rsTurnierteilnehmer, NenngeldBezahltImport, "Nenngeld_bezahlt_import")
                DbTblToKon(rsTurnierteilnehmer, NenngeldBetragImport, "Nenngeld_betrag_import")

                DbTblToKon(rsTurnierteilnehmer, WDSFCoupleID, "wdsf_paar_id")
                DbTblToKon(rsTurnierteilnehmer, WDSFCoupleIDTemp, "wdsf_paar_id_temp")

                DbTblToKon(rsTurnierteilnehmer, KlasseVor, "klasse_vor")
                DbTblToKon(rsTurnierteilnehmer, PunkteVor, "PunkteVor")
                DbTblToKon(rsTurnierteilnehmer, PunkteNotw, "punkte_notw")
                DbTblToKon(rsTurnierteilnehmer, AnzStartsVor, "anz_starts_vor")
                DbTblToKon(rsTurnierteilnehmer, AnzStartsNotw, "anz_starts_notw")
                DbTblToKon(rsTurnierteilnehmer, KlasseNeu, "klasse_neu")

                DbTblToKon(rsTurnierteilnehmer, KlasseVorLa, "klasse_vor_la")
                DbTblToKon(rsTurnierteilnehmer, PunkteVorLa, "punkte_vor_la")
                DbTblToKon(rsTurnierteilnehmer, PunkteNotwLa, "punkte_notw_la")
                DbTblToKon(rsTurnierteilnehmer, AnzStartsVorLa, "anz_starts_vor_la")
                DbTblToKon(rsTurnierteilnehmer, AnzStartsNotwLa, "anz_starts_notw_la")
                DbTblToKon(rsTurnierteilnehmer, KlasseNeuLa, "klasse_neu_la")

                Status = 0

            End If

        End If


        DbXCloseRecordset(rsTurnierteilnehmer)
        If hFehlerNr <> 0 Then Status = hFehlerNr
        Proc_Status = Status
        Exit Sub
L0:
        ' The handler records the error and resumes with the next statement, so the remaining
        ' columns are still read.
        MessageBox.Show("[Turnierteilnhmer.SeekNrDirekt]: " & Err.Number & ": " & Err.Description)
        hFehlerNr = Err.Number
        Resume Next
    End Sub

    ''' <summary>
    ''' Finds a couple by tournament Nr and Paar in any Zeile, and takes Zeile from the row it
    ''' finds. The result is accepted only when exactly one row matches.
    ''' </summary>
    Public Sub SeekNrStartnummerDirekt()

        On Error GoTo L0

        If Nr = 0 Or Paar = 0 Then
            Status = 99
        Else

            SQLStmt = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Nr & _
                      "  AND Paar = " & Paar & ";"

            rsTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenTable, "TTN-SeekNrStartnummerDirekt")

            If rsTurnierteilnehmer.RecordCount = 0 Then

                Status = 1
                Proc_Status = 1

            Else
                ' Several rows with the same Paar in different Zeile values are ambiguous, so they
                ' are reported as 1 like a miss, and no field is loaded.
                If rsTurnierteilnehmer.RecordCount > 1 Then

                    Status = 1
                    Proc_Status = 1

                Else

                    DbTblToKon(rsTurnierteilnehmer, Zeile, "Zeile")
                    DbTblToKon(rsTurnierteilnehmer, HerrNr, "Herr")
                    DbTblToKon(rsTurnierteilnehmer, DameNr, "Dame")
                    DbTblToKon(rsTurnierteilnehmer, KlubNr, "Club")
                    DbTblToKon(rsTurnierteilnehmer, BundeslandNr, "Bundesland")
                    DbTblToKon(rsTurnierteilnehmer, Runde, "Runde")
                    DbTblToKon(rsTurnierteilnehmer, PlatzVon, "Platz")
                    DbTblToKon(rsTurnierteilnehmer, PlatzBis, "PlatzBis")
                    DbTblToKon(rsTurnierteilnehmer, CheckedIn, "CheckedIn")
                    DbTblToKon(rsTurnierteilnehmer, entschuldigt, "entschuldigt")
                    DbTblToKon(rsTurnierteilnehmer, Aufstieg, "Aufstieg")
                    DbTblToKon(rsTurnierteilnehmer, AufstiegLa, "aufstieg_la")
                    DbTblToKon(rsTurnierteilnehmer, Startbuch, "Startbuch")
                    DbTblToKon(rsTurnierteilnehmer, reihenfolge, "reihenfolge")
                    DbTblToKon(rsTurnierteilnehmer, anwesend, "anwesend")

                    DbTblToKon(rsTurnierteilnehmer, NenngeldBezahlt, "Nenngeld_bezahlt")
                    DbTblToKon(rsTurnierteilnehmer, FremdkeyNennungsDB, "fremdkey_nennungsdb")
                    DbTblToKon(rsTurnierteilnehmer, GesetztFuerRunde, "gesetzt_fuer_runde")
                    DbTblToKon(rsTurnierteilnehmer, PunkteVor, "PunkteVor")
                    DbTblToKon(rsTurnierteilnehmer, Punkte, "Punkte")
                    DbTblToKon(rsTurnierteilnehmer, Aufstieg, "Aufstieg")
                    DbTblToKon(rsTurnierteilnehmer, PunkteLa, "punkte_la")
                    DbTblToKon(rsTurnierteilnehmer, AufstiegLa, "aufstieg_la")
                    DbTblToKon(rsTurnierteilnehmer, Sonderzustand, "Sonderzustand")
                    DbTblToKon(rsTurnierteilnehmer, NenngeldBezahltImport, "Nenngeld_bezahlt_import")
                    DbTblToKon(rsTurnierteilnehmer, NenngeldBetragImport, "Nenngeld_betrag_import")

                    DbTblToKon(rsTurnierteilnehmer, WDSFCoupleID, "wdsf_paar_id")
                    DbTblToKon(rsTurnierteilnehmer, WDSFCoupleIDTemp, "wdsf_paar_id_temp")

                    DbTblToKon(rsTurnierteilnehmer, KlasseVor, "klasse_vor")
                    DbTblToKon(rsTurnierteilnehmer, PunkteVor, "PunkteVor")
                    DbTblToKon(rsTurnierteilnehmer, PunkteNotw, "punkte_notw")
                    DbTblToKon(rsTurnierteilnehmer, AnzStartsVor, "anz_starts_vor")
                    DbTblToKon(rsTurnierteilnehmer, AnzStartsNotw, "anz_starts_notw")
                    DbTblToKon(rsTurnierteilnehmer, KlasseNeu, "klasse_neu")

                    DbTblToKon(rsTurnierteilnehmer, KlasseVorLa, "klasse_vor_la")
                    DbTblToKon(rsTurnierteilnehmer, PunkteVorLa, "punkte_vor_la")
                    DbTblToKon(rsTurnierteilnehmer, PunkteNotwLa, "punkte_notw_la")
                    DbTblToKon(rsTurnierteilnehmer, AnzStartsVorLa, "anz_starts_vor_la")
                    DbTblToKon(rsTurnierteilnehmer, AnzStartsNotwLa, "anz_starts_notw_la")
                    DbTblToKon(rsTurnierteilnehmer, KlasseNeuLa, "klasse_neu_la")

                    Status = 0

                End If
            End If


        End If


        DbXCloseRecordset(rsTurnierteilnehmer)

        Proc_Status = Status
        Exit Sub
L0:
        ' Unlike SeekNrDirekt, the error number is not kept, so Status can still end as 0 after a
        ' trapped error.
        MessageBox.Show("[Turnierteilnhmer.SeekNrStartnummerDirekt]: " & Err.Number & ": " & Err.Description)
        Resume Next
    End Sub

    ''' <summary>
    ''' Full load for the complete key. It reads the row, looks up both persons through EP, the club
    ''' in qKlubs and the Bundesland in Abkuerzung, and derives the combined names. When the
    ''' tournament's Nenngeld flag is set, it also recomputes the entry fee as a capped sum over all
    ''' classes. A missing row returns 1 before any field is changed.
    ''' </summary>
    Public Sub SeekNr()

        Dim hNenngeldMax As Double
        Dim HName As String
        Dim Name_Renamed As String
        Dim rsNenngeld As DAO.Recordset

        If Nr = 0 Or Zeile = 0 Or Paar = 0 Then
            Status = 99
            Exit Sub
        End If

        SQLStmt = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Nr & _
                  "  AND Zeile = " & Zeile & _
                  "  AND Paar = " & Paar & ";"

        rsTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenTable, "TTN-SeekNr")

        If rsTurnierteilnehmer.RecordCount = 0 Then
            Status = 1
            Proc_Status = 1
            DbXCloseRecordset(rsTurnierteilnehmer)
            Exit Sub
        End If

        DbTblToKon(rsTurnierteilnehmer, HerrNr, "Herr")
        ' EP is reused for both persons: its Nr is set, SeekNr reloads it, and its fields are
        ' copied before the next person overwrites them.
        EP.Nr = HerrNr
        EP.SeekNr()
        NameHerr = EP.GesName
        NameHerrVN = EP.Vorname
        NameHerrZN = EP.Zuname
        hNameHerrZZ = EP.GesNameZunameZuerst
        ' A leading ". " is cut from the Herr name, so ". Abc" becomes "Abc".
        If Left(NameHerr, 2) = ". " Then
            NameHerr = Right(NameHerr, Len(NameHerr) - 2)
        End If

        DbTblToKon(rsTurnierteilnehmer, DameNr, "Dame")
        TKIDHerr = EP.TKIDPerson
        WDSFMINHerr = EP.WDSFMIN

        EP.Nr = DameNr
        EP.SeekNr()
        NameDame = EP.GesName
        NameDameVN = EP.Vorname
        NameDameZN = EP.Zuname
        TKIDDame = EP.TKIDPerson
        WDSFMINDame = EP.WDSFMIN
        hNameDameZZ = EP.GesNameZunameZuerst

        ' "- -" is treated as no Dame, so NamePaar becomes the Herr name alone.
        If NameDame = "- -" Then NameDame = ""

        If NameDame <> "" Then
            NamePaar = NameHerr & " - " & NameDame
        Else
            NamePaar = NameHerr
        End If

        NamePaarZunameZuerst = hNameHerrZZ & " - " & hNameDameZZ

        DbTblToKon(rsTurnierteilnehmer, KlubNr, "Club")
        ' Trim turns the numeric KlubNr into text for the SQL statement.
        SQLStmt = "SELECT * FROM qKlubs WHERE Nr = " & Trim(KlubNr)

        rsKlub = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset, "TTN-SeekNr")

        If rsKlub.RecordCount = 0 Then
            Klub = ""
            TKIDKlub = -1
        Else
            DbDsToKon(rsKlub, Name_Renamed, "Zuname")
            DbDsToKon(rsKlub, HName, "Vorname")
            ' Joins the club's Vorname and Zuname columns; Trim removes the separating space when
            ' either part is empty.
            Klub = Trim(HName & " " & Name_Renamed)
            DbDsToKon(rsKlub, TKIDKlub, "Code_6")
        End If

        DbXCloseRecordset(rsKlub)

        DbTblToKon(rsTurnierteilnehmer, BundeslandNr, "Bundesland")

        SQLStmt = "SELECT * FROM Abkuerzung WHERE Nr = " & BundeslandNr & ";"

        rsAbkuerzung = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TTN-SeekNr")

        If rsAbkuerzung.RecordCount = 0 Then
            Bundesland = ""
            BundeslandEN = ""
            BundeslandAbk = ""
        Else
            ' AbkErmitteln reads the German text, the English text and the German abbreviation for
            ' the same BundeslandNr from the open Abkuerzung recordset.
            Bundesland = AbkErmitteln(rsAbkuerzung, BundeslandNr, "TEXT", "DE")
            BundeslandEN = AbkErmitteln(rsAbkuerzung, BundeslandNr, "TEXT", "EN")
            BundeslandAbk = AbkErmitteln(rsAbkuerzung, BundeslandNr, "ABK", "DE")
        End If

        DbXCloseRecordset(rsAbkuerzung)

        ' For example, NamePaar "A - B" with club "C" gives "A - B, C".
        If Klub <> "" And Klub <> "-" Then
            NamePaarKlub = Trim(NamePaar & ", " & Klub)
        Else
            NamePaarKlub = NamePaar
        End If


        DbTblToKon(rsTurnierteilnehmer, Runde, "Runde")
        DbTblToKon(rsTurnierteilnehmer, PlatzVon, "Platz")
        DbTblToKon(rsTurnierteilnehmer, PlatzBis, "PlatzBis")
        If PlatzBis = 0 Then PlatzBis = PlatzVon
        DbTblToKon(rsTurnierteilnehmer, CheckedIn, "CheckedIn")
        DbTblToKon(rsTurnierteilnehmer, entschuldigt, "entschuldigt")

        DbTblToKon(rsTurnierteilnehmer, Aufstieg, "Aufstieg")
        DbTblToKon(rsTurnierteilnehmer, AufstiegLa, "aufstieg_la")

        DbTblToKon(rsTurnierteilnehmer, Startbuch, "Startbuch")
        Select Case Startbuch
            Case 0 : StartbuchStr = ""
            Case 1 : StartbuchStr = "H"
            Case 2 : StartbuchStr = "D"
            Case 3 : StartbuchStr = "H+D"
            Case Else : StartbuchStr = "X"
        End Select

        DbTblToKon(rsTurnierteilnehmer, reihenfolge, "reihenfolge")
        DbTblToKon(rsTurnierteilnehmer, anwesend, "anwesend")

        DbTblToKon(rsTurnierteilnehmer, NenngeldBezahlt, "Nenngeld_bezahlt")
        DbTblToKon(rsTurnierteilnehmer, FremdkeyNennungsDB, "fremdkey_nennungsdb")
        DbTblToKon(rsTurnierteilnehmer, GesetztFuerRunde, "gesetzt_fuer_runde")
        DbTblToKon(rsTurnierteilnehmer, PunkteVor, "PunkteVor")
        DbTblToKon(rsTurnierteilnehmer, Punkte, "Punkte")
        DbTblToKon(rsTurnierteilnehmer, Aufstieg, "Aufstieg")
        DbTblToKon(rsTurnierteilnehmer, PunkteLa, "punkte_la")
        DbTblToKon(rsTurnierteilnehmer, AufstiegLa, "aufstieg_la")
        DbTblToKon(rsTurnierteilnehmer, Sonderzustand, "Sonderzustand")
        DbTblToKon(rsTurnierteilnehmer, NenngeldBezahltImport, "Nenngeld_bezahlt_import")
        DbTblToKon(rsTurnierteilnehmer, NenngeldBetragImport, "Nenngeld_betrag_import")

        DbTblToKon(rsTurnierteilnehmer, WDSFCoupleID, "wdsf_paar_id")
        DbTblToKon(rsTurnierteilnehmer, WDSFCoupleIDTemp, "wdsf_paar_id_temp")

        DbTblToKon(rsTurnierteilnehmer, KlasseVor, "klasse_vor")
        DbTblToKon(rsTurnierteilnehmer, PunkteVor, "PunkteVor")
        DbTblToKon(rsTurnierteilnehmer, PunkteNotw, "punkte_notw")
        DbTblToKon(rsTurnierteilnehmer, AnzStartsVor, "anz_starts_vor")
        DbTblToKon(rsTurnierteilnehmer, AnzStartsNotw, "anz_starts_notw")
        DbTblToKon(rsTurnierteilnehmer, KlasseNeu, "klasse_neu")

        DbTblToKon(rsTurnierteilnehmer, KlasseVorLa, "klasse_vor_la")
        DbTblToKon(rsTurnierteilnehmer, PunkteVorLa, "punkte_vor_la")
        DbTblToKon(rsTurnierteilnehmer, PunkteNotwLa, "punkte_notw_la")
        DbTblToKon(rsTurnierteilnehmer, AnzStartsVorLa, "anz_starts_vor_la")
        DbTblToKon(rsTurnierteilnehmer, AnzStartsNotwLa, "anz_starts_notw_la")
        DbTblToKon(rsTurnierteilnehmer, KlasseNeuLa, "klasse_neu_la")


        ' The tournament master data decides whether the entry fee is computed at all; if the flag
        ' is off, NenngeldBetrag is not touched.
        TSD.Nr = Nr
        TSD.SeekNr()
        If TSD.Nenngeld = True Then

            ' Sums the class entry fees of every Zeile in this tournament where a couple with the
            ' same Herr and Dame surnames and first names is entered, so a couple in several
            ' classes gets one total. Apostrophes are doubled so that names containing them stay
            ' valid SQL literals.
            SQLStmt = "SELECT TSD.Nr, EPHerr.Zuname, EPHerr.Vorname, EPDame.Zuname, EPDame.Vorname" & _
          ", Sum(TKL.NenngeldBetrag) AS Summe_von_NenngeldBetrag" & _
          ", TSD.NenngeldMax" & _
      " FROM ((Turnier_Stammdaten TSD INNER JOIN (Turnier_Klassen TKL " & _
          "INNER JOIN Turnier_Teilnehmer ON (TKL.Zeile = Turnier_Teilnehmer.Zeile) " & _
          "AND (TKL.Nr = Turnier_Teilnehmer.Nr)) ON TSD.Nr = Turnier_Teilnehmer.Nr) " & _
          "INNER JOIN Einzelperson AS EPHerr ON Turnier_Teilnehmer.Herr = EPHerr.Nr) " & _
          "INNER JOIN Einzelperson AS EPDame ON Turnier_Teilnehmer.Dame = EPDame.Nr" & _
      " GROUP BY TSD.Nr, EPHerr.Zuname, EPHerr.Vorname, EPDame.Zuname, EPDame.Vorname, TSD.NenngeldMax" & _
      " HAVING (((TSD.Nr)=" & Nr & " AND ((EPHerr.Zuname)='" & Replace(NameHerrZN, "'", "''") & "')" & _
                                                    " AND ((EPHerr.Vorname)='" & Replace(NameHerrVN, "'", "''") & "')" & _
                                                    " AND ((EPDame.Zuname)='" & Replace(NameDameZN, "'", "''") & "')" & _
                                                    " AND ((EPDame.Vorname)='" & Replace(NameDameVN, "'", "''") & "')));"

            rsNenngeld = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            ' With no matching group, both the sum and the cap are 0.
            If rsNenngeld.RecordCount > 0 Then
                DbTblToKon(rsNenngeld, NenngeldBetrag, "Summe_von_NenngeldBetrag")
                DbTblToKon(rsNenngeld, hNenngeldMax, "NenngeldMax")
            Else
                NenngeldBetrag = 0
                hNenngeldMax = 0
            End If
            DbXCloseRecordset(rsNenngeld)

            ' The total is capped at the tournament's NenngeldMax; for example, fees of 20 and 15
            ' give 35, and with a maximum of 30 NenngeldBetrag becomes 30.
            If NenngeldBetrag > hNenngeldMax Then NenngeldBetrag = hNenngeldMax
        End If

        ' Status is 0 whenever the row itself was found, even if the person, club or Bundesland
        ' lookups came back empty.
        Status = 0

        DbXCloseRecordset(rsTurnierteilnehmer)
        Proc_Status = Status

    End Sub

    ''' <summary>
    ''' Runs the termination logging and swallows any exception it raises, so calling Close never
    ''' throws.
    ''' </summary>
    Public Sub Close()
        Try
            Class_Terminate_Renamed()
        Catch Ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Logs the creation and clears the derived fields through TurnierteilnehmerLeersetzen.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        LogPerformanceWrite("TTN-Initialize", 0)
        TurnierteilnehmerLeersetzen()

    End Sub

    ''' <summary>
    ''' Runs the initialisation before logging "TTN-New", so a new object starts with Status 0 and
    ''' empty name strings.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
        LogPerformanceWrite("TTN-New", 0)
    End Sub
    Private Sub Class_Terminate_Renamed()
        LogPerformanceWrite("TTN-Terminate", 0)
    End Sub

End Class

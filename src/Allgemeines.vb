Imports DAO

Module Allgemeines

    ''' <summary>
    ''' Moves every excused entry (entschuldigt=True) of Nr/Zeile to row Zeile+9000 and then deletes
    ''' the original row. The copy is saved before the delete, so a failed delete leaves both rows
    ''' and the entry is never lost. Without an excused row for Nr/Zeile nothing changes.
    ''' </summary>
    Public Function TeilnehmerStreichen(ByRef xNr As Integer, ByRef xZeile As Integer)

        'Hier wird ein bereits eingetragener Teilnehmer wieder gestrichen
        'Der Eintrag in Turnier_Teilnehmer wird mit um 9000 erhöhter Zeile
        'neu abgelegt, der alte Eintrag wird gelöscht.

        On Error GoTo Err_TeilnehmerStreichen

        Dim xPaar As Integer

        Dim TT As New cTurnierteilnehmer

        Dim dbArt As Recordset
        Dim dbParameter As Recordset

        Dim Statement As String

        'Zuerst die Parametertabelle öffnen
        Statement = "SELECT * FROM Turnier_Teilnehmer " & "WHERE Nr = " & xNr & " " & "AND Zeile = " & xZeile & " AND entschuldigt=True" & ";"

        ' A snapshot loops over its own copy of the rows, so the saves and deletes done through TT
        ' do not shift the cursor.
        dbParameter = dbXOpenRecordset(dbDRANOVAN, Statement, RecordsetTypeEnum.dbOpenSnapshot, "TeilnehmerStreichen", Nothing, 0)

        If dbParameter.RecordCount > 0 Then    'Es ist etwas drinnen

            'Alle Parameter durchgehen
            dbParameter.MoveFirst()
            Do While Not dbParameter.EOF
                dbTblToKon(dbParameter, xPaar, "Paar")

                'Archiv-Satz setzen (Differenz 9000)
                TT.Nr = xNr
                TT.Zeile = xZeile
                TT.Paar = xPaar
                ' The seek uses Nr, Zeile and Paar; a Status other than 0 means the row was not
                ' found, and this couple is skipped.
                TT.SeekNr()
                If TT.Status <> 0 Then
                    MsgBox("Unglaubliche Fehlermeldung")
                    GoTo WeiterLoop
                End If
                ' Worked example: an entry in Zeile 3 is stored again in Zeile 9003.
                TT.Zeile = TT.Zeile + 9000
                TT.Save()
                If TT.Proc_Status <> 0 Then
                    MsgBox("Speichern ist schiefgegangen")
                    GoTo WeiterLoop
                End If

                'Und nun den alten Eintrag löschen
                TT.Zeile = xZeile
                ' TT now holds the row saved under Zeile+9000, so the original row must be looked
                ' up again before it can be deleted.
                TT.SeekNr()
                If TT.Status <> 0 Then
                    MsgBox("Schon wieder unglaublich ...")
                    GoTo WeiterLoop
                End If
                TT.Delete()
                If TT.Status <> 0 Then
                    MsgBox("Löschen ist schiefgegangen")
                End If

WeiterLoop:
                dbParameter.MoveNext()
            Loop
        End If

        dbXCloseRecordset(dbParameter)

        Exit Function

Err_TeilnehmerStreichen:
        MessageBox.Show("[TeilnehmerStreichen]: " & Err.Number & ": " & Err.Description)
        ' Every error is shown and the next statement runs, so the loop goes on with the remaining
        ' couples.
        Resume Next
    End Function

    ''' <summary>
    ''' Rebuilds the schedule of the current tournament from Turnier_Abfolge rows with Stream &gt; 0
    ''' and Reihenfolge &gt; 0. FIX rows set the running time to their own clock time plus their
    ''' duration. Every other row has the running time written into uhrzeit and then adds its own
    ''' duration.
    ''' </summary>
    Public Function Zeitplan_errechnen()

        'Hier wird, ausgehend von den ersten Startzeiten, der Zeitplan für das Turnier errechnet

        Dim dbZeitplan As Recordset
        Dim dbMVTyp As Recordset

        Dim SQLString As String

        Dim xNr As Integer
        Dim xNrAktuell As Integer
        Dim xUhrzeit As String
        Dim xUhrzeit_Date As Date 'Datentyp Uhrzeit des letzten Spiels
        Dim xDauer As Date 'Datentyp Spielzeit bzw. Pausenlänge
        Dim xUhrzeit_Art As String 'Ist die Uhrzeit fix oder flexibel?
        Dim xStream As Long 'Nummer des Parallelspiels
        Dim xReihenfolge As Long 'Spiel wievieltes im Parallelspiel
        Dim xAktuelleZeit As Date
        Dim xUhrzeitTeilWert As Date  'Temp. Variable f. Berechnung des neuen Zeitwertes


        'Stammdaten des aktuellen Turniers holen
        Dim objTAStamm As New cTurnierstammdaten
        objTAStamm.Nr = Aktuell.Nr
        objTAStamm.SeekNr()

        'Die für die Turnierauswertung erforderliche Abfolge holen
        SQLString = "SELECT * FROM Turnier_Abfolge WHERE Nr = " & Aktuell.Nr & "  AND Stream > 0 AND Reihenfolge > 0 ORDER BY Nr, Stream, Reihenfolge;"

        dbZeitplan = dbXOpenRecordset(dbDRANOVAN, SQLString, RecordsetTypeEnum.dbOpenTable, DBNull.Value, "", 0)

        If dbZeitplan.RecordCount = 0 Then
            dbXCloseRecordset(dbZeitplan)
            Exit Function
        End If
        xNrAktuell = Aktuell.Nr
        dbTblToKon(dbZeitplan, xNr, "Nr")

        Do While Not dbZeitplan.EOF And xNrAktuell = xNr

            dbTblToKon(dbZeitplan, xUhrzeit, "uhrzeit")
            ' Any row with a stored time sets xAktuelleZeit, but only FIX rows use it. Flexible
            ' rows ignore their stored time and continue from the running value.
            If xUhrzeit <> "" Then
                xAktuelleZeit = xUhrzeit
            End If

            dbTblToKon(dbZeitplan, xDauer, "dauer")
            dbTblToKon(dbZeitplan, xUhrzeit_Art, "uhrzeit_art")
            dbTblToKon(dbZeitplan, xStream, "stream")
            dbTblToKon(dbZeitplan, xReihenfolge, "reihenfolge")

            ' Flexible rows before the first FIX row count from midnight, because xUhrzeit_Date
            ' starts at its default value.
            If xUhrzeit_Art = "FIX" Then
                xUhrzeit_Date = objTAStamm.Datum & " " & xAktuelleZeit.ToLongTimeString
                ' Only hours and minutes of dauer count, so seconds are dropped. "h:m" converted
                ' to a Date lies on day zero, so its Ticks equal the duration. Worked example: FIX
                ' 14:00 with dauer 00:30 gives 14:30 for the next flexible row, and a dauer of
                ' 00:45 there gives 15:15 for the row after it.
                xUhrzeitTeilWert = xDauer.Hour & ":" & xDauer.Minute
                xUhrzeit_Date = xUhrzeit_Date.AddTicks(xUhrzeitTeilWert.Ticks)
            Else
                If IsDBNull(xDauer) Then xDauer = CDate("00:00:00")
                ' Every row with the same nr, stream and reihenfolge gets this start time.
                SQLString = "UPDATE turnier_abfolge SET uhrzeit = '" & xUhrzeit_Date.ToLongTimeString & "' " _
                    & "WHERE nr = " & Aktuell.Nr & "  AND stream = " & xStream _
                    & "  AND reihenfolge = " & xReihenfolge & ";"
                dbXExecute(dbDRANOVAN, SQLString, 0, 0)
                xUhrzeitTeilWert = xDauer.Hour & ":" & xDauer.Minute
                xUhrzeit_Date = xUhrzeit_Date.AddTicks(xUhrzeitTeilWert.Ticks)
            End If

            dbZeitplan.MoveNext()
            dbTblToKon(dbZeitplan, xNr, "Nr")
        Loop

        dbXCloseRecordset(dbZeitplan)

    End Function

    ''' <summary>
    ''' Builds a class label from the Alter, Klasse and Disziplin codes of Turnier_Klassen, looked
    ''' up in Abkuerzung. "A" uses the full text for Klasse, "B" uses abbreviations only, and "C"
    ''' also appends "-Nr" (e.g. Alter/Klasse/Disziplin-123). Any other xArt returns an error text.
    ''' </summary>
    Public Function TurnierklasseBezeichnung(ByRef xNr As Integer, ByRef xZeile As Integer, ByRef xArt As String) As String

        Dim dbAbkuerzung As Recordset
        Dim dbTurnierklassen As Recordset

        Dim xAlter As Integer
        Dim xAlterBez As String

        Dim xKlasse As Integer
        Dim xKlasseBez As String

        Dim xDisziplin As Integer
        Dim xDisziplinBez As String

        Dim xTurnierart_Int As Integer
        Dim xTurnierart As String

        Dim Turnierstammdaten As New cTurnierstammdaten

        LogPerformanceWrite("TKB00-Beginn", 0)

        With Turnierstammdaten
            .Nr = xNr
            .Proc_AufgerufenVon = "TurnierklassenBezeichnungen"
            .SeekNr()

            ' Without any class row in the master data no label is built, and the result stays
            ' Nothing.
            If .MaxZeile = 0 Then
                Exit Function
            End If

        End With

        Dim SQLString As String

        SQLString = "SELECT * FROM Abkuerzung ORDER BY Nr;"
        dbAbkuerzung = dbXOpenRecordset(dbDRANOVAN, SQLString, RecordsetTypeEnum.dbOpenSnapshot, "Allgemeines-TurnierklasseBezeichnung", Nothing, 0)

        SQLString = "SELECT * FROM Turnier_Klassen " _
          & "WHERE Nr = " & xNr & " AND Zeile = " & xZeile & ";"
        dbTurnierklassen = dbXOpenRecordset(dbDRANOVAN, SQLString, RecordsetTypeEnum.dbOpenSnapshot, "Allgemeines-TurnierklasseBezeichnung", "", 0)

        ' A missing Nr/Zeile row also returns Nothing after the message.
        If dbTurnierklassen.RecordCount = 0 Then
            HWS.X = DoMsg(31010, "Turnierklassen", Nothing) 'Fehler: Zeile nicht gefunden
            dbXCloseRecordset(dbTurnierklassen)
            dbXCloseRecordset(dbAbkuerzung)
            Exit Function
        End If

        dbTblToKon(dbTurnierklassen, xAlter, "Alter")
        dbTblToKon(dbTurnierklassen, xKlasse, "Klasse")
        dbTblToKon(dbTurnierklassen, xDisziplin, "Disziplin")
        dbTblToKon(dbTurnierklassen, xTurnierart_Int, "Turnierart")

        Select Case xArt
            Case "A"
                xAlterBez = AbkErmitteln(dbAbkuerzung, xAlter, "ABK", "", "")
                xKlasseBez = AbkErmitteln(dbAbkuerzung, xKlasse, "TEXT", "", "")
                xDisziplinBez = AbkErmitteln(dbAbkuerzung, xDisziplin, "ABK", "", "")
                xTurnierart = AbkErmitteln(dbAbkuerzung, xTurnierart_Int, "TEXT", "", "")
                TurnierklasseBezeichnung = xAlterBez & "/" & xKlasseBez & "/" & xDisziplinBez

            Case "B"
                xAlterBez = AbkErmitteln(dbAbkuerzung, xAlter, "ABK", "", "")
                xKlasseBez = AbkErmitteln(dbAbkuerzung, xKlasse, "ABK", "", "")
                xDisziplinBez = AbkErmitteln(dbAbkuerzung, xDisziplin, "ABK", "", "")
                xTurnierart = AbkErmitteln(dbAbkuerzung, xTurnierart_Int, "TEXT", "", "")

                TurnierklasseBezeichnung = xAlterBez & "/" & xKlasseBez & "/" & xDisziplinBez

            Case "C"
                xAlterBez = AbkErmitteln(dbAbkuerzung, xAlter, "ABK", "", "")
                xKlasseBez = AbkErmitteln(dbAbkuerzung, xKlasse, "ABK", "", "")
                xDisziplinBez = AbkErmitteln(dbAbkuerzung, xDisziplin, "ABK", "", "")
                xTurnierart = AbkErmitteln(dbAbkuerzung, xTurnierart_Int, "TEXT", "", "")

                TurnierklasseBezeichnung = xAlterBez & "/" & xKlasseBez & "/" & xDisziplinBez & "-" & Trim(xNr)

            Case Else

                TurnierklasseBezeichnung = "[TurnierklassenBezeichnung] --- kein gültiges xArt ---"

        End Select

        dbXCloseRecordset(dbTurnierklassen)
        dbXCloseRecordset(dbAbkuerzung)

        Turnierstammdaten = Nothing

        LogPerformanceWrite("TKB00-Ende", 0)

    End Function

    ''' <summary>
    ''' Copies the rows of xTabelle from xNrAlt/xZeileAlt to xNrNeu/xZeileNeu in the current
    ''' database. It returns the number of inserted rows. xZeileAlt = 99999 copies every row of
    ''' xNrAlt and keeps each row's Zeile.
    ''' </summary>
    Public Function TabelleKopieren( _
            ByRef xTabelle As String, _
            ByRef xNrAlt As Integer, _
            ByRef xZeileAlt As Integer, _
            ByRef xNrNeu As Integer, _
            ByRef xZeileNeu As Integer, _
            ByRef xFehlerIgnorieren As Boolean, _
            Optional ByRef xDbAlt As String = "", _
            Optional ByRef xDbNeu As String = "") As Integer

        On Error GoTo Err_TabelleKopieren
        Dim dbSys As Database
        Dim dbObject As DAO.Field
        Dim dbRecord As Recordset
        Dim dbTemp As Recordset
        Dim i As Integer
        Dim xErgeb As Integer
        Dim xFelder As String
        Dim xFelderQuellnr As String
        Dim xSql As String
        Dim xID As Integer
        Dim xAnzInserted As Integer
        Dim xTempbase As String
        Dim xDSN As String
        Dim xServer As String
        Dim xDatabase As String
        Dim xMySqlUser As String
        Dim xMySqlPassword As String
        Dim xMySqlOption As String
        Dim xStatement As String


        'Archiv hat aus Performance-Gründen denselben Aufbau wie die aktuelle Datenbank
        ' -	die Suchfelder sind mit Nr nicht indiziert und daher sehr langsam.
        ' -	zum Suchen wird Suchtabelle Samegames anstelle der Arbeitstabelle verwendet.
        ' - Eintrag in Suchtabelle wird sowohl von pgm als auch MySQL erzeugt, daher muss der Satz bereits dort sein
        ' - da Name Suchtabelle archivierte und aktuelle Sätze nicht unterscheidet, hat diese normalen Aufbau
        ' - die Tabelle Version existiert nur für das Archiv und wird daher automatisch initialisiert
        If xDbNeu = "DRANOVAN-Archiv" Then
            ' Archive connection values come from the private INI and fall back to the given
            ' defaults.
            xServer = PrivIniLesen("DbArchivODBCServer", "localhost", "")
            xDatabase = PrivIniLesen("DbArchivODBCDatabase", "***UNDEFINIERT***", "")
            xMySqlUser = PrivIniLesen("DbArchivODBCUID", "***UNDEFINIERT***", "")
            xMySqlPassword = PrivIniLesen("DbArchivODBCPassword", "***UNDEFINIERT***", "")
            ' MySqlOption hat namens Archiv keinen Sinn! - hier wäre Option 256 (Database may be not included in fieldname) angesagt
            xMySqlOption = PrivIniLesen("DbArchivODBCOption", "", "")
            xDSN = "ODBC;UID=" & xMySqlUser & ";PWD=" & xMySqlPassword & ";SERVER=" & xServer
            dbSys = dbXOpenDatabase(DRANOVANDbName & "DRANOVAN-Archiv.MDB", , xDatabase, xDSN)
            xSql = "INSERT INTO `dranovan-archiv`.`version` SELECT * FROM `dranovan`.`version`;"
            ' Pass-through sends the statement unchanged to the MySQL server, so the backtick
            ' names are MySQL syntax.
            xErgeb = dbXExecute(dbSys, xSql, 2048, 0)  ' 2048 = dbSQLPassThrough
            dbSys.Close()
        End If

        'Die Tabelle, die kopiert werden soll ist immer die aktuelle Datenbank
        'Wege gibt es nun drei:
        '1. aus aktueller Datenbank Nr/Zeile lesen und reinkopieren in aktuelle Datenbank mit neuer Nr
        '2. aus aktueller Datenbank Nr/Zeile lesen und reinkopieren in Archiv, ändern dort nur Nr
        '3. aus Archiv Nr/Zeile lesen und reinkopieren in aktuelle Datenbank, ändern dort nur Nr
        'um neue Records einzulesen, ist es notwendig, die Felder aufzulisten, und zwar in 4 Varianten
        'nur aktuell; nur aktuell ohne Zeile; aktuell und Archive gleich; aktuell und Archive gleich ohne Zeile
        'um den Recordset aufzubauen, im Fall 1 und 3 nur nach Nr suchen und zwar im DB "aktuell"
        'in Fall 2 nur neuen Satz einfügen
        xStatement = "SELECT * FROM " & xTabelle & " WHERE False;"
        ' WHERE False returns no rows; only the Fields collection is needed to list the columns.
        dbRecord = dbXOpenRecordset(dbDRANOVAN, xStatement, RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0)

        ' i muss nachher die AnzFields + 1 Satz (vom 0. bis zum AnzFields-ten) enthalten
        ' deshalb wird von 0 bis <AnzFields hochgezählt
        i = 0
        xFelder = ""
        xFelderQuellnr = ""
        For Each dbObject In dbRecord.Fields
            xFelder = xFelder & "[" & dbObject.Name & "], "
            If LCase(dbObject.Name) <> "nr" Then
                ' Bug DRANOVAN526 + Bug DRANOVAN527: Fall 1 muss für Nr_orig die Quell-Zeile einfügen, Fall 2 auch den lfd. Zeilenwert „Zeile“
                If (LCase(dbObject.Name) <> "zeile") Or (xZeileAlt = 99999 And LCase(dbObject.Name) = "zeile") Then
                    xFelderQuellnr = xFelderQuellnr & "[" & dbObject.Name & "], "
                End If
            End If
            i += 1
        Next
        dbXCloseRecordset(dbRecord)

        xFelder = Left(xFelder, Len(xFelder) - 2)
        ' es wird nur das Feld Nr aus xFelderQuellnr herausgenommen
        xFelderQuellnr = Left(xFelderQuellnr, Len(xFelderQuellnr) - 2)
        ' Bug DRANOVAN526 + Bug DRANOVAN527: Fall 1 muss für Nr_orig die Quell-Zeile einfügen, Fall 2 auch den lfd. Zeilenwert „Zeile“
        If xZeileAlt = 99999 Then
            ' INSERT matches columns by position. In this form Nr must be the first field of the
            ' table.
            xSql = "INSERT INTO " & xTabelle & " (" & xFelder & ") SELECT " & xNrNeu _
                & " AS NrNeu, " & xFelderQuellnr & " FROM " & xTabelle _
                & " WHERE Nr = " & xNrAlt & ";"

        Else
            ' Here Nr must be the first field and Zeile the second, because NrNeu and ZeileNeu
            ' fill the first two positions.
            xSql = "INSERT INTO " & xTabelle & " (" & xFelder & ") SELECT " & xNrNeu _
                & " AS NrNeu, " & xZeileNeu & " AS ZeileNeu, " & xFelderQuellnr & " FROM " & xTabelle _
                & " WHERE Nr = " & xNrAlt & " AND Zeile = " & xZeileAlt & ";"
        End If

        On Error GoTo Err_Insertintokopiere
        ' With 128 (dbFailOnError) a failing row raises an error and the statement is rolled back.
        ' With 0, rows that fail, such as duplicate keys, are skipped without an error.
        If xFehlerIgnorieren Then
            xErgeb = dbXExecute(dbDRANOVAN, xSql, 0, 0)
        Else
            xErgeb = dbXExecute(dbDRANOVAN, xSql, 128, 0)  ' 128 = DBFailOnError
        End If

        ' RecordsAffected reflects the last Execute, so it must be read before the Nr_orig and
        ' Zeile_orig updates run.
        xAnzInserted = dbDRANOVAN.RecordsAffected

        ' The match is case sensitive on the field list. Worked example: copying 17/3 to 25/1 sets
        ' Nr_orig = 17 and Zeile_orig = 3 on row 25/1. In the 99999 mode every row of 25 gets
        ' Nr_orig = 17 and Zeile_orig = 99999.
        If InStr(xFelder, "Nr_orig", CompareMethod.Binary) > 0 Then
            ' Bug DRANOVAN526 + Bug DRANOVAN527: Fall 1 für Nr_orig speichern wir die alte NrAlt ohne Zeile, Fall 2 speichern wir dort alt und Zeile
            If xZeileAlt = 99999 Then
                xSql = "UPDATE " & xTabelle & " SET [Nr_orig] = " & xNrAlt _
                          & " WHERE Nr = " & xNrNeu & ";"
            Else
                xSql = "UPDATE " & xTabelle & " SET [Nr_orig] = " & xNrAlt _
                          & " WHERE Nr = " & xNrNeu & " AND Zeile = " & xZeileNeu & ";"
            End If
            On Error GoTo Err_Nr_origkopiere
            If xFehlerIgnorieren Then
                xErgeb = dbXExecute(dbDRANOVAN, xSql, 0, 0)
            Else
                xErgeb = dbXExecute(dbDRANOVAN, xSql, 128, 0)
            End If
        End If

        If InStr(xFelder, "Zeile_orig", CompareMethod.Binary) > 0 Then
            ' Bug DRANOVAN526 + Bug DRANOVAN527: Fall 1 für Zeile_orig speichern wir 99999, Fall 2 speichern wir dort die alte Zeile
            If xZeileAlt = 99999 Then
                xSql = "UPDATE " & xTabelle & " SET [Zeile_orig] = 99999" _
                            & " WHERE Nr = " & xNrNeu & ";"
            Else
                xSql = "UPDATE " & xTabelle & " SET [Zeile_orig] = " & xZeileAlt _
                        & " WHERE Nr = " & xNrNeu & " AND Zeile = " & xZeileNeu & ";"
            End If
            On Error GoTo Err_Zeile_origkopiere
            If xFehlerIgnorieren Then
                xErgeb = dbXExecute(dbDRANOVAN, xSql, 0, 0)
            Else
                xErgeb = dbXExecute(dbDRANOVAN, xSql, 128, 0)
            End If
        End If

        TabelleKopieren = xAnzInserted

        Exit Function

Err_TabelleKopieren:

        ' All handlers only show the error and resume, so the function still returns the insert
        ' count.
        Select Case Err.Number
            Case 3022 'nur eine Ausnahme, es kann Satz doppelt sein, weil er von TK, TG oder AP schon gelesen wurde (z.B. ständige Aufzeichnung)
                MsgBox(ErrorToString)
                Resume Next

            Case Else
                MsgBox(ErrorToString)
                Resume Next

        End Select

Err_Insertintokopiere:
        MsgBox(ErrorToString)
        Resume Next

Err_Nr_origkopiere:
        MsgBox(ErrorToString)
        Resume Next

Err_Zeile_origkopiere:
        MsgBox(ErrorToString)
        Resume Next

    End Function

    ''' <summary>
    ''' Finds the round after Nr/Zeile/Runde. With nichtFestschreiben the result is returned only in
    ''' NrNeu/ZeileNeu/RundeNeu; otherwise it goes to the INI and to Aktuell. It returns False only
    ''' when the stream has no later entry.
    ''' </summary>
    Public Function NaechsteRundeErmitteln( _
            ByRef Nr As Integer, _
            ByRef Zeile As Short, _
            ByRef Runde As Short, _
            ByRef Stream As Short, _
            Optional ByRef nichtFestschreiben As Boolean = False, _
            Optional ByRef NrNeu As Integer = 0, _
            Optional ByRef ZeileNeu As Integer = 0, _
            Optional ByRef RundeNeu As Integer = 0) As Boolean
        'Initialisierung
        Dim RundenWeiter As Short
        Dim Reihenfolge As Short
        Dim WechseStream As Boolean = True
        Dim WechseReihenfolge As Boolean = True

        Dim xNr, xZeile, xRunde, xStream As Integer
        Dim xPaareWeiter, xRundenWeiter As Short

        Dim dbStream As Recordset
        Dim dbReihenfolge As Recordset
        Dim dbTemp As Recordset
        Dim SQLString As String

        Dim xStreamAkt As Integer

        If IsNothing(nichtFestschreiben) = True Then
            nichtFestschreiben = False
        End If

        xNr = Nr
        xZeile = Zeile
        xRunde = Runde
        xStream = Stream

        'Zuerst die Anzahl Runden in dieser Klasse holen
        SQLString = "SELECT * FROM Turnier_Klassen " & "WHERE Nr = " & xNr & "  AND Zeile = " & xZeile & ";"
        dbTemp = dbXOpenRecordset(dbDRANOVAN, SQLString, RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, "", 0)

        If dbTemp.RecordCount = 0 Then
            MsgBox("Ungültige Nr oder Zeile")
        Else
            dbTblToKon(dbTemp, RundenWeiter, "Anz_Runden")
        End If

        dbXCloseRecordset(dbTemp)

        'Zweitens nachsehen, ob es zur Runde noch max RundenWeiter gibt
        SQLString = "SELECT * FROM Turnier_Abfolge " _
          & "WHERE Nr = " & Nr & "  AND Zeile = " & Zeile & "  AND Runde = " & Runde & ";"

        dbStream = dbXOpenRecordset(dbDRANOVAN, SQLString, RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, "", 0)

        ' Without a schedule row the next round of the same class is taken.
        If dbStream.RecordCount = 0 Then    'Nr/Zeile+1
            xRunde += 1
            ' Worked example: Anz_Runden 4 and Runde 4 give Runde 5, which moves to Zeile+1 and
            ' Runde 1. If that class does not exist, Zeile stays and Runde stays 5. A missing
            ' class row leaves RundenWeiter at 0, so no class change happens then.
            If RundenWeiter > 0 And xRunde > RundenWeiter And xRunde < 90 Then    'von 90 =Ende plus Stich+1
                xZeile += 1

                'Zuerst mit Zeile + 1 die Anzahl Runden in dieser Klasse holen
                SQLString = "SELECT * FROM Turnier_Klassen " & "WHERE Nr = " & xNr & "  AND Zeile = " & xZeile & ";"
                dbTemp = dbXOpenRecordset(dbDRANOVAN, SQLString, RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, "", 0)

                If dbTemp.RecordCount = 0 Then
                    xZeile -= 1
                Else
                    xRunde = 1
                End If
                dbXCloseRecordset(dbTemp)
            End If
            dbXCloseRecordset(dbStream)
        Else    'Datensatz gefunden
            dbTblToKon(dbStream, xStreamAkt, "Stream")
            dbTblToKon(dbStream, Reihenfolge, "Reihenfolge")
            dbXCloseRecordset(dbStream)

            'Ist die Nr/Zeile einem Stream zugeordnet
            'wenn ja, nach Reihenfolge+1 im gleichen Stream suchen
            'wenn nein oder nichts gefunden, nach Reihenfolge=1 im nächsten Stream suchen
            SQLString = "SELECT * FROM Turnier_Abfolge " _
              & "WHERE Nr = " & Nr & "  AND Stream = " & xStreamAkt & "  AND Reihenfolge > " & Reihenfolge _
              & " ORDER BY Nr, Stream, Reihenfolge;"

            ' The ordering puts the smallest higher Reihenfolge first, so the first row is the
            ' direct successor in the stream.
            dbStream = dbXOpenRecordset(dbDRANOVAN, SQLString, RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, "", 0)


            'xStream kann jetzt als temp Variable verwendet werden
            xStream = xStreamAkt

            If dbStream.RecordCount = 0 Then
                WechseStream = False
            Else
                dbTblToKon(dbStream, xNr, "Nr")
                dbTblToKon(dbStream, xStream, "Stream")
                ' The successor is taken only for the current tournament (Aktuell.Nr). Otherwise
                ' Zeile and Runde keep their values.
                If xStreamAkt = xStream And xNr = Aktuell.Nr Then
                    dbTblToKon(dbStream, xZeile, "Zeile")
                    dbTblToKon(dbStream, xRunde, "Runde")
                Else
                    xStream = xStreamAkt
                    xNr = Aktuell.Nr
                End If
            End If
            dbXCloseRecordset(dbStream)
        End If

        SQLString = "SELECT * FROM Turnier_Runden " _
          & "WHERE Nr = " & xNr & "  AND Zeile = " & xZeile & "  AND Runde = " & xRunde & ";"

        dbTemp = dbXOpenRecordset(dbDRANOVAN, SQLString, RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, "", 0)

        If dbTemp.RecordCount = 0 Then
            MsgBox("Ungültige Nr, Zeile oder Runde")
        Else
            dbTblToKon(dbTemp, xRundenWeiter, "Runden_weiter")    ' du vertue dich hier nicht, Rundenweiter im
            dbTblToKon(dbTemp, xPaareWeiter, "Paare_weiter")    ' Turnier_Runden entspricht Zug zwischen den Runden
            If xRundenWeiter = 0 Then    ' (z. B. 16/8/4/2/1). Im Turnier_Klassen ist
                xRundenWeiter = 1    ' RundenWeiter (z. B. 4/4) der Name für
                ' die max. Anz Runden bis zum Ende.
            End If
        End If
        dbXCloseRecordset(dbTemp)

        'schreibe aktuelle Runde in INI Datei

        If nichtFestschreiben = True Then    ' z. B. f. Neustart Server, Renr., AP-Eingabe
            NrNeu = xNr
            ZeileNeu = xZeile
            RundeNeu = xRunde
        Else

            ' Only this branch changes the INI and Aktuell.
            PrivIniSchreiben("Nr", Trim(Str(xNr)))
            PrivIniSchreiben("Zeile", Trim(Str(xZeile)))
            PrivIniSchreiben("Runde", Trim(Str(xRunde)))
            PrivIniSchreiben("Stream", Trim(Str(xStream)))

            Aktuell.Nr = xNr
            Aktuell.Zeile = xZeile
            Aktuell.Runde = xRunde
            Aktuell.Stream = xStream
            Aktuell.RundenWeiter = xRundenWeiter
            Aktuell.PaareWeiter = xPaareWeiter

            ' With a previous round, its Paare_weiter becomes PaareWeiterLR; otherwise
            ' PaareWeiterLR equals the value of the current round.
            If xRunde > 1 Then 'aber nur wenn irgendeine Startrunde
                SQLString = "SELECT * FROM Turnier_Runden " _
                  & "WHERE Nr = " & xNr & "  AND Zeile = " & xZeile & "  AND Runde = " & xRunde - 1 & ";"

                dbTemp = dbXOpenRecordset(dbDRANOVAN, SQLString, RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, "", 0)

                If dbTemp.RecordCount = 0 Then
                    MsgBox("Ungültige Nr, Zeile oder Runde")
                Else
                    dbTblToKon(dbTemp, xPaareWeiter, "Paare_weiter")
                End If

                dbXCloseRecordset(dbTemp)
            End If
            Aktuell.PaareWeiterLR = xPaareWeiter
        End If

        NaechsteRundeErmitteln = WechseStream
    End Function

    ''' <summary>
    ''' Nr, Zeile and Runde are ByRef and can come back changed when Runde lies past the class's
    ''' MaxRunde. Then the result goes to the INI, Aktuell, the window titles and the remote file.
    ''' </summary>
    Public Sub AktuelleRundeSchreiben(ByRef Nr As Integer, ByRef Zeile As Short, ByRef Runde As Short, ByRef Stream As Short)
        Const xAnwr As String = "AktuelleRundeSchreiben"

        Dim xMaxRunde As Short
        Dim RundenWeiter As Short
        Dim PaareWeiter As Short
        Dim dbTemp As Recordset
        Dim SQLString As String
        Dim dbKlassen As Recordset
        Dim rsStamm As New cTurnierstammdaten
        Dim rsRunden As New cTurnierrunden
        Dim rsKlassen As New cTurnierklassen

        SQLString = "SELECT * FROM Turnier_Klassen " & "WHERE Nr = " & Nr & " ORDER BY Zeile;"
        dbKlassen = dbXOpenRecordset(dbDRANOVAN, SQLString, RecordsetTypeEnum.dbOpenDynaset, xAnwr, Nothing, 0)

        'zuerst aus der Turnierklasse die max. Anzahl Runden
        rsStamm.Nr = Nr
        rsStamm.Proc_AufgerufenVon = xAnwr ' für Anzeige in Fehlermeldungen von Proc_Seek
        rsStamm.SeekNr()

        rsKlassen.Nr = Nr
        rsKlassen.Zeile = Zeile
        rsKlassen.SeekNr()
        If rsKlassen.Proc_Status = 0 Then
            xMaxRunde = rsKlassen.MaxRunde
        Else
            If rsStamm.MaxZeile > 0 Then
                HWS.X = DoMsg(31050, Nr & "/" & Zeile, Nothing)   ' gefundene Turnierklasse
            End If
        End If

        ' Worked example: MaxRunde 3 and Runde 4 move to Zeile+1 and Runde 1. If Zeile+1 is
        ' missing, the old Zeile stays with Runde 1.
        If xMaxRunde > 0 And Runde > xMaxRunde And Runde < 90 Then    'von 90 =Ende plus Stich+1
            Zeile += 1
            Runde = 1

            dbKlassen.FindFirst("Nr = " & Nr & " AND Zeile = " & Zeile)
            If dbKlassen.NoMatch Then
                Zeile -= 1
            End If
        End If

        SQLString = "SELECT * FROM Turnier_Runden " & "WHERE Nr = " & Nr & "  AND Zeile = " & Zeile & "  AND Runde = " & Runde & ";"
        dbTemp = dbXOpenRecordset(dbDRANOVAN, SQLString, RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, "", 0)

        'hier bei AktuelleRundeSchreiben ist es OK, falls Runden Satz nicht existiert
        If dbTemp.RecordCount = 0 Then
        Else
            dbTblToKon(dbTemp, RundenWeiter, "Runden_weiter")
            dbTblToKon(dbTemp, PaareWeiter, "Paare_weiter")
            If RundenWeiter = 0 Then RundenWeiter = 1    ' für "Halbfinale ist " - Satz
        End If
        dbXCloseRecordset(dbTemp)

        PrivIniSchreiben("Nr", Trim(Str(Nr)))
        PrivIniSchreiben("Zeile", Trim(Str(Zeile)))
        PrivIniSchreiben("Runde", Trim(Str(Runde)))
        ' A Stream of 0 keeps the Stream value in the INI, while Aktuell.Stream still becomes 0.
        If Stream <> 0 Then PrivIniSchreiben("Stream", Trim(Str(Stream)))

        Aktuell.Nr = Nr
        Aktuell.Zeile = Zeile
        Aktuell.Runde = Runde
        Aktuell.Stream = Stream
        Aktuell.RundenWeiter = RundenWeiter
        Aktuell.PaareWeiter = PaareWeiter

        ' Without a previous round, PaareWeiterLR keeps the Paare_weiter of the current round, or
        ' 0 if that round record is missing.
        If Runde > 1 Then    ' Aktuell.paareweiterLR ermitteln, wenn Startrunde
            SQLString = "SELECT * FROM Turnier_Runden " & "WHERE Nr = " & Nr & "  AND Zeile = " & Zeile & "  AND Runde = " & Runde - 1 & ";"
            dbTemp = dbXOpenRecordset(dbDRANOVAN, SQLString, RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, "", 0)

            If dbTemp.RecordCount = 0 Then
                'RundenSatz nicht vorhanden weitermachen, in macheAufstieg wird 0 Paare von AP zählen
            Else
                dbTblToKon(dbTemp, PaareWeiter, "Paare_weiter")
            End If
            dbXCloseRecordset(dbTemp)
        End If
        Aktuell.PaareWeiterLR = PaareWeiter

        rsRunden.Nr = Nr
        rsRunden.Zeile = Zeile
        rsRunden.Runde = Runde
        rsRunden.SeekNr()
        Aktuell.AnzPaare = rsRunden.AnzPaareRunde

        AktuelleRundeInHeadline(Nr, Zeile, Runde)

        'Aufräumarbeiten
        dbXCloseRecordset(dbKlassen)
        rsStamm = Nothing
        rsRunden = Nothing
        rsKlassen = Nothing

        ' The file is written from Aktuell, not from the parameters, so Aktuell must be set before
        ' this call.
        RemoteAktuellDateiname("SCHREIBEN", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde)
    End Sub

    ''' <summary>
    ''' LESEN fills xNr/xZeile/xRunde from "key=value" lines and ignores unknown keys; a missing
    ''' file leaves them unchanged. SCHREIBEN writes Aktuell and ignores the parameters. Reading and
    ''' writing use different INI keys, so they can point to different files.
    ''' </summary>
    Public Sub RemoteAktuellDateiname(ByVal xAktion As String, ByRef xNr As Integer, ByRef xZeile As Integer, ByRef xRunde As Integer)

        Dim xname, xInhalt, Textzeile, xInfo As String
        Dim xDateinamenHandle, xStringHandle As Object

        Select Case xAktion

            Case "LESEN"
                xDateinamenHandle = PrivIniLesen("RemoteAktuellDateinameLokal", "", "")
                If My.Computer.FileSystem.FileExists(xDateinamenHandle) = True Then

                    'INI-Datei ("Aktuell.ini") ist nötig, in der steht, in welcher Datei
                    xname = xDateinamenHandle
                    xInhalt = "INPUT"
                    xInfo = "READ"
                    xStringHandle = SeqFileOpen(xname, xInhalt, xInfo)

                    Do While Not EOF(xStringHandle)

                        'In einem Streamlauf sollte kein neuer Satz sein!
                        Textzeile = SeqFileNextRecord(xStringHandle, "")

                        xInfo = ExtractFldFromStr(Textzeile, 1, "E")
                        xInhalt = ExtractFldFromStr(Textzeile, 2, "E")

                        Select Case xInfo
                            Case "Nr"
                                ' The text is converted to Integer, so a non-numeric value raises
                                ' a conversion error.
                                xNr = xInhalt
                            Case "Zeile"
                                xZeile = xInhalt
                            Case "Runde"
                                xRunde = xInhalt

                            Case Else

                        End Select
                    Loop

                    SeqFileClose(xStringHandle)
                End If

            Case "SCHREIBEN"
                ' The empty Finally catches nothing, so an error opening or writing the file
                ' reaches the caller.
                Try
                    xDateinamenHandle = PrivIniLesen("RemoteAktuellDateiname", "RemoteAktuell.ini", "")
                    xname = xDateinamenHandle
                    xInhalt = "OUTPUT"
                    xInfo = "WRITE"

                    xStringHandle = SeqFileOpen(xname, xInhalt, xInfo)

                    Textzeile = "Nr=" & Aktuell.Nr
                    SeqFileWrite(xStringHandle, Textzeile)

                    Textzeile = "Zeile=" & Aktuell.Zeile
                    SeqFileWrite(xStringHandle, Textzeile)

                    Textzeile = "Runde=" & Aktuell.Runde
                    SeqFileWrite(xStringHandle, Textzeile)

                    SeqFileClose(xStringHandle)

                Finally

                End Try

            Case Else
                MessageBox.Show("[RemoteAktuellDateiname]: Aktion [" & xAktion & "] ist unbekannt. Gültig ist [LESEN] oder [SCHREIBEN].", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select

    End Sub

    Public Sub AktuelleRundeInHeadline(ByRef xNr As Integer, ByRef xZeile As Short, ByRef xRunde As Short)
        'Hier werden die geladenen Fenster abgelaufen und in der Überschrift den
        'Turniernamen (Alter/Klasse-Disziplin) eingetragen. Dafür gibt es eine
        'Funktion, der die Nr+Zeile übergeben wird und die die Bezeichnung zurück
        'gibt.

        On Error GoTo Err_AktuelleRundeInHeadline

        Dim ZeileKlVon As Integer
        Dim xTurnierklasseBez As String
        Dim xZ As Integer
        Dim SuchText, Y As String

        ' Str puts a leading space before positive numbers. Worked example: Nr 12, Zeile 3, Runde
        ' 2 gives " (label -  12/3/2)".
        SuchText = " (" & Trim(TurnierklasseBezeichnung(xNr, xZeile, "A")) & " - " & Str(xNr) & "/" & xZeile & "/" & xRunde & ")"

        ZeileKlVon = 1
        ' Counting starts at 1, so element 0 of glbGeladeneFenster is never looked at.
        For xZ = ZeileKlVon To UBound(glbGeladeneFenster)
            Y = glbGeladeneFenster(xZ)

            Select Case Y
                Case "DRANOVAN"
                    glbDRANOVANForm.Text = "Turnier-Auswertungs-System" & SuchText

                Case "Turnierstammdaten"
                    glbTurnierstammdatenForm.Text = "Turnierstammdaten" & SuchText

                Case "Wertung"
                    frmWertung.Text = "Wertung" & SuchText

                Case "Nennungen"
                    frmNennungen.Text = "Nennungen" & SuchText

                Case "StichrundeNotwendig"
                    frmStichrundeNotwendig.Text = "Platzgleichheit entscheiden" & SuchText

                Case "Turnierklassen"
                    frmTurnierklassen.Text = "Turnierklassen" & SuchText

            End Select
        Next

        Exit Sub

Err_AktuelleRundeInHeadline:
        ' Error 1 ends the sub without a message; any other error is shown and the loop continues.
        Select Case Err.Number
            Case 1

            Case Else
                MessageBox.Show("[AktuelleRundeInHeadline]: " & Err.Number & ": " & Err.Description)
                Resume Next
        End Select

    End Sub

    ''' <summary>
    ''' Computes Punkte and Aufstieg from the Punkte_Logik row chosen by PunkteMethode. Without such
    ''' a row Punkte is 0 and Aufstieg stays as it was passed in.
    ''' </summary>
    Public Sub PunkteErrechnen(ByRef PunkteMethode As Object, ByRef Platz As Object, ByRef AnzPaareKlasse As Object, ByRef PaareGeschlagen As Object, _
                                ByRef AufPunkte As Object, ByRef VorPunkte As Object, ByRef Punkte As Object, ByRef Aufstieg As Object, _
                                ByRef AnzStartsVor As Object, ByRef AnzStartsNotw As Object, ByRef StartklasseNeu As Object)

        Dim xPunkteMethode As Object 'Methode
        Dim xMaxPunkte As Short
        Dim xMaxPlatz As Short
        Dim xLetzter As Short
        Dim xGleichheit As Short
        Dim xPunkteProPaar As Short
        Dim xSQLString As String
        Dim dbRS As Recordset

        'Die Punkteberechnung für dieses TN ermitteln
        'Zunächst die gewünschte Methode f. Anz Paare ermitteln
        xSQLString = "SELECT * FROM Punkte_Logik WHERE Nr = " & PunkteMethode & ";"
        dbRS = dbXOpenRecordset(dbDRANOVAN, xSQLString, RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, "", 0)

        If dbRS.RecordCount = 0 Then
            Punkte = 0  ' falls Punktetabelle nicht gefüllt
            dbRS.Close()
        Else

            dbTblToKon(dbRS, xMaxPunkte, "MaxPunkte")
            ' A MaxPunkte of 0 or less gives 0 points, but promotion is still checked.
            If xMaxPunkte > 0 Then
                dbTblToKon(dbRS, xMaxPlatz, "MaxPlatz")
                dbTblToKon(dbRS, xGleichheit, "Gleichheit")
                dbTblToKon(dbRS, xPunkteProPaar, "PunkteProPaar")
                dbTblToKon(dbRS, xLetzter, "Letzter")

                'Punkte für nicht letzten Platz berechnen. Regel 1 und 2
                Select Case xGleichheit
                    Case 1 'Linear bis maxPunkte:

                        '(maxPunkte - letzterPunkte) * ((anzPaare - platz) / (anzPaare - 1))^2
                        '+ letzterPunkte
                        Select Case xPunkteProPaar
                            Case 1001
                                ' Worked example: Letzter 2, MaxPunkte 20, 11 couples, Platz 3
                                ' gives (8/10)^2 = 0.64, times 18 is 11.52, plus 2 is 13.52,
                                ' rounded to 14.
                                If AnzPaareKlasse > 1 Then
                                    Punkte = Math.Round(xLetzter + ((xMaxPunkte - xLetzter) * ((AnzPaareKlasse - Platz) / (AnzPaareKlasse - 1)) ^ 2), _
                                                        0, MidpointRounding.AwayFromZero)
                                Else
                                    Punkte = xLetzter
                                End If
                            Case Else
                                ' Worked example: Letzter 1, PunkteProPaar 2, 10 couples, Platz 4
                                ' gives 1 + 6 * 2 = 13.
                                Punkte = xLetzter + ((AnzPaareKlasse - Platz) * xPunkteProPaar)
                        End Select

                    Case 2 'Gleich viele Punkte wie geschlagene Paare
                        Select Case xPunkteProPaar
                            ' In this case Punkte keeps the value passed in.
                            Case 1001
                                'Punkte wie geschlagene Paare nicht mögl.!
                            Case Else
                                Punkte = xLetzter + (PaareGeschlagen * xPunkteProPaar)
                        End Select
                    Case Else
                        MsgBox("unbekannte Gleichheitsregel / 0 Punkte")
                        Punkte = 0
                        Aufstieg = "N"
                        dbRS.Close()
                        Exit Sub
                End Select

                ' The cap applies to every rule, so MaxPunkte is never exceeded.
                If Punkte > xMaxPunkte Then
                    Punkte = xMaxPunkte
                End If
            Else
                Punkte = 0
            End If

            ' Promotion needs AufPunkte > 0, the total reaching AufPunkte, and this start counted.
            ' Worked example: VorPunkte 180, Punkte 25, AufPunkte 200, AnzStartsVor 9,
            ' AnzStartsNotw 10 gives "J - " plus StartklasseNeu.
            If VorPunkte + Punkte >= AufPunkte And _
               AufPunkte > 0 And _
               AnzStartsVor + 1 >= AnzStartsNotw Then
                Aufstieg = "J" & " - " & StartklasseNeu
            Else
                Aufstieg = "N"    'Aufstiegspunkte nicht erreicht
            End If

            dbRS.Close()

        End If

    End Sub

    ''' <summary>
    ''' Returns the entry fee of entry xNr/xZeile for the couple given by names. Only xArt "B"
    ''' computes an amount; every other xArt returns 0.
    ''' </summary>
    Public Function NenngeldErmitteln(ByVal xNrStr As String, ByVal xPersonNr As Long, ByVal xHerrZuname As String, ByVal xHerrVorname As String, _
         ByVal xDameZuname As String, ByVal xDameVorname As String, ByVal xNr As Long, ByVal xZeile As Long, ByVal xArt As String)

        Dim dbRs As Recordset
        Dim SQLString, WhereString As String
        Dim Index As Integer
        Dim xTT_Nr, xTT_Zeile As Long
        Dim NenngeldBetrag, Nenngeld2Betrag, xNenngeldBetrag As Double
        Dim GefShSuch As Boolean
        Dim xAbk As String
        '21.05.2011
        Dim NGKBez As Short
        Dim NGK As String

        ' A string containing "=" is used as the WHERE condition as it stands.
        If InStr(xNrStr, "=") > 0 Then
            'Dann ist es ein fester String
            WhereString = xNrStr
            GoTo Stringgefunden
        End If

        ' Otherwise the loop relies on ExtractFldFromStr returning "\\\" past the last field.
        ' Worked example: "12;15" gives "Turnier_Teilnehmer.Nr = 12 OR Turnier_Teilnehmer.Nr =
        ' 15".
        If InStr(xNrStr, ";") = 0 Then 'Dann kann es nur eine Nr sein
            WhereString = "Turnier_Teilnehmer.Nr = " & xNrStr
            GoTo Stringgefunden
        End If

        'bis jetzt war der WhereString leer, da wir in jedem Loop
        '1 TN ergänzen, brauchen wir einen Index.
        Index = 1

        'Dann sind es 1 oder mehrere Nr, getrennt durch ;
        Do While ExtractFldFromStr(xNrStr, Index, "T") <> "\\\"  'Solange die Nrn dauern, die Nr einbauen
            If WhereString = "" Then
                WhereString = "Turnier_Teilnehmer.Nr = " & ExtractFldFromStr(xNrStr, Index, "T")
            Else
                WhereString = WhereString & " OR Turnier_Teilnehmer.Nr = " & ExtractFldFromStr(xNrStr, Index, "T")
            End If
            Index += 1
        Loop

Stringgefunden:

        'Wenn NGG Art = A, dann aus Turnier-Stammdaten, wenn B dann aus TN-Klasse
        Select Case xArt
            Case "A"

            Case "B"
                'Join mit Turnier_Klasse für Nenngeld+Abkürzung
                '21.05.2011
                SQLString = "SELECT Turnier_Teilnehmer.Nr AS TT_Nr, Turnier_Teilnehmer.Zeile AS TT_Zeile, " _
                 & "Turnier_Klassen.NenngeldBetrag AS TK_NenngeldBetrag, Turnier_Klassen.Nenngeld2Betrag AS TK_Nenngeld2Betrag, " _
                 & "Abkuerzung.Abk, " _
                 & "IIf([Abk]='ALG',1,IIf(Left([Abk],3)='SEN',1,IIf([Abk]='SCH',2,IIf([Abk]='JUN',2,IIf([abk]='JUG',2,99))))) AS NGK " _
                 & "FROM (((Turnier_Teilnehmer LEFT JOIN Turnier_Klassen ON (Turnier_Teilnehmer.Nr = Turnier_Klassen.Nr) " _
                 & "AND (Turnier_Teilnehmer.Zeile = Turnier_Klassen.Zeile)) LEFT JOIN Einzelperson AS EinzelpersonHerr ON Turnier_Teilnehmer.Herr = EinzelpersonHerr.Nr) " _
                 & "LEFT JOIN Einzelperson AS EinzelpersonDame ON Turnier_Teilnehmer.Dame = EinzelpersonDame.Nr) " _
                 & "LEFT JOIN Abkuerzung ON Turnier_Klassen.Alter = Abkuerzung.Nr " _
                 & "WHERE (" & WhereString & ")   " _
                 & "AND EinzelpersonHerr.Zuname = '" & Replace(xHerrZuname, "'", "''") & "'   " _
                 & "AND EinzelpersonHerr.Vorname = '" & Replace(xHerrVorname, "'", "''") & "'   " _
                 & "AND EinzelpersonDame.Zuname = '" & Replace(xDameZuname, "'", "''") & "'   " _
                 & "AND EinzelpersonDame.Vorname = '" & Replace(xDameVorname, "'", "''") & "' " _
                 & "ORDER BY Abk, Turnier_Teilnehmer.Nr, Turnier_Teilnehmer.Zeile;"

                ' All entries of the same couple, matched by both names, come ordered by Abk, Nr
                ' and Zeile. This order decides which entry is the first.
                dbRs = dbXOpenRecordset(dbDRANOVAN, SQLString, RecordsetTypeEnum.dbOpenSnapshot, Nothing, Nothing, 0)

                Index = 1
                Do Until dbRs.EOF
                    dbTblToKon(dbRs, xTT_Nr, "TT_Nr")
                    dbTblToKon(dbRs, xTT_Zeile, "TT_Zeile")
                    dbTblToKon(dbRs, NenngeldBetrag, "TK_NenngeldBetrag")
                    dbTblToKon(dbRs, Nenngeld2Betrag, "TK_Nenngeld2Betrag")

                    ' hier Nenngeld (normales oder Ermäßigung) auswählen
                    If Index = 1 Then ' erster Eintrag; immer NenngeldBetrag
                        ' Worked example: a couple in three classes pays NenngeldBetrag for the
                        ' first entry in this order and Nenngeld2Betrag for the second and third.
                        xNenngeldBetrag = NenngeldBetrag
                    Else 'hat er schon einmal Nenngeld gekriegt, dann immer Nenngeld2
                        xNenngeldBetrag = Nenngeld2Betrag
                    End If

                    ' If xNr/xZeile is not among the rows, the amount of the last row is returned,
                    ' or 0 when there are no rows.
                    If xTT_Nr = xNr And xTT_Zeile = xZeile Then Exit Do
                    Index += 1
                    dbRs.MoveNext()
                Loop

                dbXCloseRecordset(dbRs)

            Case Else

        End Select

        Return xNenngeldBetrag

    End Function

    ''' <summary>
    ''' Returns 1 when xGebDatum lies before xGebDatumVon. Both bounds are inclusive. Worked
    ''' example: 2005 in 2000..2004 gives -1, and 2000 gives 0.
    ''' </summary>
    Public Function GebDatumBereich(ByVal xGebDatum, ByVal xGebDatumVon, ByVal xGebDatumBis) As Integer
        'GebDatumBereich  -1: Geburtsdatum liegt über dem zu erreichenden Bereich
        '                  0: Geburtsdatum liegt im in diesem Bereich zu erreichenden Bereich

        If xGebDatum > xGebDatumBis Then
            GebDatumBereich = -1
        ElseIf xGebDatum < xGebDatumVon Then
            GebDatumBereich = 1
        Else
            GebDatumBereich = 0
        End If

    End Function

    ''' <summary>
    ''' Returns -1 when the couple fits and 0 when it does not. When no check is needed it returns
    ''' True. Rule "C" and unknown rules give 0.
    ''' </summary>
    Public Function AlterPruefen(ByVal xAktHGebJahr As Object, ByVal xAktDGebJahr As Object, ByVal xHGebJahrVon As Object, ByVal xHGebJahrBis As Object, ByVal xDGebJahrVon As Object, ByVal xDGebJahrBis As Object, ByVal xJahrgangRegel As String, ByVal xPruefungNotw As Boolean)
        'Benutzt die Parameter aus dem Turnier-Teilnehmer und den aktuellen Geburtsjahren um zu prüfen, ob
        'Herr und/oder Damen in die angebotenen Alter passen. Dabei ist möglich, dass entweder die Regel nicht betrachtet
        'werden muss - dann immer "True"
        'oder der vom Einzelnen eingegebene Jahrgang ändert sich noch - wird die AnzStarts nach der vorgenommenen Änderung geprüft
        'oder es ist schon alles gesetzt, bei einer Änderung der AnzStarts muss die Prüfung "False" sein

        Dim xAktHrErgeb, xAktDmErgeb, xTotalErgeb As Integer
        Dim xModus As Integer
        Dim xRueckgabe As Integer

        ' A missing birth year becomes 1800, which lies below the default lower limit of 1900 and
        ' so gives 1.
        If IsNothing(xAktHGebJahr) = True Then xAktHGebJahr = 1800
        If IsNothing(xAktDGebJahr) = True Then xAktDGebJahr = 1800
        If IsNothing(xHGebJahrVon) = True Then xHGebJahrVon = 1900
        If IsNothing(xHGebJahrBis) = True Then xHGebJahrBis = 2200
        If IsNothing(xDGebJahrVon) = True Then xDGebJahrVon = 1900
        If IsNothing(xDGebJahrBis) = True Then xDGebJahrBis = 2200
        If IsNothing(xJahrgangRegel) = True Then xJahrgangRegel = "A"

        If xPruefungNotw = False Then
            AlterPruefen = True
            Exit Function
        End If

        If IsNothing(xAktHGebJahr) Then xAktHGebJahr = xHGebJahrVon
        If IsNothing(xAktDGebJahr) Then xAktDGebJahr = xDGebJahrVon

        Select Case xJahrgangRegel
            Case "A"
                xAktHrErgeb = GebDatumBereich(xAktHGebJahr, xHGebJahrVon, xHGebJahrBis)
                xAktDmErgeb = GebDatumBereich(xAktDGebJahr, xDGebJahrVon, xDGebJahrBis)
                ' Both results must be 0; one partner at 1 and the other at -1 also sum to 0.
                xTotalErgeb = xAktHrErgeb + xAktDmErgeb

                'Beim "A" müssen bei richtiger Geburt beide 0 sein.
                'Ist einer 1 und der andere 0 wird das Geburtsjahr geprüft werden müssen.
                'Nur wenn beide 1 oder einer 1 und der andere -1 (oder 0 und -1), gibt es
                'keinen gültigen Jahrgang mehr.
                'Mit Option "A" gibt es auch keine abweichenden Werte.
                'Daher gilt nur: beide OK (0) oder es muss noch geändert werden.
                If xAktHrErgeb = 0 And xAktDmErgeb = 0 And xModus < 2 Then xRueckgabe = -1 Else xRueckgabe = 0

            Case "B"
                xAktHrErgeb = GebDatumBereich(xAktHGebJahr, xHGebJahrVon, xHGebJahrBis)
                xAktDmErgeb = GebDatumBereich(xAktDGebJahr, xDGebJahrVon, xDGebJahrBis)
                ' Here a sum of -1, one partner above the range and the other inside it, also
                ' passes.
                xTotalErgeb = xAktHrErgeb + xAktDmErgeb

                'Beim "B" muss bei richtiger Geburt beide 0 und wenn teilweise falsch -1 sein.
                'Ist einer 1 und der andere 0 wird das Geburtsjahr geprüft werden müssen.
                'Nur wenn beide 1 oder einer 1 und der andere -1, gibt es keinen gültigen Jahrgang mehr.
                'Bei Option "B" ist es also auch möglich, dass ein -1 umgebügelt wird
                'Daher gilt nur: beide OK (0 oder -1) oder es muss noch geändert werden.
                If (xTotalErgeb = 0 Or xTotalErgeb = -1) And xModus < 2 Then xRueckgabe = -1 Else xRueckgabe = 0

            Case "C"

            Case Else
                MsgBox("Unbekannte Jahrgangsregel (" & xJahrgangRegel & ")")

        End Select

        AlterPruefen = xRueckgabe

    End Function

End Module

' Loads one judge entry of a tournament from the DAO database into public fields that callers read
' afterwards. The caller first sets Nr, Zeile, BuchstabeNr and Stream, plus Flaeche for
' SeekNrChairman, then calls SeekNr or SeekNrChairman. Each one reads Turnier_Wertungsrichter,
' then einzelperson and qKlubs for the person and club, the abkuerzung table for region and
' language texts, and Turnier_WR_Klasse for a per-class value. Proc_Status reports the outcome: 0
' when a person was found, 1 when the judge row or person row is missing, and -1 in SeekNr when no
' class row matches. The class-level recordsets are scratch state shared by these steps, and the
' constructor blanks the name fields and writes a performance log entry.
Option Strict Off
Option Explicit On

Friend Class cTurnierwertungsrichter
	Public Nr As Integer
	Public Zeile As Integer
	Public Flaeche As Integer
	''' <summary>
	''' Derived from BuchstabeNr by both Seek methods, so it is only meaningful after one of them
	''' has run.
	''' </summary>
	Public Buchstabe As String
	''' <summary>
	''' Position of the judge, counting from 1; it is the Buchstabe column in
	''' Turnier_Wertungsrichter and the wrichter column in Turnier_WR_Klasse.
	''' </summary>
	Public BuchstabeNr As Integer
    Public SpracheNr As Integer
    Public SpracheAbk As String
    ''' <summary>
    ''' Added to 900 to form the Flaeche value used for the second judge-row lookup when
    ''' PDAHWKennung starts with "FL-".
    ''' </summary>
    Public Stream As Integer
    Public Zuname As String
	Public Vorname As String
    Public Bundesland As String
    Public BundeslandEN As String
    Public BundeslandNr As Integer
    Public Klub As String
	Public KlubNr As Integer
	Public Nation As String
	Public NationNr As Integer
	Public Status As String
	Public Geschlecht As String
	''' <summary>
	''' The composed name fields below are rebuilt on every successful lookup from Vorname, Zuname
	''' and the region texts.
	''' </summary>
	Public GesName As String
    Public GesNameZunameZuerst As String
    Public GesNameBundesland As String
    Public GesNameBundeslandEN As String
    Public PersonNr As Integer
	Public PDAHWKennung As String
	Public WDSFMIN As String
	Public WDSFofficialIDtemp As String
	Public PIN As Integer
	Public Art As String
	
	'Status Processing
	Public Proc_Status As Integer 
	
	''' <summary>
	''' These recordsets live at class level but are opened and closed inside a single Seek call,
	''' and they are reassigned on every call.
	''' </summary>
	Dim rsEinzelperson As DAO.Recordset
    Dim rsTurnierklassen As DAO.Recordset
    Dim rsTurnierWertungsrichter As DAO.Recordset
	Dim rsTurnierWRKlasse As DAO.Recordset
	Dim rsKlub As DAO.Recordset
    Dim rsAbkuerzung As DAO.Recordset
    Dim rsTurnierAbfolge As DAO.Recordset

    Private SQLStmt As String
	
	''' <summary>
	''' Clears only the identity and name fields; the numeric keys other than Nr, and all the lookup
	''' results, keep their values.
	''' </summary>
	Private Sub WertungsrichterLeersetzen()
		Nr = 0
		Vorname = ""
        Zuname = ""
		Klub = ""
		Bundesland = ""
		GesName = ""
        GesNameZunameZuerst = ""
        GesNameBundesland = ""
    End Sub
	
	''' <summary>
	''' Proc_Status ends as 0 when Nr is 0 or less and stays -9999 otherwise; no database call is
	''' made here.
	''' </summary>
	Public Sub Save()
		
		Proc_Status = -9999 
		
		If Nr <= 0 Then
			'Neueintrag
			
			Proc_Status = 0
		Else
			'Bestehender Wertungsrichter , Änderung
		End If
	End Sub
	
	''' <summary>
	''' Differs from SeekNr in where the area comes from: it uses the caller-set Flaeche directly
	''' instead of reading it from Turnier_Klassen, so it never sets Proc_Status to -1.
	''' </summary>
	Sub SeekNrChairman()

        Dim Parameter As Integer
        Dim dboBuchstabe As DAO.Recordset
        Dim Vorname1 As String
        Dim Zuname1 As String

        ' The whole abkuerzung table is opened once so that every AbkErmitteln call below can
        ' search in it.
        rsAbkuerzung = Utilities.DbXOpenRecordset(dbDRANOVAN, "abkuerzung", DAO.RecordsetTypeEnum.dbOpenSnapshot, "TWR-SeekNrChairman", "", 0, Nothing)

        ' Maps the number to a letter from "A" upward: BuchstabeNr 1 gives "A", and 3 gives Chr(3
        ' + 65 - 1) = "C".
        Buchstabe = Chr(BuchstabeNr + Asc("A") - 1)
        ' Judge rows are stored under Zeile 0, so the lookup depends on tournament, area and
        ' position and not on the class row.
        SQLStmt = "SELECT * FROM Turnier_Wertungsrichter WHERE Nr = " & Nr & "  AND Zeile = 0 " & "  AND Flaeche = " & Flaeche & "  AND Buchstabe = " & BuchstabeNr & ";"

        rsTurnierWertungsrichter = Utilities.DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TWR-SeekNrChairman", "", 0, Nothing)

        ' With no judge row, every person field is set to an empty or -1 marker and Art falls back
        ' to "WR", so callers can still read a complete, neutral set of values.
        If rsTurnierWertungsrichter.RecordCount = 0 Then
            PersonNr = -1
            Vorname = ""
            Zuname = ""
            Klub = ""
            KlubNr = -1
            Bundesland = ""
            BundeslandNr = -1
            GesName = ""
            GesNameZunameZuerst = ""
            GesNameBundesland = ""
            Status = ""
            Geschlecht = ""
            NationNr = -1
            Proc_Status = 1
            PDAHWKennung = ""
            SpracheAbk = ""
            SpracheNr = -1
            PIN = 0
            Art = "WR"
        Else
            ' The number left in PersonNr by the Name column keys the einzelperson query on the
            ' next line.
            Utilities.DbTblToKon(rsTurnierWertungsrichter, PersonNr, "Name")
            SQLStmt = "SELECT * FROM einzelperson WHERE Nr = " & PersonNr & ";"
            rsEinzelperson = Utilities.DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TWR-SeekNrChairman", "", 0, Nothing)
            ' A judge row that points to a missing person blanks the person fields but still goes
            ' on to read the device, language, PIN and Art values from the judge row below.
            If rsEinzelperson.RecordCount = 0 Then
                PersonNr = -1
                Vorname = ""
                Zuname = ""
                Klub = ""
                KlubNr = -1
                Bundesland = ""
                BundeslandNr = -1
                GesName = ""
                GesNameZunameZuerst = ""
                GesNameBundesland = ""
                Status = ""
                Geschlecht = ""
                NationNr = -1
                WDSFMIN = ""
                Proc_Status = 1
            Else

                Utilities.DbTblToKon(rsEinzelperson, Vorname, "Vorname")
                Utilities.DbTblToKon(rsEinzelperson, Zuname, "Zuname")
                Utilities.DbTblToKon(rsEinzelperson, KlubNr, "Klub")
                ' KlubNr must have been filled from the person row first, because it is the key of
                ' this qKlubs lookup.
                SQLStmt = "SELECT * FROM qKlubs WHERE Nr = " & KlubNr & ";"
                rsKlub = Utilities.DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TWR-SeekNrChairman", "", 0, Nothing)
                If rsKlub.RecordCount = 0 Then
                    Klub = ""
                Else
                    Utilities.DbDsToKon(rsKlub, Zuname1, "Zuname")
                    Utilities.DbDsToKon(rsKlub, Vorname1, "Vorname")
                    ' Trim removes the spare space when either part is empty, so a club with no
                    ' Vorname becomes just its Zuname.
                    Klub = Trim(Vorname1 & " " & Zuname1)
                End If
                Utilities.DbXCloseRecordset(rsKlub)
                Utilities.DbTblToKon(rsEinzelperson, BundeslandNr, "Bundesland")
                ' The same region number is looked up twice, once for the German text and once for
                ' the English text, and each result feeds its own composed name.
                Bundesland = Utilities.AbkErmitteln(rsAbkuerzung, BundeslandNr, "TEXT", "DE", "")
                BundeslandEN = Utilities.AbkErmitteln(rsAbkuerzung, BundeslandNr, "TEXT", "EN", "")
                Proc_Status = 0

                ' Example: Vorname "X" and Zuname "Y" give GesName "X Y" and GesNameZunameZuerst
                ' "Y X", and with Bundesland "Z" GesNameBundesland becomes "X Y, Z".
                GesName = Trim(Vorname & " " & Zuname)
                GesNameZunameZuerst = Trim(Zuname & " " & Vorname)
                ' Without a region text the plain name is used, so no trailing ", " appears.
                If Bundesland <> "" Then
                    GesNameBundesland = Trim(GesName & ", " & Bundesland)
                Else
                    GesNameBundesland = GesName
                End If
                If BundeslandEN <> "" Then
                    GesNameBundeslandEN = Trim(GesName & ", " & BundeslandEN)
                Else
                    GesNameBundeslandEN = GesName
                End If

                Utilities.DbTblToKon(rsEinzelperson, BundeslandNr, "Bundesland")
                Utilities.DbTblToKon(rsEinzelperson, Geschlecht, "Geschlecht")
                Utilities.DbTblToKon(rsEinzelperson, WDSFMIN, "wdsf_min")
            End If
            Utilities.DbXCloseRecordset(rsEinzelperson)

            Utilities.DbTblToKon(rsTurnierWertungsrichter, PDAHWKennung, "pda_hw_spezifisch")
            ' An empty value is replaced by a readable German message, so callers always get
            ' non-empty text in this field.
            If PDAHWKennung = "" Then
                PDAHWKennung = "beim WR nicht definiert (spezifischer Wert muss gesetzt sein)"
            End If
            ' A value starting with "FL-" is a reference rather than a final value: position 3
            ' split on "-" chooses a judge row under area 900 + Stream, and that row's value
            ' replaces it. Example: Stream 2 and an extracted value of 4 look up Flaeche 902,
            ' Buchstabe 4.
            If Left(PDAHWKennung, 3) = "FL-" Then
                Parameter = Utilities.ExtractFldFromStr(PDAHWKennung, 3, "-")
                SQLStmt = "SELECT * FROM Turnier_Wertungsrichter WHERE Nr = " & Nr & "  AND Zeile = 0 " & "  AND Flaeche = " & (900 + Stream) & "  AND Buchstabe = " & Parameter & ";"
                dboBuchstabe = Utilities.DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TWR-SeekNrChairman", "", 0, Nothing)
                If dboBuchstabe.RecordCount > 0 Then
                    Utilities.DbTblToKon(dboBuchstabe, PDAHWKennung, "pda_hw_spezifisch")
                Else
                    ' When the referenced row is missing, the field gets a message naming the
                    ' extracted number and the stream instead of staying empty.
                    PDAHWKennung = "Satz WR " & Parameter & " Stream " & Stream & " nicht gefunden"
                End If
                Utilities.DbXCloseRecordset(dboBuchstabe)
            End If
            Utilities.DbTblToKon(rsTurnierWertungsrichter, SpracheNr, "sprache_nr")
            ' The language number is turned into its abbreviation through the same abkuerzung
            ' table, using the "ABK" entry in German.
            SpracheAbk = Utilities.AbkErmitteln(rsAbkuerzung, SpracheNr, "ABK", "DE", "")
            Utilities.DbTblToKon(rsTurnierWertungsrichter, PIN, "pin")
            Utilities.DbTblToKon(rsTurnierWertungsrichter, Art, "art")
        End If
        Utilities.DbXCloseRecordset(rsTurnierWertungsrichter)

        ' This per-class lookup runs whether or not a judge row was found, and unlike the judge
        ' lookup it uses the caller's Zeile.
        SQLStmt = "SELECT * FROM Turnier_WR_Klasse WHERE Nr = " & Nr & "  AND Zeile = " & Zeile & "  AND wrichter = " & BuchstabeNr & ";"
        rsTurnierWRKlasse = Utilities.DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TWR-SeekNrChairman", "", 0, Nothing)
        ' No matching class row leaves the temporary ID empty instead of keeping the value from an
        ' earlier call.
        If rsTurnierWRKlasse.RecordCount = 0 Then
            WDSFofficialIDtemp = ""
        Else
            Utilities.DbTblToKon(rsTurnierWRKlasse, WDSFofficialIDtemp, "wdsf_official_id_temp")
        End If
        Utilities.DbXCloseRecordset(rsTurnierWRKlasse)

        Utilities.DbXCloseRecordset(rsTurnierklassen)
        Utilities.DbXCloseRecordset(rsAbkuerzung)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Reads the class row Nr/Zeile first to find its area, then runs the same judge, person, club
    ''' and region steps as SeekNrChairman against that area.
    ''' </summary>
    Sub SeekNr()
        Dim KlassenFlaeche As Integer
        Dim Parameter As Integer
        Dim dboBuchstabe As DAO.Recordset
		Dim Vorname1 As String
		Dim Zuname1 As String

        rsAbkuerzung = Utilities.DbXOpenRecordset(dbDRANOVAN, "abkuerzung", DAO.RecordsetTypeEnum.dbOpenSnapshot, "TWR-SeekNr.001", "", 0, Nothing)
        SQLStmt = "SELECT * FROM Turnier_Klassen WHERE Nr = " & Nr & "  AND Zeile = " & Zeile & ";"
        rsTurnierklassen = Utilities.DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TWR-SeekNr.002", "", 0, Nothing)
        ' With no class row, none of the person or judge fields are touched, so they keep whatever
        ' an earlier call left in them; only Proc_Status shows the miss.
        If rsTurnierklassen.RecordCount = 0 Then
            Proc_Status = -1
        Else
            ' KlassenFlaeche replaces the caller-set Flaeche in the judge query; the Flaeche field
            ' itself is not changed.
            Utilities.DbTblToKon(rsTurnierklassen, KlassenFlaeche, "Flaeche")
            Buchstabe = Chr(BuchstabeNr + Asc("A") - 1)
            SQLStmt = "SELECT * FROM Turnier_Wertungsrichter WHERE Nr = " & Nr & "  AND Zeile = 0 " & "  AND Flaeche = " & KlassenFlaeche & "  AND Buchstabe = " & BuchstabeNr & ";"

            rsTurnierWertungsrichter = Utilities.DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TWR-SeekNr.003", "", 0, Nothing)

            ' Same fallback values as in SeekNrChairman, including Art "WR" and PIN 0.
            If rsTurnierWertungsrichter.RecordCount = 0 Then
                PersonNr = -1
                Vorname = ""
                Zuname = ""
                Klub = ""
                KlubNr = -1
                Bundesland = ""
                BundeslandNr = -1
                GesName = ""
                GesNameZunameZuerst = ""
                GesNameBundesland = ""
                Status = ""
                Geschlecht = ""
                NationNr = -1
                Proc_Status = 1
                PDAHWKennung = ""
                SpracheAbk = ""
                SpracheNr = -1
                PIN = 0
                Art = "WR"
            Else
                ' The judge row's Name column holds the person number that keys einzelperson.
                Utilities.DbTblToKon(rsTurnierWertungsrichter, PersonNr, "Name")
                SQLStmt = "SELECT * FROM einzelperson WHERE Nr = " & PersonNr & ";"
                rsEinzelperson = Utilities.DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TWR-SeekNr.004", "", 0, Nothing)
                If rsEinzelperson.RecordCount = 0 Then
                    PersonNr = -1
                    Vorname = ""
                    Zuname = ""
                    Klub = ""
                    KlubNr = -1
                    Bundesland = ""
                    BundeslandNr = -1
                    GesName = ""
                    GesNameZunameZuerst = ""
                    GesNameBundesland = ""
                    Status = ""
                    Geschlecht = ""
                    NationNr = -1
                    WDSFMIN = ""
                    Proc_Status = 1
                Else

                    Utilities.DbTblToKon(rsEinzelperson, Vorname, "Vorname")
                    Utilities.DbTblToKon(rsEinzelperson, Zuname, "Zuname")
                    Utilities.DbTblToKon(rsEinzelperson, KlubNr, "Klub")
                    SQLStmt = "SELECT * FROM qKlubs WHERE Nr = " & KlubNr & ";"
                    rsKlub = Utilities.DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TWR-SeekNr.005", "", 0, Nothing)
                    If rsKlub.RecordCount = 0 Then
                        Klub = ""
                    Else
                        Utilities.DbDsToKon(rsKlub, Zuname1, "Zuname")
                        Utilities.DbDsToKon(rsKlub, Vorname1, "Vorname")
                        Klub = Trim(Vorname1 & " " & Zuname1)
                    End If
                    Utilities.DbXCloseRecordset(rsKlub)
                    Utilities.DbTblToKon(rsEinzelperson, BundeslandNr, "Bundesland")
                    Bundesland = Utilities.AbkErmitteln(rsAbkuerzung, BundeslandNr, "TEXT", "DE", "")
                    BundeslandEN = Utilities.AbkErmitteln(rsAbkuerzung, BundeslandNr, "TEXT", "EN", "")
                    ' Proc_Status is set to 0 once the person row has been read, before the
                    ' composed names are built.
                    Proc_Status = 0

                    GesName = Trim(Vorname & " " & Zuname)
                    GesNameZunameZuerst = Trim(Zuname & " " & Vorname)
                    If Bundesland <> "" Then
                        GesNameBundesland = Trim(GesName & ", " & Bundesland)
                    Else
                        GesNameBundesland = GesName
                    End If
                    If BundeslandEN <> "" Then
                        GesNameBundeslandEN = Trim(GesName & ", " & BundeslandEN)
                    Else
                        GesNameBundeslandEN = GesName
                    End If

                    Utilities.DbTblToKon(rsEinzelperson, BundeslandNr, "Bundesland")
                    Utilities.DbTblToKon(rsEinzelperson, Geschlecht, "Geschlecht")
                    Utilities.DbTblToKon(rsEinzelperson, WDSFMIN, "wdsf_min")
                End If
                Utilities.DbXCloseRecordset(rsEinzelperson)

                ' Empty values get the German placeholder text, and "FL-" values are resolved
                ' through a second judge row under area 900 + Stream.
                Utilities.DbTblToKon(rsTurnierWertungsrichter, PDAHWKennung, "pda_hw_spezifisch")
                If PDAHWKennung = "" Then
                    PDAHWKennung = "beim WR nicht definiert (spezifischer Wert muss gesetzt sein)"
                End If
                If Left(PDAHWKennung, 3) = "FL-" Then
                    Parameter = Utilities.ExtractFldFromStr(PDAHWKennung, 3, "-")
                    SQLStmt = "SELECT * FROM Turnier_Wertungsrichter WHERE Nr = " & Nr & "  AND Zeile = 0 " & "  AND Flaeche = " & (900 + Stream) & "  AND Buchstabe = " & Parameter & ";"
                    dboBuchstabe = Utilities.DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TWR-SeekNr.006", "", 0, Nothing)
                    If dboBuchstabe.RecordCount > 0 Then
                        Utilities.DbTblToKon(dboBuchstabe, PDAHWKennung, "pda_hw_spezifisch")
                    Else
                        PDAHWKennung = "Satz WR " & Parameter & " Stream " & Stream & " nicht gefunden"
                    End If
                    Utilities.DbXCloseRecordset(dboBuchstabe)
                End If
                ' These judge-row values are read even when the person lookup failed, so a missing
                ' person still yields language, PIN and Art.
                Utilities.DbTblToKon(rsTurnierWertungsrichter, SpracheNr, "sprache_nr")
                SpracheAbk = Utilities.AbkErmitteln(rsAbkuerzung, SpracheNr, "ABK", "DE", "")
                Utilities.DbTblToKon(rsTurnierWertungsrichter, PIN, "pin")
                Utilities.DbTblToKon(rsTurnierWertungsrichter, Art, "art")
            End If
            Utilities.DbXCloseRecordset(rsTurnierWertungsrichter)

            ' Turnier_WR_Klasse is keyed by tournament, class row and judge position, so each
            ' class can carry its own temporary ID for the same judge.
            SQLStmt = "SELECT * FROM Turnier_WR_Klasse WHERE Nr = " & Nr & "  AND Zeile = " & Zeile & "  AND wrichter = " & BuchstabeNr & ";"
            rsTurnierWRKlasse = Utilities.DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TWR-SeekNr.007", "", 0, Nothing)
            If rsTurnierWRKlasse.RecordCount = 0 Then
                WDSFofficialIDtemp = ""
            Else
                Utilities.DbTblToKon(rsTurnierWRKlasse, WDSFofficialIDtemp, "wdsf_official_id_temp")
            End If
            Utilities.DbXCloseRecordset(rsTurnierWRKlasse)
        End If

        ' Both tables opened at the top are closed on every path, including the path where no
        ' class row was found.
        Utilities.DbXCloseRecordset(rsTurnierklassen)
        Utilities.DbXCloseRecordset(rsAbkuerzung)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Runs from the constructor, so every new instance starts with blank name fields and Nr 0.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        WertungsrichterLeersetzen()
    End Sub
    ''' <summary>
    ''' Each construction writes a "TWR-New" performance entry, so the log count tracks how many
    ''' judge objects are created.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
        Logging.LogPerformanceWrite("TWR-New", 0)
    End Sub

    Private Sub Class_Terminate_Renamed()
        Logging.LogPerformanceWrite("TWR-Terminate", 0)

    End Sub
    ''' <summary>
    ''' Runs when the garbage collector finalizes the object, so the "TWR-Terminate" entry is
    ''' written at an undetermined time after the last use rather than when the caller is finished
    ''' with it.
    ''' </summary>
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class

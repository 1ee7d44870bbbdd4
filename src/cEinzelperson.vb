''' <summary>
''' Holds one person's data in public members and moves it between those members and the
''' Einzelperson table through the DbXOpenRecordset, DbKonToTbl and DbTblToKon helpers. The seek
''' methods take their search keys from the members (Nr, or the name fields plus optionally
''' Geschlecht and WDSFMIN) and read the first matching row. They then resolve the club and
''' Bundesland numbers into display text through qKlubs and Abkuerzung and build the combined name
''' strings. Save writes the members back, inserting when Nr is zero or negative and updating
''' otherwise. Save and the seeks report their outcome in Proc_Status, so callers set the input
''' members, call the method, then check Proc_Status before reading results.
''' </summary>
Friend Class cEinzelperson
    ''' <summary>
    ''' Record key. Save treats zero or a negative value as not yet stored and inserts; after an
    ''' insert it holds the key read back from the table. The name seeks overwrite it on a match but
    ''' leave it unchanged when nothing is found.
    ''' </summary>
    Public Nr As Integer
    Public Zuname As String
    Public Vorname As String
    Public Klub As String
    Public KlubNr As Integer
    Public Bundesland As String
    Public BundeslandEN As String
    Public BundeslandNr As Integer
    ''' <summary>
    ''' Written to the tanzt_mit column by Save; a failed seek sets it to -1.
    ''' </summary>
    Public tanztmitNr As Integer
    Public Nation As String
    Public NationNr As Integer
    Public Status As String
    Public Geschlecht As String
    ''' <summary>
    ''' GesName and the other GesName members are built only by the seek methods; Save never writes
    ''' them to the table.
    ''' </summary>
    Public GesName As String
    Public GesNameZunameZuerst As String
    Public GesNameBundesland As String
    Public GesNameBundeslandEN As String
    ''' <summary>
    ''' Mapped to the GARTAFENNr column in Save and SeekNr.
    ''' </summary>
    Public TKIDPerson As Integer
    Public TKIDKlub As Integer
    Public GebDatum As String
    ''' <summary>
    ''' Stored in wdsf_min. A blank value or "99" means no number has been assigned; Save then
    ''' replaces it with "8" followed by Nr padded to seven digits.
    ''' </summary>
    Public WDSFMIN As String

    ''' <summary>
    ''' Outcome code: 0 success, 1 no matching row in a seek, 2 Save found no row for a positive Nr,
    ''' -9999 Save or SeekNr stopped before finishing.
    ''' </summary>
    Public Proc_Status As Integer
    Public Proc_AufgerufenVon As String
    Public Name As String
    ''' <summary>
    ''' SQLStmt and the recordset members are per-instance scratch state reused by every query
    ''' method; on their normal path the methods close each recordset they open before returning.
    ''' </summary>
    Dim SQLStmt As String
    Dim rsEinzelperson As DAO.Recordset
    Dim rsKlub, rsAbkuerzung As DAO.Recordset

    ''' <summary>
    ''' Resets the person to the state Save treats as new: Nr 0 forces an insert and WDSFMIN "99"
    ''' makes Save generate a number. Members not listed here, such as KlubNr or Status, keep their
    ''' current values, which are their type defaults when called from the constructor.
    ''' </summary>
    Private Sub EinzelpersonLeersetzen()
        Nr = 0
        Vorname = ""
        Zuname = ""
        Klub = ""
        Bundesland = ""
        GesName = ""
        GesNameZunameZuerst = ""
        GesNameBundesland = ""
        GebDatum = Format("1.1.1800")
        WDSFMIN = "99"
        TKIDPerson = 0
    End Sub

    ''' <summary>
    ''' Proc_Status is preset to -9999 so it keeps that value if a helper call throws before a
    ''' branch sets 0 or 2.
    ''' </summary>
    Public Sub Save()
        Proc_Status = -9999
        If Nr <= 0 Then
            ' Insert path: the whole table is opened as a dynaset so that a new row can be
            ' appended.
            rsEinzelperson = DbXOpenRecordset(DRANOVAN.dbDRANOVAN, "Einzelperson", DAO.RecordsetTypeEnum.dbOpenDynaset, DBNull.Value, Nothing, 0, rsEinzelperson)
            DbXAddNew(rsEinzelperson)

            DbKonToTbl(rsEinzelperson, Zuname, "Zuname")
            DbKonToTbl(rsEinzelperson, Vorname, "Vorname")
            DbKonToTbl(rsEinzelperson, Status, "Status")
            DbKonToTbl(rsEinzelperson, Geschlecht, "Geschlecht")
            DbKonToTbl(rsEinzelperson, KlubNr, "Klub")
            DbKonToTbl(rsEinzelperson, BundeslandNr, "Bundesland")
            DbKonToTbl(rsEinzelperson, tanztmitNr, "tanzt_mit")
            DbKonToTbl(rsEinzelperson, NationNr, "Nation")
            DbKonToTbl(rsEinzelperson, GebDatum, "GebDatum")
            DbKonToTbl(rsEinzelperson, WDSFMIN, "wdsf_min")
            DbKonToTbl(rsEinzelperson, TKIDPerson, "GARTAFENNr")

            DbXUpdate(rsEinzelperson)
            ' After the update, the code moves to the last record and reads its Nr into the
            ' member, which is how the key assigned by the table reaches the caller.
            rsEinzelperson.MoveLast()
            DbTblToKon(rsEinzelperson, Nr, "Nr")

            ' The generated number depends on Nr, which only exists after the first Update, so the
            ' row is edited and saved a second time. Example: Nr 42 gives "8" & "0000042" =
            ' "80000042".
            If Trim(WDSFMIN) = "" Or Trim(WDSFMIN) = "99" Then
                WDSFMIN = "8" & Nr.ToString("D7")
                DbXEdit(rsEinzelperson)
                DbKonToTbl(rsEinzelperson, WDSFMIN, "wdsf_min")
                DbXUpdate(rsEinzelperson)
            End If

            Proc_Status = 0

            DbXCloseRecordset(rsEinzelperson)
        Else
            ' Update path: only the row with this Nr is opened. A missing row leaves the table
            ' untouched and sets Proc_Status to 2.
            rsEinzelperson = DbXOpenRecordset(DRANOVAN.dbDRANOVAN, "SELECT * FROM einzelperson WHERE Nr = " & Nr & ";", DAO.RecordsetTypeEnum.dbOpenDynaset, DBNull.Value, Nothing, 0, rsEinzelperson)
            If rsEinzelperson.RecordCount = 0 Then
                Proc_Status = 2
            Else
                DbXEdit(rsEinzelperson)

                DbKonToTbl(rsEinzelperson, Zuname, "Zuname")
                DbKonToTbl(rsEinzelperson, Vorname, "Vorname")
                DbKonToTbl(rsEinzelperson, Status, "Status")
                DbKonToTbl(rsEinzelperson, Geschlecht, "Geschlecht")
                DbKonToTbl(rsEinzelperson, KlubNr, "Klub")
                DbKonToTbl(rsEinzelperson, BundeslandNr, "Bundesland")
                DbKonToTbl(rsEinzelperson, tanztmitNr, "tanzt_mit")
                DbKonToTbl(rsEinzelperson, NationNr, "Nation")
                DbKonToTbl(rsEinzelperson, GebDatum, "GebDatum")
                ' Nr is already known here, so the number is generated before the single Update
                ' instead of in a second pass.
                If Trim(WDSFMIN) = "" Or Trim(WDSFMIN) = "99" Then
                    WDSFMIN = "8" & Nr.ToString("D7")
                End If
                DbKonToTbl(rsEinzelperson, WDSFMIN, "wdsf_min")
                DbKonToTbl(rsEinzelperson, TKIDPerson, "GARTAFENNr")

                DbXUpdate(rsEinzelperson)
                Proc_Status = 0
            End If
            DbXCloseRecordset(rsEinzelperson)
        End If
    End Sub

    ''' <summary>
    ''' Finds a person by first name, last name and Geschlecht, narrowed by wdsf_min when WDSFMIN is
    ''' not blank. On a match it also fills WDSFMIN from the row, and on a miss it clears WDSFMIN;
    ''' the other two name seeks do neither.
    ''' </summary>
    Public Sub SeekZunameVornameGeschlechtMIN()
        Dim KlubVorname, KlubZuname As String
        If Trim(WDSFMIN) = "" Then
            ' Search values are trimmed, and each single quote is doubled so it stays inside the
            ' SQL literal, e.g. O'X becomes O''X.
            SQLStmt = "SELECT * FROM Einzelperson WHERE Vorname = '" & Replace(Trim(Vorname), "'", "''") & "'   AND Zuname = '" & Replace(Trim(Zuname), "'", "''") & "'   AND Geschlecht = '" & Replace(Trim(Geschlecht), "'", "''") & "';"
        Else
            SQLStmt = "SELECT * FROM Einzelperson WHERE Vorname = '" & Replace(Trim(Vorname), "'", "''") & "'   AND Zuname = '" & Replace(Trim(Zuname), "'", "''") & "'   AND Geschlecht = '" & Replace(Trim(Geschlecht), "'", "''") & "'   AND wdsf_min = '" & Replace(Trim(WDSFMIN), "'", "''") & "';"
        End If
        rsEinzelperson = DbXOpenRecordset(DRANOVAN.dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, rsEinzelperson)
        ' No match: text members are cleared and number members set to -1 as a not-found marker.
        ' Nr, GebDatum and TKIDPerson keep their previous values.
        If rsEinzelperson.RecordCount = 0 Then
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
            tanztmitNr = -1
            NationNr = -1
            Proc_Status = 1
            WDSFMIN = ""
        Else
            ' Only the row the snapshot is positioned on after opening is read, so with several
            ' matches the first one wins.
            DbTblToKon(rsEinzelperson, Nr, "Nr")
            DbTblToKon(rsEinzelperson, Vorname, "Vorname")
            DbTblToKon(rsEinzelperson, Zuname, "Zuname")
            DbTblToKon(rsEinzelperson, KlubNr, "Klub")

            ' KlubNr must be read from the row before this query is built, because the query
            ' selects the club by that number.
            SQLStmt = "SELECT * FROM qKlubs WHERE Nr = " & KlubNr & ";"
            rsKlub = DbXOpenRecordset(DRANOVAN.dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, Nothing, Nothing, 0, rsKlub)
            If rsKlub.RecordCount = 0 Then
                Klub = ""
            Else
                DbDsToKon(rsKlub, KlubZuname, "Zuname")
                DbDsToKon(rsKlub, KlubVorname, "Vorname")
                ' The club display text is the qKlubs row's Vorname and Zuname joined by a space
                ' and trimmed, so a blank first name yields only the last name.
                Klub = Trim(KlubVorname & " " & KlubZuname)
            End If
            DbXCloseRecordset(rsKlub)

            DbTblToKon(rsEinzelperson, BundeslandNr, "Bundesland")

            ' Bundesland is stored as a number and looked up in Abkuerzung. Its Text column
            ' becomes the display name, or "" when no row matches.
            SQLStmt = "SELECT * FROM Abkuerzung WHERE Nr = " & BundeslandNr & ";"

            rsAbkuerzung = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "SeekZunameVornameGeschlecht", Nothing, 0, rsAbkuerzung)
            If rsAbkuerzung.RecordCount = 0 Then
                Bundesland = ""
            Else
                DbTblToKon(rsAbkuerzung, Bundesland, "Text")
            End If
            DbXCloseRecordset(rsAbkuerzung)

            Proc_Status = 0

            ' Example: Vorname "X", Zuname "Y" and Bundesland "Z" give GesName "X Y",
            ' GesNameZunameZuerst "Y X" and GesNameBundesland "X Y, Z"; with an empty Bundesland
            ' the last one is just "X Y".
            GesName = Trim(Vorname & " " & Zuname)
            GesNameZunameZuerst = Trim(Zuname & " " & Vorname)

            If Bundesland <> "" Then
                GesNameBundesland = Trim(GesName & ", " & Bundesland)
            Else
                GesNameBundesland = GesName
            End If

            DbTblToKon(rsEinzelperson, BundeslandNr, "Bundesland")
            DbTblToKon(rsEinzelperson, Geschlecht, "Geschlecht")
            DbTblToKon(rsEinzelperson, WDSFMIN, "wdsf_min")

        End If
        DbXCloseRecordset(rsEinzelperson)

    End Sub

    ''' <summary>
    ''' Same lookup as the MIN variant but without the wdsf_min filter; WDSFMIN is neither read nor
    ''' cleared. Every other member is filled or reset by the same steps.
    ''' </summary>
    Public Sub SeekZunameVornameGeschlecht()
        Dim KlubVorname, KlubZuname As String
        SQLStmt = "SELECT * FROM Einzelperson WHERE Vorname = '" & Replace(Trim(Vorname), "'", "''") & "'   AND Zuname = '" & Replace(Trim(Zuname), "'", "''") & "'   AND Geschlecht = '" & Replace(Trim(Geschlecht), "'", "''") & "';"

        rsEinzelperson = DbXOpenRecordset(DRANOVAN.dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, rsEinzelperson)
        If rsEinzelperson.RecordCount = 0 Then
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
            tanztmitNr = -1
            NationNr = -1
            Proc_Status = 1
        Else
            DbTblToKon(rsEinzelperson, Nr, "Nr")
            DbTblToKon(rsEinzelperson, Vorname, "Vorname")
            DbTblToKon(rsEinzelperson, Zuname, "Zuname")
            DbTblToKon(rsEinzelperson, KlubNr, "Klub")

            SQLStmt = "SELECT * FROM qKlubs WHERE Nr = " & KlubNr & ";"
            rsKlub = DbXOpenRecordset(DRANOVAN.dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, Nothing, Nothing, 0, rsKlub)
            If rsKlub.RecordCount = 0 Then
                Klub = ""
            Else
                DbDsToKon(rsKlub, KlubZuname, "Zuname")
                DbDsToKon(rsKlub, KlubVorname, "Vorname")
                Klub = Trim(KlubVorname & " " & KlubZuname)
            End If
            DbXCloseRecordset(rsKlub)

            DbTblToKon(rsEinzelperson, BundeslandNr, "Bundesland")

            SQLStmt = "SELECT * FROM Abkuerzung WHERE Nr = " & BundeslandNr & ";"

            rsAbkuerzung = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "SeekZunameVornameGeschlecht", Nothing, 0, rsAbkuerzung)
            If rsAbkuerzung.RecordCount = 0 Then
                Bundesland = ""
            Else
                DbTblToKon(rsAbkuerzung, Bundesland, "Text")
            End If
            DbXCloseRecordset(rsAbkuerzung)

            Proc_Status = 0

            GesName = Trim(Vorname & " " & Zuname)
            GesNameZunameZuerst = Trim(Zuname & " " & Vorname)

            If Bundesland <> "" Then
                GesNameBundesland = Trim(GesName & ", " & Bundesland)
            Else
                GesNameBundesland = GesName
            End If

            DbTblToKon(rsEinzelperson, BundeslandNr, "Bundesland")
            DbTblToKon(rsEinzelperson, Geschlecht, "Geschlecht")

        End If
        DbXCloseRecordset(rsEinzelperson)

    End Sub

    ''' <summary>
    ''' Matches on first and last name only. Geschlecht is not used as a filter and is taken from
    ''' the found row instead.
    ''' </summary>
    Public Sub SeekZunameVorname()
        Dim KlubVorname, KlubZuname As String
        SQLStmt = "SELECT * FROM Einzelperson WHERE Vorname = '" & Replace(Trim(Vorname), "'", "''") & "'   AND Zuname = '" & Replace(Trim(Zuname), "'", "''") & "';"

        rsEinzelperson = DbXOpenRecordset(DRANOVAN.dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, rsEinzelperson)
        If rsEinzelperson.RecordCount = 0 Then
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
            tanztmitNr = -1
            NationNr = -1
            Proc_Status = 1
        Else
            DbTblToKon(rsEinzelperson, Nr, "Nr")
            DbTblToKon(rsEinzelperson, Vorname, "Vorname")
            DbTblToKon(rsEinzelperson, Zuname, "Zuname")
            DbTblToKon(rsEinzelperson, KlubNr, "Klub")

            SQLStmt = "SELECT * FROM qKlubs WHERE Nr = " & KlubNr & ";"
            rsKlub = DbXOpenRecordset(DRANOVAN.dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, rsKlub)
            If rsKlub.RecordCount = 0 Then
                Klub = ""
            Else
                DbDsToKon(rsKlub, KlubZuname, "Zuname")
                DbDsToKon(rsKlub, KlubVorname, "Vorname")
                Klub = Trim(KlubVorname & " " & KlubZuname)
            End If
            DbXCloseRecordset(rsKlub)

            DbTblToKon(rsEinzelperson, BundeslandNr, "Bundesland")

            SQLStmt = "SELECT * FROM Abkuerzung WHERE Nr = " & BundeslandNr & ";"

            rsAbkuerzung = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "SeekZunameVornameGeschlecht", Nothing, 0, rsAbkuerzung)
            If rsAbkuerzung.RecordCount = 0 Then
                Bundesland = ""
            Else
                DbTblToKon(rsAbkuerzung, Bundesland, "Text")
            End If
            DbXCloseRecordset(rsAbkuerzung)

            Proc_Status = 0

            GesName = Trim(Vorname & " " & Zuname)
            GesNameZunameZuerst = Trim(Zuname & " " & Vorname)

            If Bundesland <> "" Then
                GesNameBundesland = Trim(GesName & ", " & Bundesland)
            Else
                GesNameBundesland = GesName
            End If

            DbTblToKon(rsEinzelperson, BundeslandNr, "Bundesland")
            DbTblToKon(rsEinzelperson, Geschlecht, "Geschlecht")

        End If
        DbXCloseRecordset(rsEinzelperson)

    End Sub
    ''' <summary>
    ''' Loads a person by Nr and also fills members the name seeks skip: GebDatum, WDSFMIN,
    ''' TKIDPerson, the club's Code_6 as TKIDKlub, and the English Bundesland text.
    ''' </summary>
    Public Sub SeekNr()
        Dim KlubVorname, KlubZuname As String

        ' Proc_Status is not preset here. Any error other than 13 sets it to -9999, as in Save.
        On Error GoTo ErrHandler

        SQLStmt = "SELECT * FROM Einzelperson WHERE Nr = " & Nr & ";"

        rsEinzelperson = DbXOpenRecordset(DRANOVAN.dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, rsEinzelperson)
        ' On a miss GebDatum, WDSFMIN and TKIDPerson are reset as well, but TKIDKlub, BundeslandEN
        ' and GesNameBundeslandEN keep their previous values.
        If rsEinzelperson.RecordCount = 0 Then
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
            tanztmitNr = -1
            NationNr = -1
            GebDatum = ""
            WDSFMIN = ""
            TKIDPerson = 0
            Proc_Status = 1
        Else
            DbTblToKon(rsEinzelperson, Vorname, "Vorname")
            DbTblToKon(rsEinzelperson, Zuname, "Zuname")
            DbTblToKon(rsEinzelperson, KlubNr, "Klub")

            SQLStmt = "SELECT * FROM qKlubs WHERE Nr = " & KlubNr & ";"
            rsKlub = DbXOpenRecordset(DRANOVAN.dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, rsKlub)
            If rsKlub.RecordCount = 0 Then
                Klub = ""
            Else

                DbTblToKon(rsKlub, KlubZuname, "Zuname")
                DbTblToKon(rsKlub, KlubVorname, "Vorname")
                Klub = Trim(KlubVorname & " " & KlubZuname)
                ' TKIDKlub is set only when the club row exists; otherwise it keeps whatever value
                ' it held before.
                DbDsToKon(rsKlub, TKIDKlub, "Code_6")
            End If
            DbXCloseRecordset(rsKlub)

            DbTblToKon(rsEinzelperson, BundeslandNr, "Bundesland")

            SQLStmt = "SELECT * FROM Abkuerzung WHERE Nr = " & BundeslandNr & ";"
            rsAbkuerzung = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "SeekNr", Nothing, 0, rsAbkuerzung)
            If rsAbkuerzung.RecordCount = 0 Then
                Bundesland = ""
                BundeslandEN = ""
            Else
                DbTblToKon(rsAbkuerzung, Bundesland, "Text")
                DbTblToKon(rsAbkuerzung, BundeslandEN, "TextEN")
            End If
            DbXCloseRecordset(rsAbkuerzung)

            Proc_Status = 0

            GesName = Trim(Vorname & " " & Zuname)
            GesNameZunameZuerst = Trim(Zuname & " " & Vorname)

            If Bundesland <> "" Then
                GesNameBundesland = Trim(GesName & ", " & Bundesland)
            Else
                GesNameBundesland = GesName
            End If

            ' The English variant is built the same way from TextEN and falls back to GesName when
            ' the English text is empty.
            If BundeslandEN <> "" Then
                GesNameBundeslandEN = Trim(GesName & ", " & BundeslandEN)
            Else
                GesNameBundeslandEN = GesName
            End If

            DbTblToKon(rsEinzelperson, BundeslandNr, "Bundesland")
            DbTblToKon(rsEinzelperson, Geschlecht, "Geschlecht")
            ' These reads come after the lookups, so a type mismatch on one of them skips only
            ' that member under the handler below.
            DbTblToKon(rsEinzelperson, TKIDPerson, "GARTAFENNr")
            DbTblToKon(rsEinzelperson, GebDatum, "GebDatum")
            DbTblToKon(rsEinzelperson, WDSFMIN, "wdsf_min")

        End If
        DbXCloseRecordset(rsEinzelperson)

ExitSub:
        Exit Sub

ErrHandler:
        ' Error 13 (type mismatch) resumes at the next statement, so a field that cannot be
        ' converted is skipped and its member keeps its previous value. Any other error leaves the
        ' method with Proc_Status set to -9999.
        Select Case Err.Number
            Case 13
                Resume Next
        End Select
        Proc_Status = -9999
        Resume ExitSub

    End Sub

    ''' <summary>
    ''' Called once from the constructor so that every new instance starts from the empty person
    ''' state.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        EinzelpersonLeersetzen()

    End Sub

    ''' <summary>
    ''' Name is set before the reset, and the reset leaves Nr at 0, so an instance saved without a
    ''' prior seek is inserted.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Name = "cEinzelperson"
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Runs the termination step and catches any exception it raises, so Close returns normally
    ''' either way.
    ''' </summary>
    Public Sub Close()

        Try
            Class_Terminate_Renamed()
        Catch ex As Exception
            Exit Sub
        End Try

    End Sub
    Private Sub Class_Terminate_Renamed()

    End Sub

End Class

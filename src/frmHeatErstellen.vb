' Builds the heat division of one tournament round and stores it in the database, then prints it
' or passes it to the PDA and Palm export routines. cmdEinteilen_Click reads the round's keys from
' the text boxes and loads the class data, the dances, one placement pattern per dance from
' Heat_Logik, and the round's participants. For each dance it deals the pairs into heats by
' walking that dance's pattern over the participant list. It first deletes the round's old rows,
' then writes each placed pair to Turnier_Rundeneinteilung and each heat's summary line to
' Turnier_Heats. A round that refers to another round through OrigZeile gets no new division;
' HeateinteilungAufPDASchreiben exports the referenced division instead. cmdDrucken_Click starts
' the reports on separate threads, and cmdReihenfolgeHeateinteilung_Click copies fixed participant
' orders onto stored divisions.
Imports DAO
Imports Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmHeatErstellen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form-level recordsets that cmdEinteilen_Click opens and closes during one run; no other
    ''' method of the form reads them.
    ''' </summary>
    Dim dsHeatLogik As DAO.Recordset
    Dim tblTurnierHeats As DAO.Recordset
    Dim dsTurnierteilnehmer As DAO.Recordset
    Dim rsAbkuerzung As DAO.Recordset
    Dim rsTurnierklassen As DAO.Recordset

    Dim HeatMuster() As String
    ''' <summary>
    ''' 1-based list of placement patterns, one per dance index, loaded from Heat_Logik; each is a
    ''' digit string that the placement loop reads cyclically.
    ''' </summary>
    Dim HeatLogik() As String

    ''' <summary>
    ''' Round keys a caller can set before the form loads; Load uses them only when all three are
    ''' nonzero and otherwise falls back to Aktuell.
    ''' </summary>
    Public openNr As Integer
    Public openZeile As Integer
    Public openRunde As Integer


    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts the Rundeneinteilung report for the round in the text boxes on its own thread, and a
    ''' second per-pair report when the checkbox is ticked. Nothing is printed unless
    ''' txtAnzAusdrucke holds a positive number; beyond that test the number is not used.
    ''' </summary>
    Public Sub cmdDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDrucken.Click

        Dim rptParameter As ReportParameter
        Dim rpt_Heateinteilung_Thread As Threading.Thread
        Dim rpt_Heateinteilung_pro_Paar_Thread As Threading.Thread
        Dim xSpracheAbk As String
        Dim xTurnierstammdaten As cTurnierstammdaten

        xTurnierstammdaten = New cTurnierstammdaten
        xTurnierstammdaten.Nr = CInt(Me.txtNr.Text)
        xTurnierstammdaten.Proc_AufgerufenVon = Me.Name
        xTurnierstammdaten.SeekNr()
        xSpracheAbk = xTurnierstammdaten.SpracheAbk

        ' Rundeneinteilung
        If Val(Me.txtAnzAusdrucke.Text) > 0 Then

            rpt_Heateinteilung_Thread = New Threading.Thread(AddressOf Utilities.ReportStart)

            ' SELECT-Strings für Reports zusammenstellen
            rptParameter.SQLStmt = "SELECT * FROM qRundeneinteilung WHERE Nr = " & CStr(Val(Me.txtNr.Text)) & " and Zeile = " & CStr(Val(Me.txtZeile.Text)) & "  and Runde = " & CStr(Val(Me.txtRunde.Text)) & ";"
            rptParameter.WindowTitel = "Rundeneinteilung"
            rptParameter.ReportName = DRANOVANReportPfad & "tu-reint.rpt"

            rpt_Heateinteilung_Thread.Start(rptParameter)

            If Me.chkHeatsProPaarDrucken.Checked Then

                rpt_Heateinteilung_pro_Paar_Thread = New Threading.Thread(AddressOf Utilities.ReportStart)

                ' SELECT-Strings für Reports zusammenstellen
                rptParameter.SQLStmt = "SELECT * FROM qTurnier_Rundeneinteilung_Heats_pro_Paar WHERE Nr = " & CStr(Val(Me.txtNr.Text)) & " and Zeile = " & CStr(Val(Me.txtZeile.Text)) & "  and Runde = " & CStr(Val(Me.txtRunde.Text)) & ";"
                rptParameter.WindowTitel = "Rundeneinteilung (Heats pro Paar)"
                rptParameter.ReportName = DRANOVANReportPfad & "tu-reint-heats-pro-paar.rpt"

                rpt_Heateinteilung_pro_Paar_Thread.Start(rptParameter)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Deletes and rebuilds the division of the round in the text boxes. Each dance gets its own
    ''' pass: pairs are dealt into intHeatspez heats following that dance's pattern, each heat is
    ''' sorted and written, and the pair list is restored before the next dance. A pass that needs
    ''' more than MaxVersuche placements stops the whole run with message 31033, and the dances
    ''' already written stay in the tables.
    ''' </summary>
    Public Sub cmdEinteilen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEinteilen.Click

        Dim dummy As String
        Dim lngNr As Long
        Dim lngZeile As Long
        Dim lngRunde As Long
        Dim SQLStatement As String
        Dim rsHeats As DAO.Recordset
        Dim dsTurnier As DAO.Recordset
        Dim strAges As Integer
        Dim strKlasse As Integer
        Dim strDisziplin As Integer
        Dim strTurnierart As Integer
        Dim strAgesAbk, strKlasseAbk, strVK, strKombiTurnierartAbk As Object
        Dim strText As String
        Dim strPaare As String
        Dim strPDADatenSchreiben As String
        Dim strPalmDatenSchreiben As String
        Dim AnzTaenze As Short
        Dim xPAAnz() As Integer
        Dim AnzheatsForce As Integer
        Dim HeatRef As Short
        Dim HeatRefBasis As Short
        Dim MaxAnzPaareHeat As Short
        Dim anzhypo As Short
        Dim vbRC As Integer
        Dim AnzDoppelt As Integer
        Dim AnzDoppeltTanz As Short
        Dim anzdoppeltForce As Short
        Dim msserr As Short
        Dim rng As Short
        Dim rng2 As Short
        Dim Hypo As Integer
        Dim Seite As Short
        Dim PaareRes() As Short
        Dim PaareGes() As Short
        Dim PaareSort() As Short
        Dim PaareHeat(,) As Short
        Dim Zaehler As Short
        Dim TaListe() As Global_Renamed.typeTaenze
        Dim ptrPaarDisquali() As Short
        Dim Stern As Short
        Dim MaxVersuche As Short
        Dim Versuche As Short
        Dim Zeile As Short
        Dim Strich As Short
        Dim intmod As Integer
        Dim intHeatspez As Object
        Dim AnzRest As Short
        Dim intZufall As Integer
        Dim Erg As Short
        Dim ptrTanzBis As Long
        Dim ptrTanzVon As Long
        Dim i2 As Short
        Dim j2 As Short
        Dim m As Short
        Dim im As Short
        Dim intx As Short
        Dim xTurnierteilnehmer As cTurnierteilnehmer
        Dim xTurnierrunden As cTurnierrunden
        Dim xTurnierstammdaten As cTurnierstammdaten

        Dim Aufruf As Integer
        Dim xHeateinteilungZeile As Long
        Dim xHeateinteilungRunde As Long

        xTurnierstammdaten = New cTurnierstammdaten
        xTurnierrunden = New cTurnierrunden
        xTurnierteilnehmer = New cTurnierteilnehmer

        Aufruf = 0 'Test für Error/Resume
        ReDim PaareHeat(0, 0)
        AnzDoppelt = 0

        ' From here on, every runtime error jumps to Fehler.
        On Error GoTo Fehler

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        lngNr = CLng(Val(Me.txtNr.Text))
        lngZeile = CLng(Val(Me.txtZeile.Text))
        lngRunde = CLng(Val(Me.txtRunde.Text))

        ' Attempt limit per dance, read from the private ini with 99 as the default; it is raised
        ' below when the round has more participants.
        MaxVersuche = CShort(Val(PrivIniLesen("MaxVersucheRuEinteilung", "99", "")))

        Me.stbMeldung.Text = "Stammdaten ermitteln"
        Me.stbMeldung.Refresh()

        xTurnierstammdaten.Nr = CInt(lngNr)
        xTurnierstammdaten.Proc_AufgerufenVon = Me.Name
        xTurnierstammdaten.SeekNr()

        xTurnierrunden.Nr = CInt(lngNr)
        xTurnierrunden.Zeile = CInt(lngZeile)
        xTurnierrunden.Runde = CInt(lngRunde)
        xTurnierrunden.SeekNr()

        ' A nonzero OrigZeile means this round reuses another round's division. After the
        ' plausibility warnings only the export runs, and nothing is deleted or rebuilt.
        If xTurnierrunden.OrigZeile <> 0 Then
            If xTurnierrunden.Runde <> xTurnierrunden.OrigRunde Then
                MessageBox.Show("ACHTUNG: OrigRunde = " & Trim(CStr(xTurnierrunden.OrigRunde)) & " <> Runde = " & Trim(CStr(xTurnierrunden.Runde)) & " -> ergibt wahrscheinlich ein Problem!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            If xTurnierrunden.Zeile = xTurnierrunden.OrigZeile Then
                MessageBox.Show("ACHTUNG: Diese Runde " & Trim(CStr(xTurnierrunden.Zeile)) & "/" & Trim(CStr(xTurnierrunden.Runde)) & " verweist auf sich selbst " & Trim(CStr(xTurnierrunden.OrigZeile)) & "/" & Trim(CStr(xTurnierrunden.OrigRunde)) & " - stimmt wahrscheinlich nicht!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
            Call HeateinteilungAufPDASchreiben(lngNr, lngZeile, lngRunde, xTurnierrunden.OrigZeile, xTurnierrunden.OrigRunde, CInt(Val(Me.txtTanzVon.Text)), CInt(Val(Me.txtTanzBis.Text)))
            Exit Sub
        End If

        xHeateinteilungZeile = lngZeile
        xHeateinteilungRunde = lngRunde

        dsTurnier = DbXOpenRecordset(dbDRANOVAN, "Turnier_Rundeneinteilung", DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)

        rsAbkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)

        SQLStatement = "SELECT * FROM Turnier_Klassen WHERE Nr = " & lngNr.ToString & " AND Zeile = " & lngZeile.ToString & ";"
        rsTurnierklassen = DbXOpenRecordset(dbDRANOVAN, SQLStatement, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)

        ' Without a class row there is no heat size and no dance list, so the run stops before
        ' anything is deleted.
        If rsTurnierklassen.RecordCount = 0 Then
            msserr = DoMsg(31010, "Turnierklassen", Nothing)
            DbXCloseRecordset(rsTurnierklassen)
            DbXCloseRecordset(rsAbkuerzung)
            DbXCloseRecordset(dsTurnier)
            Exit Sub
        End If

        DbTblToKon(rsTurnierklassen, strAges, "Alter")
        DbTblToKon(rsTurnierklassen, strKlasse, "Klasse")
        DbTblToKon(rsTurnierklassen, strDisziplin, "Disziplin")
        DbTblToKon(rsTurnierklassen, strTurnierart, "Turnierart")
        ' Anz_Max_Heat is the largest number of pairs per heat and drives the heat count below.
        DbTblToKon(rsTurnierklassen, MaxAnzPaareHeat, "Anz_Max_Heat")
        DbXCloseRecordset(rsTurnierklassen)

        strAgesAbk = AbkErmitteln(rsAbkuerzung, strAges, "TEXT", "", "")
        strKlasseAbk = AbkErmitteln(rsAbkuerzung, strKlasse, "TEXT", "", "")
        strVK = AbkErmitteln(rsAbkuerzung, strDisziplin, "TEXT", "", "")
        strKombiTurnierartAbk = AbkErmitteln(rsAbkuerzung, strTurnierart, "TEXT", "", "")

        DbXCloseRecordset(rsAbkuerzung)

        ' TaListe and AnzTaenze, as they stand after this call, give the dances processed below;
        ' the dance index Zaehler indexes both TaListe and HeatLogik.
        Call TaenzeErmitteln(strAges, strKlasse, strDisziplin, strTurnierart, TaListe, AnzTaenze, xTurnierstammdaten.SpracheAbk, "", lngNr, lngZeile, lngRunde)

        If AnzTaenze = 0 Then
            MessageBox.Show("ACHTUNG: Ermittelte Anzahl Tänze = 0 -> Rundeneinteilung wird schiefgehen!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If

        SQLStatement = "SELECT COUNT(Nr) AS anzsaetze FROM turnier_heats WHERE Nr = " & lngNr.ToString & " AND Zeile = " & lngZeile.ToString & " AND Runde = " & lngRunde.ToString
        rsHeats = DbXOpenRecordset(dbDRANOVAN, SQLStatement, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)

        'Sind alte Sätze vorhanden?
        If rsHeats.RecordCount > 0 Then
            DbTblToKon(rsHeats, AnzheatsForce, "anzsaetze")

            ' An existing division needs confirmation, and one with more than 10 heat rows needs a
            ' second one. Answering No leaves everything untouched.
            If AnzheatsForce > 0 Then
                vbRC = MessageBox.Show("ACHTUNG!!! Es existiert bereits eine Rundeneinteilung! Soll diese wirklich gelöscht werden?", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If vbRC = DialogResult.No Then
                    Call DbXCloseRecordset(rsHeats)
                    DbXCloseRecordset(dsTurnier)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Exit Sub
                End If
                If AnzheatsForce > 10 Then
                    vbRC = MessageBox.Show("ACHTUNG!!! Datum verändert sich die Reihenfolge der Paare auf der Rundeneinteilung!", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    If vbRC = DialogResult.No Then
                        Call DbXCloseRecordset(rsHeats)
                        DbXCloseRecordset(dsTurnier)
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Exit Sub
                    End If
                End If
            End If
        End If
        Call DbXCloseRecordset(rsHeats)
        Me.stbMeldung.Text = "alte Rundeneinteilung löschen"
        Me.stbMeldung.Refresh()

        'Alten Satz löschen
        SQLStatement = "DELETE FROM Turnier_Heats WHERE Nr = " & lngNr.ToString & " AND Zeile = " & lngZeile.ToString & " AND Runde = " & lngRunde.ToString
        ' Both tables are cleared before the pattern and participant checks. Any exit from here on
        ' leaves the round without a complete division until a run finishes.
        vbRC = DbXExecute(dbDRANOVAN, SQLStatement, 0, 0, Nothing)

        SQLStatement = "DELETE FROM Turnier_Rundeneinteilung WHERE Nr = " & lngNr.ToString & " AND Zeile = " & lngZeile.ToString & " AND Runde = " & lngRunde.ToString
        vbRC = DbXExecute(dbDRANOVAN, SQLStatement, 0, 0, Nothing)


        ' Muster ermitteln
        dsHeatLogik = dbDRANOVAN.CreateDynaset("SELECT * FROM Heat_Logik WHERE Muster_Nr = " & CStr(Val(Me.txtMuster.Text)))
        ' Each Heat_Logik row of the chosen pattern number adds one pattern string, in the order
        ' the rows arrive.
        If Not dsHeatLogik.EOF Then dsHeatLogik.MoveFirst()
        rng2 = 1
        Do While Not dsHeatLogik.EOF
            ReDim Preserve HeatLogik(rng2)
            DbDsToKon(dsHeatLogik, HeatLogik(rng2), "Muster")
            rng2 = rng2 + 1
            dsHeatLogik.MoveNext()
        Loop
        DbXCloseRecordset(dsHeatLogik)
        ' Every dance reads HeatLogik(Zaehler), so there must be at least one pattern row per
        ' dance; with no rows rng2 stays 1. Example: 8 dances with 6 pattern rows stops here.
        If rng2 = 1 Or rng2 - 1 < AnzTaenze Then
            msserr = DoMsg(31010, "Heat-Logik", Nothing)
            DbXCloseRecordset(dsTurnier)
            Exit Sub
        End If
        rng = rng2 - 1

        Me.stbMeldung.Text = "Teilnehmer laden"
        Me.stbMeldung.Refresh()

        SQLStatement = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & CStr(lngNr) & " AND Zeile = " & CStr(xHeateinteilungZeile) & " AND Runde = " & CStr(xHeateinteilungRunde) & " ORDER BY Paar"
        dsTurnierteilnehmer = dbDRANOVAN.CreateDynaset(SQLStatement)
        ' A DAO dynaset reports RecordCount only for the rows already visited, so MoveLast turns
        ' it into the full participant count.
        If Not dsTurnierteilnehmer.EOF Then dsTurnierteilnehmer.MoveLast()
        ' Versuche counts every placement, accepted ones included, so the limit must exceed the
        ' number of pairs. Example: 120 participants with the default of 99 raise the limit to
        ' 180.
        If dsTurnierteilnehmer.RecordCount > MaxVersuche Then
            'Sicherheitshalber anheben
            MaxVersuche = CShort(dsTurnierteilnehmer.RecordCount * 1.5)
        End If
        If dsTurnierteilnehmer.RecordCount > 0 Then

            dsTurnierteilnehmer.MoveFirst()
            rng2 = 1
            Do While Not dsTurnierteilnehmer.EOF
                ReDim Preserve PaareGes(rng2)
                ReDim Preserve PaareRes(rng2)
                ReDim Preserve xPAAnz(rng2)
                DbDsToKon(dsTurnierteilnehmer, PaareGes(rng2), "Paar")

                ' PaareGes uses 0 to mark a pair already placed, so a real start number 0 could
                ' not be told apart and the run stops.
                If PaareGes(rng2) = 0 Then
                    MessageBox.Show("ACHTUNG: Paar mit Startnummer '0' gefunden, Heaterstellung wird abgebrochen!")
                    DbXCloseRecordset(dsTurnierteilnehmer)
                    DbXCloseRecordset(dsTurnier)
                    Exit Sub
                End If

                ' PaareRes keeps the untouched list so PaareGes can be restored after each dance.
                ' xPAAnz marks pairs that have already been allowed to dance the last heat of one
                ' dance and the first heat of the next.
                PaareRes(rng2) = PaareGes(rng2)
                xPAAnz(rng2) = 0
                rng2 = rng2 + 1
                dsTurnierteilnehmer.MoveNext()
            Loop
            anzhypo = rng2 - 1
            DbXCloseRecordset(dsTurnierteilnehmer)
        Else
            DbXCloseRecordset(dsTurnierteilnehmer)
            DbXCloseRecordset(dsTurnier)
            msserr = DoMsg(31065, Nothing, Nothing)
            anzhypo = 0
            Me.stbMeldung.Text = ""
            Me.stbMeldung.Refresh()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Me.stbMeldung.Text = "Runden einteilen"
        Me.stbMeldung.Refresh()

        ' Finals (Rundenart F) start from one heat. Other rounds need Int(pairs / max) + 1 heats,
        ' or one fewer when the pairs divide evenly. Example: 14 pairs with max 6 give 2 + 1 = 3
        ' heats; 12 pairs give 3, reduced to 2 because 12 Mod 6 = 0. A result of 0 is lifted to 1.
        If xTurnierrunden.Rundenart = "F" Then
            intHeatspez = 1
        Else
            intHeatspez = Int(anzhypo / MaxAnzPaareHeat) + 1
        End If
        If anzhypo Mod MaxAnzPaareHeat = 0 Then intHeatspez = intHeatspez - 1
        If intHeatspez = 0 Then intHeatspez = 1
        ' A preset heat count is used only when the user confirms message 31085. In that case the
        ' number of pairs allowed to dance twice in a row becomes Int(AnzPaareRunde / (dances -
        ' 1)). It is written to txtDoppeltTanzen when there are at most two heats, and 0 is
        ' written for more.
        If xTurnierrunden.AnzHeatsVorgabe > 0 Then
            If xTurnierrunden.AnzHeatsVorgabe <> intHeatspez Then
                strText = "Vorgabe: " & Trim(CStr(xTurnierrunden.AnzHeatsVorgabe)) & " / errechnet: " & Trim(CStr(intHeatspez)) & " in " & Trim(CStr(lngZeile)) & "/" & Trim(CStr(lngRunde))
                vbRC = DoMsg(31085, strText, Nothing)

                If vbRC = MsgBoxResult.Yes Then
                    intHeatspez = xTurnierrunden.AnzHeatsVorgabe
                    If AnzTaenze > 1 Then
                        AnzDoppelt = CInt(Int(xTurnierrunden.AnzPaareRunde / (AnzTaenze - 1)))
                    Else
                        AnzDoppelt = xTurnierrunden.AnzPaareRunde
                    End If
                    If intHeatspez > 2 Then
                        Me.txtDoppeltTanzen.Text = CStr(0)
                    Else
                        Me.txtDoppeltTanzen.Text = CStr(AnzDoppelt)
                    End If
                End If
            End If
        End If

        ' Variablen vorbelegen
        HeatRef = CShort(Int(anzhypo / intHeatspez) + 1)
        AnzRest = CShort(anzhypo Mod intHeatspez)
        ' ptrPaarDisquali holds the pairs of the previous dance's last heat, by position. It is
        ' kept across dances and overwritten as each dance fills its last heat.
        ReDim ptrPaarDisquali(HeatRef)
        HeatRefBasis = HeatRef

        For Zaehler = 1 To AnzTaenze
            Me.stbMeldung.Text = Trim(Str(Zaehler)) & ". Tanz"
            Me.stbMeldung.Refresh()
            Stern = 1
            HeatRef = HeatRefBasis
            ' Rows of PaareHeat are heats and columns are positions within a heat; the ReDim
            ' clears it for every dance.
            ReDim PaareHeat(intHeatspez, HeatRef)
            ReDim PaareSort(HeatRef)
            rng2 = 1
            i2 = 0
            m = 1
            Strich = 0
            Versuche = 0
            ' Stern is the heat being filled. A dance ends when all heats are done or the attempt
            ' limit is passed.
            Do While Stern <= intHeatspez And Versuche <= MaxVersuche
                ' Once the first AnzRest heats are filled, the remaining heats take one pair less.
                If Stern > AnzRest Then
                    HeatRef = HeatRefBasis - 1
                End If
                Zeile = 0
                AnzDoppeltTanz = 0
                j2 = 2
                ' Fills one heat until it holds HeatRef pairs or every pair of the dance is
                ' placed. Strich counts the pairs placed across all heats of this dance.
                Do While Zeile < HeatRef And Strich < anzhypo And Versuche <= MaxVersuche

                    ' Skips pairs already placed, wrapping to the start of the list. Because
                    ' Strich < anzhypo, at least one unplaced pair remains, so this loop ends.
                    Do While PaareGes(rng2) = 0 And i2 < 3
                        rng2 = rng2 + 1
                        If rng2 > anzhypo Then
                            rng2 = 1
                        End If
                    Loop

                    ' m walks the dance's pattern cyclically, and a Mod result of 0 maps to the
                    ' last digit. Example: with a pattern of length 4, m = 5 reads digit 1 and m =
                    ' 8 reads digit 4.
                    intmod = m Mod Len(HeatLogik(Zaehler))
                    If intmod = 0 Then
                        intmod = Len(HeatLogik(Zaehler))
                    End If
                    Hypo = CInt(Val(Mid(HeatLogik(Zaehler), intmod, 1)))
                    ' Digit 9 is a coin toss. Int(101 * Rnd()) is 0 to 100, so 50 of the 101
                    ' values skip the pair and 51 take it.
                    If Hypo = 9 Then
                        Randomize()
                        intZufall = CInt(Int((101 * Rnd()) + 0))
                        If intZufall < 50 Then
                            Hypo = 0
                        Else
                            Hypo = 1
                        End If
                    End If
                    ' Only digit 1 places the current pair; 0 and any other digit pass over it.
                    If Hypo = 1 Then
                        Zeile = Zeile + 1
                        Strich = Strich + 1

                        ' With three or more heats, a pair that danced the last heat of the
                        ' previous dance may not open the next dance in heat 1.
                        If intHeatspez >= 3 And Stern = 1 Then
                            Erg = 0
                            For im = 1 To HeatRef
                                If ptrPaarDisquali(im) = PaareGes(rng2) And ptrPaarDisquali(im) <> 0 Then
                                    Erg = -1
                                End If
                            Next im
                        End If
                        ' With two heats such a pair may still dance twice in a row, provided it
                        ' has not done so yet and this dance has not used up the txtDoppeltTanzen
                        ' allowance.
                        If intHeatspez = 2 And Stern = 1 Then
                            Erg = 0
                            For im = 1 To HeatRef
                                If ptrPaarDisquali(im) = PaareGes(rng2) And ptrPaarDisquali(im) <> 0 Then
                                    If xPAAnz(rng2) = 1 Then
                                        Erg = -1
                                    Else
                                        If AnzDoppeltTanz + 1 > Val(Me.txtDoppeltTanzen.Text) Then
                                            Erg = -1
                                        Else
                                            'Tanz bleibt auf jeden Fall
                                            xPAAnz(rng2) = 1

                                            'Prüfen ob das schon alle Tänzer waren
                                            anzdoppeltForce = 0
                                            For intx = 1 To anzhypo
                                                anzdoppeltForce = anzdoppeltForce + xPAAnz(intx)
                                            Next intx

                                            If anzdoppeltForce = anzhypo Then
                                                For intx = 1 To anzhypo
                                                    xPAAnz(intx) = 0
                                                Next intx
                                            End If
                                            AnzDoppeltTanz = AnzDoppeltTanz + 1

                                        End If
                                    End If
                                End If
                            Next im
                        End If
                        ' An accepted pair is stored in the heat and zeroed in PaareGes, and pairs
                        ' of the last heat are remembered for the next dance's check. Erg is not
                        ' reset outside heat 1, but heat 1 only completes after an accepted
                        ' placement, so Erg is 0 in the later heats.
                        If Erg = 0 Then
                            PaareHeat(Stern, Zeile) = PaareGes(rng2)
                            If Stern = intHeatspez Then
                                ptrPaarDisquali(Zeile) = PaareGes(rng2)
                            End If
                            PaareGes(rng2) = 0
                        Else
                            ' A rejected pair undoes the counts and steps m back, so the same
                            ' digit 1 is tried on the next pair. The attempt still counts toward
                            ' MaxVersuche.
                            Zeile = Zeile - 1
                            Strich = Strich - 1
                            m = m - 1
                        End If
                        Versuche = Versuche + 1
                        Me.stbMeldung.Text = Trim(Str(Zaehler)) & ". Tanz / " & Trim(Str(Versuche)) & ". Versuch"
                        Me.stbMeldung.Refresh()
                        Debug.Print(Trim(Str(Zaehler)) & ". Tanz / " & Trim(Str(Versuche)) & ". Versuch")
                    End If
                    ' At the end of the list the walk resumes at j2, which moves one place further
                    ' on each wrap and restarts at 2 for each heat, so the pattern meets the pairs
                    ' at a new offset. Example with 5 pairs: the first wrap continues at pair 2
                    ' and the next at pair 3.
                    rng2 = rng2 + 1
                    If rng2 > anzhypo Then
                        rng2 = j2
                        j2 = j2 + 1
                        If j2 > anzhypo Then
                            j2 = 1
                        End If
                    End If
                    m = m + 1
                Loop
                Stern = Stern + 1
            Loop

            ' The limit is checked once per dance. Dances already written stay in both tables.
            If Versuche > MaxVersuche Then
                msserr = DoMsg(31033, "", Nothing)
                DbXCloseRecordset(dsTurnier)
                Exit Sub
            End If

            Stern = Stern - 1
            ' An empty last heat lowers intHeatspez, and the lower value holds for the writing
            ' loop, all later dances and the PDA export.
            If PaareHeat(intHeatspez, 1) = 0 Then
                intHeatspez = intHeatspez - 1
            End If

            HeatRef = HeatRefBasis
            ' Each heat is sorted through PaareSort and then written; empty slots (0) are skipped
            ' when writing.
            For rng2 = 1 To intHeatspez
                strPaare = ""

                For intmod = 1 To HeatRef
                    PaareSort(intmod) = PaareHeat(rng2, intmod)
                Next intmod
                msserr = Sort.SortArrayInt(PaareSort)
                For intmod = 1 To HeatRef
                    PaareHeat(rng2, intmod) = PaareSort(intmod)
                Next intmod

                ' With more than five dances, each dance gets a side number by splitting the
                ' dances into blocks of Int(AnzTaenze / 2). Example: 10 dances give side 1 for
                ' dances 1 to 5 and side 2 for 6 to 10; 7 dances give side 1, side 2, and side 3
                ' for dance 7. With five or fewer dances Seite stays 0.
                If AnzTaenze > 5 Then
                    'Seite festlegen
                    Seite = CShort(Int((Zaehler - 1) / Int(AnzTaenze / 2)) + 1)
                End If

                For intmod = 1 To HeatRef
                    If PaareHeat(rng2, intmod) <> 0 Then
                        xTurnierteilnehmer.Nr = CInt(lngNr)
                        xTurnierteilnehmer.Zeile = CInt(xHeateinteilungZeile)
                        xTurnierteilnehmer.Paar = PaareHeat(rng2, intmod)

                        xTurnierteilnehmer.SeekNrDirekt()

                        Me.stbMeldung.Text = "Startnummer " & xTurnierteilnehmer.Paar
                        Me.stbMeldung.Refresh()

                        ' Upsert in MySQL syntax. The update part repeats the same values, so a
                        ' row already present under the same key is overwritten.
                        SQLStatement = "INSERT INTO Turnier_Rundeneinteilung SET Nr = " & DbVarToTbl(lngNr, "LONG") & ", " & "    Zeile = " & DbVarToTbl(lngZeile, "LONG") & ", " & "    Runde = " & DbVarToTbl(lngRunde, "LONG") & ", " & "    Tanz = " & DbVarToTbl(Zaehler, "LONG") & ", "

                        ' A participant's own nonzero reihenfolge takes precedence over its
                        ' position in the heat.
                        If xTurnierteilnehmer.reihenfolge = 0 Then
                            SQLStatement = SQLStatement & "    Reihenfolge = " & DbVarToTbl(intmod, "LONG") & ", "
                        Else
                            SQLStatement = SQLStatement & "    Reihenfolge = " & DbVarToTbl(xTurnierteilnehmer.reihenfolge, "LONG") & ", "
                        End If

                        SQLStatement = SQLStatement & "    Heat = " & DbVarToTbl(rng2, "LONG") & ", " & "    Startnummer = " & DbVarToTbl(PaareHeat(rng2, intmod), "LONG") & ", " & "    Seite = " & DbVarToTbl(Seite, "LONG") & " ON DUPLICATE KEY UPDATE "

                        If xTurnierteilnehmer.reihenfolge = 0 Then
                            SQLStatement = SQLStatement & "    Reihenfolge = " & DbVarToTbl(intmod, "LONG") & ", "
                        Else
                            SQLStatement = SQLStatement & "    Reihenfolge = " & DbVarToTbl(xTurnierteilnehmer.reihenfolge, "LONG") & ", "
                        End If

                        SQLStatement = SQLStatement & "    Heat = " & DbVarToTbl(rng2, "LONG") & ", " & "    Startnummer = " & DbVarToTbl(PaareHeat(rng2, intmod), "LONG") & ", " & "    Seite = " & DbVarToTbl(Seite, "LONG") & ";"

                        Call DbXExecute(dbDRANOVAN, SQLStatement, 64, 0, Nothing)
                        ' Builds the heat summary; the Format mask pads each start number to three
                        ' characters and adds a space.
                        strPaare = strPaare & Support.Format(PaareHeat(rng2, intmod), "@@@ ")
                    End If
                Next intmod

                ' One Turnier_Heats row per dance and heat, added if missing and otherwise edited
                ' in place.
                SQLStatement = "SELECT * FROM Turnier_Heats WHERE Nr = " & lngNr & "  AND Zeile = " & lngZeile & _
                               "  AND Runde = " & lngRunde & "  AND Tanz = " & CStr(Zaehler) & "  AND Heat = " & CStr(rng2) & ";"
                tblTurnierHeats = DbXOpenRecordset(dbDRANOVAN, SQLStatement, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
                If tblTurnierHeats.RecordCount = 0 Then
                    tblTurnierHeats.AddNew()
                Else
                    tblTurnierHeats.Edit()
                End If
                DbKonToTbl(tblTurnierHeats, lngNr, "Nr")
                DbKonToTbl(tblTurnierHeats, lngZeile, "Zeile")
                DbKonToTbl(tblTurnierHeats, lngRunde, "Runde")
                DbKonToTbl(tblTurnierHeats, Zaehler, "Tanz")
                DbKonToTbl(tblTurnierHeats, rng2, "Heat")
                ' From ten heats on, the heat number is padded to two characters so the summaries
                ' line up.
                If intHeatspez < 10 Then
                    strPaare = "Heat " & Trim(Str(rng2)) & ": " & strPaare
                Else
                    strPaare = "Heat " & Support.Format(Trim(Str(rng2)), "@@") & ": " & strPaare
                End If
                DbKonToTbl(tblTurnierHeats, strPaare, "Paare")

                DbKonToTbl(tblTurnierHeats, TaListe(Zaehler).Text, "Tanz_Name")
                DbKonToTbl(tblTurnierHeats, Seite, "Seite")
                Call DbXUpdate(tblTurnierHeats)    'Update überprüfen
                Call DbXCloseRecordset(tblTurnierHeats)  'RS löschen
            Next rng2
            'ID alten wert wiederherstellen
            For intmod = 1 To anzhypo
                PaareGes(intmod) = PaareRes(intmod)
            Next intmod
        Next Zaehler

        Me.stbMeldung.Text = ""
        Me.stbMeldung.Refresh()
        DbXCloseRecordset(dsTurnier)

        ' PDADatenSchreiben IniCfg auslesen
        strPDADatenSchreiben = PrivIniLesen("PDADatenSchreiben", "J", "")

        ' PalmDatenSchreiben IniCfg auslesen
        strPalmDatenSchreiben = PrivIniLesen("PalmDatenSchreiben", "N", "")

        If strPalmDatenSchreiben = "J" Then
            Me.stbMeldung.Text = "Palm wird geschrieben"
            Me.stbMeldung.Refresh()
            Call PalmDateiErstellen(CInt(lngNr), CInt(lngZeile), CInt(lngRunde), 99, dummy)
        End If

        If strPDADatenSchreiben = "J" Then
            Me.stbMeldung.Text = "PDA wird geschrieben"
            Me.stbMeldung.Refresh()

            ' Up to five dances are exported in full (1 to 99). Otherwise the dance range comes
            ' from the text boxes: a From below 1 is read as 1 and a To of 0 as 99.
            If AnzTaenze <= 5 Then
                Call PDADateiErstellen(lngNr, lngZeile, lngRunde, intHeatspez, 1, 99, xHeateinteilungZeile, xHeateinteilungRunde, Me)
            Else
                ptrTanzVon = CLng(Val(Me.txtTanzVon.Text))
                If ptrTanzVon < 1 Then ptrTanzVon = 1
                ptrTanzBis = CLng(Val(Me.txtTanzBis.Text))
                If ptrTanzBis = 0 Then ptrTanzBis = 99
                Call PDADateiErstellen(lngNr, lngZeile, lngRunde, intHeatspez, ptrTanzVon, ptrTanzBis, xHeateinteilungZeile, xHeateinteilungRunde, Me)
            End If
        End If

        Me.stbMeldung.Text = ""
        Me.stbMeldung.Refresh()

        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' After a successful run the print button becomes the default.
        SetDefault(Me.cmdEinteilen, False)
        SetDefault(Me.cmdDrucken, True)
        Exit Sub
' Only the first error of a click is retried with Resume. Aufruf is never reset, so every later
' error shows a message and ends the division.
Fehler:
        Aufruf += 1

        Select Case Aufruf
            Case 1
                Resume
        End Select

        System.Windows.Forms.Cursor.Current = Cursors.Default
        MessageBox.Show("[HeatEinteilung.cmdEinteilen_Click]: " & Err.Number & ": " & Err.Description)
        Exit Sub

    End Sub

    ''' <summary>
    ''' Each activation makes Einteilen the default button again.
    ''' </summary>
    Private Sub frmHeatErstellen_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        SetDefault(Me.cmdEinteilen, True)
    End Sub

    Private Sub frmHeatErstellen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call FensterPosLesen(Me, Nothing, Nothing)

        ' Only a complete set of open keys overrides the current round from Aktuell.
        If openNr <> 0 And openZeile <> 0 And openRunde <> 0 Then
            Me.txtNr.Text = CStr(openNr)
            Me.txtZeile.Text = CStr(openZeile)
            Me.txtRunde.Text = CStr(openRunde)
        Else
            Me.txtNr.Text = CStr(Aktuell.Nr)
            Me.txtZeile.Text = CStr(Aktuell.Zeile)
            Me.txtRunde.Text = CStr(Aktuell.Runde)
        End If

        ' Defaults: pattern 1, two pairs allowed to dance twice in a row, and one printout.
        Me.txtMuster.Text = CStr(1)
        Me.txtDoppeltTanzen.Text = CStr(2)
        Me.txtAnzAusdrucke.Text = CStr(1)

        SetDefault(Me.cmdEinteilen, True)

    End Sub


    Private Sub frmHeatErstellen_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Call FensterPosSchreiben(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Copies each participant's nonzero Reihenfolge onto its division rows, matched by Nr, Zeile
    ''' and start number. The WHERE clause filters on Nr and Zeile only, so every round and dance of
    ''' that line is updated. A heat preset other than 1 only triggers a warning, and the update
    ''' still runs.
    ''' </summary>
    Private Sub cmdReihenfolgeHeateinteilung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReihenfolgeHeateinteilung.Click
        Dim xSQLStmt As String
        Dim xMsgBoxAntwort As Long
        Dim xTurnierrunden As cTurnierrunden

        xTurnierrunden = New cTurnierrunden

        ' The default button is No, so pressing Enter cancels.
        xMsgBoxAntwort = MessageBox.Show("Wirklich Reihenfolge auf Heateinteilung übertragen?", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If xMsgBoxAntwort <> DialogResult.Yes Then
            MessageBox.Show("Übetragung der Reihenfolge wird abgebrochen")
            Exit Sub
        End If

        xTurnierrunden.Nr = CInt(Me.txtNr.Text)
        xTurnierrunden.Zeile = CInt(Me.txtZeile.Text)
        xTurnierrunden.Runde = CInt(Me.txtRunde.Text)

        xTurnierrunden.SeekNr()

        If xTurnierrunden.AnzHeatsVorgabe > 1 Or xTurnierrunden.AnzHeatsVorgabe = 0 Then
            MessageBox.Show("Heatvorgabe = " & Trim(CStr(xTurnierrunden.AnzHeatsVorgabe)) & ", bei Übernahme der Reihenfolge sollte nur 1 Heat verwendet werden!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        xSQLStmt = "UPDATE turnier_teilnehmer INNER JOIN turnier_rundeneinteilung re ON (turnier_teilnehmer.Paar = re.Startnummer) " & _
                            "  AND (turnier_teilnehmer.Zeile = re.Zeile) " & _
                            "  AND (turnier_teilnehmer.Nr = re.Nr) SET re.Reihenfolge = turnier_teilnehmer.Reihenfolge WHERE re.nr = " & CStr(Val(Me.txtNr.Text)) & _
                            "  AND re.zeile = " & CStr(Val(Me.txtZeile.Text)) & _
                            "  AND turnier_teilnehmer.reihenfolge <> 0;"

        Call DbXExecute(dbDRANOVAN, xSQLStmt, 64, 0, Nothing)

    End Sub

    ''' <summary>
    ''' Exports a round that reuses another round's division. The heat count and dance count are
    ''' read from the referenced round's Turnier_Heats rows and passed to PDADateiErstellen together
    ''' with both round keys. The incoming xTanzVon and xTanzBis are replaced, either by 1 to 99 or
    ''' by the text box values.
    ''' </summary>
    Public Sub HeateinteilungAufPDASchreiben(ByVal xNr As Long, ByVal xZeile As Long, ByVal xRunde As Long, ByVal xZeileOrig As Long, ByVal xRundeOrig As Long, ByVal xTanzVon As Integer, ByVal xTanzBis As Integer)
        Dim xRundenanzahl As Integer
        Dim xSQLStmt As String
        Dim xrsTemp As DAO.Recordset
        Dim xPDAZeile As Long
        Dim xPDARunde As Long

        xPDAZeile = xZeileOrig
        xPDARunde = xRundeOrig

        ' The heats of dance 1 give the number of heats.
        xSQLStmt = "SELECT COUNT(*) AS anz_heats FROM turnier_heats WHERE nr = " & CStr(xNr) & "  AND zeile = " & CStr(xPDAZeile) & _
                   "  AND runde = " & CStr(xPDARunde) & "  AND tanz = 1"
        xrsTemp = DbXOpenRecordset(dbDRANOVAN, xSQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)

        If xrsTemp.RecordCount > 0 Then
            DbTblToKon(xrsTemp, xRundenanzahl, "anz_heats")
        Else
            xRundenanzahl = 1
        End If

        DbXCloseRecordset(xrsTemp)

        ' The rows with heat 1 give the number of dances, which is stored in the shared
        ' Wertung.AnzTaenze.
        xSQLStmt = "SELECT COUNT(*) AS anz_heats FROM turnier_heats WHERE nr = " & CStr(xNr) & "  AND zeile = " & CStr(xPDAZeile) & _
                   "  AND runde = " & CStr(xPDARunde) & "  AND heat = 1"
        xrsTemp = DbXOpenRecordset(dbDRANOVAN, xSQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)

        If xrsTemp.RecordCount > 0 Then
            DbTblToKon(xrsTemp, Wertung.AnzTaenze, "anz_heats")
        Else
            Wertung.AnzTaenze = 0
        End If

        DbXCloseRecordset(xrsTemp)

        ' Same range rule as the main run: up to five dances are exported in full; otherwise From
        ' is at least 1 and a To of 0 becomes 99.
        If Wertung.AnzTaenze <= 5 Then
            Call PDADateiErstellen(xNr, xZeile, xRunde, xRundenanzahl, 1, 99, xPDAZeile, xPDARunde, Me)
        Else
            xTanzVon = CInt(Val(Me.txtTanzVon.Text))
            If xTanzVon < 1 Then xTanzVon = 1
            xTanzBis = CInt(Val(Me.txtTanzBis.Text))
            If xTanzBis = 0 Then xTanzBis = 99

            Call PDADateiErstellen(xNr, xZeile, xRunde, xRundenanzahl, xTanzVon, xTanzBis, xPDAZeile, xPDARunde, Me)
        End If

    End Sub

End Class

' Runs the automated steps configured for one tournament class row and round when the tournament
' sequence reports an event, then moves that round's status forward. On load the form reads class
' number, row, round and event letter from the sequence form's parameter text. It then looks up
' the class's age, class, discipline and tournament type, and the round type. If non-stop mode is
' set in the private INI, it starts the run at once. The start handler walks the matching
' Autoablauf rows in lfdNr order, printing judge sheets or running program steps, and then updates
' Turnier_Abfolge. The h-prefixed fields set on load are the shared keys for every query and step.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmAblaufautomatisation
	Inherits System.Windows.Forms.Form
	Private rsTurnierklassen As DAO.Recordset
	Private rsTurnierrunden As DAO.Recordset
	Private rsTurnierteilnehmer As DAO.Recordset
	Private rsAbkuerzung As DAO.Recordset
	Private rsAutoablauf As DAO.Recordset
    Private TT As New cTurnierteilnehmer
    Private TRU As New cTurnierrunden
    ''' <summary>
    ''' Class number, row and round being automated; set once on load and used as keys in all
    ''' queries, and hRunde is advanced after a scored non-final round.
    ''' </summary>
    Private hNr As Integer
    Private hZeile As Integer
    Private hRunde As Integer
    Private hPaar As Integer
    ''' <summary>
    ''' Event letter from the sequence form (T, B, W, L or F); selects the Autoablauf rows and
    ''' decides the next status.
    ''' </summary>
    Private hEvent As String
	Private Alter As Integer ' = ABK-Nummer
	Private strAlter As String
	Private Klasse As Integer ' = ABK-Nummer
	Private strKlasse As String
	Private Disziplin As Integer ' = ABK-Nummer
	Private strDisziplin As String
	Private Turnierart As Integer ' = ABK-Nummer
	Private strTurnierart As String
	''' <summary>
	''' Round type number read from Art_Runde; filters the Autoablauf rows together with Disziplin.
	''' </summary>
	Private RArtNr As Integer ' = ABK-Nummer
	''' <summary>
	''' Round type abbreviation; compared with "F" after scoring to decide whether a following round
	''' gets status "B".
	''' </summary>
	Private Rundenart As String
	Private Flaeche As Short
    Private ArtAuswertung As Integer
    Private AnzRunden As Short
    ''' <summary>
    ''' Parameters of the current Autoablauf row; their meaning depends on Art and Param1, e.g. list
    ''' index, copies, dance range, destination.
    ''' </summary>
    Private hParam1 As Integer, hParam2 As Integer, hParam3 As Integer, hParam4 As Integer, hParam5 As Integer
    ''' <summary>
    ''' Electronic judge sheet setting of the current Autoablauf row, matched against the current
    ''' setting before a step runs.
    ''' </summary>
    Private hWRZettelnElektronisch As Integer
    Private hAutoArt As String
    Private AblaufLokal As typeAktuell
	''' <summary>
	''' Loads the steps for this discipline, round type and event and runs them one by one, writing
	''' each step's remark into the status grid. It then books the new status of the round in
	''' Turnier_Abfolge and closes the form.
	''' </summary>
	Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click
        Dim sqlAutoablauf As String
        Dim Anmerkung As String
        Dim NeuerStatus As String
        Dim i As Integer
        Dim hStopNachNr As Integer, hStopNachZeile As Integer, hStopNachRunde As Integer
        Dim fMeldename1 As String
        Dim hStatusZeile As Integer
        Dim oWertungDrucken As frmWertungDrucken
        Dim oAutoPaareKopieren As frmAutoPaareKopieren
        Dim FehlerAnzahl As Integer

        Const ConProcedureName$ = "Ablaufautomatisation.cmdStart_Click"

        On Error GoTo GUI_ErrorHandler

        ' Disabled for the whole run, because the wait loop for the copy dialog calls DoEvents and
        ' a second click would start the steps again.
        cmdStart.Enabled = False

        NeuerStatus = ""

        sqlAutoablauf = "SELECT * FROM Autoablauf " & "WHERE Disziplin = " & CStr(Disziplin)
        sqlAutoablauf = sqlAutoablauf & " AND Rundenart = " & CStr(RArtNr)
        sqlAutoablauf = sqlAutoablauf & " AND Event = '" & Replace(hEvent, "'", "''") & "' ORDER BY lfdNr;"

        rsAutoablauf = DbXOpenRecordset(dbDRANOVAN, sqlAutoablauf, DAO.RecordsetTypeEnum.dbOpenDynaset, Me)
        ' With no configured steps the form closes after the message, and no status change is
        ' written for the round.
        If rsAutoablauf.RecordCount = 0 Then
            DoMsg(cnsFehlerNr31072)
            Me.Close()
            Exit Sub
        End If
        rsAutoablauf.MoveFirst()

        ' Grid row 1 gets the first step's remark, and each further step uses the next row.
        hStatusZeile = 1
        Do While Not rsAutoablauf.EOF
            DbTblToKon(rsAutoablauf, hAutoArt, "Art")
            DbTblToKon(rsAutoablauf, hParam1, "Param1")
            DbTblToKon(rsAutoablauf, hParam2, "Param2")
            DbTblToKon(rsAutoablauf, hParam3, "Param3")
            DbTblToKon(rsAutoablauf, hParam4, "Param4")
            DbTblToKon(rsAutoablauf, hParam5, "Param5")
            DbTblToKon(rsAutoablauf, hWRZettelnElektronisch, "WRZettelnElektronisch")
            DbTblToKon(rsAutoablauf, Anmerkung, "Anmerkung")
            ' Development mode above 1 prepends each step's type and first parameter to the debug
            ' window text.
            If Aktuell.Entwicklung > 1 Then
                glbDebugForm.lblMeldungen.Text = Now & " - Details: " & hAutoArt & ":" & CStr(hParam1) & vbNewLine & glbDebugForm.lblMeldungen.Text
            End If

            grdStatus.Row = hStatusZeile : grdStatus.Col = 1 : grdStatus.CtlText = Anmerkung
            hStatusZeile = hStatusZeile + 1
            Select Case hAutoArt
                Case "D" 'Drucken
                    ' A step runs when no electronic setting is active (0) or when the row's
                    ' setting equals the current one; e.g. current 2 and row 1 skips the step,
                    ' while current 0 runs every row.
                    If Aktuell.WRZettelnElektronisch = 0 Or Aktuell.WRZettelnElektronisch = hWRZettelnElektronisch Then
                        Select Case hParam1
                            ' Only these five general-standing sheet types are printed
                            ' automatically; any other Param1 in a "D" row does nothing.
                            Case cnsWertungZettelAllgemeinstandSamba, _
                                 cnsWertungZettelAllgemeinstandLateinA, _
                                 cnsWertungZettelAllgemeinstandLateinB, _
                                 cnsWertungZettelAllgemeinstandLateinC, _
                                 cnsWertungZettelAllgemeinstandLateinAcoach
                                oWertungDrucken = New frmWertungDrucken
                                ' Show followed by Hide raises the print form's Load, so its
                                ' controls are set up before they are filled, without leaving it
                                ' visible.
                                oWertungDrucken.Show()
                                oWertungDrucken.Hide()
                                oWertungDrucken.txtNr.Text = CStr(hNr)
                                ' Left joins fetch the abbreviation texts the print form's row
                                ' combo displays; a missing abbreviation still leaves the row in
                                ' the list.
                                sqlAutoablauf = "SELECT Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk" & _
                                    " FROM (((Turnier_Klassen" & _
                                    " LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr)" & _
                                    " LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr)" & _
                                    " LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr)" & _
                                    " LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr" & _
                                    " WHERE Turnier_Klassen.Nr = " & hNr & ";"
                                rsTurnierklassen = DbXOpenRecordset(dbDRANOVAN, sqlAutoablauf, DAO.RecordsetTypeEnum.dbOpenDynaset, Me)
                                ' Fills the combo with the row number as item data, which the loop
                                ' below compares with hZeile as text.
                                DbTableToCombo(rsTurnierklassen, oWertungDrucken.cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile")
                                fMeldename1 = CStr(hZeile)
                                i = 0
                                ' Selects the combo entry whose row equals hZeile; if none
                                ' matches, the selection is left as it was.
                                Do While i < oWertungDrucken.cboZeile.Items.Count
                                    If VB6.GetItemData(oWertungDrucken.cboZeile, i) = fMeldename1 Then
                                        oWertungDrucken.cboZeile.SelectedIndex = i
                                        Exit Do
                                    End If
                                    i = i + 1
                                Loop
                                DbXCloseRecordset(rsTurnierklassen)
                                oWertungDrucken.txtRunde.Text = CStr(hRunde)
                                ' Param1 is used directly as the list index, so the order of the
                                ' print form's list must match the sheet constants.
                                oWertungDrucken.cboListen.SelectedIndex = hParam1
                                oWertungDrucken.txtAnzAusdrucke.Text = CStr(hParam2)
                                ' A value of 0 in Param3 or Param4 means no dance limit and leaves
                                ' the field empty.
                                If Val(CStr(hParam3)) <> 0 Then oWertungDrucken.txtTanzVon.Text = CStr(hParam3) Else oWertungDrucken.txtTanzVon.Text = ""
                                If Val(CStr(hParam4)) <> 0 Then oWertungDrucken.txtTanzBis.Text = CStr(hParam4) Else oWertungDrucken.txtTanzBis.Text = ""
                                oWertungDrucken.txtDestination.Text = CStr(hParam5)
                                ' Calls the print form's start handler directly, so printing
                                ' happens without user interaction.
                                oWertungDrucken.cmdStart_Click(Nothing, New System.EventArgs())
                        End Select
                    End If
                Case "P" 'Programm
                    If Aktuell.WRZettelnElektronisch = 0 Or Aktuell.WRZettelnElektronisch = hWRZettelnElektronisch Then
                        Select Case hParam1
                            Case 1 'Teilnehmer streichen
                                HWS.X = TeilnehmerStreichen(hNr, hZeile)
                            Case 2 'BLOCK: cmdEinteilen_Click
                                ' Param3 and Param4 give the dance range for the heat assignment.
                                HWS.X = Me.HeatEinteilen(CInt(Val(hParam3)), CInt(Val(hParam4)))
                            Case 3 '"Paare kopieren"
                                TRU.Nr = hNr : TRU.Zeile = hZeile : TRU.Runde = hRunde : TRU.SeekNrDirekt()
                                ' A waiting class of -1, 0 or empty means there is nothing to
                                ' copy, so the step is skipped.
                                If TRU.WartetAufKlasse = Str(-1) Or TRU.WartetAufKlasse = "0" Or TRU.WartetAufKlasse = "" Then
                                Else
                                    glbAutoPaareKopierenZeile = TRU.WartetAufKlasse
                                    oAutoPaareKopieren = New frmAutoPaareKopieren
                                    ' The sequence form's timer is paused while the copy dialog is
                                    ' open and switched back on once it has closed.
                                    frmTurnierabfolge.Timer1.Enabled = False
                                    oAutoPaareKopieren.Show()
                                    ' Waits half a second, then polls every 100 ms with DoEvents
                                    ' until the dialog window is gone, so the steps after it wait
                                    ' for the copy to finish.
                                    HWS.Sleep(500)
                                    Do While FensterSichtbar("frmAutoPaareKopieren")
                                        HWS.Sleep(100) : Application.DoEvents()
                                    Loop
                                    frmTurnierabfolge.Timer1.Enabled = True
                                End If
                            Case 4 'Wertung öffnen
                                frmWertung.Show()
                            Case Else
                                MsgBox("Programm Nr. " & CStr(hParam1) & " existiert nicht!!!")
                        End Select
                    End If
                Case Else
            End Select
            rsAutoablauf.MoveNext()
        Loop
        DbXCloseRecordset(rsAutoablauf)

        ' Next status by event: T becomes B, B becomes L, W becomes F, and L or F stay as they
        ' are.
        Select Case hEvent
            Case "T"
                NeuerStatus = "B"
            Case "B"
                NeuerStatus = "L"
            Case "W"
                NeuerStatus = "F"
                ' StopNach holds "Nr;Zeile;Runde"; e.g. "3;2;1" with hNr 3, hZeile 2, hRunde 1
                ' stops the automatic run by writing AutoAblauf 0 and relabelling the sequence
                ' form's button.
                If Aktuell.StopNach <> "" Then
                    'Feststellen, ob die hinterlegte "StopNach"-Runde erreicht wurde
                    hStopNachNr = CInt(ExtractFldFromStr(Aktuell.StopNach, 1, ";"))
                    hStopNachZeile = CInt(ExtractFldFromStr(Aktuell.StopNach, 2, ";"))
                    hStopNachRunde = CInt(ExtractFldFromStr(Aktuell.StopNach, 3, ";"))
                    If hStopNachNr = hNr And hStopNachZeile = hZeile And hStopNachRunde = hRunde Then
                        'Erreicht: automatischen Ablauf stoppen
                        PrivIniSchreiben("AutoAblauf", "0", "")
                        frmTurnierabfolge.cmdStopSofort.Text = "Start"
                    End If
                    ' Cleared after every scoring event, whether or not the stop round was
                    ' reached.
                    Aktuell.StopNach = ""
                End If
            Case "L", "F"
                NeuerStatus = hEvent 'Bleibt erst mal 'L'
            Case Else
                MsgBox("Unbekannter Turnierevent = " & hEvent)
                NeuerStatus = hEvent
        End Select

        ' Turnierdurchlauf verbuchen
        ' --------------------------
        sqlAutoablauf = "UPDATE Turnier_Abfolge SET Status = '" & Replace(NeuerStatus, "'", "''") & "' " & _
            "WHERE Nr = " & CStr(hNr) & " AND Zeile = " & CStr(hZeile) & " AND Runde = " & CStr(hRunde) & ";"
        ' The status write is followed by an explicit COMMIT.
        DbXExecute(dbDRANOVAN, sqlAutoablauf, 64)
        DbXExecute(dbDRANOVAN, "COMMIT;", 64)

        ' After scoring a round that is not a final, the next round is marked begun; e.g. scoring
        ' round 2 sets round 3 to "B". hRunde itself is increased here.
        If NeuerStatus = "F" And Rundenart <> "F" Then
            hRunde = hRunde + 1 : NeuerStatus = "B"
            sqlAutoablauf = "UPDATE Turnier_Abfolge SET Status = '" & NeuerStatus & "' " & _
                "WHERE Nr = " & CStr(hNr) & "  AND Zeile = " & CStr(hZeile) & "  AND Runde = " & CStr(hRunde) & ";"
            DbXExecute(dbDRANOVAN, sqlAutoablauf, 0)
            DbXExecute(dbDRANOVAN, "COMMIT;", 64)
        End If
        Me.Close()

        Exit Sub
' The first error retries the failing statement once via Resume; later errors show a message and
' continue with the next statement. The counter is not reset, so only the first error in the whole
' run gets the retry.
GUI_ErrorHandler:
        FehlerAnzahl = FehlerAnzahl + 1
        Select Case FehlerAnzahl
            Case 1
                Resume
        End Select
        MessageBox.Show("[" & ConProcedureName & "]: " & Err.Number & ": " & Err.Description)
        Resume Next
    End Sub
    ''' <summary>
    ''' Prepares and starts the heat assignment for the current round. It reads the heat pattern and
    ''' round data, fills the heat form's fields and then triggers its assign and print actions in
    ''' that order.
    ''' </summary>
    Public Function HeatEinteilen(ByVal xTanzVon As Integer, ByVal xTanzBis As Integer)
        Dim sqlAbfolge As String
        Dim rsAbfolge As DAO.Recordset
        Dim hHeatMuster As Short
        Dim hDoppelt As Integer
        Dim NichtPositiv As Integer
        Dim oTurnierklassen As New cTurnierklassen
        Dim oTurnierrunden As New cTurnierrunden

        On Error GoTo Err_Execute
        NichtPositiv = 0

        sqlAbfolge = "SELECT * FROM Turnier_Abfolge WHERE Nr = " & CStr(hNr) & "  AND Zeile = " & CStr(hZeile) & "  AND Runde = " & CStr(hRunde) & ";"

        rsAbfolge = DbXOpenRecordset(dbDRANOVAN, sqlAbfolge, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me)
        ' Without an Abfolge row, hHeatMuster stays 0 and the pattern falls back to 1 below.
        If rsAbfolge.RecordCount = 0 Then
            'Ordentlich starten...
        Else
            DbTblToKon(rsAbfolge, hHeatMuster, "heateinteilung_logik")
        End If
        DbXCloseRecordset(rsAbfolge)

        'Triple-Passage ?
        oTurnierklassen.Nr = hNr : oTurnierklassen.Zeile = hZeile : oTurnierklassen.SeekNr()
        ' Round data supplies the couple count, dance count, heat counts and maximum couples per
        ' heat used for the form values.
        oTurnierrunden.Nr = hNr : oTurnierrunden.Zeile = hZeile : oTurnierrunden.Runde = hRunde : oTurnierrunden.SeekNr()
        If oTurnierrunden.AnzTaenze > 1 Then
            ' Couples dancing twice = couples / (dances − 1), truncated; e.g. 12 couples and 4
            ' dances give 4. With one dance, all couples are used.
            hDoppelt = Int(oTurnierrunden.AnzPaareRunde / (oTurnierrunden.AnzTaenze - 1))
        Else
            hDoppelt = oTurnierrunden.AnzPaareRunde
        End If

        'Meldedaten --> Formular übergeben und "Einteilen" starten !
        frmHeatErstellen.txtNr.Text = CStr(hNr)
        frmHeatErstellen.txtZeile.Text = CStr(hZeile)
        frmHeatErstellen.txtRunde.Text = CStr(hRunde)
        If Val(CStr(hHeatMuster)) <> 0 Then
            frmHeatErstellen.txtMuster.Text = CStr(hHeatMuster)
        Else
            frmHeatErstellen.txtMuster.Text = CStr(1)
        End If
        ' With more than two heats, no couple is set to dance twice.
        If oTurnierrunden.AnzHeats > 2 Then
            frmHeatErstellen.txtDoppeltTanzen.Text = CStr(0)
        Else
            frmHeatErstellen.txtDoppeltTanzen.Text = CStr(hDoppelt)
        End If
        ' If all couples fit into one heat and fewer than two heats are prescribed, zero copies
        ' are printed; otherwise Param2 of the current step is used.
        If oTurnierrunden.AnzPaareRunde <= oTurnierrunden.MaxPaareProHeat And oTurnierrunden.AnzHeatsVorgabe < 2 Then
            frmHeatErstellen.txtAnzAusdrucke.Text = CStr(0)
        Else
            frmHeatErstellen.txtAnzAusdrucke.Text = CStr(hParam2)
        End If
        ' If either bound is 0, both are written as 0.
        If xTanzVon = 0 Or xTanzBis = 0 Then
            frmHeatErstellen.txtTanzVon.Text = CStr(0)
            frmHeatErstellen.txtTanzBis.Text = CStr(0)
        Else
            frmHeatErstellen.txtTanzVon.Text = CStr(xTanzVon)
            frmHeatErstellen.txtTanzBis.Text = CStr(xTanzBis)
        End If
        ' Assignment runs before printing, both by calling the heat form's handlers directly.
        frmHeatErstellen.cmdEinteilen_Click(frmHeatErstellen.cmdEinteilen, New System.EventArgs())
        frmHeatErstellen.cmdDrucken_Click(frmHeatErstellen.cmdDrucken, New System.EventArgs())

        Exit Function
' Same retry-once-then-report handling as in the start handler, with its own counter.
Err_Execute:
        NichtPositiv = NichtPositiv + 1
        Select Case NichtPositiv
            Case 1
                Resume
        End Select
        MessageBox.Show("[HeatEinteilen]: " & Err.Number & ": " & Err.Description)
        Resume Next
    End Function
    ''' <summary>
    ''' Reads the keys and event, fills the status bar, and looks up the class and round
    ''' descriptions. Starts the run at once when non-stop mode is set.
    ''' </summary>
    Private Sub frmAblaufautomatisation_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim sqlAutoablauf As String
        Dim AutoNonStop As Integer

        LogPerformanceWrite("AAT00-Load")
        FensterPosLesen(Me)
        ' Non-stop flag from the private INI; 1 starts the steps automatically at the end of
        ' loading.
        AutoNonStop = CInt(PrivIniLesen("AutoAblaufNonStop", "0"))

        ' Parameter text is split on "T" into Nr, Zeile, Runde and event; e.g. "5T2T1TW" gives
        ' class 5, row 2, round 1, event W.
        hNr = CInt(ExtractFldFromStr(frmTurnierabfolge.txtParam.Text, 1, "T"))
        AblaufLokal.Nr = hNr
        hZeile = CInt(ExtractFldFromStr(frmTurnierabfolge.txtParam.Text, 2, "T"))
        AblaufLokal.Zeile = hZeile
        hRunde = CInt(ExtractFldFromStr(frmTurnierabfolge.txtParam.Text, 3, "T"))
        AblaufLokal.Runde = hRunde
        hEvent = ExtractFldFromStr(frmTurnierabfolge.txtParam.Text, 4, "T")
        ' hEvent: T=Tournament Start, B=Blaue Pause, Runde gestartet, F:Runde (=Finale) gestartet
        AblaufLokal.Status = hEvent

        grdStatus.set_ColWidth(1, 3000)
        If Aktuell.Entwicklung > 1 Then glbDebugForm.lblMeldungen.Text = Now & " - Event: " & hEvent & vbNewLine & frmDebug.lblMeldungen.Text

        ' The status bar shows the phase; an unknown event only warns, and loading continues.
        Select Case hEvent
            Case "T" 'Klassenwechsel
                stbMeldungen01.Panels(1).Text = "Klassenstart"
                stbMeldungen01.Refresh()
            Case "B" 'Blaue Pause
                stbMeldungen01.Panels(1).Text = "Beginn"
                stbMeldungen01.Refresh()
            Case "W" 'Wertung
                stbMeldungen01.Panels(1).Text = "Wertung"
                stbMeldungen01.Refresh()
            Case "L", "F"
                stbMeldungen01.Panels(1).Text = "Finale/Läuft"
                stbMeldungen01.Refresh()
            Case Else
                MsgBox("Unbekannter Turnierevent = " & hEvent)
        End Select

        ' The whole abbreviation table is opened once for the lookups below and closed on every
        ' path.
        rsAbkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenSnapshot, Me)

        sqlAutoablauf = "SELECT * FROM Turnier_Abfolge WHERE " & "Nr = " & CStr(hNr) & ";"

        sqlAutoablauf = "SELECT * FROM Turnier_Klassen " & _
        "WHERE Nr = " & CStr(hNr) & " AND Zeile = " & CStr(hZeile) & ";"
        rsTurnierklassen = DbXOpenRecordset(dbDRANOVAN, sqlAutoablauf, DAO.RecordsetTypeEnum.dbOpenDynaset, Me)
        ' If the class row is missing, the form stays open with discipline and round type at 0 and
        ' no automatic start.
        If rsTurnierklassen.RecordCount = 0 Then
            HWS.X = DoMsg(cnsFehlerNr31010, "Turnierklassen")
            DbXCloseRecordset(rsTurnierklassen)
            DbXCloseRecordset(rsAbkuerzung)
        Else
            DbTblToKon(rsTurnierklassen, Alter, "Alter")
            DbTblToKon(rsTurnierklassen, Klasse, "Klasse")
            DbTblToKon(rsTurnierklassen, Disziplin, "Disziplin")
            DbTblToKon(rsTurnierklassen, Turnierart, "Turnierart")
            DbTblToKon(rsTurnierklassen, Flaeche, "Flaeche")
            DbXCloseRecordset(rsTurnierklassen)

            strAlter = AbkErmitteln(rsAbkuerzung, Alter)
            ' Class and tournament type are looked up with "TEXT", while age and discipline use
            ' the default lookup.
            strKlasse = AbkErmitteln(rsAbkuerzung, Klasse, "TEXT")
            strDisziplin = AbkErmitteln(rsAbkuerzung, Disziplin)
            strTurnierart = AbkErmitteln(rsAbkuerzung, Turnierart, "TEXT")

            sqlAutoablauf = "SELECT * FROM Turnier_Runden " & _
                "WHERE Nr = " & CStr(hNr) & _
                "  AND Zeile = " & CStr(hZeile) & _
                "  AND Runde = " & CStr(hRunde) & ";"
            rsTurnierrunden = DbXOpenRecordset(dbDRANOVAN, sqlAutoablauf, DAO.RecordsetTypeEnum.dbOpenDynaset, Me)
            ' A missing round row also ends loading without an automatic start.
            If rsTurnierrunden.RecordCount = 0 Then
                HWS.X = DoMsg(cnsFehlerNr31010, "Turnierrunden")
                DbXCloseRecordset(rsTurnierrunden)
                DbXCloseRecordset(rsAbkuerzung)
            Else
                ' The round type number is kept for the Autoablauf filter, and its abbreviation
                ' for the final-round check.
                DbTblToKon(rsTurnierrunden, RArtNr, "Art_Runde")
                DbXCloseRecordset(rsTurnierrunden)
                Rundenart = AbkErmitteln(rsAbkuerzung, RArtNr)

                Me.Text = "Ablaufautomatisation " & strAlter & "/" & strKlasse & "/" & strDisziplin

                DbXCloseRecordset(rsAbkuerzung)

                ' Non-stop mode runs the steps straight from Load; the handler closes the form
                ' when finished.
                If AutoNonStop = 1 Then
                    cmdStart_Click(cmdStart, New System.EventArgs())
                Else
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves the window position and clears the sequence form's auto-window status field when the
    ''' form closes.
    ''' </summary>
    Private Sub frmAblaufautomatisation_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FensterPosSchreiben(Me)
        frmTurnierabfolge.txtStatusAutoFenster.Text = ""
        LogPerformanceWrite("AAT00-FormClosed")
    End Sub
End Class

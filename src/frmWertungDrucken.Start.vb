' Runs the print, export or HTML action picked in cboListen for the tournament in txtNr, the class
' line held as item data of the selected cboZeile entry and the round in txtRunde. The click
' handler first loads the shared record objects TSD (tournament), TKL (class line) and TRU (round)
' by setting their keys and calling SeekNr. A large Select Case then either fills rptparam with a
' query, a report file under DRANOVANReportPfad and a window title and starts ReportStart on a new
' thread, or builds result tables and writes HTML pages. Item data -1 on the selected entry stands
' for all class lines and each case treats it on its own. StatistikErstellen01 supplies the filter
' shared by the statistics lists.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmWertungDrucken
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Reads the form's text boxes and combos on every click; CInt(txtNr.Text) at the start throws
    ''' on empty or non-numeric text before any branch runs, and later branches seek TSD and TKL
    ''' again, so code after them sees the last record sought.
    ''' </summary>
    Public Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click
        Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument

        Dim ret As Short
        Dim anz_saetze As Long
        Dim bWertungsartBuchstabe As Boolean
        Dim HTMLErg As String
        Dim strUrkunde As String
        Dim rst1 As DAO.Recordset, rst2 As DAO.Recordset, rstTSD As DAO.Recordset

        'Deklaration der Übergabestruktur
        Dim rptparam As Utilities.ReportParameter

        Dim objTsd As New cTurnierstammdaten


        Dim idx As Integer
        ' Default sort direction for the start number lists; those cases overwrite it from
        ' chkSortierreihenfolge before building their query.
        Dim strOrderClause As String = "ASC"

        ' When xEntwicklung is above 5 each trace text is put in front of the debug label, so the
        ' newest message stands on top.
        If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = "frmWertungDrucken: Vor TSD.SeekNr" & vbCrLf & frmDebug.lblMeldungen.Text
        ' TSD is shared: Nr has to be set before SeekNr, which loads the tournament data read
        ' below (language, certificate file name, title, MaxZeile).
        TSD.Nr = CInt(txtNr.Text)
        TSD.SeekNr()
        ' The language abbreviation picks report files further down: "EN" selects the _en layout,
        ' "DE" and any other value the German one.
        Sprache_Renamed = TSD.SpracheAbk
        If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = "frmWertungDrucken: Nach TSD.SeekNr" & vbCrLf & frmDebug.lblMeldungen.Text

        ' The dance range inputs, their labels and the single-dance box are switched off on every
        ' run, while later branches still read txtTanzVon, txtTanzBis and chkEinzeltaenze.
        txtTanzVon.Enabled = False
        txtTanzBis.Enabled = False
        lblTanzVon.Enabled = False
        lblTanzBis.Enabled = False
        'NEU -Eingabe nur Einzeltänze Ja/Nein
        chkEinzeltaenze.Enabled = False
        'Maske zu "normal" setzen
        If Not txtDestination.Text = "" Then
            If Not Val(txtDestination.Text) = 99 Then
            End If
        End If

        Select Case txtDestination.Text
            Case CStr(0)
            Case CStr(1)
        End Select

        TKL.Nr = txtNr.Text
        If VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) = -1 Then
            TKL.Zeile = 1
        Else
            TKL.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
        End If
        'TURNIER AUSDRUCK
        TKL.SeekNr()
        'TR Updaten, falls Tänze geändert wurden
        TRU.Nr = txtNr.Text
        ' TRU is sought at the last round of that line, which supplies the number of dances danced
        ' there.
        TRU.Zeile = TKL.Zeile
        TRU.Runde = TKL.MaxRunde
        TRU.SeekNr()
        ' Clamps the upper dance bound to that count. Example: txtTanzBis "99" with AnzTaenze 5
        ' becomes "5"; an empty box has Val 0 and stays as it is.
        If Val(txtTanzBis.Text) > TRU.AnzTaenze Then txtTanzBis.Text = CStr(TRU.AnzTaenze)

        ' Report branches hand rptparam to ReportStart through Thread.Start, so the click handler
        ' goes on and returns without waiting for the report window.
        Select Case cboListen.SelectedIndex
            Case 0 'Einfache Starterliste (Bundesland & Klub)
                ' The thread is created first and receives rptparam only at Start, so the fields
                ' assigned in between are the ones passed to ReportStart.
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE qTurnierteilnehmer.Nr = " & txtNr.Text & " and qTurnierteilnehmer.Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
                rptparam.ReportName = DRANOVANReportPfad & "tu-paare.rpt"
                rptparam.WindowTitel = "Starterliste"
                ' A foreground thread keeps the process running until the report thread ends; this
                ' is also the default for a new Thread.
                objThread.IsBackground = False
                objThread.Start(rptparam)
            Case 1 'Startnummern drucken
                ' Only the copy count from txtAnzAusdrucke goes to the printer control; CShort
                ' throws on empty or non-numeric text.
                Call DruckerSteuerung.DruckerNumCopies(CShort(txtAnzAusdrucke.Text))
            Case 2 'Ergebnisliste (einfach)
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE qTurnierteilnehmer.Nr = " & txtNr.Text & " and qTurnierteilnehmer.Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
                rptparam.ReportName = DRANOVANReportPfad & "tu-ergeb.rpt"
                rptparam.WindowTitel = ""
                objThread.IsBackground = False
                objThread.Start(rptparam)
            Case 3 'Starter (Bundesland & Klub)
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)

                rptparam.ReportName = DRANOVANReportPfad & "tu-nae-runde.rpt"


                Select Case (Val(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)))
                    Case -1
                        rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE qTurnierteilnehmer.Nr = " & CStr(Val(txtNr.Text)) & ";"
                    Case Else
                        If Val(txtRunde.Text) = 0 Then
                            rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE qTurnierteilnehmer.Nr = " & CStr(Val(txtNr.Text)) & " and qTurnierteilnehmer.Zeile = " & Val(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))
                        Else
                            rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE qTurnierteilnehmer.Nr = " & CStr(Val(txtNr.Text)) & " and qTurnierteilnehmer.Zeile = " & Val(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)) & " and qTurnierteilnehmer.Runde = " & Val(txtRunde.Text) & ";"
                        End If
                End Select
                rptparam.WindowTitel = "Starter (Bundesland & Klub)"
                objThread.Start(rptparam)
            Case 4 'Liste aller Klassen
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.SQLStmt = "SELECT * FROM qTurnierklassen WHERE Nr = " & txtNr.Text
                rptparam.ReportName = DRANOVANReportPfad & "sd-kl.rpt"
                rptparam.WindowTitel = "Liste aller Klassen"
                objThread.Start(rptparam)
            Case 5 'Turnierbericht (nur Aufsteiger)
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                ' Lists participants whose Aufstieg field holds 'J', over all class lines of the
                ' tournament.
                rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE qTurnierteilnehmer.Nr = " & txtNr.Text & " and qTurnierteilnehmer.Aufstieg = 'J';"
                rptparam.ReportName = DRANOVANReportPfad & "tu-aufst.rpt"
                rptparam.WindowTitel = "Aufsteiger"
                objThread.Start(rptparam)
            Case 6
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                ' A non-blank round box restricts the points list to that round; the round text
                ' goes into the query as typed.
                If Trim(txtRunde.Text) <> "" Then
                    rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE qTurnierteilnehmer.Nr = " & txtNr.Text & " and qTurnierteilnehmer.Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " AND qTurnierteilnehmer.runde = " & txtRunde.Text & ";"
                Else
                    rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE qTurnierteilnehmer.Nr = " & txtNr.Text & " and qTurnierteilnehmer.Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & ";"
                End If
                rptparam.ReportName = DRANOVANReportPfad & "tu-pkte.rpt"
                rptparam.WindowTitel = "Punkte"
                objThread.Start(rptparam)
            Case 7 'Rundendetails
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                ' Round details for every class line of the tournament; the cboZeile choice plays
                ' no part here.
                rptparam.SQLStmt = "SELECT * FROM Turnier_Runden WHERE Turnier_Runden.Nr = " & txtNr.Text & ";"
                rptparam.ReportName = DRANOVANReportPfad & "sd-runde.rpt"
                rptparam.WindowTitel = "Rundendetails"
                objThread.Start(rptparam)
            Case 8 'Wertungszettel
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                'es wird noch nicht nach Tanzgruppe sortiert!
                If Val(txtRunde.Text) = 0 Then
                    ret = DoMsg(31074, Nothing, Nothing)
                    Exit Sub
                End If
                Dim strSQLMaxSprung As String
                ' Counts the heat assignments already stored for this tournament, line and round.
                strSQLMaxSprung = "SELECT COUNT(nr) AS anzsaetze FROM turnier_rundeneinteilung WHERE Nr = " & txtNr.Text & _
                    "  AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & _
                    "  AND Runde = " & txtRunde.Text & ";"

                'Wertungsrichterzetteln nur drucken, wenn es bereits Heate gibt!
                rst1 = DbXOpenRecordset(dbDRANOVAN, strSQLMaxSprung, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
                ' A COUNT query returns one row, so anz_saetze becomes the counted number; the
                ' else branch covers an empty recordset.
                If rst1.RecordCount > 0 Then
                    DbTblToKon(rst1, anz_saetze, "anzsaetze")
                Else
                    anz_saetze = 0
                End If
                Call DbXCloseRecordset(rst1)


                ' With no heats yet, the heat form gets this tournament, line and round, pattern
                ' 1, no double dancing, no printouts and dances 1 to 99, and its Einteilen handler
                ' is called directly so heats exist before the judge sheets are built.
                If anz_saetze = 0 Then
                    Dim objfrmHeatErstellen As New frmHeatErstellen
                    frmHeatErstellen.txtNr.Text = txtNr.Text 'Turniernummer übergeben
                    frmHeatErstellen.txtZeile.Text = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) 'Eingabemaske Zeile übergeben (Bewerbsnummer)
                    frmHeatErstellen.txtRunde.Text = txtRunde.Text 'Runde übergeben
                    frmHeatErstellen.txtMuster.Text = 1
                    frmHeatErstellen.txtDoppeltTanzen.Text = 0
                    frmHeatErstellen.txtAnzAusdrucke.Text = 0
                    frmHeatErstellen.txtTanzVon.Text = 1 'Tanz von
                    frmHeatErstellen.txtTanzBis.Text = 99 'Tanz bis
                    Call frmHeatErstellen.cmdEinteilen_Click(frmHeatErstellen.cmdEinteilen, New System.EventArgs())
                    objfrmHeatErstellen.Dispose()
                End If
                ' Builds the judge sheet table for judges 1 to TKL.AnzWR, the round and the dance
                ' range; the report is queued only when bWertungsartBuchstabe is True after this
                ' call, otherwise no window opens.
                Call ErgebnisDruck_Tabelle_erstellen_WRZetteln(1, TKL.AnzWR _
                        , CInt(txtRunde.Text), "", Val(txtTanzVon.Text), Val(txtTanzBis.Text), bWertungsartBuchstabe)
                If bWertungsartBuchstabe = True Then
                    rptparam.SQLStmt = "SELECT * FROM turnier_ergebnisdruck WHERE Nr = " & txtNr.Text & " and Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " and Runde = " & txtRunde.Text & ";"
                    ' A ticked single-dance box chooses the sheet layout per dance, otherwise the
                    ' combined layout.
                    If chkEinzeltaenze.CheckState = System.Windows.Forms.CheckState.Checked Then
                        rptparam.ReportName = DRANOVANReportPfad & "tu-wr-zetteln_einzel.rpt"
                    Else
                        rptparam.ReportName = DRANOVANReportPfad & "tu-wr-zetteln_gesamt.rpt"
                    End If
                    rptparam.WindowTitel = "Wertungsrichterzetteln"
                    objThread.Start(rptparam)
                End If
            Case 9 'Ergebnis (Bundesländer)
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.ReportName = DRANOVANReportPfad & "TU-BDL.RPT"
                rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & txtNr.Text & " and Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & ";"
                rptparam.WindowTitel = "Ergebnis (nach Bundeländern)"
                objThread.Start(rptparam)

            Case 10 'Ergebnisliste (mit Einzeltänzen)
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                If chkEinzeltaenze.CheckState = System.Windows.Forms.CheckState.Checked Then
                    'Einzeltanzergebnisse mit Eliminierung der Nullen von tanz1 bis tanzn sofort umwandeln
                    'vom ersten bis zum letzten Wertungsrichter
                    Dim i, anzWR As Integer : anzWR = TKL.AnzWR
                    ' One table build and one report per judge: the table is rebuilt for judge i
                    ' alone before report i is queued, once report i - 1 is closed. Example: with
                    ' AnzWR = 5 the loop opens five report windows one after another.
                    For i = 1 To anzWR
                        If i > 1 Then objThread.Join()
                        ' Judge range i to i, so the table holds only the marks of the current
                        ' judge when report i is built.
                        Call ErgebnisDruck_Tabelle_erstellen(i, i, CInt(txtNr.Text), VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), CInt(txtRunde.Text), "")
                        ' Rows whose Tanz value is above 1000 are left out of the detail report.
                        rptparam.SQLStmt = "SELECT * FROM turnier_ergebnisdruck WHERE Nr = " & txtNr.Text & " and Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " and Runde = " & txtRunde.Text & " and Tanz <= 1000;"

                        ' modWertungsart picks the layout: "M" and "A" give the detail report with
                        ' single dances, "S" the final report, each in English for "EN" and German
                        ' otherwise.
                        Select Case modWertungsart
                            Case "M", "A"
                                Select Case (Sprache_Renamed)
                                    Case "DE"
                                        rptparam.ReportName = DRANOVANReportPfad & "erg-detail-hf.rpt"
                                    Case "EN"
                                        rptparam.ReportName = DRANOVANReportPfad & "erg-detail-hf_en.rpt"
                                    Case Else
                                        rptparam.ReportName = DRANOVANReportPfad & "erg-detail-hf.rpt"
                                End Select
                                rptparam.WindowTitel = "Wertungen - Details mit Einzeltänzen"
                            Case "S"
                                Select Case (Sprache_Renamed)
                                    Case "DE"
                                        rptparam.ReportName = DRANOVANReportPfad & "erg-detail-finale.rpt"
                                    Case "EN"
                                        rptparam.ReportName = DRANOVANReportPfad & "erg-detail-finale_en.rpt"
                                    Case Else
                                        rptparam.ReportName = DRANOVANReportPfad & "erg-detail-finale.rpt"
                                End Select
                                rptparam.WindowTitel = "Wertungen - Finale"
                            Case "P"

                        End Select
                        ' A Thread object can be started only once, so every judge after the first
                        ' gets a new one; judge 1 uses the thread created at the top of the case.
                        If i > 1 Then objThread = New System.Threading.Thread(AddressOf ReportStart)
                        objThread.Start(rptparam)
                    Next
                Else 'Ohne-Eizeltänze
                    Dim anzWR As Integer : anzWR = TKL.AnzWR
                    ' Without single dances one table covers all judges 1 to AnzWR and a single
                    ' report is started from it.
                    Call ErgebnisDruck_Tabelle_erstellen(1, anzWR, CInt(txtNr.Text), VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), CInt(txtRunde.Text), "")
                    rptparam.SQLStmt = "SELECT * FROM turnier_ergebnisdruck WHERE Nr = " & txtNr.Text & " and Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " and Runde = " & txtRunde.Text & " and Tanz <= 1000;"

                    ' Same layout choice by modWertungsart and language as in the per-judge loop
                    ' above.
                    Select Case modWertungsart
                        Case "M", "A"
                            Select Case (Sprache_Renamed)
                                Case "DE"
                                    rptparam.ReportName = DRANOVANReportPfad & "erg-detail-hf.rpt"
                                Case "EN"
                                    rptparam.ReportName = DRANOVANReportPfad & "erg-detail-hf_en.rpt"
                                Case Else
                                    rptparam.ReportName = DRANOVANReportPfad & "erg-detail-hf.rpt"
                            End Select
                            rptparam.WindowTitel = "Wertungen - Details mit Einzeltänzen"
                        Case "S"
                            Select Case (Sprache_Renamed)
                                Case "DE"
                                    rptparam.ReportName = DRANOVANReportPfad & "erg-detail-finale.rpt"
                                Case "EN"
                                    rptparam.ReportName = DRANOVANReportPfad & "erg-detail-finale_en.rpt"
                                Case Else
                                    rptparam.ReportName = DRANOVANReportPfad & "erg-detail-finale.rpt"
                            End Select
                            rptparam.WindowTitel = "Wertungen - Finale"
                        Case "P"

                    End Select
                    objThread.Start(rptparam)
                End If
            Case 11 'Turnierbericht
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.ReportName = DRANOVANReportPfad & "TU-BERICHT.RPT"
                rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & txtNr.Text
                rptparam.WindowTitel = "Turnierbericht"
                ' The main tournament report runs on its own thread while the judge part below
                ' opens on the form's thread, so two windows appear.
                objThread.Start(rptparam)
                'zusätzlich SubReport für WR
                Dim objfrmCRViewer As New frmCRViewer
                ' The judge part is shown straight in a viewer form with its own query on
                ' Turnier_Wertungsrichter for the same tournament.
                objfrmCRViewer.strReportName = DRANOVANReportPfad & "TU-BERICHT-WR.RPT"
                objfrmCRViewer.SQLStmt = "SELECT * FROM Turnier_Wertungsrichter WHERE Nr = " & txtNr.Text
                objfrmCRViewer.WindowTitel = "Turnierbericht - Wertungsrichter"
                objfrmCRViewer.Show()
            Case 12 'Turnierbericht (INET)
                ' HTML_Turnierbericht writes the report page in the "TB" flavour and its result is
                ' handed to OpenBrowser; cases 25 and 33 do the same with "IN" and "IDSF".
                HTMLErg = HTML_Turnierbericht("TB")
                OpenBrowser((HTMLErg))
            Case 13 'Ergebnisse für Internet

                'Maximale Paarzeile feststellen
                Dim maxZeile As Integer
                ' Reloads the tournament to read MaxZeile, the highest class line, used as the
                ' upper bound when all lines are chosen.
                TSD.Nr = txtNr.Text
                TSD.SeekNr()

                maxZeile = TSD.MaxZeile
                ' With a round given, one table is built for all judges (1 to 99) and one page is
                ' written and opened; with an empty round box, pages are written for every round
                ' of the chosen lines and no browser opens.
                If txtRunde.Text <> "" Then
                    Call ErgebnisDruck_Tabelle_erstellen(1, 99, CInt(txtNr.Text), VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), CInt(txtRunde.Text), "")
                    ' HTML_Wertungen adds OffsetNennungsDb to the tournament number in its file
                    ' names only; it is handed the plain number, as the tables above. Example: Nr 12
                    ' with an offset of 2000 is published as 2012.
                    HTMLErg = HTML_Wertungen(CInt(txtNr.Text), VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), CInt(txtRunde.Text), "")
                    OpenBrowser((HTMLErg))
                Else
                    Dim iZeileVon, iZeileBis As Integer
                    Dim iZeileWahl As Integer = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
                    If VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) = -1 Then
                        iZeileVon = 1
                        iZeileBis = maxZeile
                    Else 'nur 1 Zeile, dann alle Runden
                        iZeileVon = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
                        iZeileBis = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
                    End If
                    For iZeile = iZeileVon To iZeileBis
                        ' SetItemData overwrites the data of the selected combo entry with iZeile,
                        ' so every GetItemData call below returns the row being processed. After
                        ' the loop the entry gets its own value (-1 for all rows) back.
                        VB6.SetItemData(cboZeile, cboZeile.SelectedIndex, iZeile)
                        TKL.Nr = txtNr.Text
                        TKL.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
                        TKL.SeekNr()
                        ' MaxRunde of the current line bounds the round loop; lines whose Flaeche
                        ' and Stream are both 0 get no pages.
                        Dim maxSprung As Integer : maxSprung = TKL.MaxRunde

                        If Not TKL.Flaeche = 0 Or Not TKL.Stream = 0 Then

                            For iRunde = 1 To maxSprung
                                ' Writing the round into txtRunde keeps CInt(txtRunde.Text) equal
                                ' to iRunde for the HTML call; after the loops the box holds the
                                ' last round processed. Example: MaxRunde 4 gives four table
                                ' builds and four pages for that line.
                                txtRunde.Text = iRunde
                                Call ErgebnisDruck_Tabelle_erstellen(1, 99, CInt(txtNr.Text), VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), iRunde, "")
                                Call HTML_Wertungen(CInt(txtNr.Text), VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), CInt(txtRunde.Text), "")
                            Next
                        End If
                    Next iZeile
                    VB6.SetItemData(cboZeile, cboZeile.SelectedIndex, iZeileWahl)
                End If


            Case 14 'Urkunden
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                ' The class line is loaded here so its own certificate file name can be read.
                TKL.Nr = txtNr.Text
                TKL.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
                TKL.SeekNr()
                ' An empty round box stops with message 31074; certificates are produced for a
                ' single round only.
                If txtRunde.Text = "" Then
                    ret = DoMsg(31074, Nothing, Nothing)
                    'Urkunde je Klasse ist nicht zulässig
                Else
                    ' Lookup order for the file: the trimmed class line name, then the tournament
                    ' name, then the general default file.
                    If Trim(TKL.UrkundeDateiname) = "" Then
                        'aus der Profilliste
                        TSD.Nr = txtNr.Text
                        TSD.SeekNr()
                        If TSD.UrkundeDateiname = "" Then
                            'wenn dann auch keine ermittelbar, dann die ganz allgemeine
                            strUrkunde = "urkunde022-name-klasse-platz-text.rpt"
                        Else
                            strUrkunde = TSD.UrkundeDateiname
                        End If
                    Else
                        strUrkunde = TKL.UrkundeDateiname
                    End If


                    'Hat der Name ein AbstandOben (xxx.rpt;2)
                    If InStr(strUrkunde, ";") > 0 Then
                        rptparam.AbstandOben = CLng(ExtractFldFromStr(strUrkunde, 2, ";"))
                        strUrkunde = ExtractFldFromStr(strUrkunde, 1, ";")
                    End If
                    rptparam.ReportName = DRANOVANReportPfad & strUrkunde

                    ' Sorted by Platz so the certificates come out in placing order.
                    rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & txtNr.Text & " and Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " and Runde = " & txtRunde.Text & " ORDER BY Platz;"
                    rptparam.WindowTitel = "Urkunden"
                    objThread.Start(rptparam)
                End If


            Case 15 'Paare in der nächsten Runde
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.ReportName = DRANOVANReportPfad & "tu-nae-runde.rpt"
                ' The next round is the typed round plus one. Example: round "2" gives Runde = 3
                ' through CDbl and CStr.
                rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & txtNr.Text & " and Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " and Runde = " & CStr(CDbl(txtRunde.Text) + 1)
                rptparam.WindowTitel = "Paare in der nächsten Runde"
                objThread.Start(rptparam)

            Case 16 'Ergebnis (Bundesländer) 5.04.2009: ZWEI SPRACHEN
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                ' English file for "EN", German for "DE" and any other language.
                Select Case (Sprache_Renamed)
                    Case "DE"
                        rptparam.ReportName = DRANOVANReportPfad & "TU-ERGEB-BDL.RPT"
                    Case "EN"
                        rptparam.ReportName = DRANOVANReportPfad & "TU-ERGEB-BDL_EN.RPT"
                    Case Else
                        rptparam.ReportName = DRANOVANReportPfad & "TU-ERGEB-BDL.RPT"
                End Select
                rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & txtNr.Text & " and Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
                rptparam.WindowTitel = "Ergebnis (mit Bundesland)"
                objThread.Start(rptparam)
            Case 17 'Ergebnis (Bundesländer - Klubs)
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.ReportName = DRANOVANReportPfad & "TU-ERGEB-BDL-KLUB.RPT"
                ' A round above 0 limits the list to that round; 0 or an empty box lists the whole
                ' line.
                If Val(txtRunde.Text) > 0 Then
                    rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & txtNr.Text & " and Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " AND Runde = " & Val(txtRunde.Text) & ";"
                Else
                    rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & txtNr.Text & " and Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & ";"
                End If
                rptparam.WindowTitel = "Ergebnis (mit Bundesland und Klub)"
                objThread.Start(rptparam)
            Case 18 'Ergebnis (Bundesländer - Klubs - Vereinswertung)
                ' This choice only shows a notice and produces no output.
                MsgBox("Steht derzeit nicht zur Verfügung!")
            Case 19 'Ablaufplan
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.ReportName = DRANOVANReportPfad & "ablaufplan.RPT"
                ' The internal schedule, the notice version (case 20) and the class-sorted one
                ' (case 47) read the same qAbfolge rows and differ only in report file.
                rptparam.SQLStmt = "SELECT * FROM qAbfolge WHERE Nr = " & txtNr.Text & ";"
                rptparam.WindowTitel = "Ablaufplan - intern"
                objThread.Start(rptparam)
            Case 20 'Ablaufplan für Aushang
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.ReportName = DRANOVANReportPfad & "ablaufplan_aushang.RPT"
                rptparam.SQLStmt = "SELECT * FROM qAbfolge WHERE Nr = " & txtNr.Text & ";"
                rptparam.WindowTitel = "Ablaufplan - Aushang"
                objThread.Start(rptparam)
            Case 21 'Starter (Bundesland & Club)
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.ReportName = DRANOVANReportPfad & "tu-p-blv-rf.rpt"
                'bei RF O C ohne Runde Spezialbehandlung!
                If txtRunde.Text = "" Or IsDBNull(txtRunde.Text) Or Val(txtRunde.Text) = 0 Then
                    rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & txtNr.Text & " and Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & ";"
                Else
                    rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & txtNr.Text & " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " AND Runde = " & txtRunde.Text & ";"
                End If
                rptparam.WindowTitel = "Starter (Bundesland & Klub - nach Startreihenfolge)"
                objThread.Start(rptparam)
            Case 22 'Turnierplan (Disziplin)
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                ' This filter uses the braces of a report selection formula instead of SQL, unlike
                ' the SELECT strings of the other branches.
                rptparam.SQLStmt = "{qAbfolge.Nr} = " & txtNr.Text
                txtFertig.Text = "J"
            Case 23 'BEW-fehlt => Urkunde Einzelperson
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                ' Same lookup order as the certificates in case 14 (line, tournament, default
                ' file), but the line's name is not trimmed and no margin is read.
                TKL.Nr = txtNr.Text
                TKL.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
                TKL.SeekNr()
                If TKL.UrkundeDateiname = "" Then
                    'aus der Profilliste
                    TSD.Nr = txtNr.Text
                    TSD.SeekNr()
                    If TSD.UrkundeDateiname = "" Then
                        'wenn dann auch keine ermittelbar, dann die ganz allgemeine
                        strUrkunde = "urkunde006-name-klub-disziplin-einzelperson.rpt"
                    Else
                        strUrkunde = TSD.UrkundeDateiname
                    End If
                Else
                    strUrkunde = TKL.UrkundeDateiname
                End If

                rptparam.SQLStmt = "{qTurnierteilnehmer_Einzelpersonen.Nr} = " & txtNr.Text & " and {qTurnierteilnehmer_Einzelpersonen.Zeile} = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " and {qTurnierteilnehmer_Einzelpersonen.Runde} = " & txtRunde.Text
                txtFertig.Text = "J" 'kein print us preview
            Case 24 'Wertungsblätter pro Wr
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                ' A round is required; message 31047 names the missing field "Runde".
                If Trim(txtRunde.Text) = "" Then
                    ret = DoMsg(31047, "Runde", Nothing)
                    Exit Sub
                End If
                ' If the scoring window is open on the same round, message 31060 shows
                ' "Nr/Zeile/Runde", for example "12/3/2"; a reply of 7 ends the handler without
                ' printing.
                If FensterGeladen("Wertung", Nothing) Then
                    If txtRunde.Text = frmWertung.txtRunde.Text Then
                        Dim sParam1 As String : sParam1 = Trim(txtNr.Text) & "/" & Trim(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)) & "/" & Trim(txtRunde.Text)

                        'Wertungsdatei vorhanden
                        ret = DoMsg(31060, sParam1, Nothing)
                        If ret = 7 Then Exit Sub
                    End If
                End If

                ' One call per dance when single dances are ticked. Example: dances 2 to 4 give
                ' the calls (2,2), (3,3) and (4,4); otherwise empty bounds become 1 and 99 and one
                ' call covers the range.
                If chkEinzeltaenze.CheckState = System.Windows.Forms.CheckState.Checked Then
                    For tanzNr As Short = CInt(txtTanzVon.Text) To CInt(txtTanzBis.Text)
                        Call WertungszettelDrucken(tanzNr, tanzNr, "WERTUNG")
                    Next tanzNr
                Else
                    If txtTanzVon.Text = "" Then txtTanzVon.Text = 1
                    If txtTanzBis.Text = "" Then txtTanzBis.Text = 99
                    Call WertungszettelDrucken(CShort(txtTanzVon.Text), CShort(txtTanzBis.Text), "WERTUNG")
                End If

                txtFertig.Text = "J" 'kein print us preview

            Case 25 'Turnierbericht (INET)

                HTMLErg = HTML_Turnierbericht("IN")
                OpenBrowser((HTMLErg))

            Case 26 'INET für Einladung - Ausschreibung - Protokoll
                'es gibt wohl keine Protokolle für den Ausdruck im INet...
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                ' Lists the classes of the tournament for the notice header, German or English
                ' layout by language.
                rptparam.SQLStmt = "SELECT * FROM qTurnierklassen WHERE qTurnierklassen.Nr = " & txtNr.Text & ";"
                Select Case (Sprache_Renamed)
                    Case "DE"
                        rptparam.ReportName = DRANOVANReportPfad & "klassen_aushang.rpt"
                    Case "EN"
                        rptparam.ReportName = DRANOVANReportPfad & "klassen_aushang_en.rpt"
                    Case Else
                        rptparam.ReportName = DRANOVANReportPfad & "klassen_aushang.rpt"
                End Select
                rptparam.WindowTitel = "Aushang-Header Turnierklassen"
                objThread.Start(rptparam)
            Case 27 'Protokolle für den INet-Ausdruck
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                txtFertig.Text = "J" 'kein print us preview

            Case CInt(28) 'Urkunde - Einzelperson
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                ' Item data -1 filters only the tournament; a chosen line is added to the
                ' selection formula.
                If VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) = -1 Then
                    rptparam.SQLStmt = "{qTurnierteilnehmer_Einzelpersonen.Nr} = " & txtNr.Text
                Else
                    rptparam.SQLStmt = "{qTurnierteilnehmer_Einzelpersonen.Nr} = " & txtNr.Text & " and {qTurnierteilnehmer_Einzelpersonen.Zeile} = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
                End If
                txtFertig.Text = "J" 'kein print us preview
            Case 29 'Gesamtergebnis pro Teilnehmer
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                ' Builds the summary table over judges 1 to TKL.AnzWR, stored under Runde 0, which
                ' the query below reads back.
                Dim i As Integer : i = TKL.AnzWR
                Call ErgebnisDruck_Tabelle_erstellen_Zusammenfassung(1, i, 0)
                ' Here the round box holds the value matched against Paar_29; single quotes are
                ' doubled, so O'Neil becomes 'O''Neil' inside the literal.
                rptparam.SQLStmt = "SELECT * FROM turnier_ergebnisdruck WHERE Nr = " & txtNr.Text & " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " AND Runde = 0  AND Paar_29 = '" & Replace(txtRunde.Text, "'", "''") & "';"

                Select Case (Sprache_Renamed)
                    Case "DE" : rptparam.ReportName = DRANOVANReportPfad & "erg-pro-teilnehmer.rpt"
                    Case "EN" : rptparam.ReportName = DRANOVANReportPfad & "erg-pro-teilnehmer_en.rpt"
                    Case Else : rptparam.ReportName = DRANOVANReportPfad & "erg-pro-teilnehmer.rpt"
                End Select
                rptparam.WindowTitel = "Gesamtergebnis pro Teilnehmer"
                objThread.Start(rptparam)
            Case 30 'Wertungsrichterliste
                ' Two reports start back to back: judge assignments from qWREinteilung here and
                ' chair assignments from qcmeinteilung below, both with the same layout file and
                ' sorted by uhrzeit.
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                Select Case (Sprache_Renamed)
                    Case "DE" : rptparam.ReportName = DRANOVANReportPfad & "tu-wr-panels-pro-wr.rpt"
                    Case "EN" : rptparam.ReportName = DRANOVANReportPfad & "tu-wr-panels-pro-wr_en.rpt"
                    Case Else : rptparam.ReportName = DRANOVANReportPfad & "tu-wr-panels-pro-wr.rpt"
                End Select
                rptparam.SQLStmt = "SELECT * FROM qWREinteilung WHERE qWREinteilung.Nr = " & txtNr.Text & " ORDER BY uhrzeit;"
                rptparam.WindowTitel = "Wertungsrichter - Einsatzplan pro WR"
                objThread.Start(rptparam)

                ' A second Thread object is needed because the first one has already been started.
                Dim objThread1 As New System.Threading.Thread(AddressOf ReportStart)
                Select Case (Sprache_Renamed)
                    Case "DE" : rptparam.ReportName = DRANOVANReportPfad & "tu-wr-panels-pro-wr.rpt"
                    Case "EN" : rptparam.ReportName = DRANOVANReportPfad & "tu-wr-panels-pro-wr_en.rpt"
                    Case Else : rptparam.ReportName = DRANOVANReportPfad & "tu-wr-panels-pro-wr.rpt"
                End Select
                rptparam.SQLStmt = "SELECT * FROM qcmeinteilung WHERE qcmeinteilung.Nr = " & txtNr.Text & " ORDER BY uhrzeit;"
                rptparam.WindowTitel = "Chairman - Einsatzplan pro Chairman"
                objThread1.Start(rptparam)
            Case 31 'WR-Panels pro Fläche bzw. Klasse und Runde
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.ReportName = DRANOVANReportPfad & "tu-wr-panels-gesamt.rpt"
                ' All lines with round 0 list the whole tournament; all lines with a round list
                ' that round sorted by zeile and buchstabe; a chosen line needs a round, else
                ' message 31074 ends the handler.
                If VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) = -1 Then
                    If Val(txtRunde.Text) = 0 Then
                        rptparam.SQLStmt = "SELECT * FROM qWREinteilung WHERE qWREinteilung.Nr = " & txtNr.Text & ";"
                    Else
                        rptparam.SQLStmt = "SELECT * FROM qWREinteilung WHERE qWREinteilung.Nr = " & txtNr.Text & " AND qWREinteilung.runde = " & Val(txtRunde.Text) & " ORDER BY zeile, buchstabe;"
                    End If
                Else
                    If Val(txtRunde.Text) = 0 Then ret = DoMsg(31074, Nothing, Nothing) : Exit Sub
                    rptparam.SQLStmt = "SELECT * FROM qWREinteilung WHERE qWREinteilung.Nr = " & txtNr.Text & " AND qWREinteilung.zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " AND qWREinteilung.runde = " & txtRunde.Text & ";"
                End If
                rptparam.WindowTitel = "WR-Panels pro Fläche und Klasse"
                objThread.Start(rptparam)
            Case 32 'Gesamtergebnis für alle Paare - für HTML
                ' Writes the overall page for all couples of the chosen line (item data as Long)
                ' and opens it.
                HTMLErg = HTML_Wertungen_Alle_Paare(CInt(txtNr.Text), CLng(Val(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))), 0)
                OpenBrowser((HTMLErg))

            Case 33 'Turnierbericht (IDSF-Excel)
                HTMLErg = HTML_Turnierbericht("IDSF")
                OpenBrowser((HTMLErg))

            Case 34 'Gesamtergebnisse für Internet

                ' Round "0" is the value HTML_Wertungen receives for the overall page below.
                txtRunde.Text = "0"
                TKL.Nr = txtNr.Text
                TKL.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
                TKL.SeekNr()
                Dim maxSprung As Integer : maxSprung = TKL.MaxRunde

                If Not TKL.Flaeche = 0 Or Not TKL.Stream = 0 Then

                    ' Example: MaxRunde 4 builds GESAMT tables for rounds 1 to 3, then round 4
                    ' goes through the final builder.
                    For iRunde = 1 To maxSprung - 1
                        Call ErgebnisDruck_Tabelle_erstellen(1, 99, CInt(txtNr.Text), VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), iRunde, "GESAMT")
                    Next
                    Call ErgebnisDruck_Tabelle_erstellen_GESAMT_Finale(maxSprung, "GESAMT")
                End If
                ' Writes the GESAMT page with round 0 and opens it in the browser.
                HTMLErg = HTML_Wertungen( _
       CInt(txtNr.Text), VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) _
       , CInt(txtRunde.Text) _
       , "GESAMT")
                OpenBrowser((HTMLErg))

            Case 35 'Starter (Bundesland & Club)
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.ReportName = DRANOVANReportPfad & "TU-P-BLV-FORM.RPT"

                If VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) = -1 Then
                    ' All lines are listed in Reihenfolge, then Paar order; a line or round
                    ' narrows the same query.
                    rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & txtNr.Text & " ORDER BY Reihenfolge, Paar;"
                Else
                    If Val(txtRunde.Text) = 0 Then
                        rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & txtNr.Text & " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & " ORDER BY Reihenfolge, Paar;"
                    Else
                        rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & txtNr.Text & " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & "  AND Runde = " & Val(txtRunde.Text) & " ORDER BY Reihenfolge, Paar;"
                    End If
                End If

                rptparam.WindowTitel = "Starter (Formationen)"
                objThread.Start(rptparam)

            Case 36 'Startliste für alle Entschuldigten
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.ReportName = DRANOVANReportPfad & "tu-paare-entschuldigt_en.rpt"

                If VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) = -1 Then
                    rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer_mit_entschuldigten WHERE Nr = " & txtNr.Text & "  AND entschuldigt = TRUE;"
                Else
                    ' The query for excused couples filters on Zeile_korr rather than Zeile.
                    rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer_mit_entschuldigten WHERE Nr = " & txtNr.Text & " and Zeile_korr = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) & "  AND entschuldigt = TRUE;"
                End If

                rptparam.WindowTitel = "Entschuldigte Paare"
                objThread.Start(rptparam)


            Case 37 'Startgeldliste
                '06.03.2017: Mehrtägige Anmeldung
                Dim sMAS As String = PrivIniLesen("CheckInMehrtaegig", "", "")
                Dim sSqlStmt As String = CreateCheckInMehrtaegigSQL(sMAS, "qTurnierteilnehmer")

                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer " & sSqlStmt
                rptparam.ReportName = DRANOVANReportPfad & "tu-startgeld-liste.rpt"
                rptparam.WindowTitel = "Startgeldliste"
                objThread.Start(rptparam)

            Case 38 'ID-Liste
                '06.03.2017: Mehrtägige Anmeldung
                Dim sMAS As String = PrivIniLesen("CheckInMehrtaegig", "", "")
                Dim sSqlStmt As String = CreateCheckInMehrtaegigSQL(sMAS, "qTurnierteilnehmer")

                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                ' The appended AND needs the clause from CreateCheckInMehrtaegigSQL to contain a
                ' WHERE condition already; the WDSFMIN values are compared as text with the
                ' literal.
                rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmer " & sSqlStmt & " AND (EinzelpersonHerr_WDSFMIN > '80000000' OR EinzelpersonDame_WDSFMIN > '80000000');"
                rptparam.ReportName = DRANOVANReportPfad & "tu-id-liste.rpt"
                rptparam.WindowTitel = "ID-Liste (ohne WDSF-MIN-Paare!)"
                objThread.Start(rptparam)

            Case 39 'Statistik: Fehlende Paare
                ' StatistikErstellen01 supplies the tournament and line condition; cases 40 and 41
                ' use it the same way with other layouts.
                Dim s As String : s = StatistikErstellen01()
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.SQLStmt = "SELECT * FROM qStatistik WHERE " & s
                rptparam.ReportName = DRANOVANReportPfad & "stat-fehlende-paare.rpt"
                rptparam.WindowTitel = "Statistik: Fehlende Paare"
                objThread.Start(rptparam)
            Case 40 'Statistik: Länder
                Dim s As String : s = StatistikErstellen01()
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.SQLStmt = "SELECT * FROM qStatistik WHERE " & s
                rptparam.ReportName = DRANOVANReportPfad & "stat-laender.rpt"
                rptparam.WindowTitel = "Statistik: Länderstatistik"
                objThread.Start(rptparam)
            Case 41 'Statistik: Regionen
                Dim s As String : s = StatistikErstellen01()
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.SQLStmt = "SELECT * FROM qStatistik WHERE " & s
                rptparam.ReportName = DRANOVANReportPfad & "stat-regionen.rpt"
                rptparam.WindowTitel = "Statistik: Regionenstatistik"
                objThread.Start(rptparam)
            Case 42 'Urkunden
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                ' Cover sheets for every class of the tournament, German or English layout by
                ' language.
                rptparam.SQLStmt = "SELECT * FROM qTurnierklassen WHERE qTurnierklassen.Nr = " & txtNr.Text & ";"
                Select Case (Sprache_Renamed)
                    Case "DE"
                        rptparam.ReportName = DRANOVANReportPfad & "klassen_deckblatt.rpt"
                    Case "EN"
                        rptparam.ReportName = DRANOVANReportPfad & "klassen_deckblatt_en.rpt"
                    Case Else
                        rptparam.ReportName = DRANOVANReportPfad & "klassen_deckblatt.rpt"
                End Select
                rptparam.WindowTitel = "Deckblätter Turnierklassen"
                objThread.Start(rptparam)
            Case 43 'Startgeldliste Spezial
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                ' The query has no WHERE, so every row of that query is listed whatever tournament
                ' is chosen.
                rptparam.SQLStmt = "SELECT * FROM qTurnierteilnehmerBewerbeEMTeilnehmer;"
                rptparam.ReportName = DRANOVANReportPfad & "tu-startgeld-liste.rpt"
                rptparam.WindowTitel = "Startgeldliste spezial"
                objThread.Start(rptparam)
            Case 44
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.SQLStmt = "SELECT * FROM qTurnierklassen WHERE qTurnierklassen.Nr = " & txtNr.Text & ";"
                rptparam.ReportName = DRANOVANReportPfad & "startnummer-farbetiketten.rpt"
                rptparam.WindowTitel = "Farbetiketten Turnierklassen"
                objThread.Start(rptparam)
            Case 45 'Startnummern
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                ' The sort checkbox switches the start number order to descending; cases 48, 49
                ' and 51 do the same.
                If chkSortierreihenfolge.Checked Then strOrderClause = "DESC" Else strOrderClause = "ASC"
                ' The tournament title is added to each row as turnierbezeichnung with quotes
                ' doubled; bewerb_kurz > '' keeps rows with non-empty text, and NULL values fail
                ' the comparison.
                rptparam.SQLStmt = "SELECT *, '" & Replace(TSD.Bezeichnung, "'", "''") & "' AS turnierbezeichnung FROM startnummernbasis WHERE bewerb_kurz > '' ORDER BY startnummer " & strOrderClause & ";"
                rptparam.ReportName = DRANOVANReportPfad & "startnummern.rpt"
                rptparam.WindowTitel = "Startnummern"
                objThread.Start(rptparam)
            Case 46 'Ergebnisse in Access nach Einzeltänzen speichern
                ' A round is required before the results of this tournament, line and round are
                ' exported.
                If Val(txtRunde.Text) = 0 Then ret = DoMsg(31074, Nothing, Nothing) : Exit Sub
                ExportProDanceErgebnis(txtNr.Text, VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), txtRunde.Text)
            Case 47 'Ablaufplan nach Klassen sortiert
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                rptparam.ReportName = DRANOVANReportPfad & "ablaufplan_klassen.RPT"
                rptparam.SQLStmt = "SELECT * FROM qAbfolge WHERE Nr = " & txtNr.Text & ";"
                rptparam.WindowTitel = "Ablaufplan - intern nach Klassen sortiert"
                objThread.Start(rptparam)
            Case 48 'Startnummern 21 x 18
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                If chkSortierreihenfolge.Checked Then strOrderClause = "DESC" Else strOrderClause = "ASC"
                rptparam.SQLStmt = "SELECT *, '" & Replace(TSD.Bezeichnung, "'", "''") & "' AS turnierbezeichnung FROM startnummernbasis WHERE bewerb_kurz > '' ORDER BY startnummer " & strOrderClause & ";"
                rptparam.ReportName = DRANOVANReportPfad & "startnummern_21x18.rpt"
                rptparam.WindowTitel = "Startnummern 21 x 18 cm"
                objThread.Start(rptparam)
            Case 49 'Startnummern 20 x 17
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                If chkSortierreihenfolge.Checked Then strOrderClause = "DESC" Else strOrderClause = "ASC"
                rptparam.SQLStmt = "SELECT *, '" & Replace(TSD.Bezeichnung, "'", "''") & "' AS turnierbezeichnung FROM startnummernbasis WHERE bewerb_kurz > '' ORDER BY startnummer " & strOrderClause & ";"
                rptparam.ReportName = DRANOVANReportPfad & "startnummern_20x17.rpt"
                rptparam.WindowTitel = "Startnummern 20 x 17 cm"
                objThread.Start(rptparam)

            Case 50 'Inet-Gesamtprint
                ' Writes the whole HTML set in one run without opening a browser; each call
                ' overwrites HTMLErg.
                txtRunde.Text = "0"
                TKL.Nr = txtNr.Text
                TKL.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
                TKL.SeekNr()
                Dim maxSprung As Integer : maxSprung = TKL.MaxRunde

                '13.08.2008
                ErgebnisDruck_Tabelle_erstellen(1, 99, CInt(txtNr.Text), VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), maxSprung, "")
                HTMLErg = HTML_Wertungen(CInt(txtNr.Text), VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), maxSprung, "")
                HTMLErg = HTML_Turnierbericht("IN")
                HTMLErg = HTML_Wertungen_Alle_Paare(CInt(txtNr.Text), CLng(Val(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))), 0)
                HTMLErg = HTML_Turnierbericht("IDSF")
                ' Then the GESAMT tables and page as in case 34, with the round box set back to
                ' "0".
                txtRunde.Text = "0"
                TKL.Nr = txtNr.Text
                TKL.Zeile = VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
                TKL.SeekNr()
                maxSprung = TKL.MaxRunde

                If Not TKL.Flaeche = 0 Or Not TKL.Stream = 0 Then

                    For iRunde = 1 To maxSprung - 1
                        Call ErgebnisDruck_Tabelle_erstellen(1, 99, CInt(txtNr.Text), VB6.GetItemData(cboZeile, cboZeile.SelectedIndex), iRunde, "GESAMT")
                    Next
                    Call ErgebnisDruck_Tabelle_erstellen_GESAMT_Finale(maxSprung, "GESAMT")
                End If
                HTMLErg = HTML_Wertungen( _
           CInt(txtNr.Text), VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) _
           , CInt(txtRunde.Text) _
           , "GESAMT")
                ' Status text when the set is written; Refresh repaints the bar at once while the
                ' handler is still running.
                stbMeldung01Text01.Text = "Gesamtausgabe HTML-Files beendet"
                stbMeldung01.Refresh()

            Case 51
                Dim objThread As New System.Threading.Thread(AddressOf ReportStart)
                If chkSortierreihenfolge.Checked Then strOrderClause = "DESC" Else strOrderClause = "ASC"
                rptparam.SQLStmt = "SELECT *, '" & Replace(TSD.Bezeichnung, "'", "''") & "' AS turnierbezeichnung FROM startnummernbasis WHERE bewerb_kurz > '' ORDER BY startnummer " & strOrderClause & ";"
                rptparam.ReportName = DRANOVANReportPfad & "startnummern_15x17.rpt"
                rptparam.WindowTitel = "Startnummern 15 x 17 cm (WDSF small with advertising area)"
                objThread.Start(rptparam)


            Case Else
                ' Any unknown list index shows message 31049 with the index number.
                ret = DoMsg(31049, "Listen-Index: " & cboListen.SelectedIndex.ToString, Nothing)
                txtFertig.Text = "J" 'kein print us preview
        End Select

        ' When the form runs hidden it closes itself after the action; a visible form stays open
        ' for the next choice.
        If Visible = False Then
            Me.Close()
        End If
    End Sub

    ' Condition that follows WHERE for qStatistik: the tournament, and the chosen class line
    ' unless all lines (-1) are chosen.
    Private Function StatistikErstellen01() As String
        StatistikErstellen01 = "Nr = " & Val(txtNr.Text)
        ' SelectedIndex -1 means no entry is chosen; GetItemData is then not called and only the
        ' tournament is filtered.
        If cboZeile.SelectedIndex <> -1 Then
            If VB6.GetItemData(cboZeile, cboZeile.SelectedIndex) <> -1 Then
                StatistikErstellen01 = StatistikErstellen01 & " AND Zeile = " & VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
            End If
        End If
    End Function


End Class

' Runs a check-in desk for WDSF couples, who are identified by the two members' MINs typed into
' txtMINherr and txtMINdame. Each button handler builds its own DAO query against
' qTurnierteilnehmer, narrowed by the clause CreateCheckInMehrtaegigSQL builds from the
' CheckInMehrtaegig setting, and most handlers then confirm the pair in wdsf_paare.
' cmdCheckIn_Click passes control to CheckInZettelnDrucken, which validates the couple, applies
' the payment rule and starts two report threads for the slips. Only when that returns True does
' it mark the entries as checked in. hHerrNr and hDameNr carry the person numbers of the last
' lookup over to cmdBezahlt_Click, and ini flags read at load decide which controls self-check-in
' mode shows.
Imports DAO.DBEngine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Threading

Public Class frmWDSFCheckInSuche

    ''' <summary>
    ''' Ini switches returned by PrivIniLesen with default "0". A value of 1 turns on, in this
    ''' order, self-check-in mode, the paid-in-advance requirement and the operator override for
    ''' couples missing from wdsf_paare.
    ''' </summary>
    Private hCheckInWDSFSelf As Integer
    Private hCheckInWDSFSelfNurWennBezahlt As Integer
    Private hCheckInWDSFSelfOverrideMoeglich As Integer

    ''' <summary>
    ''' Person numbers of the last couple found. Failed lookups reset both to 0, and
    ''' cmdBezahlt_Click writes its update against whatever values they hold at that moment.
    ''' </summary>
    Private hHerrNr As Long = 0
    Private hDameNr As Long = 0

    ''' <summary>
    ''' Doubles each single quote so the value stays one string literal when pasted between quotes
    ''' into SQL. For example, a'b becomes a''b.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(CStr(value), "'", "''")
    End Function

    ''' <summary>
    ''' Looks up the couple with the herr MIN in the herr column and the dame MIN in the dame column
    ''' only, without the swapped order. If the pair is also in wdsf_paare, it opens the entry form
    ''' for it modally.
    ''' </summary>
    Private Sub cmdSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSuchen.Click
        ' Daten der Paare in Form übernehmen
        Dim herr_vnam As String = ""
        Dim herr_znam As String = ""
        Dim dame_vnam As String = ""
        Dim dame_znam As String = ""

        Dim rs As DAO.Recordset
        Dim rs2 As DAO.Recordset

        Dim strSQL As String
        Dim CheckInMehrtaegig As String

        CheckInMehrtaegig = PrivIniLesen("CheckInMehrtaegig", "", "")

        ' The text from CreateCheckInMehrtaegigSQL is followed directly by AND conditions, so it
        ' supplies the WHERE part that limits rows according to the CheckInMehrtaegig setting.
        strSQL = "SELECT * FROM qTurnierteilnehmer " & CreateCheckInMehrtaegigSQL(CheckInMehrtaegig, "qTurnierteilnehmer") & " AND EinzelpersonHerr_WDSFMIN = '" & SqlText(Me.txtMINherr.Text) & "' " & " AND EinzelpersonDame_WDSFMIN = '" & SqlText(Me.txtMINdame.Text) & "' "

        rs = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", O_NONE, Nothing)

        ' Only the zero test of RecordCount is relied on. For a DAO dynaset the count reflects the
        ' rows visited so far, so a nonzero value just means at least one match.
        If rs.RecordCount = 0 Then
            'Paar nicht aufgefunden
            MessageBox.Show("Couple with these 2 MINs not found!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
            hHerrNr = 0
            hDameNr = 0
        Else
            ' Names and numbers come from the first matching row; further rows for the same couple
            ' are not read here.
            DbTblToKon(rs, herr_vnam, "EinzelpersonHerr_Vorname")
            DbTblToKon(rs, herr_znam, "EinzelpersonHerr_Zuname")
            DbTblToKon(rs, dame_vnam, "EinzelpersonDame_Vorname")
            DbTblToKon(rs, dame_znam, "EinzelpersonDame_Zuname")
            DbTblToKon(rs, hHerrNr, "EinzelpersonHerr_Nr")
            DbTblToKon(rs, hDameNr, "EinzelpersonDame_Nr")

            strSQL = "SELECT * FROM wdsf_paare WHERE herr_min = '" & SqlText(Me.txtMINherr.Text) & "'  " & " AND dame_min = '" & SqlText(Me.txtMINdame.Text) & "';"

            rs2 = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", O_NONE, Nothing)

            If rs2.RecordCount = 0 Then
                'Paar nicht in der WDSF-Datenbank aufgefunden
                MessageBox.Show("Couple not found in WDSF database! Couple is not allowed to start!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                hHerrNr = 0
                hDameNr = 0
            Else
                ' Paar ist korrekt und wird angemeldet
                Dim neueNennung As New frmNennungen
                ' frmNennungen receives its row through glbNennungenNr and glbNennungenZeile, plus
                ' a Tag of surname;first name pairs with the herr first. The globals are cleared
                ' after the modal dialog returns, so a later opening does not see them.
                DbTblToKon(rs, glbNennungenNr, "Nr")
                DbTblToKon(rs, glbNennungenZeile, "Zeile")
                neueNennung.Tag = herr_znam & ";" & herr_vnam & ";" & dame_znam & ";" & dame_vnam
                neueNennung.ShowDialog()
                glbNennungenNr = 0
                glbNennungenZeile = 0
            End If

            DbXCloseRecordset(rs2)
        End If

        DbXCloseRecordset(rs)
    End Sub

    ''' <summary>
    ''' Stores the window position so FensterPosLesen can restore it the next time the form loads.
    ''' </summary>
    Private Sub WDSFCheckInSuche_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FensterPosSchreiben(Me, Nothing)
    End Sub

    Private Sub WDSFCheckInSuche_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fs As Integer = 0
        ' FontCommand.Size is 12 only while FensterPosLesen runs; the previous size is restored
        ' right after that call.
        fs = FontCommand.Size
        FontCommand.Size = 12

        Dim bGridColumn As DataGridViewTextBoxColumn
        Dim nGridColumn As DataGridViewTextBoxColumn
        Dim bezahltGridColumn As DataGridViewCheckBoxColumn

        FensterPosLesen(Me, Nothing, Nothing)
        FontCommand.Size = fs

        ' Only an exact value of 1 enables a mode; a missing entry falls back to "0".
        hCheckInWDSFSelf = PrivIniLesen("CheckInWDSFSelf", "0", "")
        hCheckInWDSFSelfNurWennBezahlt = PrivIniLesen("CheckInWDSFSelfNurWennBezahlt", "0", "")
        hCheckInWDSFSelfOverrideMoeglich = PrivIniLesen("CheckInWDSFSelfOverrideMoeglich", "0", "")

        ' Self-check-in mode leaves only Check In and Reset visible, so a couple can only enter
        ' MINs and check in. The search, entry-fee and paid buttons and the fee grid appear only
        ' in the staffed-desk mode.
        If hCheckInWDSFSelf = 1 Then
            Me.cmdCheckIn.Visible = True
            Me.cmdReset.Visible = True
            Me.cmdEntryFee.Visible = False
            Me.cmdSuchen.Visible = False
            Me.gridKlassen.Visible = False
            Me.cmdBezahlt.Visible = False
        Else
            Me.cmdCheckIn.Visible = True
            Me.cmdReset.Visible = True
            Me.cmdEntryFee.Visible = True
            Me.cmdSuchen.Visible = True
            Me.gridKlassen.Visible = True
            Me.cmdBezahlt.Visible = True
        End If

        ' Columns are added in the order Bewerb, Nenngeld, NenngeldBezahlt. This matches the
        ' indexes 0, 1 and 2 passed to GridHeaderSetup and the field order cmdEntryFee_Click hands
        ' to DbTableToGrid.
        bGridColumn = New DataGridViewTextBoxColumn
        bGridColumn.Name = "Bewerb"
        Me.gridKlassen.Columns.Add(bGridColumn)
        GridHeaderSetup(Me.gridKlassen, 0&, "Bewerb", "LEFT", 120, Color.WhiteSmoke)

        nGridColumn = New DataGridViewTextBoxColumn
        nGridColumn.Name = "Nenngeld"
        Me.gridKlassen.Columns.Add(nGridColumn)
        GridHeaderSetup(Me.gridKlassen, 1&, "Betrag", "RIGHT", 120, Color.WhiteSmoke)

        bezahltGridColumn = New DataGridViewCheckBoxColumn
        bezahltGridColumn.Name = "NenngeldBezahlt"
        Me.gridKlassen.Columns.Add(bezahltGridColumn)
        GridHeaderSetup(Me.gridKlassen, 2&, "bezahlt", "CENTER", 120, Color.WhiteSmoke)
    End Sub

    ''' <summary>
    ''' Finds the couple's entries and refuses if they are already checked in or present. Otherwise
    ''' it lets CheckInZettelnDrucken validate and print, and only when that returns True it sets
    ''' the check-in flag in turnier_teilnehmer.
    ''' </summary>
    Private Sub cmdCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheckIn.Click
        Dim strSQL As String
        Dim rs As DAO.Recordset

        Dim CheckInMehrtaegig As String

        Dim CheckedIn As Boolean
        Dim isAnwesend As Boolean
        Dim xCheckInZettelGedruckt As Boolean

        Dim xHerrNr As Long
        Dim xDameNr As Long
        Dim anz As Long

        Dim herrNr As Long = 0
        Dim dameNr As Long = 0
        Dim CheckInAnwesend As Integer = 0

        ' Versuchtes Einchecken melden!
        cmdCheckIn.Text = "Checking in ... please wait until documents are printed!"
        ' The button is disabled and relabelled before any work starts, and every exit path below
        ' restores its text and enables it again.
        cmdCheckIn.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        lblFehlermeldung.Text = ""
        lblFehlermeldung.BackColor = Me.BackColor
        lblFehlermeldung.Refresh()

        CheckInMehrtaegig = PrivIniLesen("CheckInMehrtaegig", "", "")

        ' Matches the MINs in either order, so a couple typed with the two fields swapped still
        ' matches. Entries marked entschuldigt are left out.
        strSQL = "SELECT * FROM qTurnierteilnehmer " & CreateCheckInMehrtaegigSQL(CheckInMehrtaegig, "qTurnierteilnehmer") & " AND NOT entschuldigt " _
                & " AND ( (EinzelpersonHerr_WDSFMIN = '" & SqlText(Me.txtMINherr.Text) & "' " _
                & " AND EinzelpersonDame_WDSFMIN = '" & SqlText(Me.txtMINdame.Text) & "') " _
                & "  OR (EinzelpersonHerr_WDSFMIN = '" & SqlText(Me.txtMINdame.Text) & "' " _
                & " AND EinzelpersonDame_WDSFMIN = '" & SqlText(Me.txtMINherr.Text) & "') );"

        rs = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", O_NONE, Nothing)

        If rs.RecordCount = 0 Then
            'Paar nicht aufgefunden
            MessageBox.Show("Couple with these 2 MINs not found!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
            hHerrNr = 0
            hDameNr = 0
            DbXCloseRecordset(rs)
            cmdCheckIn.Text = "Check In"
            cmdCheckIn.Enabled = True
            Cursor.Current = Cursors.Default
        Else
            ' Daten zur Verarbeitung zwischenspeichern und bis zum Ende merken!
            DbTblToKon(rs, herrNr, "EinzelpersonHerr_Nr")
            ' Only the first row's numbers and flags are kept. The recordset is closed before
            ' printing, because CheckInZettelnDrucken runs its own query.
            DbTblToKon(rs, dameNr, "EinzelpersonDame_Nr")

            DbTblToKon(rs, CheckedIn, "CheckedIn")
            DbTblToKon(rs, isAnwesend, "anwesend")
            DbXCloseRecordset(rs)

            ' If either CheckedIn or anwesend is already set on that row, the self-service path
            ' stops and sends the couple to the normal desk.
            If CheckedIn Or isAnwesend Then
                'Einchecken ist nicht mehr möglich
                MessageBox.Show("Couple did check in before - please go to the normal Check-In-Desk!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                cmdCheckIn.Text = "Check In"
                cmdCheckIn.Enabled = True
                Cursor.Current = Cursors.Default
            Else
                ' xHerrNr and xDameNr are passed ByRef. The UPDATE below uses herrNr and dameNr
                ' read from the first row instead.
                xCheckInZettelGedruckt = CheckInZettelnDrucken(Me.txtMINherr.Text, Me.txtMINdame.Text, xHerrNr, xDameNr)

                If xCheckInZettelGedruckt Then
                    ' SQL_Stmt für das Einchecken setzen
                    stbMeldung.Text = "Check In being performed ..."
                    ssMeldung.Refresh()

                    ' CheckInAnwesend = 1 switches the column that records the check-in from
                    ' CheckedIn to anwesend. cmdBezahlt_Click makes the same choice.
                    CheckInAnwesend = PrivIniLesen("CheckInAnwesend", "0", "")

                    If CheckInAnwesend = 1 Then
                        ' Anwesendcodierung = neue Methode hat hier keine Auswirkung !!!
                    End If

                    strSQL = "UPDATE turnier_teilnehmer "

                    If CheckInAnwesend = 1 Then
                        strSQL = strSQL & "SET anwesend = TRUE "
                    Else
                        strSQL = strSQL & "SET CheckedIn = TRUE "
                    End If

                    ' The update hits every turnier_teilnehmer row of this Herr/Dame pair within
                    ' the CheckInMehrtaegig clause, so all of the couple's entries in that range
                    ' are checked in at once. With dbFailOnError, a failing update raises an error
                    ' and is rolled back.
                    strSQL = strSQL & CreateCheckInMehrtaegigSQL(CheckInMehrtaegig, "turnier_teilnehmer") & " AND Herr = " & herrNr _
                            & "  AND Dame = " & dameNr & ";"

                    anz = DbXExecute(dbDRANOVAN, strSQL, DAO.RecordsetOptionEnum.dbFailOnError, 0, Nothing)

                    stbMeldung.Text = ""
                    ssMeldung.Refresh()
                End If

                ' When the slips were started, waits in 1000 ms steps until a window named
                ' frmCRViewer is visible; the button stays disabled with the wait text meanwhile.
                Do While xCheckInZettelGedruckt AndAlso Not FensterSichtbar("frmCRViewer")
                    Wait(1000)
                Loop

                cmdCheckIn.Text = "Check In"
                cmdCheckIn.Enabled = True
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the couple again and, when allowed, starts printing the herr and dame check-in
    ''' slips. It returns True only once both report threads are started, and False on not found,
    ''' WDSF rejection or the unpaid-fee rule. As side effects it sets hHerrNr, hDameNr and the
    ''' couple label.
    ''' </summary>
    Public Function CheckInZettelnDrucken(ByVal xMINherr, ByVal xMINdame, ByRef xHerrNr, ByRef xDameNr) As Boolean
        Dim rs As DAO.Recordset
        Dim rs2 As DAO.Recordset
        Dim rsZusatztext As DAO.Recordset

        Dim pruef_bewerb As String
        Dim pruef_paar As Integer
        Dim pruef_bewerbid As String
        Dim pruef_datum As Date
        Dim pruef_bgbetrag As Integer
        Dim pruef_bgbezahlt As Integer

        Dim xreportdestination As Integer = 0
        Dim herrVorname As String
        Dim herrNachname As String
        Dim dameVorname As String
        Dim dameNachname As String

        Dim referenzZusatztext As String
        Dim CheckInMehrtaegig As String
        Dim paarInfo As String
        Dim bundesland As String
        Dim wdsf_pruefung_notwendig As String
        Dim knr As Integer

        Dim strSQL As String
        Dim bewerbsInfoString As String
        Dim xReturn As Boolean

        Dim xPaarAnwesend As Integer

        Dim rptPar As ReportParameter

        Dim CheckInZettel01 As Thread
        Dim CheckInZettel02 As Thread

        Dim xKlonk As Long

        herrNachname = ""
        herrVorname = ""
        dameNachname = ""
        dameVorname = ""
        bundesland = ""
        ' Starts as "J", so the WDSF check applies unless the row's
        ' pruefung_gegen_wdsfdb_notwendig field supplies another value.
        wdsf_pruefung_notwendig = "J"
        paarInfo = ""
        xReturn = False
        xPaarAnwesend = 0

        Cursor.Current = Cursors.WaitCursor

        CheckInMehrtaegig = PrivIniLesen("CheckInMehrtaegig", "", "")

        xReportDestination = PrivIniLesen("ReportDestination", "0", "")
        ' These two flags are read again on every call, so a changed ini value takes effect at the
        ' next check-in without reopening the form.
        hCheckInWDSFSelfNurWennBezahlt = PrivIniLesen("CheckInWDSFSelfNurWennBezahlt", "0", "")
        hCheckInWDSFSelfOverrideMoeglich = PrivIniLesen("CheckInWDSFSelfOverrideMoeglich", "0", "")

        strSQL = "SELECT * FROM turnier_zusatztexte WHERE nr = " & Aktuell.Nr _
                & "  AND zeile = 0" _
                & "  AND runde = 0" _
                & "  AND art = 'CHECKINFORMULAR';"

        rsZusatztext = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", O_NONE, Nothing)
        ' The additional text is taken only when exactly one CHECKINFORMULAR row exists for
        ' Aktuell.Nr; with none or several it stays unset.
        If rsZusatztext.RecordCount = 1 Then
            DbTblToKon(rsZusatztext, referenzZusatztext, "zusatztext")
        End If
        DbXCloseRecordset(rsZusatztext)

        strSQL = "SELECT * FROM qTurnierteilnehmer " & CreateCheckInMehrtaegigSQL(CheckInMehrtaegig, "qTurnierteilnehmer") & " AND NOT entschuldigt " _
                & " AND ( (EinzelpersonHerr_WDSFMIN = '" & SqlText(xMINherr) & "' " _
                & " AND EinzelpersonDame_WDSFMIN = '" & SqlText(xMINdame) & "') " _
                & "  OR (EinzelpersonHerr_WDSFMIN = '" & SqlText(xMINdame) & "' " _
                & " AND EinzelpersonDame_WDSFMIN = '" & SqlText(xMINherr) & "') );"

        rs = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", O_NONE, Nothing)


        ' Check In-Zettel drucken - im aktuellen Anmeldezeitraum!
        ' Alle Paarungen mit den Mitgliedsnummern werden über alle Bewerbe ausgedruckt.

        If rs.RecordCount = 0 Then
            'Paar nicht aufgefunden
            MessageBox.Show("Couple with these 2 MINs not found!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
            hHerrNr = 0
            hDameNr = 0
            DbXCloseRecordset(rs)
        Else
            ' Daten zur Verarbeitung zwischenspeichern und bis zum Ende merken!
            xPaarAnwesend = 1

            DbTblToKon(rs, herrVorname, "EinzelpersonHerr_Vorname")
            DbTblToKon(rs, herrNachname, "EinzelpersonHerr_Zuname")
            DbTblToKon(rs, dameVorname, "EinzelpersonDame_Vorname")
            DbTblToKon(rs, dameNachname, "EinzelpersonDame_Zuname")
            DbTblToKon(rs, hHerrNr, "EinzelpersonHerr_Nr")
            DbTblToKon(rs, hDameNr, "EinzelpersonDame_Nr")
            DbTblToKon(rs, bundesland, "AbkBundesland_TextEN")
            DbTblToKon(rs, wdsf_pruefung_notwendig, "pruefung_gegen_wdsfdb_notwendig")

            paarInfo = herrNachname & ", " & herrVorname & " - " & dameNachname & ", " & dameVorname & " / " & bundesland
            lblPaarinformation.Text = paarInfo

            strSQL = "SELECT * FROM wdsf_paare WHERE (herr_min = '" & SqlText(xMINherr) & "' " _
                    & "  AND dame_min = '" & SqlText(xMINdame) & "') " _
                    & "   OR (herr_min = '" & SqlText(xMINdame) & "' " _
                    & "  AND dame_min = '" & SqlText(xMINherr) & "');"

            rs2 = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", O_NONE, Nothing)

            ' The wdsf_paare lookup also accepts swapped MINs. A missing pair only matters when
            ' the row demands the check with "J".
            If rs2.RecordCount = 0 And wdsf_pruefung_notwendig = "J" Then
                'Paar nicht in der WDSF-Datenbank aufgefunden
                MessageBox.Show("Couple not found in WDSF database! Couple is not allowed to start!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)

                ' With the override flag set, the operator can still admit the couple. The
                ' question defaults to No, and any answer other than Yes rejects the couple
                ' exactly as it would without the override.
                If hCheckInWDSFSelfOverrideMoeglich = 1 Then
                    xKlonk = MessageBox.Show("Should couple be checked in anyway?", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                    If xKlonk = DialogResult.Yes Then
                        ' no change
                    Else
                        hHerrNr = 0
                        hDameNr = 0
                        xPaarAnwesend = 0
                    End If
                Else
                    hHerrNr = 0
                    hDameNr = 0
                    xPaarAnwesend = 0
                End If
            End If

            If xPaarAnwesend = 1 Then
                stbMeldung.Text = "Check In started ..."
                ssMeldung.Refresh()

                bewerbsInfoString = ""
                ' knr starts at -1 (True) and drops to 0 once any entry is unpaid. Example:
                ' entries with nenngeld_bezahlt True, False, True leave knr = 0, so Not knr is -1
                ' and, with the paid-only flag set, printing is refused.
                knr = -1

                ' Walks every entry of the couple, from the first row to EOF, reading event,
                ' couple number, date and fee state for each.
                Do Until rs.EOF
                    DbTblToKon(rs, pruef_bewerb, "bezeichnung_lang")
                    DbTblToKon(rs, pruef_paar, "Paar")
                    DbTblToKon(rs, pruef_bewerbid, "pruefbuchstabe")
                    DbTblToKon(rs, pruef_datum, "Datum")
                    DbTblToKon(rs, pruef_bgbetrag, "nenngeld_betrag")
                    DbTblToKon(rs, pruef_bgbezahlt, "nenngeld_bezahlt")

                    ' Not on an Integer is bitwise. A paid flag read as True (-1) gives 0 and
                    ' leaves knr alone, while an unpaid 0 gives -1 and clears knr.
                    If Not pruef_bgbezahlt Then
                        knr = 0
                    End If

                    'Infostring für Bewerbsinformation zusammenstellen.
                    bewerbsInfoString = bewerbsInfoString & pruef_datum & ": " & pruef_bewerb & " - " & CStr(pruef_paar) & "/" & pruef_bewerbid & " / " & pruef_bgbetrag & " - " & pruef_bgbezahlt & Chr(13) & Chr(10)

                    rs.MoveNext()

                Loop

                ' On refusal, only the orange message is shown and xReturn stays False. The caller
                ' then neither updates the database nor waits for the viewer.
                If (hCheckInWDSFSelfNurWennBezahlt = 1) And (Not knr) Then
                    lblFehlermeldung.Text = "Self-Check In only when entry fee paid in advance! Please go the Check In counter!"
                    lblFehlermeldung.BackColor = Color.Orange
                Else

                    'Herrencheckinzettel drucken.
                    stbMeldung.Text = "Print Check In form ..."
                    ssMeldung.Refresh()

                    ' Each slip runs ReportStart on its own thread, so the form keeps running
                    ' while the reports render. Both slips use the same couple query; the herr
                    ' slip uses CheckInZettel01.rpt.
                    CheckInZettel01 = New Threading.Thread(AddressOf ReportStart)
                    rptPar.ReportName = DRANOVANReportPfad & "CheckInZettel01.rpt"
                    rptPar.SQLStmt = "SELECT * FROM qTurnierteilnehmer " & CreateCheckInMehrtaegigSQL(CheckInMehrtaegig, "qTurnierteilnehmer") & " AND NOT entschuldigt " _
                                     & " AND ( (EinzelpersonHerr_WDSFMIN = '" & SqlText(xMINherr) & "' " _
                                     & " AND EinzelpersonDame_WDSFMIN = '" & SqlText(xMINdame) & "') " _
                                     & "  OR (EinzelpersonHerr_WDSFMIN = '" & SqlText(xMINdame) & "' " _
                                     & " AND EinzelpersonDame_WDSFMIN = '" & SqlText(xMINherr) & "')) "

                    rptPar.WindowTitel = "Check In-Zettel Herr"

                    ' The ReportDestination ini value (default 0) is passed on, only trimmed.
                    rptPar.ReportDestination = Trim(xReportDestination)
                    rptPar.FreieParameter = ""

                    CheckInZettel01.Start(rptPar)

                    'Damencheckinzettel drucken.
                    CheckInZettel02 = New Thread(AddressOf ReportStart)

                    ' rptPar is filled again for the dame slip after the first thread has started.
                    ' This slip uses CheckInZettel02.rpt, and its FreieParameter entries, in the
                    ' form name#property#value, suppress Section3 and GroupFooterSection1.
                    rptPar.ReportName = DRANOVANReportPfad & "CheckInZettel02.rpt"
                    rptPar.SQLStmt = "SELECT * FROM qTurnierteilnehmer " & CreateCheckInMehrtaegigSQL(CheckInMehrtaegig, "qTurnierteilnehmer") & " AND NOT entschuldigt " _
                                     & " AND ( (EinzelpersonHerr_WDSFMIN = '" & SqlText(xMINherr) & "' " _
                                     & " AND EinzelpersonDame_WDSFMIN = '" & SqlText(xMINdame) & "') " _
                                     & "  OR (EinzelpersonHerr_WDSFMIN = '" & SqlText(xMINdame) & "' " _
                                     & " AND EinzelpersonDame_WDSFMIN = '" & SqlText(xMINherr) & "')) "
                    rptPar.WindowTitel = "Check In-Zettel Dame"

                    rptPar.ReportDestination = Trim(xReportDestination)
                    rptPar.FreieParameter = "VAR01=Section3#Suppress#true;VAR02=GroupFooterSection1#Suppress#true"

                    CheckInZettel02.Start(rptPar)

                    ' True means both print threads were started, not that printing has finished.
                    ' cmdCheckIn_Click waits for the frmCRViewer window separately.
                    xReturn = True
                End If

            End If

            ' rs2 is opened only on the found branch, so both closes stay inside it.
            DbXCloseRecordset(rs2)
            DbXCloseRecordset(rs)
        End If

        stbMeldung.Text = ""
        ssMeldung.Refresh()
        Cursor.Current = Cursors.Default

        Return xReturn
    End Function

    ''' <summary>
    ''' Shows the couple's entries and fees in gridKlassen after the same either-order lookup and
    ''' WDSF check. It stores hHerrNr and hDameNr for a following cmdBezahlt_Click.
    ''' </summary>
    Private Sub cmdEntryFee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEntryFee.Click
        ' Daten der Paare in Form übernehmen
        Dim herr_vnam As String = ""
        Dim herr_znam As String = ""

        Dim dame_vnam As String = ""
        Dim dame_znam As String = ""
        Dim dms As String = ""
        Dim bundesland As String = ""

        Dim rptPar As ReportParameter

        Dim rs As DAO.Recordset
        Dim rs2 As DAO.Recordset

        Dim strSQL As String

        Dim CheckInMehrtaegig As String

        CheckInMehrtaegig = PrivIniLesen("CheckInMehrtaegig", "", "")

        strSQL = "SELECT * FROM qTurnierteilnehmer " & CreateCheckInMehrtaegigSQL(CheckInMehrtaegig, "qTurnierteilnehmer") & " AND ( (EinzelpersonHerr_WDSFMIN = '" & SqlText(Me.txtMINherr.Text) & "' " _
                & " AND EinzelpersonDame_WDSFMIN = '" & SqlText(Me.txtMINdame.Text) & "') " _
                & "  OR (EinzelpersonHerr_WDSFMIN = '" & SqlText(Me.txtMINdame.Text) & "' " _
                & " AND EinzelpersonDame_WDSFMIN = '" & SqlText(Me.txtMINherr.Text) & "') );"

        rs = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", O_NONE, Nothing)

        If rs.RecordCount = 0 Then
            'Paar nicht aufgefunden
            MessageBox.Show("Couple with these 2 MINs not found!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
            hHerrNr = 0
            hDameNr = 0
        Else
            DbTblToKon(rs, herr_vnam, "EinzelpersonHerr_Vorname")
            DbTblToKon(rs, herr_znam, "EinzelpersonHerr_Zuname")
            DbTblToKon(rs, dame_vnam, "EinzelpersonDame_Vorname")
            DbTblToKon(rs, dame_znam, "EinzelpersonDame_Zuname")
            DbTblToKon(rs, hHerrNr, "EinzelpersonHerr_Nr")
            DbTblToKon(rs, hDameNr, "EinzelpersonDame_Nr")
            DbTblToKon(rs, bundesland, "AbkBundesland_TextEN")
            dms = herr_znam & ", " & herr_vnam & " - " & dame_znam & ", " & dame_vnam & " / " & bundesland
            lblPaarinformation.Text = dms

            strSQL = "SELECT * FROM wdsf_paare WHERE (herr_min = '" & SqlText(Me.txtMINherr.Text) & "' " _
                    & "  AND dame_min = '" & SqlText(Me.txtMINdame.Text) & "') " _
                    & "   OR (herr_min = '" & SqlText(Me.txtMINdame.Text) & "' " _
                    & "  AND dame_min = '" & SqlText(Me.txtMINherr.Text) & "');"

            rs2 = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", O_NONE, Nothing)

            ' Unlike CheckInZettelnDrucken, this path ignores pruefung_gegen_wdsfdb_notwendig and
            ' offers no override.
            If rs2.RecordCount = 0 Then
                'Paar nicht in der WDSF-Datenbank aufgefunden
                MessageBox.Show("Couple not found in WDSF database! Couple is not allowed to start!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                hHerrNr = 0
                hDameNr = 0
            Else
                ' Paar ist korrekt - Nenngelder anzeigen
                Dim strBew As String
                strBew = ""

                ' DbTableToGrid receives the recordset that is already open, with the three field
                ' names in the grid's column order.
                DbTableToGrid(dbDRANOVAN, rs, gridKlassen, "Klassenbezeichnung_kurz;nenngeld_betrag;nenngeld_bezahlt", "Nr", "", 0, "", "")
            End If

            DbXCloseRecordset(rs2)
        End If

        DbXCloseRecordset(rs)
    End Sub

    ''' <summary>
    ''' Marks the stored couple's entries as paid and checked in with one update, using hHerrNr and
    ''' hDameNr from the last lookup; a failed lookup leaves them at 0. All rows of the pair within
    ''' the CheckInMehrtaegig clause are updated.
    ''' </summary>
    Private Sub cmdBezahlt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBezahlt.Click
        Dim rs As DAO.Recordset
        Dim anz As Long
        Dim strSQL As String

        Dim CheckInMehrtaegig As String
        Dim CheckInAnwesend As Integer = 0

        CheckInMehrtaegig = PrivIniLesen("CheckInMehrtaegig", "", "")
        CheckInAnwesend = PrivIniLesen("CheckInAnwesend", "0", "")

        If CheckInAnwesend = 1 Then
            ' Anwesendcodierung = neue Methode hat hier keine Auswirkung !!!
        End If

        ' The trailing comma is completed by whichever check-in column CheckInAnwesend selects.
        strSQL = "UPDATE turnier_teilnehmer SET nenngeld_bezahlt = TRUE, "

        If CheckInAnwesend = 1 Then
            strSQL = strSQL & "anwesend = TRUE "
        Else
            strSQL = strSQL & "CheckedIn = TRUE "
        End If

        strSQL = strSQL & CreateCheckInMehrtaegigSQL(CheckInMehrtaegig, "turnier_teilnehmer") & " AND Herr = " & hHerrNr _
                & "  AND Dame = " & hDameNr & ";"

        ' dbFailOnError makes a failing update raise an error and roll back.
        anz = DbXExecute(dbDRANOVAN, strSQL, DAO.RecordsetOptionEnum.dbFailOnError, 0, Nothing)
    End Sub

    Private Sub txtMINdame_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMINdame.LostFocus
    End Sub

    Private Sub txtMINherr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMINherr.TextChanged
        ' After eight characters in the herr MIN, focus moves to the dame field with its text
        ' selected, so it can be typed over directly.
        If Len(txtMINherr.Text) = 8 Then
            txtMINdame.Focus()
            txtMINdame.SelectAll()
        End If
    End Sub

    Private Sub txtMINdame_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMINdame.TextChanged
        ' Only in self-check-in mode does the eighth character of the dame MIN trigger Check In
        ' automatically. PerformClick runs the click handler before focus returns to the herr
        ' field for the next couple.
        If hCheckInWDSFSelf = 1 Then

            If Len(txtMINdame.Text) = 8 Then
                Me.cmdCheckIn.PerformClick()
                txtMINherr.Focus()
                txtMINherr.SelectAll()
            End If
        End If
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        ' Clears the error label and both MINs, then puts focus back on the herr field. Clearing
        ' the texts fires the TextChanged handlers, which do nothing at length 0.
        lblFehlermeldung.Text = ""
        lblFehlermeldung.BackColor = Me.BackColor
        lblFehlermeldung.Refresh()

        txtMINherr.Text = ""
        txtMINdame.Text = ""

        txtMINherr.Focus()

    End Sub
End Class

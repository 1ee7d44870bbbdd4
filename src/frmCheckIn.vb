' Shows the participant pairs of one tournament class, or of several tournament numbers, in a flex
' grid where staff mark pairs as checked in or excused, cycle the Startbuch state, and toggle fee
' paid and presence; each click is written straight back through TN.Save. The Load handler builds
' the columns and calls CheckIn_Form_Laden, which picks a query from glbCheckInZeile and the
' CheckInMehrtaegig ini value, fills one row per distinct pair name and closes the grid with a
' marker row. The hidden Zeile column carries "Nr;Zeile" for every row so click handlers can seek
' the pair and class again. Four counters of checked-in and excused pairs, split by whether a pair
' is seeded for a later round, are kept in step by the loader and the click handler and shown in
' three labels. CheckIn_Form_Laden only appends rows and adds to the counters, so every caller
' clears both first.
Imports DAO
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmCheckIn
    Inherits System.Windows.Forms.Form

    '**************************************************************************************************************************************************************
    '*
    '*  NICHT ÄNDERN: Tools, Chreck_in_mehrtaegig zeigt auf 9996 bei der Filterung nach allen eingecheckten Paaren
    '*
    '**************************************************************************************************************************************************************

    Private IsInitializing As Boolean

#Region "Objekte/Klassen"
    ''' <summary>
    ''' TSD, TN and TKL are reused for every lookup: the code sets their Nr (and Zeile, Paar)
    ''' properties and calls SeekNr before reading any result, so each read reflects only the most
    ''' recent seek on that object.
    ''' </summary>
    Private TSD As New cTurnierstammdaten
    Private TN As New cTurnierteilnehmer
    Private TKL As New cTurnierklassen
#End Region

#Region "Private Variable"

    Private Alter As Integer
    Private strAlter As String
    Private Klasse As Integer
    Private strKlasse As String
    Private Disziplin As Integer
    Private strDisziplin As String
    Private Turnierart As Integer
    Private strTurnierart As String
    Private RArtNr As Integer
    Private Rundenart As String
    Private Flaeche As Short
    Private ArtAuswertung As Integer

    'beibehalten (aus VBA)

    Private hNrOrig As Integer
    ''' <summary>
    ''' hZeileOrig keeps the glbCheckInZeile value of the last load; the click handler compares it
    ''' with 9990 to tell the single-class view from the 9996 to 9999 list views, and the loader
    ''' uses it to decide on the final progress line.
    ''' </summary>
    Private hZeileOrig As Integer
    Private hGesSpaltenBreite As Integer
    Private hGesZeilenHoehe As Integer
    ''' <summary>
    ''' True from Load until CheckIn_Form_Laden has sized the grid; the Resize handler does nothing
    ''' while it is set, because the saved sizes it scales from are not valid before then.
    ''' </summary>
    Private hFormWirdGeladen As Boolean
    ''' <summary>
    ''' Records whether rows are currently hidden, set both by the text search and by a click on a
    ''' pair name; a Paar-column click while it is True shows all rows again instead of filtering.
    ''' </summary>
    Private hGefiltert As Boolean

    ''' <summary>
    ''' Checked-in and excused counts, each split in two: the Stern counters take pairs whose
    ''' GesetztFuerRunde is above 1, the others take the rest. The labels print them as plain +
    ''' Stern, e.g. 5 normal and 2 seeded checked-in pairs show "5 + 2". hAnzPaareGefunden counts
    ''' the loader's outer loop passes.
    ''' </summary>
    Private hAnzPaareCheckedIn As Integer
    Private hAnzPaareCheckedInStern As Integer
    Private hAnzPaareEntschuldigt As Integer
    Private hAnzPaareEntschuldigtStern As Integer
    Private hAnzPaareGefunden As Integer

    ''' <summary>
    ''' Form and grid sizes from the last layout pass; the Resize handler scales the grid by the
    ''' ratio between the new form size and these values, then overwrites them.
    ''' </summary>
    Private hFormWeiteAlt As Integer
    Private hFormHoeheAlt As Integer
    Private hGridWeiteAlt As Integer
    Private hGridHoeheAlt As Integer

    ''' <summary>
    ''' Set to 1 by Escape in frmCheckIn_KeyDown and polled once per record in the loader, which
    ''' then stops reading and appends an abort row; the loader resets it to 0 at the start of each
    ''' load.
    ''' </summary>
    Private hListeBeenden As Integer

    ''' <summary>
    ''' Nonzero makes the loader mark and count pairs by TN.anwesend instead of TN.CheckedIn in the
    ''' Checked In column.
    ''' </summary>
    Private hCheckInAnwesend As Integer
#End Region

#Region "Gridspalten - Konstanten"
    ''' <summary>
    ''' Grid column indices; every handler selects a cell by setting grdPaare.Col to one of these
    ''' and then reading or writing grdPaare.Text, so changing an index moves that data for all
    ''' handlers at once.
    ''' </summary>
    Private Const spNr As Short = 0
    Private Const spPaar As Short = 1
    Private Const spKlub As Short = 2
    Private Const spBundesland As Short = 3
    Private Const spCheckedIn As Short = 4
    Private Const spEntsch As Short = 5
    Private Const spStartbuch As Short = 6
    Private Const spNenngeldBetrag As Short = 7
    Private Const spNenngeldBez As Short = 8
    Private Const spAnwesend As Short = 9

    ''' <summary>
    ''' Set up with width 0; holds "Nr;Zeile" for each row, which the click handlers split with
    ''' ExtractFldFromStr to seek the class and pair again. The end and abort rows hold "1000" here.
    ''' </summary>
    Private Const spZeile As Short = 10
    Private Const spKlasse As Short = 11

    ''' <summary>
    ''' Hidden column with Herr surname, Herr first name, Dame surname and Dame first name separated
    ''' by semicolons; the CheckInType 2 click passes it to frmNennungen through Tag.
    ''' </summary>
    Private Const spPaarGetrennt As Short = 12

    Private Const spID As Short = 13
#End Region

    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Asks for confirmation, then strikes pairs through TeilnehmerStreichen for the tournament
    ''' number from the ini key Nr and the current glbCheckInZeile. The loader disables this button
    ''' whenever the CheckInMehrtaegig ini value is not empty.
    ''' </summary>
    Private Sub cmdTeilnehmerStreichen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTeilnehmerStreichen.Click

        Dim zColnr As String
        Dim zWert As String
        Dim zRueckgabe As String
        Dim iNr As Integer
        Dim lZeile As Integer
        Dim iReturnCode As Integer

        zColnr = "Nr"
        zWert = ""
        zRueckgabe = ""

        iNr = CInt(PrivIniLesen(zColnr, zWert, zRueckgabe))
        lZeile = glbCheckInZeile

        HWS.Antwort = DoMsg(31071, Nothing, Nothing)                                       ' === Achtung ===*Sollen die Paare wirklich lt. Check In gestrichen werden?
        ' 6 is the Yes answer of a Yes/No message box; any other answer leaves the data unchanged.
        If HWS.Antwort = 6 Then iReturnCode = CInt(TeilnehmerStreichen(iNr, lZeile))

    End Sub

    ''' <summary>
    ''' Escape only raises a flag; the actual stop happens inside the loader loop, which calls
    ''' DoEvents per record so this event can run while rows are still being read.
    ''' </summary>
    Private Sub frmCheckIn_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyData = Keys.Escape Then
            hListeBeenden = 1
        End If

    End Sub

    ''' <summary>
    ''' Registers the form in glbCheckInForm, restores its saved position, sets up the grid columns
    ''' according to the tournament's Nenngeld value and the list mode, clears the counters and
    ''' fills the grid through CheckIn_Form_Laden with no search text.
    ''' </summary>
    Private Sub frmCheckIn_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim lNr As Long
        Dim lStartbuchAktiv As Long
        Dim lAngeklettert As Integer
        LogPerformanceWrite("CHI00-Load-Start", 0)


        ' A fresh grid shows all rows, so hGefiltert starts False; hFormWirdGeladen holds off the
        ' Resize handler until the loader finishes.
        glbCheckInForm = Me
        hFormWirdGeladen = True
        hGefiltert = False

        Call FensterPosLesen(Me, Nothing, Nothing)

        lblEingecheckt.Font = VB6.FontChangeSize(lblEingecheckt.Font, 12)
        lblEntschuldigt.Font = VB6.FontChangeSize(lblEntschuldigt.Font, 12)
        lblGesamt.Font = VB6.FontChangeSize(lblGesamt.Font, 12)

        ' Read only here in Load, so a changed ini value takes effect only when the form is opened
        ' again.
        hCheckInAnwesend = CInt(PrivIniLesen("CheckInAnwesend", "0", ""))

        lNr = CInt(PrivIniLesen("Nr", "", ""))

        TSD.Nr = lNr
        TSD.Proc_AufgerufenVon = Me.Name
        TSD.SeekNr()

        ' A nonzero Nenngeld on the tournament record shows the fee amount, paid and present
        ' columns plus the ID column; zero gives the first three width 0, and the loader repeats
        ' the same test before filling them.
        lStartbuchAktiv = CLng(TSD.Nenngeld)

        With grdPaare
            .FixedCols = 1
            .FixedRows = 1
        End With

        'Spaltenüberschriften ausgeben und Spaltenbreite festlegen
        '----------------------------------------------
        Call GridHeaderSetup(grdPaare, spNr, "Nr.", 0, CShort(grdPaare.Font.SizeInPoints * 100), System.Drawing.Color.WhiteSmoke)
        hGesSpaltenBreite = CInt(grdPaare.Font.SizeInPoints * 100)
        ' Column widths scale with the grid font: a 9-point font makes the Nr column 9 × 100 = 900
        ' and the Paar column 9 × 600 = 5400 wide. hGesSpaltenBreite collects a running total as
        ' each column is set up.
        Call GridHeaderSetup(grdPaare, spPaar, "Paar", 0, CShort(grdPaare.Font.SizeInPoints * 600), System.Drawing.Color.WhiteSmoke)
        hGesSpaltenBreite = CInt(hGesSpaltenBreite + grdPaare.Font.SizeInPoints * 600)
        Call GridHeaderSetup(grdPaare, spKlub, "Klub", 0, CShort(grdPaare.Font.SizeInPoints * 350), System.Drawing.Color.WhiteSmoke)
        hGesSpaltenBreite = CInt(hGesSpaltenBreite + grdPaare.Font.SizeInPoints * 350)
        Call GridHeaderSetup(grdPaare, spBundesland, "Bundesland", 0, CShort(grdPaare.Font.SizeInPoints * 350), System.Drawing.Color.WhiteSmoke)
        hGesSpaltenBreite = CInt(hGesSpaltenBreite + grdPaare.Font.SizeInPoints * 350)

        Call GridHeaderSetup(grdPaare, spCheckedIn, "Checked In", 0, CShort(grdPaare.Font.SizeInPoints * 80), System.Drawing.Color.WhiteSmoke)
        hGesSpaltenBreite = CInt(hGesSpaltenBreite + grdPaare.Font.SizeInPoints * 80)
        Call GridHeaderSetup(grdPaare, spEntsch, "entsch.", 0, CShort(grdPaare.Font.SizeInPoints * 80), System.Drawing.Color.WhiteSmoke)
        hGesSpaltenBreite = CInt(hGesSpaltenBreite + grdPaare.Font.SizeInPoints * 80)
        Call GridHeaderSetup(grdPaare, spStartbuch, "Startbuch", 0, CShort(grdPaare.Font.SizeInPoints * 80), System.Drawing.Color.WhiteSmoke)
        hGesSpaltenBreite = CInt(hGesSpaltenBreite + grdPaare.Font.SizeInPoints * 80)

        If lStartbuchAktiv <> 0 Then
            Call GridHeaderSetup(grdPaare, spNenngeldBetrag, "Nenng.", 0, CShort(grdPaare.Font.SizeInPoints * 80), System.Drawing.Color.WhiteSmoke)
            hGesSpaltenBreite = CInt(hGesSpaltenBreite + grdPaare.Font.SizeInPoints * 80)

            Call GridHeaderSetup(grdPaare, spNenngeldBez, "bez.", 0, CShort(grdPaare.Font.SizeInPoints * 80), System.Drawing.Color.WhiteSmoke)
            hGesSpaltenBreite = CInt(hGesSpaltenBreite + grdPaare.Font.SizeInPoints * 50)

            Call GridHeaderSetup(grdPaare, spAnwesend, "anwesend", 0, CShort(grdPaare.Font.SizeInPoints * 80), System.Drawing.Color.WhiteSmoke)
            hGesSpaltenBreite = CInt(hGesSpaltenBreite + grdPaare.Font.SizeInPoints * 50)

            Call GridHeaderSetup(grdPaare, spID, "ID", 0, CShort(grdPaare.Font.SizeInPoints * 80), System.Drawing.Color.WhiteSmoke)
            hGesSpaltenBreite = CInt(hGesSpaltenBreite + grdPaare.Font.SizeInPoints * 80)
        Else
            Call GridHeaderSetup(grdPaare, spNenngeldBetrag, "Nenng.", 0, 0, System.Drawing.Color.WhiteSmoke)
            Call GridHeaderSetup(grdPaare, spNenngeldBez, "bez.", 0, 0, System.Drawing.Color.WhiteSmoke)
            Call GridHeaderSetup(grdPaare, spAnwesend, "anwesend", 0, 0, System.Drawing.Color.WhiteSmoke)
        End If

        Call GridHeaderSetup(grdPaare, spZeile, "Zeile", 0, 0, System.Drawing.Color.WhiteSmoke)

        ' The Klasse column is visible only in modes 9998 and 9999, where pairs of several classes
        ' are mixed; in every other mode it is still filled but has width 0.
        lAngeklettert = glbCheckInZeile
        Select Case lAngeklettert
            ' 3. Mal Klassen nicht mehr einzeln, sondern nur entweder alle, oder Setzreihenfolge
            Case 9999, 9998
                Call GridHeaderSetup(grdPaare, spKlasse, "Klasse", 0, CShort(grdPaare.Font.SizeInPoints * 220), System.Drawing.Color.WhiteSmoke)
                hGesSpaltenBreite = CInt(hGesSpaltenBreite + grdPaare.Font.SizeInPoints * 220)
            Case Else
                Call GridHeaderSetup(grdPaare, spKlasse, "Klasse", 0, 0, System.Drawing.Color.WhiteSmoke)
        End Select

        'Daten einlesen
        '----------------

        Call GridHeaderSetup(grdPaare, spPaarGetrennt, "PaarGetrennt", 0, 0, System.Drawing.Color.WhiteSmoke)

        ' Rows = 1 keeps only the fixed header row; the loader appends after it and adds to the
        ' counters, so both are cleared before the first fill.
        grdPaare.Rows = 1
        hAnzPaareCheckedInStern = 0
        hAnzPaareCheckedIn = 0
        hAnzPaareEntschuldigtStern = 0
        hAnzPaareEntschuldigt = 0

        'Grid mit Daten füllen
        Call CheckIn_Form_Laden("")

    End Sub

    ''' <summary>
    ''' Fills grdPaare from the database. It reads the tournament number and the multi-day filter
    ''' from the ini file, picks one of five queries by glbCheckInZeile, walks the recordset, seeks
    ''' each pair through TN and its class through TKL, writes one row per distinct pair name, adds
    ''' to the counters, appends the "=== Ende ===" row and lays out grid and buttons. It clears
    ''' neither rows nor counters; xSuchtext only narrows the 9996 and 9997 queries.
    ''' </summary>
    Private Sub CheckIn_Form_Laden(ByVal xSuchtext As String)

        Dim qTurnierteilnehmer As DAO.Recordset

        Dim iNr As Integer
        Dim iZeile As Integer
        Dim iPaar As Integer
        Dim strF As String
        Dim strSql As String
        Dim strSqlF As String
        Dim strSqlFE As String
        Dim strSuchtextSql As String
        Dim zColnr As String
        Dim zWert As String
        Dim zRueckgabe As String
        Dim bEnde As Boolean
        Dim colNr As Short

        Dim lCheckedInFilter As String
        Dim lStartbuchAktiv As Long

        zColnr = "Nr"
        zWert = ""
        zRueckgabe = ""

        iNr = CInt(PrivIniLesen(zColnr, zWert, zRueckgabe))

        zRueckgabe = "CheckInMehrtaegig"
        zWert = ""
        zColnr = ""

        ' When this value is not empty, its fields replace the single ini tournament number in the
        ' list views' WHERE clauses, and striking participants is switched off.
        lCheckedInFilter = CStr(PrivIniLesen(zRueckgabe, zWert, zColnr))

        If lCheckedInFilter <> "" Then
            cmdTeilnehmerStreichen.Enabled = False
            Me.ToolTip1.SetToolTip(cmdTeilnehmerStreichen, "Teilnehmer streichen bei mehrtätigem Check In (Tools -> Check In mehrtägig) nicht möglich!")
        Else
            cmdTeilnehmerStreichen.Enabled = True
            Me.ToolTip1.SetToolTip(cmdTeilnehmerStreichen, "")
        End If

        iZeile = glbCheckInZeile

        TSD.Nr = iNr
        TSD.Proc_AufgerufenVon = Me.Name
        TSD.SeekNr()

        lStartbuchAktiv = CLng(TSD.Nenngeld)


        'für Datensätze nach "Paar" sortieren
        '----------------------------------------------
        hZeileOrig = iZeile

        '__________________________________________________________________________________________________
        'Kriterien zusammenfassen

        Dim lFilt As Short

        lFilt = 1
        strSqlF = "WHERE ("            'Paare
        strSqlFE = "WHERE ("            'Paare E

        ' Each filter field becomes one Nr term joined by OR, built twice: for the base table
        ' (strSqlF) and for the qTurnierteilnehmer query (strSqlFE). The loop ends when
        ' ExtractFldFromStr returns three backslashes. With fields 12 and 15, strSqlF becomes
        ' "WHERE ( Turnier_Teilnehmer.Nr = 12 OR  Turnier_Teilnehmer.Nr = 15 ) ". Fields are
        ' inserted unquoted, so each must be a number.
        Do While ExtractFldFromStr(lCheckedInFilter, lFilt, "T") <> "\\\"

            If strSqlF <> "WHERE (" Then
                strSqlF = strSqlF & "OR "
                strSqlFE = strSqlFE & "OR "
            End If
            strSqlF = strSqlF & " Turnier_Teilnehmer.Nr = " & ExtractFldFromStr(lCheckedInFilter, lFilt, "T") & " "
            strSqlFE = strSqlFE & " qTurnierteilnehmer.Nr = " & ExtractFldFromStr(lCheckedInFilter, lFilt, "T") & " "

            lFilt = lFilt + 1
        Loop

        ' With an empty filter both clauses fall back to the tournament number from the ini file,
        ' so the WHERE is never left without a term.
        If strSqlF = "WHERE (" Then              'keine Einzelfilter aktiv - es fehlt also der OR-Operator
            strSqlF = strSqlF & " Turnier_Teilnehmer.Nr = " & CStr(iNr) & " "
            strSqlFE = strSqlFE & " qTurnierteilnehmer.Nr = " & CStr(iNr) & " "

        End If

        strSqlF = strSqlF & ") "
        strSqlFE = strSqlFE & ") "

        ' Single quotes are doubled so the text stays inside the Jet string literal, and the *
        ' wildcards on both sides make each LIKE a substring match over eleven name, club, state,
        ' ID and class fields. Only strSqlFE gets this condition, so modes 9998, 9999 and the
        ' single-class mode ignore the search text.
        If xSuchtext <> "" Then
            strSuchtextSql = Replace(xSuchtext, "'", "''")
            strSqlFE = strSqlFE & "AND (qTurnierteilnehmer.EinzelpersonHerr_Zuname LIKE '*" & strSuchtextSql & "*'  OR  qTurnierteilnehmer.EinzelpersonHerr_Vorname LIKE '*" & strSuchtextSql & "*'  OR  qTurnierteilnehmer.EinzelpersonDame_Zuname LIKE '*" & strSuchtextSql & "*'  OR  qTurnierteilnehmer.EinzelpersonDame_Vorname LIKE '*" & strSuchtextSql & "*'  OR  qTurnierteilnehmer.PersonKlubname_Zuname LIKE '*" & strSuchtextSql & "*'  OR  qTurnierteilnehmer.ABkBundesland_Text LIKE '*" & strSuchtextSql & "*'  OR  qTurnierteilnehmer.fremdkey_nennungsdb LIKE '*" & strSuchtextSql & "*'  OR  qTurnierteilnehmer.EinzelpersonHerr_WDSFMIN LIKE '*" & strSuchtextSql & "*'  OR  qTurnierteilnehmer.EinzelpersonDame_WDSFMIN LIKE '*" & strSuchtextSql & "*'  OR  qTurnierteilnehmer.klassenbezeichnung_kurz LIKE '*" & strSuchtextSql & "*'  OR  qTurnierteilnehmer.bezeichnung_lang LIKE '*" & strSuchtextSql & "*') "
        End If


        ' glbCheckInZeile serves both as a class row number and as a mode code: 9996 to 9999
        ' select list views over all filtered numbers, any other value loads only that Zeile of
        ' the ini tournament, sorted by Paar. Each branch also sets the window title.
        Select Case iZeile

            Case 9996


                ' With no search text this view opens a query restricted to Nr = 9999 instead of
                ' the filter; the filtered query runs only once text is submitted by Enter or the
                ' search button.
                If xSuchtext = "" Then
                    strSql = "SELECT qTurnierteilnehmer.Nr FROM qTurnierteilnehmer " & _
                        "WHERE Nr = 9999;"
                Else
                    strSql = "SELECT qTurnierteilnehmer.Nr, " & _
                        "qTurnierteilnehmer.Zeile, " & _
                        "qTurnierteilnehmer.Paar, " & _
                        "qTurnierteilnehmer.EinzelpersonHerr_Zuname, " & _
                        "qTurnierteilnehmer.EinzelpersonHerr_Vorname " & _
                        "FROM qTurnierteilnehmer " & strSqlFE & _
                        "ORDER BY qTurnierteilnehmer.EinzelpersonHerr_Zuname, qTurnierteilnehmer.EinzelpersonHerr_Vorname;"
                End If

                qTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, strSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
                Me.Text = "leer, suchen 'on demand'"
            Case 9997
                strSql = "SELECT qTurnierteilnehmer.Nr, " & _
                        "qTurnierteilnehmer.Zeile, " & _
                        "qTurnierteilnehmer.Paar, " & _
                        "qTurnierteilnehmer.EinzelpersonHerr_Zuname, " & _
                        "qTurnierteilnehmer.EinzelpersonHerr_Vorname " & _
                        "FROM qTurnierteilnehmer " & strSqlFE & _
                        "ORDER BY qTurnierteilnehmer.EinzelpersonHerr_Zuname, qTurnierteilnehmer.EinzelpersonHerr_Vorname;"
                qTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, strSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
                Me.Text = "alphabetisch, ohne Klassen"
            ' Sorting by Nr, Zeile, Paar keeps each class together. In every mode the loader reads
            ' only Nr, Zeile and Paar from the recordset; the selected name columns only shape the
            ' sort order, and the displayed names come from TN.
            Case 9998
                strSql = "SELECT Turnier_Teilnehmer.Nr, " & _
                        "Turnier_Teilnehmer.Zeile, " & _
                        "Turnier_Teilnehmer.Paar, " & _
                        "Einzelperson.Zuname, " & _
                        "Einzelperson.Vorname " & _
                        "FROM Turnier_Teilnehmer LEFT JOIN Einzelperson ON Turnier_Teilnehmer.Herr = Einzelperson.Nr " & strSqlF & _
                        "ORDER BY Turnier_Teilnehmer.Nr, " & _
                        "Turnier_Teilnehmer.Zeile, Turnier_Teilnehmer.Paar;"
                qTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, strSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
                Me.Text = "nach Klassen, alle Klassen"
            Case 9999
                strSql = "SELECT Turnier_Teilnehmer.Nr, " & _
                        "Turnier_Teilnehmer.Zeile, " & _
                        "Turnier_Teilnehmer.Paar, " & _
                        "Einzelperson.Zuname, " & _
                        "Einzelperson.Vorname " & _
                        "FROM Turnier_Teilnehmer LEFT JOIN Einzelperson ON Turnier_Teilnehmer.Herr = Einzelperson.Nr " & strSqlF & _
                        "ORDER BY Einzelperson.Zuname, Einzelperson.Vorname;"
                qTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, strSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
                Me.Text = "alphabetisch"

            ' Single-class mode ignores both the multi-day filter and the search text; the title
            ' shows the class designation in format "A".
            Case Else

                strSql = "SELECT Turnier_Teilnehmer.Nr, " & _
                       "Turnier_Teilnehmer.Zeile, " & _
                       "Turnier_Teilnehmer.Paar, " & _
                       "Einzelperson.Zuname, " & _
                       "Einzelperson.Vorname " & _
                       "FROM Turnier_Teilnehmer LEFT JOIN Einzelperson ON Turnier_Teilnehmer.Herr = Einzelperson.Nr " & _
                       "WHERE Turnier_Teilnehmer.Nr = " & CStr(iNr) & "   AND Turnier_Teilnehmer.Zeile = " & CStr(iZeile) & " ORDER BY Turnier_Teilnehmer.Paar;"
                qTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, strSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
                Me.Text = TurnierklasseBezeichnung(iNr, iZeile, "A")

        End Select

        hAnzPaareGefunden = 0
        hListeBeenden = 0           'Variable wird bei zuviel Paaren gesetzt, um bei ESC das Laden sofort abzubrechen

        ' Load start time for the elapsed-time display in the status bar of frmCheckInEntryNeu:
        ' the difference of two OADate values turned back into a date formats as hh:mm:ss, e.g. 75
        ' seconds shows 00:01:15.
        Dim strVorigeZeile As Object = Now

        strF = ""
        ' Each pass appends one grid row before filling it; the record pointer moves at the bottom
        ' of the pass or in the duplicate-skip loop, so the row belongs to whichever record is
        ' current when filling starts.
        Do While Not qTurnierteilnehmer.EOF

            hAnzPaareGefunden = hAnzPaareGefunden + 1
            System.Windows.Forms.Application.DoEvents()         'Abfangen, falls ESC zu Schließen der Liste genutzt wird, um nicht alle Paare bis zum Ende zu laden!
            ' On abort the loop leaves before the duplicate check; the row added here is the only
            ' new one, and the normal end row is still appended after the loop, so an aborted list
            ' ends with two marker rows.
            If hListeBeenden = 1 Then
                'Abbrechen kurz vor Ende der Daten, noch Quittung "0" für Listenende ausgeben
                grdPaare.Rows = grdPaare.Rows + 1
                grdPaare.Row = grdPaare.Rows - 1
                grdPaare.BackColor = System.Drawing.Color.White
                grdPaare.Col = spNr : grdPaare.Text = "0"
                grdPaare.Col = spPaar : grdPaare.Text = "=== ACHTUNG: Suche wurde durch ESC abgebrochen ==="
                grdPaare.Col = spKlub : grdPaare.Text = ""
                grdPaare.Col = spBundesland : grdPaare.Text = ""
                grdPaare.Col = spCheckedIn : grdPaare.Text = ""
                grdPaare.Col = spEntsch : grdPaare.Text = ""
                grdPaare.Col = spZeile : grdPaare.Text = "1000" 'Enddatensatz als Reihung höher als "gestrichen"
                grdPaare.Col = spKlasse : grdPaare.Text = ""
                Exit Do
            End If
            ' PercentPosition gives the progress through the recordset as a percentage, printed
            ' with one decimal, e.g. 042.5, followed by the elapsed time.
            frmCheckInEntryNeu.stbMeldungen01.Panels(1)._ObjectDefault = VB6.Format(qTurnierteilnehmer.PercentPosition, "000.0") & " Prozent geladen (" & VB6.Format(System.DateTime.FromOADate(Now.ToOADate - CDate(strVorigeZeile).ToOADate), "hh:mm:ss") & ")"
            frmCheckInEntryNeu.stbMeldungen01.Refresh()
            grdPaare.Rows = grdPaare.Rows + 1
            grdPaare.Row = grdPaare.Rows - 1
            grdPaare.FontSize = 12
            grdPaare.BackColor = System.Drawing.Color.White

            Call DbTblToKon(qTurnierteilnehmer, iNr, "Nr")
            Call DbTblToKon(qTurnierteilnehmer, iZeile, "Zeile")
            Call DbTblToKon(qTurnierteilnehmer, iPaar, "Paar")

            ' Only Nr, Zeile and Paar come from the recordset; TKL is sought for the class, whose
            ' Stream is read further down, and TN for the pair, whose properties supply every
            ' displayed value.
            TKL.Nr = iNr
            TKL.Zeile = iZeile
            TKL.SeekNr()

            TN.Nr = iNr
            TN.Zeile = iZeile
            TN.Paar = iPaar
            TN.SeekNr()
            bEnde = False

            ' Records whose pair name equals the previous row's name are skipped: with names A, A,
            ' B the second A is passed over and the row already appended is filled with B. Only
            ' neighbouring records are compared, so the effect depends on the sort order of the
            ' chosen query.
            If strF = TN.NamePaarZunameZuerst Then
                Do While strF = TN.NamePaarZunameZuerst
                    qTurnierteilnehmer.MoveNext()
                    bEnde = False
                    If qTurnierteilnehmer.EOF Then
                        bEnde = True
                        Exit Do
                    End If
                    Call DbTblToKon(qTurnierteilnehmer, iNr, "Nr")
                    Call DbTblToKon(qTurnierteilnehmer, iZeile, "Zeile")
                    Call DbTblToKon(qTurnierteilnehmer, iPaar, "Paar")

                    TN.Nr = iNr
                    TN.Zeile = iZeile
                    TN.Paar = iPaar
                    TN.SeekNr()
                Loop
            End If

            ' The duplicates ran to the end of the recordset, so the empty row appended at the top
            ' of this pass is removed before leaving the loop.
            If bEnde Then     'doppelter Name bis zum Ende gefunden
                grdPaare.Rows = grdPaare.Rows - 1
                Exit Do
            End If

            strF = TN.NamePaarZunameZuerst
            grdPaare.Col = spNr : grdPaare.Text = CStr(iPaar)
            grdPaare.Col = spPaar : grdPaare.Text = TN.NamePaarZunameZuerst
            grdPaare.Col = spKlub : grdPaare.Text = TN.Klub
            grdPaare.Col = spBundesland : grdPaare.Text = TN.Bundesland

            grdPaare.Col = spCheckedIn
            grdPaare.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter

            ' = binds tighter than And, so this counts a pair only when it is checked in and
            ' hCheckInAnwesend is 0; pairs with GesetztFuerRunde above 1 go to the Stern counter.
            If TN.CheckedIn And hCheckInAnwesend = 0 Then
                grdPaare.Text = "x"
                If TN.GesetztFuerRunde > 1 Then
                    hAnzPaareCheckedInStern = hAnzPaareCheckedInStern + 1
                Else
                    hAnzPaareCheckedIn = hAnzPaareCheckedIn + 1
                End If
                ' The colouring loop leaves grdPaare.Col on the last column, so any cell write
                ' after it lands in that column until Col is set again.
                For colNr = 0 To grdPaare.Cols - 1
                    grdPaare.Col = colNr
                    grdPaare.CellBackColor = System.Drawing.Color.Lime
                Next
            Else
                grdPaare.Text = " "
            End If


            ' Without a comparison this And is bitwise: True converts to -1, so the result equals
            ' hCheckInAnwesend when the pair is present and 0 otherwise; any nonzero ini value
            ' makes present pairs count here.
            If TN.anwesend And hCheckInAnwesend Then
                grdPaare.Text = "x"
                If TN.GesetztFuerRunde > 1 Then
                    hAnzPaareCheckedInStern = hAnzPaareCheckedInStern + 1
                Else
                    hAnzPaareCheckedIn = hAnzPaareCheckedIn + 1
                End If
                For colNr = 0 To grdPaare.Cols - 1
                    grdPaare.Col = colNr
                    grdPaare.CellBackColor = System.Drawing.Color.Lime
                Next
            Else
                grdPaare.Text = " "
            End If


            grdPaare.Col = spEntsch
            grdPaare.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter

            ' Runs after the check-in colouring, so a pair flagged both ways ends up with an
            ' OrangeRed row.
            If TN.entschuldigt Then
                grdPaare.Text = "x"
                If TN.GesetztFuerRunde > 1 Then
                    hAnzPaareEntschuldigtStern = hAnzPaareEntschuldigtStern + 1
                Else
                    hAnzPaareEntschuldigt = hAnzPaareEntschuldigt + 1
                End If

                For colNr = 0 To grdPaare.Cols - 1
                    grdPaare.Col = colNr
                    grdPaare.CellBackColor = System.Drawing.Color.OrangeRed
                Next
            Else
                grdPaare.Text = " "
            End If

            'Startbuch

            grdPaare.Col = spStartbuch
            grdPaare.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            ' Startbuch codes 0 to 3 map to empty, Herr, Dame and both; the click handler reads
            ' the code back from the last character of this text, so the digit must stay at the
            ' end.
            Select Case TN.Startbuch
                Case 0
                    grdPaare.Text = ""
                Case 1
                    grdPaare.Text = "Herr - 1"
                Case 2
                    grdPaare.Text = "Dame - 2"
                Case 3
                    grdPaare.Text = "beide - 3"
                Case Else
                    grdPaare.Text = "???"
            End Select

            ' Same Nenngeld test as in the column setup, so the fee and presence cells stay empty
            ' while their columns have width 0.
            If lStartbuchAktiv <> 0 Then
                grdPaare.Col = spNenngeldBetrag
                grdPaare.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                grdPaare.Text = CStr(TN.NenngeldBetrag)

                grdPaare.Col = spNenngeldBez
                grdPaare.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                If TN.NenngeldBezahlt Then
                    grdPaare.Text = "x"
                Else
                    grdPaare.Text = " "
                End If

                grdPaare.Col = spAnwesend
                grdPaare.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                If TN.anwesend Then
                    grdPaare.Text = "x"
                Else
                    grdPaare.Text = " "
                End If

            End If

            grdPaare.Col = spID
            grdPaare.Text = TN.FremdkeyNennungsDB

            ' Row key for later clicks: tournament 3, class row 7 is stored as "3;7".
            grdPaare.Col = spZeile : grdPaare.Text = CStr(iNr) & ";" & CStr(iZeile)
            grdPaare.Col = spKlasse
            ' Zeile values of 9000 and above show as "gestrichen"; below that, classes with Stream
            ' 0 get a "z-" prefix, and the format letter switches to "C" while the multi-day
            ' filter is set.
            If iZeile < 9000 Then
                If TKL.Stream <> 0 Then
                    If lCheckedInFilter = "" Then
                        grdPaare.Text = TurnierklasseBezeichnung(iNr, iZeile, "B")
                    Else
                        grdPaare.Text = TurnierklasseBezeichnung(iNr, iZeile, "C")
                    End If
                Else
                    grdPaare.Text = "z-" & TurnierklasseBezeichnung(iNr, iZeile, "B")
                End If
            Else
                grdPaare.Text = "gestrichen"
            End If

            grdPaare.Col = spPaarGetrennt : grdPaare.Text = TN.NameHerrZN & ";" & TN.NameHerrVN & ";" & TN.NameDameZN & ";" & TN.NameDameVN

            ' After MoveNext only Nr and Zeile are read here; Paar and everything else are read
            ' again at the top of the next pass, where the EOF test ends the loop.
            If qTurnierteilnehmer.EOF Then Exit Do
            qTurnierteilnehmer.MoveNext()
            If Not qTurnierteilnehmer.EOF Then
                Call DbTblToKon(qTurnierteilnehmer, iNr, "Nr")
                Call DbTblToKon(qTurnierteilnehmer, iZeile, "Zeile")
            End If
        Loop

        ' Only the 9997 to 9999 views print a final 100 percent line with the total elapsed time.
        If hZeileOrig = 9997 Or hZeileOrig = 9998 Or hZeileOrig = 9999 Then
            frmCheckInEntryNeu.stbMeldungen01.Panels(1)._ObjectDefault = "100,0 Prozent geladen (" & VB6.Format(System.DateTime.FromOADate(Now.ToOADate - CDate(strVorigeZeile).ToOADate), "hh:mm:ss") & ")"
            frmCheckInEntryNeu.stbMeldungen01.Refresh()
        End If

        Call DbXCloseRecordset(qTurnierteilnehmer)

        ' Marker row with Paar number 0 closes the list: click handlers treat the last grid row as
        ' off limits, and both filters keep it visible through its "=== Ende ===" text.
        grdPaare.Rows = grdPaare.Rows + 1
        grdPaare.Row = grdPaare.Rows - 1
        grdPaare.BackColor = System.Drawing.Color.White
        grdPaare.Col = spNr : grdPaare.Text = "0"
        grdPaare.Col = spPaar : grdPaare.Text = "=== Ende ==="
        grdPaare.Col = spKlub : grdPaare.Text = ""
        grdPaare.Col = spBundesland : grdPaare.Text = ""
        grdPaare.Col = spCheckedIn : grdPaare.Text = ""
        grdPaare.Col = spEntsch : grdPaare.Text = ""
        grdPaare.Col = spZeile : grdPaare.Text = "1000" 'Enddatensatz als Reihung höher als "gestrichen"
        grdPaare.Col = spKlasse : grdPaare.Text = ""

        ' The grid takes 97 % of the form width and 80 % of its height, e.g. a form 10000 wide
        ' gives a grid 9700 wide.
        grdPaare.Width = CInt(Me.Width * 0.97)
        grdPaare.Height = CInt(Me.Height * 0.8)

        hFormWirdGeladen = False

        ' These sizes are the baseline for the first Resize after loading; since hFormWirdGeladen
        ' is already False, every later resize is scaled against them.
        hFormWeiteAlt = Me.Width
        hFormHoeheAlt = Me.Height
        hGridWeiteAlt = grdPaare.Width
        hGridHoeheAlt = grdPaare.Height

        ' Buttons are right-aligned to the grid edge: Abbrechen at the edge, Nachnennung to its
        ' left with a gap of a tenth of its own width, Suchen left of that; the search box takes
        ' the remaining width.
        cmdAbbrechen.Left = grdPaare.Left + grdPaare.Width - cmdAbbrechen.Width
        cmdNachnennung.Left = grdPaare.Left + grdPaare.Width - cmdAbbrechen.Width - cmdNachnennung.Width - (cmdNachnennung.Width * 0.1)
        cmdSuchen.Left = grdPaare.Left + grdPaare.Width - cmdAbbrechen.Width - cmdNachnennung.Width - (cmdNachnennung.Width * 0.1) - cmdSuchen.Width
        txtSuche.Width = grdPaare.Width - cmdAbbrechen.Width - cmdTeilnehmerStreichen.Width - cmdNachnennung.Width - (cmdNachnennung.Width * 0.1) - 20

        LogPerformanceWrite("CHI00-Load-Ende", 0)
        ' With exactly one pass through the loop, row 1 becomes the current row.
        If hAnzPaareGefunden = 1 Then
            grdPaare.Row = 1
        End If

        ' The total label adds the plain and the Stern counts separately and appends
        ' hAnzPaareGefunden; e.g. 5 checked in, 1 excused and 2 seeded out of 12 passes shows "6 +
        ' 2 von 12".
        lblEingecheckt.Text = Trim(CStr(hAnzPaareCheckedIn)) & " + " & Trim(CStr(hAnzPaareCheckedInStern))
        lblEingecheckt.BackColor = System.Drawing.Color.LightGreen
        lblEntschuldigt.Text = Trim(CStr(hAnzPaareEntschuldigt)) & " + " & Trim(CStr(hAnzPaareEntschuldigtStern))
        lblEntschuldigt.BackColor = System.Drawing.Color.OrangeRed
        lblGesamt.Text = Trim(CStr(hAnzPaareEntschuldigt + hAnzPaareCheckedIn)) & " + " & Trim(CStr(hAnzPaareEntschuldigtStern + hAnzPaareCheckedInStern)) & " von " & Trim(CStr(hAnzPaareGefunden))

    End Sub

    ''' <summary>
    ''' Scales the grid with the form while keeping the margin between them. Nothing happens during
    ''' initialisation, while minimised or while the loader is running.
    ''' </summary>
    Private Sub frmCheckIn_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim gridHeight, gridWidth As Short
        If IsInitializing Then Exit Sub

        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub

        If hFormWirdGeladen = True Then Exit Sub

        ' gridWidth and gridHeight hold the margins between the old form and old grid sizes.
        gridWidth = hFormWeiteAlt - hGridWeiteAlt
        gridHeight = hFormHoeheAlt - hGridHoeheAlt

        If hFormWeiteAlt > 0 Then
            ' New width = old grid width × (new form width − margin) / (old form width − margin).
            ' Example: form 1000 with grid 970 gives margin 30; widening the form to 1530 gives
            ' 970 × 1500 / 970 = 1500, again leaving 30.
            grdPaare.Width = CInt((grdPaare.Width * ((Me.Width) - gridWidth)) / (hFormWeiteAlt - gridWidth))
            ' A height margin larger than the current form height would give a negative result, so
            ' the previous grid height is kept instead.
            If gridHeight > Me.Height Then
                grdPaare.Height = hGridHoeheAlt
            Else
                grdPaare.Height = CInt((grdPaare.Height * (Me.Height - gridHeight)) / (hFormHoeheAlt - gridHeight))
            End If
        End If

        hFormWeiteAlt = Me.Width
        hFormHoeheAlt = Me.Height
        hGridWeiteAlt = grdPaare.Width
        hGridHoeheAlt = grdPaare.Height

        ' Set on every resize that gets past the guards above.
        glbCheckInWinState = 1

    End Sub

    ''' <summary>
    ''' Saves the window position through FensterPosSchreiben before disposing; a
    ''' NullReferenceException from Dispose is swallowed so closing goes on.
    ''' </summary>
    Private Sub frmCheckIn_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Call FensterPosSchreiben(Me, Nothing)
        Try
            Dispose()
        Catch eeo As System.NullReferenceException
        End Try


    End Sub

    ''' <summary>
    ''' Handles a grid click in one of two ways chosen by Aktuell.CheckInType: 1 edits the clicked
    ''' cell and saves it through TN, 2 opens frmNennungen for the clicked pair. Both end by
    ''' rewriting the three count labels.
    ''' </summary>
    Private Sub grdPaare_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdPaare.ClickEvent

        Dim zeGridSpalte As Short
        Dim zeNennungen As frmNennungen
        Dim clNr As Integer
        Dim clZeile As Integer
        Dim i As Short

        Dim TestKlassenzuordnung As String
        Dim zeAntwort As Integer

        Dim bEndeReached As Boolean

        Dim zeCheckedInCbS As Boolean
        Dim zeEntschuldigtCbS As Boolean
        Dim zeBezahlt As Boolean

        Dim lCheckInPattern As Long
        Dim ZeStartbuchOrig As Short

        Dim lAnwesend As Boolean

        lCheckInPattern = Aktuell.CheckInType
        Select Case lCheckInPattern

            Case 1
                'Check In und Entschuldigt
                zeGridSpalte = grdPaare.Col

                '-- Prüfung, ob die letzte Zeile angeklickt wurde

                If grdPaare.Row = grdPaare.Rows - 1 Then Exit Sub


                'Turnierteilnehmer laden

                grdPaare.Col = spNr
                ' The pair is sought from the clicked row's Nr and Nr;Zeile cells before the cell
                ' changes, so TN.GesetztFuerRunde is ready for the counter updates below.
                TN.Paar = CInt(grdPaare.Text)

                grdPaare.Col = spZeile
                TN.Nr = CInt(ExtractFldFromStr((grdPaare.Text), 1, "T"))
                TN.Zeile = CInt(ExtractFldFromStr((grdPaare.Text), 2, "T"))
                TN.SeekNr()

                grdPaare.Col = zeGridSpalte
                Select Case zeGridSpalte
                    Case spPaar
                        'Filter nach Paar

                        grdPaare.Visible = False

                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        ' A first click on a pair name hides every row with a different name,
                        ' except the header and end rows, by giving it height 0; the next click
                        ' sets every row to height 255. The grid stays invisible during the loop
                        ' to spare a repaint per row.
                        If Not hGefiltert Then
                            'Liste nach dem ausgewählten Paar filtern
                            'Paarname Suchen
                            Dim zePaarname As String = grdPaare.Text
                            For i = 0 To grdPaare.Rows - 1
                                grdPaare.Row = i
                                grdPaare.Col = spPaar
                                If grdPaare.Text <> zePaarname And grdPaare.Text <> "=== Ende ===" And grdPaare.Text <> "Paar" Then
                                    grdPaare.set_RowHeight(i, 0)
                                End If
                            Next
                            hGefiltert = True
                        Else
                            'Alle Paare wieder anzeigen:
                            For i = 0 To grdPaare.Rows - 1
                                grdPaare.set_RowHeight(i, 255)
                            Next
                            hGefiltert = False
                        End If

                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                        grdPaare.Visible = True

                    ' Checked In and entschuldigt exclude each other: setting one clears the other
                    ' cell and takes one off its counter if it held "x", then marks the clicked
                    ' cell, colours the whole row and adds one to the matching counter. Clicking a
                    ' marked cell clears it, whitens the row and subtracts one.
                    Case spCheckedIn, spEntsch
                        If Trim(grdPaare.Text) = "" Then
                            If zeGridSpalte = spCheckedIn Then
                                grdPaare.Col = spEntsch
                                If Trim(grdPaare.Text) = "x" Then
                                    If TN.GesetztFuerRunde > 1 Then
                                        hAnzPaareEntschuldigtStern = hAnzPaareEntschuldigtStern - 1
                                    Else
                                        hAnzPaareEntschuldigt = hAnzPaareEntschuldigt - 1
                                    End If
                                End If
                                grdPaare.Text = ""
                                grdPaare.Col = zeGridSpalte
                            End If
                            If zeGridSpalte = spEntsch Then
                                grdPaare.Col = spCheckedIn
                                If Trim(grdPaare.Text) = "x" Then
                                    If TN.GesetztFuerRunde > 1 Then
                                        hAnzPaareCheckedInStern = hAnzPaareCheckedInStern - 1
                                    Else
                                        hAnzPaareCheckedIn = hAnzPaareCheckedIn - 1
                                    End If
                                End If
                                grdPaare.Text = ""
                                grdPaare.Col = spEntsch
                            End If
                            grdPaare.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                            grdPaare.Text = "x"

                            For i = 0 To grdPaare.Cols - 1
                                grdPaare.Col = i
                                If zeGridSpalte = spCheckedIn Then
                                    grdPaare.CellBackColor = System.Drawing.Color.Lime
                                ElseIf zeGridSpalte = spEntsch Then
                                    grdPaare.CellBackColor = System.Drawing.Color.OrangeRed
                                End If
                            Next i
                            If zeGridSpalte = spCheckedIn Then
                                zeCheckedInCbS = True
                                zeEntschuldigtCbS = False
                                If TN.GesetztFuerRunde > 1 Then
                                    hAnzPaareCheckedInStern = hAnzPaareCheckedInStern + 1
                                Else
                                    hAnzPaareCheckedIn = hAnzPaareCheckedIn + 1
                                End If
                            Else
                                If zeGridSpalte = spEntsch Then
                                    zeEntschuldigtCbS = True
                                    zeCheckedInCbS = False
                                    If TN.GesetztFuerRunde > 1 Then
                                        hAnzPaareEntschuldigtStern = hAnzPaareEntschuldigtStern + 1
                                    Else
                                        hAnzPaareEntschuldigt = hAnzPaareEntschuldigt + 1
                                    End If
                                End If
                            End If
                        Else
                            ' Unchecking leaves both flags False, so the save below writes False
                            ' to CheckedIn and entschuldigt alike.
                            grdPaare.Text = ""
                            For i = 0 To grdPaare.Cols - 1
                                grdPaare.Col = i
                                grdPaare.CellBackColor = System.Drawing.Color.White
                            Next

                            If zeGridSpalte = spCheckedIn Then
                                zeCheckedInCbS = False
                                If TN.GesetztFuerRunde > 1 Then
                                    hAnzPaareCheckedInStern = hAnzPaareCheckedInStern - 1
                                Else
                                    hAnzPaareCheckedIn = hAnzPaareCheckedIn - 1
                                End If
                            Else
                                If zeGridSpalte = spEntsch Then
                                    zeEntschuldigtCbS = False
                                    If TN.GesetztFuerRunde > 1 Then
                                        hAnzPaareEntschuldigtStern = hAnzPaareEntschuldigtStern - 1
                                    Else
                                        hAnzPaareEntschuldigt = hAnzPaareEntschuldigt - 1
                                    End If
                                End If
                            End If
                        End If

                    ' Each click moves the code one step: 0 → 1 → 2 → 3 → 0. The current code is
                    ' the last character of the cell text, so "Dame - 2" becomes "beide - 3", and
                    ' "???" reads as 0 and becomes "Herr - 1".
                    Case spStartbuch
                        If Len(Trim(grdPaare.Text)) > 0 Then
                            ZeStartbuchOrig = CShort(Val(Microsoft.VisualBasic.Right(Trim(grdPaare.Text), 1)))
                        Else
                            ZeStartbuchOrig = 0
                        End If
                        grdPaare.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignLeftCenter
                        Select Case ZeStartbuchOrig
                            Case 0
                                'Startbuch ist leer
                                grdPaare.Text = "Herr - 1"
                                ZeStartbuchOrig = 1
                            Case 1
                                'Der Herr ist eingetragen
                                grdPaare.Text = "Dame - 2"
                                ZeStartbuchOrig = 2
                            Case 2
                                'die Dame ist eingetragen
                                grdPaare.Text = "beide - 3"
                                ZeStartbuchOrig = 3

                            Case 3
                                'beide sind eingetragen
                                grdPaare.Text = ""
                                ZeStartbuchOrig = 0

                            Case Else
                                grdPaare.Text = "???"
                                ZeStartbuchOrig = 0

                        End Select

                    ' Toggles between "x" and empty and keeps the new state in zeBezahlt for the
                    ' save below; spAnwesend works the same way with lAnwesend.
                    Case spNenngeldBez
                        If Trim(grdPaare.Text) = "" Then
                            grdPaare.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                            grdPaare.Text = "x"
                            zeBezahlt = True
                        Else
                            grdPaare.Text = ""
                            zeBezahlt = False

                        End If

                    Case spAnwesend
                        If Trim(grdPaare.Text) = "" Then
                            grdPaare.CellAlignment = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                            grdPaare.Text = "x"
                            lAnwesend = True
                        Else
                            grdPaare.Text = ""
                            lAnwesend = False
                        End If

                End Select

                '-- Neue Daten speichern

                bEndeReached = True

                ' Only the editable columns lead to a save; clicks on Nr, Paar, Klub or the other
                ' columns change nothing in the database.
                Select Case zeGridSpalte

                    Case spCheckedIn, spEntsch, spStartbuch, spNenngeldBez, spAnwesend
                        'Klasse des ausgewählten Teilnehmers erkennen

                        grdPaare.Col = spNr
                        grdPaare.Col = spZeile
                        TKL.Nr = CInt(ExtractFldFromStr((grdPaare.Text), 1, "T"))
                        TKL.Zeile = CInt(ExtractFldFromStr((grdPaare.Text), 2, "T"))
                        TKL.SeekNr()

                        ' A class that cannot be found only shows a message; bEndeReached stays
                        ' True, so the pair is still saved.
                        If TKL.Proc_Status <> 0 Then
                            MsgBox("Turnierklasse nicht gefunden (Nr = " & CStr(TKL.Zeile) & ")")
                        Else
                            ' With Flaeche 0 the code tells ZusammenMit = -1 apart from a merge
                            ' target and shows message 31058 either way; bEndeReached becomes
                            ' False, so nothing is saved although the grid cell and counters were
                            ' already changed.
                            If TKL.Flaeche = 0 Then
                                'Klasse wurde aus dem Bewerb genommen
                                If TKL.ZusammenMit = -1 Then
                                    'Klasse wurde gelöscht
                                    TestKlassenzuordnung = "Die Klasse wurde aus dem Bewerb genommen!*** Bitte diese Klasse nicht mehr einchecken!!! ***"
                                    If hZeileOrig < 9990 Then
                                        TestKlassenzuordnung = TestKlassenzuordnung & vbCrLf & "Dieses Fenster schließt sich jetzt!"
                                    End If
                                    zeAntwort = DoMsg(31058, TestKlassenzuordnung, Nothing)
                                    bEndeReached = False
                                Else
                                    'die Klasse wird mit einer anderen zusammengelegt
                                    clNr = TKL.Nr
                                    clZeile = TKL.ZusammenMit
                                    TestKlassenzuordnung = TurnierklasseBezeichnung(clNr, clZeile, "A")
                                    TestKlassenzuordnung = "Die Klasse wurde mit " & TestKlassenzuordnung & " zusammengelegt!"
                                    If hZeileOrig < 9990 Then
                                        TestKlassenzuordnung = TestKlassenzuordnung & vbCrLf & "Dieses Fenster schließt sich jetzt, bitte das Paar unter der neuen Klasse einchecken!"
                                    End If
                                    zeAntwort = DoMsg(31058, TestKlassenzuordnung, Nothing)
                                    bEndeReached = False
                                End If
                            Else
                                'hier geht's mit normalem Ablauf weiter!!!

                            End If
                        End If

                        If TN.Status <> 0 Then
                            MsgBox("Paar nicht gefunden (Nr = " & CStr(TN.Paar) & ")")
                        Else

                            ' Each column writes only its own fields to TN, which was sought
                            ' before the cell changed; TN.Save then stores the record.
                            Select Case zeGridSpalte
                                Case spCheckedIn
                                    TN.CheckedIn = zeCheckedInCbS
                                    TN.entschuldigt = zeEntschuldigtCbS
                                Case spEntsch
                                    TN.entschuldigt = zeEntschuldigtCbS
                                    TN.CheckedIn = zeCheckedInCbS
                                Case spStartbuch
                                    TN.Startbuch = ZeStartbuchOrig
                                Case spNenngeldBez
                                    TN.NenngeldBezahlt = zeBezahlt
                                Case spAnwesend
                                    TN.anwesend = lAnwesend
                            End Select
                        End If
                        If bEndeReached Then
                            Call TN.Save()
                        End If

                End Select

                ' In single-class mode a removed or merged class closes every open form whose name
                ' starts with "frmCheckIn", then this one; the list views stay open.
                If Not bEndeReached And hZeileOrig < 9990 Then

                    ' Counts down because closing a form removes it from OpenForms, which would
                    ' shift the later indices in an ascending loop.
                    For i = My.Application.OpenForms.Count - 1 To 0 Step -1
                        If Microsoft.VisualBasic.Left(My.Application.OpenForms(i).Name, 10) = "frmCheckIn" Then
                            My.Application.OpenForms(i).Close()
                        End If
                    Next i

                    Me.Close()

                End If

            ' The dialog is created before the end-row test, so a click on the end row returns
            ' without showing it. glbNennungenNr and glbNennungenZeile carry the clicked row's
            ' class into frmNennungen while the dialog is open and are reset to 0 after it closes.
            Case 2
                zeNennungen = New frmNennungen
                If grdPaare.Row = grdPaare.Rows - 1 Then Exit Sub
                grdPaare.Col = spZeile
                glbNennungenNr = CInt(ExtractFldFromStr((grdPaare.Text), 1, "T"))
                glbNennungenZeile = CInt(ExtractFldFromStr((grdPaare.Text), 2, "T"))
                grdPaare.Col = spPaarGetrennt
                ' Tag gets five fields: the four name parts from spPaarGetrennt plus the trimmed
                ' search text.
                zeNennungen.Tag = grdPaare.Text & ";" & Trim(txtSuche.Text) 'damit zeigt frmNennungenGross auf das gewählte Paar
                zeNennungen.ShowDialog()
                glbNennungenNr = 0
                glbNennungenZeile = 0

        End Select

        ' The labels are rebuilt from the counters after every click, including clicks that
        ' changed nothing.
        lblEingecheckt.Text = Trim(CStr(hAnzPaareCheckedIn)) & " + " & Trim(CStr(hAnzPaareCheckedInStern))
        lblEingecheckt.BackColor = System.Drawing.Color.LightGreen
        lblEntschuldigt.Text = Trim(CStr(hAnzPaareEntschuldigt)) & " + " & Trim(CStr(hAnzPaareEntschuldigtStern))
        lblEntschuldigt.BackColor = System.Drawing.Color.OrangeRed
        lblGesamt.Text = Trim(CStr(hAnzPaareEntschuldigt + hAnzPaareCheckedIn)) & " + " & Trim(CStr(hAnzPaareEntschuldigtStern + hAnzPaareCheckedInStern)) & " von " & Trim(CStr(hAnzPaareGefunden))


    End Sub

    ''' <summary>
    ''' In mode 9996, Enter reloads from the database with the typed text, clearing rows and
    ''' counters first because the loader only appends; in the other modes txtSuche_TextChanged
    ''' filters the grid instead.
    ''' </summary>
    Private Sub txtSuche_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txtSuche.PreviewKeyDown

        If glbCheckInZeile = 9996 Then
            If e.KeyData = Keys.Return Then
                'Lade neu von der DB mit dem eingegebenen suchbegriff
                grdPaare.Rows = 1
                hAnzPaareCheckedInStern = 0
                hAnzPaareCheckedIn = 0
                hAnzPaareEntschuldigtStern = 0
                hAnzPaareEntschuldigt = 0
                Call CheckIn_Form_Laden(txtSuche.Text)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Filters rows already in the grid on each keystroke, hiding rows where neither the
    ''' upper-cased Paar, Klub and Bundesland text nor the ID column contains the upper-cased search
    ''' text. Row 0's height is used as the visible height to restore.
    ''' </summary>
    Private Sub txtSuche_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSuche.TextChanged
        Dim Rows As Long
        Dim strNachname1 As String
        Dim strNachname2 As String
        Dim strKlub As String
        Dim strBundesland As String
        Dim strSuche As String
        Dim Rowheight As Integer

        Rowheight = grdPaare.get_RowHeight(0)

        ' Mode 9996 loads nothing until a search is submitted, so there is nothing to filter
        ' locally.
        If glbCheckInZeile = 9996 Then
            'in diesem Modus wird mit dem Suchbegriff neu von der DB geladen
            Exit Sub
        End If


        grdPaare.Visible = False

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        For Rows = 1 To grdPaare.Rows - 1
            grdPaare.Row = Rows
            grdPaare.Col = spPaar
            strNachname1 = UCase(grdPaare.Text)
            grdPaare.Col = spKlub
            strNachname2 = UCase(grdPaare.Text)
            grdPaare.Col = spBundesland
            strKlub = UCase(grdPaare.Text)
            grdPaare.Col = spID
            strBundesland = grdPaare.Text
            strSuche = UCase(txtSuche.Text)
            grdPaare.Col = spPaar


            ' The ID column is compared without UCase, so it matches only where its letters are
            ' already upper case. An empty search shows every row, since InStr with an empty
            ' search string returns 1. Header and end rows are always shown.
            If InStr(strNachname1, strSuche) = 0 And InStr(strNachname2, strSuche) = 0 And InStr(strKlub, strSuche) = 0 And InStr(strBundesland, strSuche) = 0 And grdPaare.Text <> "=== Ende ===" And grdPaare.Text <> "Paar" Then
                'Zeile ausblenden
                grdPaare.set_RowHeight(Rows, 0)
            Else
                'Zeile anzeigen
                grdPaare.set_RowHeight(Rows, Rowheight)
            End If
        Next Rows

        ' A non-empty search marks the grid as filtered, which turns the next click on a pair name
        ' into a show-all.
        If txtSuche.TextLength > 0 Then
            hGefiltert = True
        Else
            hGefiltert = False
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        grdPaare.Visible = True

    End Sub

    ''' <summary>
    ''' Opens the default frmNennungen instance as a modal dialog with an empty Tag; the grid is not
    ''' reloaded afterwards.
    ''' </summary>
    Private Sub cmdNachnennung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNachnennung.Click

        frmNennungen.Tag = ""

        frmNennungen.ShowDialog()

    End Sub


    ''' <summary>
    ''' Reloads with the search text in any mode; only the 9996 and 9997 queries use it, the others
    ''' reload unchanged.
    ''' </summary>
    Private Sub cmdSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSuchen.Click

        grdPaare.Rows = 1
        hAnzPaareCheckedInStern = 0
        hAnzPaareCheckedIn = 0
        hAnzPaareEntschuldigtStern = 0
        hAnzPaareEntschuldigt = 0
        Call CheckIn_Form_Laden(txtSuche.Text)


    End Sub

    ''' <summary>
    ''' Checks in, with one UPDATE, every pair of the class given by the ini tournament number and
    ''' glbCheckInZeile that is not excused, then rebuilds the grid so rows and counters match the
    ''' database. The counters are cleared first because the loader only adds.
    ''' </summary>
    Private Sub cmdAlleEinchecken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlleEinchecken.Click
        Dim zeIniSect As String
        Dim zeIniVar As String
        Dim zeIniVarV As String
        Dim zeNr As Long
        Dim zeZeile As Long
        Dim zeSql As String
        Dim zeRecordsaffected As Integer

        zeIniVar = "Nr"
        zeIniVarV = ""
        zeIniSect = ""
        zeNr = CInt(PrivIniLesen(zeIniVar, zeIniVarV, zeIniSect))
        zeZeile = glbCheckInZeile

        hAnzPaareCheckedInStern = 0
        hAnzPaareCheckedIn = 0
        hAnzPaareEntschuldigtStern = 0
        hAnzPaareEntschuldigt = 0

        zeRecordsaffected = 0
        ' NOT entschuldigt keeps the two flags exclusive, as the click handler does for a single
        ' pair.
        zeSql = "UPDATE turnier_teilnehmer " _
        & "SET CheckedIn = 1 " _
        & "WHERE Nr = " & Trim(CStr(zeNr)) _
        & " AND Zeile = " & Trim(CStr(zeZeile)) _
        & "   AND NOT entschuldigt;"
        Call DbXExecute(dbDRANOVAN, zeSql, 64, zeRecordsaffected, "AlleEinchecken")

        grdPaare.Rows = 1
        Call CheckIn_Form_Laden("")

    End Sub

    ''' <summary>
    ''' Excuses, with one UPDATE, every pair of the class that is not checked in, then clears the
    ''' counters and reloads the grid like cmdAlleEinchecken_Click.
    ''' </summary>
    Private Sub cmdAlleEntschuldigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlleEntschuldigen.Click
        Dim zeIniSect As String
        Dim zeIniVar As String
        Dim zeIniVarV As String
        Dim zeNr As Long
        Dim zeZeile As Long
        Dim zeSql As String
        Dim zeRecordsaffected As Integer

        zeIniVar = "Nr"
        zeIniVarV = ""
        zeIniSect = ""
        zeNr = CInt(PrivIniLesen(zeIniVar, zeIniVarV, zeIniSect))
        zeZeile = glbCheckInZeile

        hAnzPaareCheckedInStern = 0
        hAnzPaareCheckedIn = 0
        hAnzPaareEntschuldigtStern = 0
        hAnzPaareEntschuldigt = 0

        zeRecordsaffected = 0
        zeSql = "UPDATE turnier_teilnehmer " _
        & "SET entschuldigt = 1 " _
        & "WHERE Nr = " & Trim(CStr(zeNr)) _
        & " AND Zeile = " & Trim(CStr(zeZeile)) _
        & "   AND NOT CheckedIn;"
        Call DbXExecute(dbDRANOVAN, zeSql, 64, zeRecordsaffected, "AlleEntschuldigen")

        grdPaare.Rows = 1
        Call CheckIn_Form_Laden("")

    End Sub

    ''' <summary>
    ''' Writes ranks and seeding for the current class. For each participant whose Herr and Dame
    ''' MINs, age class, age group and discipline match a row in wdsf_weltrangliste, the rank goes
    ''' into wdsf_rls_rang; matches up to txtAnzPaareGesetzt are set to the round in
    ''' txtPaareSetzenInRunde, later matches to round 1 without seeding. Participants without a
    ''' match are left as they are, and the grid is not reloaded.
    ''' </summary>
    Private Sub cmdSternchenSetzen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSternchenSetzen.Click
        Dim zeNr As Long
        Dim zeZeile As Long
        Dim zeMinHerr As String
        Dim zeMinDame As String
        Dim zePaar As Integer
        Dim zeRang As Integer
        Dim zeAnzahlPaare As Integer
        Dim zeAnzahlPaareGesetzt As Integer
        Dim qWdsfWeltrangliste As DAO.Recordset
        Dim qTurnierteilnehmer As DAO.Recordset
        Dim zeSql As String
        Dim ZeAlter As String
        Dim ZeAlterG As String
        Dim zeKlasse As New cTurnierklassen

        Dim ZeIniVar As String
        Dim ZeIniVarV As String
        Dim ZeIniSect As String
        ZeIniVar = "Nr"
        ZeIniVarV = ""
        ZeIniSect = ""
        zeNr = CInt(PrivIniLesen(ZeIniVar, ZeIniVarV, ZeIniSect))
        zeZeile = glbCheckInZeile

        zeKlasse.Nr = zeNr
        zeKlasse.Zeile = zeZeile
        Call zeKlasse.SeekNr()

        ' The class's Alter splits into a three-character age class and a two-character group:
        ' "ABC4" gives "ABC" and "04"; an Alter of three characters or fewer gives group "00".
        ZeAlterG = Microsoft.VisualBasic.Left(zeKlasse.Alter, 3)
        If Len(zeKlasse.Alter) > 3 Then ZeAlter = "0" & Microsoft.VisualBasic.Right(zeKlasse.Alter, 1) Else ZeAlter = "00"

        ' Val turns non-numeric text into 0, so an empty round field writes 0 as the seeding
        ' round.
        zeAnzahlPaareGesetzt = CInt(Val(Me.txtPaareSetzenInRunde.Text))
        zeAnzahlPaare = 0
        zeSql = "SELECT * FROM qTurnierteilnehmer " _
        & "WHERE nr = " & CStr(zeNr) _
        & "  AND zeile = " & CStr(zeZeile) & ";"

        qTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, zeSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, "SternchenSetzen", Nothing, 0, Nothing)

        Do While Not qTurnierteilnehmer.EOF
            Call DbTblToKon(qTurnierteilnehmer, zeMinHerr, "EinzelpersonHerr_WDSFMIN")
            Call DbTblToKon(qTurnierteilnehmer, zeMinDame, "EinzelpersonDame_WDSFMIN")
            Call DbTblToKon(qTurnierteilnehmer, zePaar, "Paar")
            ' Every value is quoted with its single quotes doubled, so names containing an
            ' apostrophe still form a valid literal.
            zeSql = "SELECT * FROM wdsf_weltrangliste " _
            & "WHERE min_herr = '" & Replace(zeMinHerr, "'", "''") & "'" _
            & "   AND min_dame = '" & Replace(zeMinDame, "'", "''") & "'" _
            & "   AND altersklasse = '" & Replace(ZeAlterG, "'", "''") & "'" _
            & "   AND altersgruppe = '" & Replace(ZeAlter, "'", "''") & "'" _
            & "   AND disziplin = '" & Replace(zeKlasse.Disziplin, "'", "''") & "';"

            qWdsfWeltrangliste = DbXOpenRecordset(dbDRANOVAN, zeSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, "SternchenSetzen", Nothing, 0, Nothing)

            ' Any RecordCount above 0 counts as a match; rang is read from the record the new
            ' recordset is positioned on.
            If qWdsfWeltrangliste.RecordCount > 0 Then
                zeAnzahlPaare = zeAnzahlPaare + 1
                Call DbTblToKon(qWdsfWeltrangliste, zeRang, "rang")

                zeSql = "UPDATE turnier_teilnehmer " _
                & "SET wdsf_rls_rang = " & CStr(zeRang) _
                & " WHERE nr = " & CStr(zeNr) _
                & "  AND zeile = " & CStr(zeZeile) _
                & "  AND Paar = " & CStr(zePaar) & ";"
                Call DbXExecute(dbDRANOVAN, zeSql, 0, 0, Nothing)

                ' Counting follows the order of the participant query, which has no ORDER BY.
                ' Example: with txtAnzPaareGesetzt 2 and txtPaareSetzenInRunde 3, the first two
                ' matches get Runde 3 and gesetzt_fuer_runde 3, and later load into the Stern
                ' counters since 3 is above 1; a third match gets Runde 1 and 0.
                If zeAnzahlPaare <= Val(txtAnzPaareGesetzt.Text) Then
                    zeSql = "UPDATE turnier_teilnehmer " _
                    & "SET Runde = " & CStr(zeAnzahlPaareGesetzt) _
                    & ",     gesetzt_fuer_runde = " & CStr(zeAnzahlPaareGesetzt) _
                    & " WHERE nr = " & CStr(zeNr) _
                    & "  AND zeile = " & CStr(zeZeile) _
                    & "  AND Paar = " & CStr(zePaar) & ";"
                    Call DbXExecute(dbDRANOVAN, zeSql, 0, 0, Nothing)

                Else
                    zeSql = "UPDATE turnier_teilnehmer " _
                    & "SET Runde = 1" _
                    & ",     gesetzt_fuer_runde = 0" _
                    & " WHERE nr = " & CStr(zeNr) _
                    & "  AND zeile = " & CStr(zeZeile) _
                    & "  AND Paar = " & CStr(zePaar) & ";"
                    Call DbXExecute(dbDRANOVAN, zeSql, 0, 0, Nothing)

                End If
            End If
            ' The ranking recordset is closed on every pass, including passes without a match.
            Call DbXCloseRecordset(qWdsfWeltrangliste)
            qTurnierteilnehmer.MoveNext()
        Loop

        Call DbXCloseRecordset(qTurnierteilnehmer)

    End Sub


End Class

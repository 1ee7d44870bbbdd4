' Sets up a print dialog for tournament results and lists. On load it fills the list-type combo
' with numbered entries. On activation it fills the class-line combo from a DAO query on the
' tournament number, then preselects a line and a round. Those values come from an open Wertung
' window, from the global print settings, or from the current record, in that order of preference.
' Leaving the round field picks a default list, and the dance range fields keep their order. The
' window position is read on activation and written on close.
Option Strict Off
Option Explicit On

Imports DAO

Partial Friend Class frmWertungDrucken
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Escape is routed to the cancel button's click handler, so it behaves like clicking cancel.
    ''' </summary>
    Private Sub frmWertungDrucken_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Select Case KeyAscii
            Case System.Windows.Forms.Keys.Escape
                cmdAbbrechen_Click(cmdAbbrechen, New System.EventArgs())
            Case Else
        End Select
        ' The key character is written back unchanged, so only a zero character is ever marked as
        ' handled.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the tournament number, class line and round, then resets the print options. The
    ''' tournament number must be in txtNr before the query is built, because the WHERE clause reads
    ''' it from there.
    ''' </summary>
    Friend Sub frmWertungDrucken_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Dim strStartklasse As String
        Dim strSQL As String
        Dim rsZeile As Recordset
        Dim i As Short

        ' Activated fires every time the window regains focus. Once the counter is above zero, a
        ' visible form skips the whole setup, so later activations don't overwrite what the user
        ' has chosen.
        If Visible And openWertungDruckenAnzAufrufe > 0 Then Exit Sub

        openWertungDruckenAnzAufrufe = openWertungDruckenAnzAufrufe + 1

        ' The new instance is handed to FensterGeladen, and its text boxes are read only when that
        ' call returns true for "Wertung".
        Dim frmWertungInst As New frmWertung
        If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = "frmWertungDrucken: Fenster ist aktiviert" + vbCrLf + frmDebug.lblMeldungen.Text
        ' Pairs with FensterPosSchreiben in FormClosed, which stores the position again.
        FensterPosLesen(Me, Nothing, Nothing)

        txtFertig.Text = "N"

        ' Three sources are tried in turn: an open Wertung window, then a non-zero glbDruckenNr,
        ' then the Aktuell record. Each branch runs the same query and the same selection loop.
        If FensterGeladen("Wertung", frmWertungInst) Then
            txtNr.Text = frmWertungInst.txtTurnier.Text
            ' Val turns text into a number, and non-numeric text gives 0. Str adds a leading space
            ' for positive values. For example, "12abc" becomes " 12", giving "WHERE
            ' Turnier_Klassen.Nr =  12;", which the database accepts. The LEFT JOINs keep class
            ' lines that have no matching Abkuerzung row.
            strSQL = _
                "SELECT Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, " & _
                "AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk " & _
                "FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) " & _
                "LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) " & _
                "LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) " & _
                "LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr " & _
                "WHERE Turnier_Klassen.Nr = " & Str(Val(txtNr.Text)) & ";"
            ' This branch opens a snapshot, while the two branches below open a dynaset. Only
            ' reading happens here before the recordset is closed.
            rsZeile = DbXOpenRecordset(dbDRANOVAN, strSQL, RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
            ' Zeile is passed as the column that becomes each entry's item data, which is what the
            ' loop below compares against.
            DbTableToCombo(rsZeile, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "[alle Klassen]", "")
            strStartklasse = frmWertungInst.txtStartklasse.Text
            ' With an empty combo, the upper bound is -1 and the loop body never runs.
            For i = 0 To CShort(cboZeile.Items.Count - 1)
                ' Matches on item data, which holds the line number (Zeile), not on list position.
                ' A start class text that is empty or not numeric matches no entry. If no
                ' entry matches, the selection stays as DbTableToCombo left it.
                If IsNumeric(strStartklasse) AndAlso CDbl(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboZeile, i)) = CDbl(strStartklasse) Then
                    cboZeile.SelectedIndex = i
                    Exit For
                End If
            Next

            ' The recordset is closed only after the combo is filled and the loop is done, because
            ' DbTableToCombo reads from it.
            DbXCloseRecordset(rsZeile)

            ' The round is copied as text from the Wertung window, with no check that it is
            ' numeric.
            txtRunde.Text = frmWertungInst.txtRunde.Text
        Else

            ' A non-zero glbDruckenNr supplies the tournament, class line and round instead of the
            ' Wertung window.
            If glbDruckenNr <> 0 Then
                txtNr.Text = CStr(glbDruckenNr)
                strSQL = _
                    "SELECT Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, " & _
                    "AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk " & _
                    "FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) " & _
                    "LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) " & _
                    "LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) " & _
                    "LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr " & _
                    "WHERE Turnier_Klassen.Nr = " & Str(Val(txtNr.Text)) & ";"
                rsZeile = DbXOpenRecordset(dbDRANOVAN, strSQL, RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
                DbTableToCombo(rsZeile, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "[alle Klassen]", "")

                ' The start class is rebuilt as text from glbDruckenZeile so the same CDbl
                ' comparison as in the first branch can be used.
                strStartklasse = CStr(glbDruckenZeile)
                For i = 0 To CShort(cboZeile.Items.Count - 1)
                    ' Unlike the first branch, there is no IsNumeric check here, so the conversion
                    ' relies on glbDruckenZeile converting to a number.
                    If CDbl(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboZeile, i)) = CDbl(strStartklasse) Then
                        cboZeile.SelectedIndex = i
                        Exit For
                    End If
                Next

                DbXCloseRecordset(rsZeile)

                ' The round comes from glbDruckenRunde here, while the Aktuell branch below leaves
                ' txtRunde as it is.
                txtRunde.Text = CStr(glbDruckenRunde)
            Else
                ' Fallback when no Wertung window is found and glbDruckenNr is 0: the tournament
                ' and class line come from Aktuell.
                txtNr.Text = CStr(Aktuell.Nr)
                strSQL = _
                    "SELECT Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, " & _
                    "AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk " & _
                    "FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) " & _
                    "LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) " & _
                    "LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) " & _
                    "LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr " & _
                    "WHERE Turnier_Klassen.Nr = " & Str(Val(txtNr.Text)) & ";"
                rsZeile = DbXOpenRecordset(dbDRANOVAN, strSQL, RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
                DbTableToCombo(rsZeile, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "[alle Klassen]", "")

                ' The class line to preselect is taken from Aktuell.Zeile and matched against item
                ' data in the same way as above.
                strStartklasse = CStr(Aktuell.Zeile)
                For i = 0 To CShort(cboZeile.Items.Count - 1)
                    If CDbl(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboZeile, i)) = CDbl(strStartklasse) Then
                        cboZeile.SelectedIndex = i
                        Exit For
                    End If
                Next

                DbXCloseRecordset(rsZeile)

            End If
        End If

        ' These resets run on every activation that passes the guard, so a new session always
        ' starts with one copy and an empty dance range.
        txtAnzAusdrucke.Text = "1"
        txtTanzVon.Text = ""
        txtTanzBis.Text = ""

        chkEinzeltaenze.CheckState = System.Windows.Forms.CheckState.Unchecked

        ' The dance range controls and the single-dance checkbox start disabled; nothing in these
        ' handlers enables them again.
        txtTanzVon.Enabled = False
        txtTanzBis.Enabled = False
        lblTanzVon.Enabled = False
        lblTanzBis.Enabled = False
        chkEinzeltaenze.Enabled = False

    End Sub

    ''' <summary>
    ''' Load runs once per form instance, before the first Activated, so cboListen is already filled
    ''' when the activation code runs.
    ''' </summary>
    Private Sub frmWertungDrucken_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = "frmWertungDrucken: Fenster ist geladen" + vbCrLf + frmDebug.lblMeldungen.Text
        ' Reads the HTMLOutput setting from the DRANOVAN section, with an empty string passed as
        ' the default.
        hHTMLOutput = PrivIniLesen("HTMLOutput", "DRANOVAN", "")

        ' Each entry carries a number as its item data. For entries 0 through 49, the item data
        ' matches both the number in the label and the list index, and txtRunde_Leave relies on
        ' those indexes.
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Starterliste (0)", 0))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Wertungen - Details (ersetzt durch 10) (1)", 1))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ergebnis (mit Klub) (2)", 2))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Starter (Bundesland & Klub) (3)", 3))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Liste aller Klassen (4)", 4))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Aufsteiger (5)", 5))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Punkte (6)", 6))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Rundendetails (7)", 7))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Wertungsrichterzettel (8)", 8))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ergebnis (nach Bundesländern) (9)", 9))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Wertungen - Details mit Einzeltänzen (10)", 10))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Turnierbericht (11)", 11))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Turnierbericht HTML (TAL) (12)", 12))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Wertungen - HTML (13)", 13))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Urkunden (14)", 14))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Paare in der nächsten Runde (15)", 15))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ergebnis (mit Bundesland) (16)", 16))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ergebnis (mit Bundesland und Klub) (17)", 17))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Starterliste für Export nach Excel (18)", 18))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ablaufplan - intern (19)", 19))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ablaufplan - Aushang (20)", 20))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Starter (Bundesland & Klub - Startreihenfolge) (21)", 21))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ablaufplan Formationen - Aushang (22)", 22))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Urkunden (Einzelpersonen) (23)", 23))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Wertungsrichterzettel (mit Wertungen) (24)", 24))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Turnierbericht HTML (Internet) (25)", 25))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Aushang-Header (26)", 26))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Gesamtergebnis (27)", 27))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Einzelpersonen pro Formation (28)", 28))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Gesamtergebnis pro Paar (29)", 29))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Wertungsrichter - Ablaufplan (pro WR) (30)", 30))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Wertungsrichter - Einsatzplan (gesamt) (31)", 31))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("HTML - Ranking Report (Detailwertungen alle Paare) (32)", 32))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("HTML - Comp. Report WDSF (inkl. Index) (33)", 33))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("HTML - Table of result WDSF (34)", 34))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Starterliste Formationen (35)", 35))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Paare entschuldigt (36)", 36))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Startgeld-Liste (37)", 37))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("ID-Liste (Personen) (38)", 38))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Stat: Fehlende Paare (39)", 39))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Stat: Länderstatistik (40)", 40))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Stat: Regionenstatistik (41)", 41))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Deckblätter pro Bewerb (42)", 42))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Spezialliste EM-Paare (43)", 43))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Farbetiketten Startnummernausgabe (44)", 44))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Startnummern (45)", 45))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Export Ergebnis nach ProDance (46)", 46))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Ablaufplan - intern, sortiert nach Klassen (47)", 47))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Startnummern 21 x 18 - A5 + 20 % (48)", 48))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Startnummern 20 x 17 (49)", 49))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("HTML - Gesamtdruck Bewerb WDSF (50)", 49))
        cboListen.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Startnummern 15 x 17 (WDSF small with advertising area) (51)", 50))
    End Sub

    ''' <summary>
    ''' Stores the window position that FensterPosLesen restored during activation.
    ''' </summary>
    Private Sub frmWertungDrucken_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FensterPosSchreiben(Me, Nothing)
        If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = "frmWertungDrucken: Fenster wurde entladen" + vbCrLf + frmDebug.lblMeldungen.Text
    End Sub

    Private Sub MarksAddieren()
        MsgBox("MarksAddieren ???")
    End Sub

    Private Sub PlatzSummeDrucken()
        MsgBox("PlatzSummeDrucken ???")
    End Sub

    Private Sub PlazierungDrucken()
        MsgBox("PlazierungDrucken ???")
    End Sub

    ''' <summary>
    ''' Picks a default list from the round. "", "   ", "0" or "abc" all give Val 0 and select index
    ''' 3, "Starter (Bundesland &amp; Klub)". "2" selects index 10, "Wertungen - Details mit
    ''' Einzeltänzen".
    ''' </summary>
    Private Sub txtRunde_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRunde.Leave
        ' Or is not short-circuiting, so Val runs even when the text is blank, which is harmless
        ' because Val of blank text returns 0.
        If Trim(txtRunde.Text) = "" Or Val(txtRunde.Text) = 0 Then
            cboListen.SelectedIndex = 3
        Else
            cboListen.SelectedIndex = 10
        End If
    End Sub

    Private Sub WertungDrucken()
        MsgBox("WertungDrucken ???")
    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry lets a typed value replace the old one instead of being
    ''' appended.
    ''' </summary>
    Private Sub txtTanzBis_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTanzBis.Enter
        With txtTanzBis
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With

    End Sub

    ''' <summary>
    ''' Keeps the dance range in ascending order by swapping the two fields when the start is
    ''' greater than the end.
    ''' </summary>
    Private Sub txtTanzBis_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTanzBis.Leave
        Dim Hilf As Integer

        ' An empty end field reads as 0. With "5" as the start and "" as the end, the swap leaves
        ' the start empty and the end as "5".
        If Val(txtTanzVon.Text) > Val(txtTanzBis.Text) Then
            ' Uses the same leading number that Val read above, so trailing text is ignored.
            Hilf = CInt(Val(txtTanzVon.Text))
            ' The end text moves over as typed, while the start value moves back only as its
            ' rounded leading number. For example, from "7x" and to "3" become "3" and "7".
            txtTanzVon.Text = txtTanzBis.Text
            txtTanzBis.Text = CStr(Hilf)
        End If
    End Sub

    ''' <summary>
    ''' Same select-all behaviour as the end field, so both range fields act alike when tabbing
    ''' through them.
    ''' </summary>
    Private Sub txtTanzVon_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTanzVon.Enter
        With txtTanzVon
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub
End Class

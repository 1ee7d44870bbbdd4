' Lets the operator decide how a round continues after its marks are tallied: which couples
' advance, or whether a Stichrunde or Zusatzrunde with a chosen number of dances follows. Load
' fills gridPaare from tabMarkWertung, colouring rows by the global stichIVon/stichIBis range, and
' shows the next round's settings, the dance checkboxes and the round overview built by
' RundendatenLaden. Clicking a row moves the cut-off, widened over equal mark counts, into
' stichIBis and recomputes the overview with that count. cmdOK turns the top run of "x" rows into
' stichIBis and logs it. FormClosed then hands the chosen option letter and dance count back
' through stichArtWeiter and stichAnzTaenze.
Imports VB = Microsoft.VisualBasic

Friend Class frmStichrundeNotwendig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to the close time, as a string, in FormClosed; Load shows it in a message box whenever
    ''' it is not empty.
    ''' </summary>
    Dim hRememberLastTime As String = ""
    ''' <summary>
    ''' Filled by TaenzeErmitteln in Load after ReDim Taenze(10); the checkbox captions read entries
    ''' 1 to 5.
    ''' </summary>
    Dim Taenze() As typeTaenze
    ''' <summary>
    ''' Form-level counter, also used as the loop variable by optKeinPaar, optStichrunde and
    ''' RundendatenLaden, which declare no local i.
    ''' </summary>
    Dim i As Short
    ''' <summary>
    ''' Class data read from the current tournament line in Load and passed on to TaenzeErmitteln.
    ''' </summary>
    Dim Alter, Klasse, Disziplin, Turnierart As Integer

    Private Sub chkTanz_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTanz.CheckStateChanged
        Dim Index As Short = chkTanz.GetIndex(eventSender)
        Dim i As Short

        ' Keeps a running total in the text box itself: it is reset to 0, then each checked box of
        ' the five adds one through Val, so ticking boxes 0 and 2 gives "2".
        txtAnzTaenze.Text = 0
        For i = 0 To 4
            If chkTanz(i).CheckState = System.Windows.Forms.CheckState.Checked Then
                txtAnzTaenze.Text = Val(txtAnzTaenze.Text) + 1
            End If

        Next i
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim tText As String
        Dim ii As Short

        ' Only the unbroken run of "x" rows from the top is counted. An "x" after a gap is
        ' ignored, and if the first row is not marked, stichIBis keeps its previous value.
        ' The marks choose the couples only for "alle (markierten) Paare steigen auf".
        If optAllePaare.Checked Then
        For ii = 0 To gridPaare.RowCount - 1


            If gridPaare(4, ii).Value = "x" Then
                Wertung.stichIBis = ii + 1

            Else
                Exit For
            End If
        Next ii
        End If

        ' Logs the count that the caller will continue with, after the marks above may have
        ' changed it.
        tText = "weiter mit " & VB.Trim(CStr(Wertung.stichIBis)) & " Paaren"
        Call LogfileSchreiben("PW", tText, "", "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)


        ' Closing raises FormClosed, which stores the chosen option and dance count, so this order
        ' must stay.
        Me.Close()

    End Sub

    Private Sub frmStichrundeNotwendig_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim tFarbe As System.Drawing.Color
        Dim tStand1, tStand2 As String
        Dim i As Short
        Dim xMarks, xPaare, xHeatvorgabe As Object
        Dim xKlasse As New cTurnierklassen
        Dim xWert As Object
        Dim xTeiln As New cTurnierteilnehmer
        Dim xRunde As New cTurnierrunden

        On Error GoTo PROC_ERR

        ' Shows when the form was last closed, if this instance has been closed before.
        If hRememberLastTime <> "" Then MsgBox(hRememberLastTime)

        ' Paired with FensterPosSchreiben in FormClosed.
        Call FensterPosLesen(Me, Nothing, Nothing)
        ' Cleared so that only FormClosed sets the decision letter for this showing.
        stichArtWeiter = ""

        ' Differing values mean couples from place stichIVon to stichIBis are tied and the
        ' operator must decide how to split them.
        If stichIVon <> stichIBis Then  'Frage ist noch von früher zur Weiterbearbeitung angefallen
            lblText1.Text = "Gleichheit für die Plätze " & Str(stichIVon) & vbCrLf & _
                            "bis " & Str(stichIBis)
        Else
            lblText1.Text = "Ermittlung der weitergekommenen Paare" & vbCrLf & _
                            Str(stichIVon) & " Paare sollten weiterkommen, wurde erreicht"
            ' Raising both by one makes every row up to the old count satisfy i < stichIVon in the
            ' fill loop below. Example: 12 and 12 become 13 and 13, so rows 1 to 12 get "x" and
            ' the rest stay blank.
            stichIVon = stichIVon + 1  ' alle Paare gehen weiter
            stichIBis = stichIBis + 1  ' alle Paare gehen weiter
            ' Raises optAllePaare_CheckedChanged, which only disables the dance frame here,
            ' because the two bounds are now equal.
            optAllePaare.Checked = True
        End If

        gridPaare.Columns.Clear()
        Dim gridPaareColumnPlatz = New System.Windows.Forms.DataGridViewTextBoxColumn
        gridPaareColumnPlatz.Name = "Platz"
        gridPaare.Columns.Add(gridPaareColumnPlatz)
        Call GridHeaderSetup(gridPaare, 0, "Pl.", "LEFT", 30, System.Drawing.Color.WhiteSmoke)

        Dim gridPaareColumnNummer = New System.Windows.Forms.DataGridViewTextBoxColumn
        gridPaareColumnNummer.Name = "Startnummer"
        gridPaare.Columns.Add(gridPaareColumnNummer)
        Call GridHeaderSetup(gridPaare, 1, "S-Nr.", "LEFT", 30, System.Drawing.Color.WhiteSmoke)

        Dim gridPaareColumnMarks = New System.Windows.Forms.DataGridViewTextBoxColumn
        gridPaareColumnMarks.Name = "Marks"
        gridPaare.Columns.Add(gridPaareColumnMarks)
        Call GridHeaderSetup(gridPaare, 2, "M", "LEFT", 30, System.Drawing.Color.WhiteSmoke)

        Dim gridPaareColumnName = New System.Windows.Forms.DataGridViewTextBoxColumn
        gridPaareColumnName.Name = "Name"
        gridPaare.Columns.Add(gridPaareColumnName)
        Call GridHeaderSetup(gridPaare, 3, "Name", "LEFT", 300, System.Drawing.Color.WhiteSmoke)

        Dim gridPaaregridPaareColumnMarks = New System.Windows.Forms.DataGridViewTextBoxColumn
        gridPaaregridPaareColumnMarks.Name = "Marks"
        gridPaare.Columns.Add(gridPaaregridPaareColumnMarks)
        ' Column 4 holds the advance mark: "x" means the couple goes on, "?" means tied, and cmdOK
        ' and gridPaare_Click read and write it by index.
        Call GridHeaderSetup(gridPaare, 4, "weiter", "LEFT", 30, System.Drawing.Color.WhiteSmoke)

        If Not IsNothing(tabMarkWertung) Then
            ' tabMarkWertung is used from index 1, so grid row r shows entry r + 1 and the row
            ' count equals UBound.
            gridPaare.RowCount = UBound(tabMarkWertung)

            For i = 1 To UBound(tabMarkWertung)
                ' Three bands. Example with stichIVon 11 and stichIBis 13: places 1 to 10 get "x"
                ' in green, places 11 to 13 get "?" in grey, and 14 onward stay blank in pink. The
                ' grey band only appears while the two bounds differ.
                If i < stichIVon Then
                    tStand1 = "x"
                    tFarbe = System.Drawing.Color.LightGreen

                ElseIf i <= stichIBis And stichIVon <> stichIBis Then 'Frage ist noch von früher zur Weiterbearbeitung angefallen
                    tStand1 = "?"
                    tFarbe = System.Drawing.Color.LightGray

                Else
                    tStand1 = ""
                    tFarbe = System.Drawing.Color.LightPink
                End If

                gridPaare(0, i - 1).Value = i
                gridPaare(0, i - 1).Style.BackColor = tFarbe
                gridPaare(1, i - 1).Value = tabMarkWertung(i).Startnummer
                gridPaare(1, i - 1).Style.BackColor = tFarbe
                gridPaare(2, i - 1).Value = tabMarkWertung(i).AnzMarks
                gridPaare(2, i - 1).Style.BackColor = tFarbe

                xTeiln.Nr = Aktuell.Nr
                xTeiln.Zeile = Aktuell.Zeile
                xTeiln.Paar = tabMarkWertung(i).Startnummer
                ' Looks up the couple by start number within the current tournament line to show
                ' its name and club.
                xTeiln.SeekNr()
                gridPaare(3, i - 1).Value = xTeiln.NamePaarKlub
                gridPaare(3, i - 1).Style.BackColor = tFarbe
                gridPaare(4, i - 1).Value = tStand1
                gridPaare(4, i - 1).Style.BackColor = tFarbe

            Next i
        End If

        ReDim Taenze(10)

        xKlasse.Nr = Aktuell.Nr
        xKlasse.Zeile = Aktuell.Zeile
        xKlasse.SeekNr()
        Alter = CInt(xKlasse.AlterNr)
        Klasse = CInt(xKlasse.KlasseNr)
        Disziplin = CInt(xKlasse.DisziplinNr)
        Turnierart = CInt(xKlasse.TurnierartNr)
        xKlasse = Nothing

        xRunde.Nr = Aktuell.Nr
        xRunde.Zeile = Aktuell.Zeile
        ' The settings shown and edited on this form belong to the round after the current one.
        xRunde.Runde = Aktuell.Runde + 1
        xRunde.SeekNr()
        ' The values are copied only when SeekNr leaves Proc_Status at 0; otherwise the three
        ' fields show 0, while the label and heat logic below still read from xRunde.
        If xRunde.Proc_Status = 0 Then
            xWert = xRunde.MarksZuVergeben
            xMarks = xWert

            xWert = xRunde.AnzPaareWeiter
            xPaare = xWert

            xWert = xRunde.AnzHeatsVorgabe
            xHeatvorgabe = xWert

            txtMarksNaechsteRunde.Text = xMarks
            txtPaareNaechsteRunde.Text = xPaare
            txtAnzHeats.Text = xHeatvorgabe
        Else
            txtMarksNaechsteRunde.Text = 0
            txtPaareNaechsteRunde.Text = 0
            txtAnzHeats.Text = 0
        End If

        lblMarksNaechsteRunde.Text = "Marks/Paare für " & xRunde.BezRunde
        txtHeateinteilungLogik.Text = xRunde.HeateinteilungLogik

        ' Fills Taenze and AnzTaenze for this class; the checkboxes below are built from them.
        Call TaenzeErmitteln(Alter, Klasse, Disziplin, Turnierart, Taenze, AnzTaenze, tStand1, tStand2, Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde)


        ' At most five checkboxes exist, so any dances beyond the fifth get no box.
        For i = 0 To AnzTaenze - 1
            If i < 5 Then
                chkTanz(i).Text = Taenze(i + 1).Text
                chkTanz(i).Visible = True
            End If
        Next i

        ' Hides the unused boxes; when AnzTaenze is 5 or more this loop does not run.
        For i = AnzTaenze To 4
            chkTanz(i).Text = ""
            chkTanz(i).Visible = False
        Next i

        'Liste mit allen Runden auf allen Seiten -> gridUebersicht
        gridUebersicht.Columns.Clear()
        Dim gridUebersichtColumnRunde = New System.Windows.Forms.DataGridViewTextBoxColumn
        gridUebersichtColumnRunde.Name = "Runde"
        gridUebersicht.Columns.Add(gridUebersichtColumnRunde)
        Call GridHeaderSetup(gridUebersicht, 0, "Ru.", "CENTER", 30, System.Drawing.Color.WhiteSmoke)

        Dim gridUebersichtColumnPaareDieseRundeSchaetzung = New System.Windows.Forms.DataGridViewTextBoxColumn
        gridUebersichtColumnPaareDieseRundeSchaetzung.Name = "PaareDieseRundeSchaetzung"
        gridUebersicht.Columns.Add(gridUebersichtColumnPaareDieseRundeSchaetzung)
        Call GridHeaderSetup(gridUebersicht, 1, "wahrsch. Anz. Paare", "CENTER", 40, System.Drawing.Color.WhiteSmoke)

        Dim gridUebersichtColumnPaareGesetzt = New System.Windows.Forms.DataGridViewTextBoxColumn
        gridUebersichtColumnPaareGesetzt.Name = "PaareGesetzt"
        gridUebersicht.Columns.Add(gridUebersichtColumnPaareGesetzt)
        Call GridHeaderSetup(gridUebersicht, 2, "gesetzt", "CENTER", 40, System.Drawing.Color.WhiteSmoke)

        Dim gridUebersichtColumnPaareGesetztEingecheckt = New System.Windows.Forms.DataGridViewTextBoxColumn
        gridUebersichtColumnPaareGesetztEingecheckt.Name = "PaareGesetztEingecheckt"
        gridUebersicht.Columns.Add(gridUebersichtColumnPaareGesetztEingecheckt)
        Call GridHeaderSetup(gridUebersicht, 3, "ges. eingech.", "CENTER", 40, System.Drawing.Color.WhiteSmoke)

        Dim gridUebersichtColumnMarks = New System.Windows.Forms.DataGridViewTextBoxColumn
        gridUebersichtColumnMarks.Name = "Marks"
        gridUebersicht.Columns.Add(gridUebersichtColumnMarks)
        Call GridHeaderSetup(gridUebersicht, 4, "Marks", "CENTER", 40, System.Drawing.Color.WhiteSmoke)

        Dim gridUebersichtColumnPaareNaechsteRunde = New System.Windows.Forms.DataGridViewTextBoxColumn
        gridUebersichtColumnPaareNaechsteRunde.Name = "PaareNaechsteRunde"
        gridUebersicht.Columns.Add(gridUebersichtColumnPaareNaechsteRunde)
        Call GridHeaderSetup(gridUebersicht, 5, "Paare n. Ru.", "CENTER", 40, System.Drawing.Color.WhiteSmoke)

        Dim gridUebersichtColumnRundenart = New System.Windows.Forms.DataGridViewTextBoxColumn
        gridUebersichtColumnRundenart.Name = "Rundenart"
        gridUebersicht.Columns.Add(gridUebersichtColumnRundenart)
        Call GridHeaderSetup(gridUebersicht, 6, "RArt", "CENTER", 20, System.Drawing.Color.WhiteSmoke)

        ' -1 makes the overview use the stored number of advancing couples for every round.
        Call RundendatenLaden(-1)

PROC_EXIT:
        Exit Sub

PROC_ERR:
        ' Error 1 resumes at the next statement. Any other error shows the number and text and
        ' skips the rest of the setup.
        Select Case Err.Number
            Case 1
                Resume Next
            Case Else
                MessageBox.Show("[Load]: " & Err.Number & ": " & Err.Description)
                Resume PROC_EXIT
        End Select

    End Sub
    Private Sub frmStichrundeNotwendig_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Maps the selected option to a single letter for the caller; "X" is left when no option
        ' is selected.
        If optKeinPaar.Checked = True Then
            stichArtWeiter = "K"
        ElseIf optAllePaare.Checked = True Then
            stichArtWeiter = "A"
        ElseIf optStichrunde.Checked = True Then
            stichArtWeiter = "S"
        ElseIf optZusatzrunde.Checked Then
            stichArtWeiter = "Z"
        Else
            stichArtWeiter = "X"
        End If
        ' Val turns an empty or non-numeric entry into 0.
        stichAnzTaenze = Val(txtAnzTaenze.Text)

        Call FensterPosSchreiben(Me, Nothing)

        ' Now is converted to a string here and shown on the next Load of this instance.
        hRememberLastTime = Now

    End Sub

    Private Sub optAllePaare_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAllePaare.CheckedChanged
        Dim i, ii, tZeile As Short

        ' CheckedChanged also fires when a button is unchecked, so the handler only acts on the
        ' button that became checked.
        If eventSender.Checked Then

            If optAllePaare.Checked = True Then
                fraTaenze.Enabled = False
                For i = 0 To 4
                    chkTanz(i).Enabled = False
                Next
            Else
                fraTaenze.Enabled = True
                For i = 0 To 4
                    chkTanz(i).Enabled = True
                Next
            End If

            ' In the tie case, choosing "all couples" moves every tied row, stichIVon to
            ' stichIBis, into the advancing band, so cmdOK then counts them.
            If stichIVon <> stichIBis Then 'Frage ist noch von früher zur Weiterbearbeitung angefallen

                ' Grid rows are 0-based, so places stichIVon to stichIBis sit in rows stichIVon -
                ' 1 to stichIBis - 1.
                For tZeile = stichIVon - 1 To stichIBis - 1
                    For i = 0 To 4
                        gridPaare(i, tZeile).Style.BackColor = System.Drawing.Color.LightGreen
                    Next
                    gridPaare(4, tZeile).Value = "x"
                Next tZeile
            End If
        End If

    End Sub

    Private Sub optKeinPaar_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optKeinPaar.CheckedChanged
        If eventSender.Checked Then
            If optKeinPaar.Checked = True Then
                fraTaenze.Enabled = False
                For i = 0 To 4
                    chkTanz(i).Enabled = False
                Next
            Else
                fraTaenze.Enabled = True
                For i = 0 To 4
                    chkTanz(i).Enabled = True
                Next
            End If

        End If
    End Sub

    Private Sub optStichrunde_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optStichrunde.CheckedChanged
        If eventSender.Checked Then
            If optStichrunde.Checked = True Then
                ' Only a Stichrunde needs a dance choice, so this option enables the dance
                ' checkboxes.
                fraTaenze.Enabled = True
                For i = 0 To 4
                    chkTanz(i).Enabled = True
                Next
            Else
                fraTaenze.Enabled = False
                For i = 0 To 4
                    chkTanz(i).Enabled = False
                Next
            End If
        End If
    End Sub

    Private Sub gridPaare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridPaare.Click
        Dim tZeile, tZeile0, ii As Short

        ' Grid row r holds tabMarkWertung(r + 1), so the comparisons below look at the clicked
        ' couple and the one after it.
        tZeile = gridPaare.CurrentCell.RowIndex
        ' The last row has no successor to compare, so it skips the widening loop.
        If tZeile < gridPaare.RowCount - 1 Then
            ' Widens the cut-off over couples with equal mark counts so that ties are never split.
            ' Example with marks 12, 10, 10, 10, 8 in rows 0 to 4: clicking row 1 moves tZeile to
            ' 3, because row 4 has 8 marks.
            Do While tabMarkWertung(tZeile + 1).AnzMarks = tabMarkWertung(tZeile + 2).AnzMarks
                tZeile = tZeile + 1
                ' Checked after each step so that tZeile + 2 never passes the array's upper bound
                ' on the next comparison.
                If tZeile + 2 > UBound(tabMarkWertung) Then Exit Do

            Loop

        End If

        For tZeile0 = 0 To tZeile
            For ii = 0 To 4
                gridPaare(ii, tZeile0).Style.BackColor = System.Drawing.Color.LightGreen
            Next
            gridPaare(4, tZeile0).Value = "x"
        Next tZeile0

        For tZeile0 = tZeile + 1 To gridPaare.RowCount - 1
            For ii = 0 To 4
                gridPaare(ii, tZeile0).Style.BackColor = System.Drawing.Color.LightPink
            Next
            gridPaare(4, tZeile0).Value = ""
        Next tZeile0


        ' Set before optAllePaare is checked, because that handler reads stichIBis when it marks a
        ' pending tie range.
        stichIBis = tZeile + 1
        optAllePaare.Checked = True
        ' Recomputes the overview with this many couples advancing from the current round.
        Call RundendatenLaden(stichIBis)
    End Sub

    Private Sub cmdMarksAendern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMarksAendern.Click
        Dim xRunde As New cTurnierrunden

        ' Val normalises the entries before saving, so "12a" becomes 12 and an empty box becomes
        ' 0.
        txtMarksNaechsteRunde.Text = Val(txtMarksNaechsteRunde.Text)
        txtPaareNaechsteRunde.Text = Val(txtPaareNaechsteRunde.Text)
        txtAnzHeats.Text = Val(txtAnzHeats.Text)

        xRunde.Nr = Aktuell.Nr
        xRunde.Zeile = Aktuell.Zeile
        xRunde.Runde = Aktuell.Runde + 1
        xRunde.SeekNr()
        ' Saves only when the next round's record is found; otherwise the entries are dropped.
        If xRunde.Proc_Status = 0 Then
            xRunde.MarksZuVergeben = txtMarksNaechsteRunde.Text
            xRunde.AnzPaareWeiter = txtPaareNaechsteRunde.Text
            xRunde.AnzHeatsVorgabe = txtAnzHeats.Text
            xRunde.Save()
        End If
        xRunde = Nothing

        ' Reloads with the stored advancing counts, so a count picked in gridPaare no longer shows
        ' in the overview.
        Call RundendatenLaden(-1)

    End Sub

    Private Sub cmdCheckInAbschliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheckInAbschliessen.Click
        frmCheckInAbschliessen.ShowDialog()

    End Sub

    Private Sub cmdCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheckIn.Click
        glbCheckInWinState = 9999
        glbCheckInZeile = Aktuell.Zeile
        frmCheckIn.ShowDialog()

    End Sub

    ''' <summary>
    ''' Builds gridUebersicht from the tournament line's rounds in round order. Each round's
    ''' estimated couple count is carried forward into the next round through PaareDieseRunde,
    ''' PaareNaechsteRunde and PaareDieseRundeSchaetzungWeiter. A value of -1 uses every round's
    ''' stored AnzPaareWeiter; any other value replaces it for the current round only.
    ''' </summary>
    Public Sub RundendatenLaden(xAnzPaareWeiter As Integer)
        Dim ModulRs As DAO.Recordset
        Dim PaareDieseRundeSchaetzungWeiter, PaareDieseRunde, PaareNaechsteRunde, tRunde As Integer
        Dim tRundenart, tSql As String
        Dim xRunde As New cTurnierrunden
        Dim xWert As Object

        tSql = "SELECT * FROM Turnier_Runden WHERE Nr = " & Aktuell.Nr & _
               "   AND Zeile = " & Aktuell.Zeile & " ORDER BY Runde;"

        ModulRs = DbXOpenRecordset(dbDRANOVAN, tSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)

        ' Moving to the end first makes a DAO snapshot report its full RecordCount, which sizes
        ' the grid.
        ModulRs.MoveLast()
        ModulRs.MoveFirst()
        gridUebersicht.RowCount = ModulRs.RecordCount
        Do While Not ModulRs.EOF
            xWert = tRunde
            Call DbTblToKon(ModulRs, xWert, "runde")
            tRunde = xWert

            xRunde.Nr = Aktuell.Nr
            xRunde.Zeile = Aktuell.Zeile
            xRunde.Runde = tRunde
            xRunde.SeekNr()

            ' Round number n goes to row n - 1, so the rounds must be numbered 1 to RecordCount
            ' without gaps.
            gridUebersicht("Runde", tRunde - 1).Value = tRunde
            gridUebersicht("Rundenart", tRunde - 1).Value = xRunde.Rundenart
            If tRunde = 1 Then  'vor allen Runden: Wert nur einmal setzen, der sich nicht weiter anpasst
                gridUebersicht("PaareDieseRundeSchaetzung", tRunde - 1).Value = xRunde.AnzPaareRundeOhneGesetzte
            ElseIf xRunde.Rundenart = "H" Then
                gridUebersicht("PaareDieseRundeSchaetzung", tRunde - 1).Value = PaareDieseRunde - PaareNaechsteRunde
            ElseIf tRunde > Aktuell.Runde Then 'für alle Runden, die noch nicht begonnen wurden
                ' Example for a round not yet started: 24 couples advance from the round before, 6
                ' are listed without seeded couples, and 6 are seeded with 4 checked in, giving 24
                ' + 6 - (6 - 2) = 26.
                gridUebersicht("PaareDieseRundeSchaetzung", tRunde - 1).Value = PaareNaechsteRunde + xRunde.AnzPaareRundeOhneGesetzte - (xRunde.AnzPaareGesetztInDieserRunde - xRunde.AnzPaareGesetztInDieserRundeEingecheckt)
                ' tRundenart still holds the previous round's type here. After an "H" round, the
                ' couples advancing from two rounds back are added when the two counts of this
                ' round are equal.
                If tRundenart = "H" Then
                    If xRunde.AnzPaareRundeOhneGesetzte = xRunde.AnzPaareGesetztInDieserRunde Then
                        gridUebersicht("PaareDieseRundeSchaetzung", tRunde - 1).Value = gridUebersicht("PaareDieseRundeSchaetzung", tRunde - 1).Value + PaareDieseRundeSchaetzungWeiter
                    End If
                End If
            Else
                gridUebersicht("PaareDieseRundeSchaetzung", tRunde - 1).Value = xRunde.AnzPaareRundeOhneGesetzte  'für alle davorliegenden Runden: Wert nur einmal setzen, der sich nicht weiter anpasst
            End If

            gridUebersicht("PaareGesetzt", tRunde - 1).Value = xRunde.AnzPaareGesetztInDieserRunde
            gridUebersicht("PaareGesetztEingecheckt", tRunde - 1).Value = xRunde.AnzPaareGesetztInDieserRundeEingecheckt

            gridUebersicht("Marks", tRunde - 1).Value = xRunde.MarksZuVergeben
            gridUebersicht("PaareNaechsteRunde", tRunde - 1).Value = xRunde.AnzPaareWeiter

            ' Saved before PaareNaechsteRunde is updated, so for the following round it holds the
            ' count advancing from two rounds back.
            PaareDieseRundeSchaetzungWeiter = PaareNaechsteRunde
            If xAnzPaareWeiter = -1 Then
                PaareNaechsteRunde = xRunde.AnzPaareWeiter
            Else
                If tRunde = Aktuell.Runde Then
                    PaareNaechsteRunde = xAnzPaareWeiter
                Else
                    PaareNaechsteRunde = xRunde.AnzPaareWeiter
                End If
            End If

            ' Highlights a round whose marks are fewer than half its estimated couples, e.g. 26
            ' couples and 12 marks gives 13 > 12 and yellow. Rounds with 0 marks are never
            ' highlighted.
            If gridUebersicht("PaareDieseRundeSchaetzung", tRunde - 1).Value / 2 > gridUebersicht("Marks", tRunde - 1).Value And gridUebersicht("Marks", tRunde - 1).Value > 0 Then
                gridUebersicht("Marks", tRunde - 1).Style.BackColor = System.Drawing.Color.Yellow
            Else
                gridUebersicht("Marks", tRunde - 1).Style.BackColor = System.Drawing.Color.WhiteSmoke
            End If


            PaareDieseRunde = gridUebersicht("PaareDieseRundeSchaetzung", tRunde - 1).Value
            tRundenart = xRunde.Rundenart
            ' Rounds up to the current one are coloured green across all seven columns.
            If tRunde <= Aktuell.Runde Then
                For i = 0 To 6
                    gridUebersicht(i, tRunde - 1).Style.BackColor = System.Drawing.Color.LightGreen
                Next i
            End If


            ModulRs.MoveNext()

        Loop

        Call DbXCloseRecordset(ModulRs)

    End Sub


    Private Sub cmdRundenAktualisieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRundenAktualisieren.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Counts below 7 reload with the stored advancing numbers; otherwise the overview uses
        ' stichIBis for the current round.
        If stichIBis < 7 Then
            Call RundendatenLaden(-1)
        Else
            Call RundendatenLaden(stichIBis)
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdDefaultdatenSetzen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefaultdatenSetzen.Click
        frmDefault.ShowDialog()
    End Sub

    Private Sub cmdHeateinteilungLogikSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHeateinteilungLogikSpeichern.Click
        Dim tSql As String
        ' Val makes the SQL value always a number, with 0 for an empty box. The row updated is the
        ' next round's.
        tSql = "UPDATE Turnier_Abfolge SET heateinteilung_logik = " & Val(txtHeateinteilungLogik.Text) & _
                " WHERE Nr = " & Aktuell.Nr & _
                "  AND Zeile = " & Aktuell.Zeile & _
                " AND Runde = " & Aktuell.Runde + 1 & ";"
        Call DbXExecute(dbDRANOVAN, tSql, 0, 0, Nothing)

    End Sub

    Private Sub cmdPaarSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPaarSuchen.Click
        Dim xTeiln As New cTurnierteilnehmer
        xTeiln.Nr = Aktuell.Nr
        xTeiln.Paar = Val(txtStartnummer.Text)
        ' Seeks by start number directly, then SeekNr loads the couple's full record, whose fields
        ' fill the two labels below.
        xTeiln.SeekNrStartnummerDirekt()
        xTeiln.SeekNr()

        lblNameNation.Text = xTeiln.NameHerr & " / " & xTeiln.NameDame & " (" & xTeiln.Bundesland & ")"
        lblPlatzRundeStern.Text = "Gesetzt für " & Trim(xTeiln.GesetztFuerRunde) & _
                    ". Runde / ist in Runde " & Trim(xTeiln.Runde) & _
                    " / Platz: " & Trim(xTeiln.PlatzVon) & " - " & Trim(xTeiln.PlatzBis)
    End Sub
End Class

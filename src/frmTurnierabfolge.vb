' Shows the running order of the current tournament as a grid, built from Turnier_Abfolge records,
' and keeps it up to date on a timer. The grid holds either the one stream named in the private
' ini or all streams. Load sets the column indices and opens the lookup recordsets for
' abbreviations, classes and rounds, which stay open for the form's lifetime. It then calls
' GridFuellen to build the static columns and starts Timer1. Each tick rereads the current
' Nr/Zeile/Runde/Stream from the ini, rebuilds the grid when the stream mode has changed, and
' calls GridFuellenStatus. That method recolours rows from check-in counts, start times and
' judge-device actions, promotes round statuses, and can open the automation dialog. The flags
' hInTimer, hAbbrechen, hGridFuellenAbbrechen and hTimerGestoppt link the timer to the buttons and
' grid clicks.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmTurnierabfolge
	Inherits System.Windows.Forms.Form
	
	Private IsInitializing As Boolean 
	
    ''' <summary>
    ''' Opened anew by GridFuellen and GridFuellenStatus for each pass and closed at the end of it;
    ''' the other three lookup recordsets below stay open until FormClosed.
    ''' </summary>
    Dim rsTurnierabfolge As DAO.Recordset
	Dim rsTurnierklassen As DAO.Recordset
	Dim rsAbkuerzung As DAO.Recordset
	Dim rsTurnierrunden As DAO.Recordset
	Dim rsTurnierteilnehmer As DAO.Recordset
	''' <summary>
	''' Reused by GridFuellenStatus for two queries on Turnier_WR_Aktion: the first pending device
	''' action in the stream, and then the per-row action sum.
	''' </summary>
	Dim rsPalm As DAO.Recordset
	
	''' <summary>
	''' True shows only the stream read from the ini; False shows every stream of the tournament
	''' ordered by start time. Toggled by cmdAlleAnzeigen.
	''' </summary>
	Dim AktuellerStream As Boolean
	''' <summary>
	''' The mode the grid rows were last built for; Timer1_Tick rebuilds the grid whenever it
	''' differs from AktuellerStream.
	''' </summary>
	Dim AktuellerStreamZuletzt As Boolean

	Dim TRU As New cTurnierrunden

	''' <summary>
	''' Holds the ini stream in single-stream mode and, inside the fill loops, the Stream value of
	''' the record being read or read ahead.
	''' </summary>
	Dim hStream As Short
	''' <summary>
	''' Upper bound for hStream in the fill loops: the ini stream itself in single-stream mode,
	''' 32000 in all-streams mode so the bound never ends the loop.
	''' </summary>
	Dim hStreamOrig As Short

    ''' <summary>
    ''' Per-record buffers filled by DbTblToKon and shared by both fill methods; hNr also serves the
    ''' read-ahead that ends the loops.
    ''' </summary>
    Dim hNr As Integer
	Dim hZeile As Integer
	Dim hRunde As Integer
	Dim hReihenfolge As Integer
    Dim hUhrzeit As Object
    Dim hStatus As String
    Dim hAnmerkung As String
    Dim Alter As Integer		'Jugend/Schueler etc.
    Dim strAlter As String		'Jugend/Schueler etc Text
    Dim Klasse As Integer
	Dim strKlasse As String
	Dim Disziplin As Integer
	Dim strDisziplin As String
	Dim Turnierart As Integer
	Dim strTurnierart As String

	''' <summary>
	''' Round-type code from Turnier_Runden; Rundenart is its abbreviation, shown in column 9 (RA).
	''' </summary>
	Dim RArtNr As Integer
	Dim Rundenart As String

	Dim Flaeche As Short
	''' <summary>
	''' Evaluation-type code from Turnier_Runden, translated into Wertungsart for column 8.
	''' </summary>
	Dim ArtAuswertung As Integer

    ''' <summary>
    ''' Set by Cancel while a tick is running, or by FormClosed. It stops the status loop, and the
    ''' tick then closes the form.
    ''' </summary>
    Dim hAbbrechen As Boolean = False
    ''' <summary>
    ''' Set by grid clicks and by the stop button to end a running status fill early; each tick
    ''' clears it again.
    ''' </summary>
    Dim hGridFuellenAbbrechen As Boolean = False

    ''' <summary>
    ''' True while Timer1_Tick runs; cmdAbbrechen uses it to decide between flagging and closing
    ''' directly.
    ''' </summary>
    Dim hInTimer As Boolean = False
    ''' <summary>
    ''' Keeps Timer1 off after GridFuellenStatus, which otherwise re-enables the timer when it
    ''' finishes.
    ''' </summary>
    Dim hTimerGestoppt As Boolean = False
    ''' <summary>
    ''' True only while GridFuellenStatus is running.
    ''' </summary>
    Dim hInGridFuellenStatus As Boolean = False

    Dim strOrt As String
	Dim strVeranstalter As String
	Dim strDatum As String

    ''' <summary>
    ''' Form and grid sizes from the previous resize, used to scale the grid proportionally.
    ''' </summary>
    Dim hFormWeiteAlt As Integer
    Dim hFormHoeheAlt As Integer
    Dim hGridWeiteAlt As Integer
    Dim hGridHoeheAlt As Integer

    ''' <summary>
    ''' Grid column indices assigned in Load. Columns 3 to 10 are addressed by literal numbers
    ''' instead.
    ''' </summary>
    Private colNr As Short
    Private colZeile As Short
    Private colRunde As Short
    Private colPaare As Short
    Private colPaareNaechsteRunde As Short
    Private colZeit As Short
    Private colStatus As Short
    Private colAnzCheckedIn As Short
    Private colAnmerkung As Short
    Private colPalmRichtung As Short
    Private colForce As Short
    Private colPalmStatus As Short


    ''' <summary>
    ''' Appends one grid row per Turnier_Abfolge record of the current tournament, in query order,
    ''' and fills the static columns: keys, order, stream, age, class, discipline, evaluation and
    ''' round type, start time and remark. Rows are added after the existing ones, so callers reset
    ''' Rows to 1 beforehand. GridFuellenStatus later relies on this row order matching its own
    ''' query. It needs rsTurnierrunden, rsTurnierklassen and rsAbkuerzung already opened by Load.
    ''' </summary>
    Public Sub GridFuellen()

        Dim kriterium As String

        Dim AlleAnzeigen As Boolean


        ' AlleAnzeigen is always True, so the second Case compares AktuellerStream with True and
        ' matches in single-stream mode.
        AlleAnzeigen = True

        Select Case AktuellerStream
            Case False
                ' All-streams mode: ordered by Uhrzeit, with the stream bound set high enough
                ' never to stop the loop.
                hStreamOrig = 32000
                kriterium = "SELECT * FROM Turnier_Abfolge WHERE Nr = " & Aktuell.Nr & " ORDER BY Nr, Uhrzeit, Stream;"
                Me.rsTurnierabfolge = DbXOpenRecordset(dbDRANOVAN, kriterium, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
                If rsTurnierabfolge.RecordCount > 0 Then
                    rsTurnierabfolge.MoveFirst()
                End If

            Case AlleAnzeigen = True
                ' Single-stream mode: the query filters on the ini stream, and the bound equals
                ' it, so only EOF or a Nr change ends the loop.
                Me.hStream = PrivIniLesen("Stream", "", "")
                hStreamOrig = hStream
                kriterium = "SELECT * FROM Turnier_Abfolge WHERE Nr = " & Aktuell.Nr & "  AND Stream = " & hStream & " ORDER BY Nr, Stream, Reihenfolge;"
                Me.rsTurnierabfolge = DbXOpenRecordset(dbDRANOVAN, kriterium, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
                If rsTurnierabfolge.RecordCount > 0 Then
                    rsTurnierabfolge.MoveFirst()
                End If

            Case Else
                MsgBox("[Alle Anzeigen] - was kann noch sein ...??")

        End Select

        ' Seeds hNr so the loop condition holds on entry. Each pass then rereads Nr and Stream
        ' from the record, and at its end reads them ahead from the next record to test the
        ' condition.
        hNr = Aktuell.Nr

        ' Stops at EOF, at a different Nr, or when the stream exceeds hStreamOrig.
        While Not rsTurnierabfolge.EOF And hNr = Aktuell.Nr And hStream <= hStreamOrig
            ' Grows the grid by one row and makes it current, so every following Col/Text pair
            ' writes into the new row.
            grdAbfolge.Rows = grdAbfolge.Rows + 1
            grdAbfolge.Row = grdAbfolge.Rows - 1

            DbTblToKon(rsTurnierabfolge, hNr, "Nr")
            DbTblToKon(rsTurnierabfolge, hZeile, "Zeile")
            DbTblToKon(rsTurnierabfolge, hRunde, "Runde")
            DbTblToKon(rsTurnierabfolge, hReihenfolge, "Reihenfolge")
            DbTblToKon(rsTurnierabfolge, hStream, "Stream")
            DbTblToKon(rsTurnierabfolge, hUhrzeit, "Uhrzeit")
            DbTblToKon(rsTurnierabfolge, hAnmerkung, "anmerkung")

            grdAbfolge.Col = colNr
            grdAbfolge.Text = hNr

            grdAbfolge.Col = colZeile
            grdAbfolge.Text = hZeile

            grdAbfolge.Col = colRunde
            grdAbfolge.Text = hRunde

            ' Columns 3 to 10 match the headers set in Load (RF, Stream, Alter, Kl., Diszi., WA.,
            ' RA, Start).
            grdAbfolge.Col = 3
            grdAbfolge.Text = hReihenfolge

            grdAbfolge.Col = 4
            grdAbfolge.Text = hStream

            ' Searches the round dynaset opened in Load. Without a match, message 31050 names
            ' Nr/Zeile/Runde and both type columns show "xxx".
            rsTurnierrunden.FindFirst("Nr = " & hNr & " AND Zeile = " & hZeile & " AND Runde = " & hRunde)
            If rsTurnierrunden.NoMatch Then
                HWS.X = DoMsg(31050, hNr & "/" & hZeile & "/" & hRunde, Nothing)
                Wertungsart = "xxx"
                Rundenart = "xxx"
            Else
                DbTblToKon(rsTurnierrunden, ArtAuswertung, "Art_Auswtg")
                DbTblToKon(rsTurnierrunden, RArtNr, "Art_Runde")
                ' Both codes are translated through the abbreviation table in its "ABK" form.
                Wertungsart = AbkErmitteln(rsAbkuerzung, ArtAuswertung, "ABK", "", "")
                Me.Rundenart = AbkErmitteln(rsAbkuerzung, RArtNr, "ABK", "", "")
            End If

            ' A row without a class record shows message 31010 and leaves the sub; rows already
            ' appended stay in the grid.
            Me.rsTurnierklassen.FindFirst("Nr = " & hNr & " AND Zeile = " & hZeile)
            If rsTurnierklassen.NoMatch Then
                HWS.X = DoMsg(31010, "Turnierklassen", Nothing)
                Exit Sub
            End If
            DbTblToKon(rsTurnierklassen, Alter, "Alter")
            DbTblToKon(rsTurnierklassen, Klasse, "Klasse")
            DbTblToKon(rsTurnierklassen, Disziplin, "Disziplin")
            DbTblToKon(rsTurnierklassen, Turnierart, "Turnierart")
            DbTblToKon(rsTurnierklassen, Flaeche, "Flaeche")

            ' Age and discipline are looked up in "ABK" form, class and tournament type in "TEXT"
            ' form.
            Me.strAlter = AbkErmitteln(Me.rsAbkuerzung, Me.Alter, "ABK", "", "")
            grdAbfolge.Col = 5
            grdAbfolge.Text = Me.strAlter

            'Klasse
            Me.strKlasse = AbkErmitteln(Me.rsAbkuerzung, Me.Klasse, "TEXT", "", "")
            grdAbfolge.Col = 6
            grdAbfolge.Text = Me.strKlasse

            'Disziplin
            Me.strDisziplin = AbkErmitteln(Me.rsAbkuerzung, Me.Disziplin, "ABK", "", "")
            grdAbfolge.Col = 7
            grdAbfolge.Text = Me.strDisziplin

            'Turnierart
            Me.strTurnierart = AbkErmitteln(Me.rsAbkuerzung, Me.Turnierart, "TEXT", "", "")
            grdAbfolge.Col = 8
            grdAbfolge.Text = Wertungsart


            'Rundenart
            grdAbfolge.Col = 9
            grdAbfolge.Text = Me.Rundenart


            grdAbfolge.Col = 10
            grdAbfolge.Text = hUhrzeit

            grdAbfolge.Col = colAnmerkung
            grdAbfolge.Text = hAnmerkung

            ' Reads Nr and Stream of the next record ahead so the While condition can test them.
            rsTurnierabfolge.MoveNext()
            If Not rsTurnierabfolge.EOF Then
                DbTblToKon(rsTurnierabfolge, hNr, "Nr")
                DbTblToKon(rsTurnierabfolge, hStream, "Stream")
            End If

        End While

        ' Only the running-order recordset is closed; the lookup recordsets remain open for the
        ' next fill.
        DbXCloseRecordset(rsTurnierabfolge)
    End Sub


    ''' <summary>
    ''' Walks the same records as GridFuellen and assumes grid row i+1 belongs to record i. For each
    ''' row not already finished it updates check-in counts, pair colours, the start-time cell, the
    ''' judge-device columns and the status. It can write status changes back to Turnier_Abfolge and
    ''' switch the running round to a follow-on class. Timer1 is disabled while it runs and
    ''' re-enabled at the end unless hTimerGestoppt is set.
    ''' </summary>
    Public Sub GridFuellenStatus()

        Dim tePaare As Short
        Dim teEntschuldigt As Short
        Dim teCheckedIn As Short

        Dim ti As Integer
        Dim tc As Long
        Dim tInteger As Integer


        Dim hNrPalm As Integer
        Dim hZeilePalm As Integer
        Dim hRundePalm As Integer
        Dim hAktionPalm As Integer
        Dim hSumAktionPalm As Short

        Dim strKriterium As String
        Dim tRChar As String

        Dim l As Integer

        Dim tempzeilenstatus As String

        Dim NaechsteRundeOK As Boolean
        Dim minPaare As Short


        hInGridFuellenStatus = True
        Dim tcTurnierKlassen As New cTurnierklassen
        Dim tcTurnierRunden As New cTurnierrunden


        On Error GoTo FehlerTimer

        ' Prevents a new tick from starting while DoEvents inside the loop processes messages.
        Timer1.Enabled = False

        Dim altTop As Integer
        ' Saves the user's scroll position; it is restored after the loop.
        altTop = grdAbfolge.TopRow


        With Aktuell
            ' While StopNach holds any text, the lamp labels are left as they are; otherwise the
            ' AutoAblauf ini value shows green (on) or red (off).
            If Not .StopNach = "" Then
            Else
                If PrivIniLesen("AutoAblauf", "1", "") = 1 Then
                    lblGruen.Text = "Gr"
                    lblGruen.BackColor = System.Drawing.Color.LightGreen
                    lblGelb.Text = ""
                    lblGelb.BackColor = System.Drawing.Color.Empty
                    lblRot.Text = ""
                    lblRot.BackColor = System.Drawing.Color.Empty
                Else
                    lblGruen.Text = ""
                    lblGruen.BackColor = System.Drawing.Color.Empty
                    lblGelb.Text = ""
                    lblGelb.BackColor = System.Drawing.Color.Empty
                    lblRot.Text = "Ro"
                    lblRot.BackColor = System.Drawing.Color.Red

                End If
            End If
        End With


        'Palm-Sync
        strKriterium = "SELECT Turnier_WR_Aktion.Nr, Turnier_Abfolge.Reihenfolge, Turnier_WR_Aktion.Zeile, Turnier_WR_Aktion.Runde, Turnier_WR_Aktion.WRichter, Turnier_WR_Aktion.aktion, Turnier_Abfolge.Stream, Turnier_Abfolge.Status FROM Turnier_WR_Aktion INNER JOIN Turnier_Abfolge ON (Turnier_WR_Aktion.Runde = Turnier_Abfolge.Runde) AND (Turnier_WR_Aktion.Zeile = Turnier_Abfolge.Zeile) AND (Turnier_WR_Aktion.Nr = Turnier_Abfolge.Nr) Where (((Turnier_WR_Aktion.Nr) = " & Aktuell.Nr & ") And ((Turnier_WR_Aktion.WRichter) = 1) And ((Turnier_WR_Aktion.aktion) <> 99) And ((Turnier_Abfolge.Stream) = " & hStream & ") And ((Turnier_Abfolge.Status) = 'L')) Or (((Turnier_WR_Aktion.Nr) = " & Aktuell.Nr & ") And ((Turnier_WR_Aktion.WRichter) = 1) And ((Turnier_WR_Aktion.aktion) <> 99) And ((Turnier_Abfolge.Stream) = " & hStream & ") And ((Turnier_Abfolge.Status) = 'W')) ORDER BY Turnier_Abfolge.Reihenfolge;"
        ' Only the first record is used: the device action of judge 1, not 99, on a row of this
        ' stream with status L or W, lowest Reihenfolge first. The query uses hStream as left by
        ' the previous fill. With no record, 9999 makes the Palm column fall to its blank case for
        ' every row.
        Me.rsPalm = DbXOpenRecordset(dbDRANOVAN, strKriterium, DAO.RecordsetTypeEnum.dbOpenDynaset, "frmTurnierabfolge-GridFuellenStatus", Nothing, 0, Nothing)

        If rsPalm.RecordCount > 0 Then
            DbTblToKon(rsPalm, hNrPalm, "Nr")
            DbTblToKon(rsPalm, hZeilePalm, "Zeile")
            DbTblToKon(rsPalm, hRundePalm, "Runde")
            DbTblToKon(rsPalm, hAktionPalm, "Aktion")
        Else
            hAktionPalm = 9999
        End If

        DbXCloseRecordset(rsPalm)
        ' Same record selection as in GridFuellen, so grid rows and records line up one to one.
        Select Case AktuellerStream
            Case False
                hStreamOrig = 32000
                strKriterium = "SELECT * FROM Turnier_Abfolge WHERE Nr = " & Aktuell.Nr & " ORDER BY Nr, Uhrzeit, Stream;"
                Me.rsTurnierabfolge = DbXOpenRecordset(dbDRANOVAN, strKriterium, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
                If rsTurnierabfolge.RecordCount > 0 Then rsTurnierabfolge.MoveFirst()

            Case True
                Me.hStream = PrivIniLesen("Stream", "", "")
                hStreamOrig = hStream
                strKriterium = "SELECT * FROM Turnier_Abfolge WHERE Nr = " & Aktuell.Nr & "  AND Stream = " & hStream & " ORDER BY Nr, Stream, Reihenfolge;"
                Me.rsTurnierabfolge = DbXOpenRecordset(dbDRANOVAN, strKriterium, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
                If rsTurnierabfolge.RecordCount > 0 Then rsTurnierabfolge.MoveFirst()

            Case Else
                MsgBox("[Alle Anzeigen] - was kann noch sein ...??")

        End Select


        ' Cleared here so only a Cancel pressed during this loop, seen through DoEvents, stops it.
        hAbbrechen = False

        Dim iLast As Integer
        Dim FromStatus As String

        ' FromStatus starts as "X" and only the Else branch below changes it, so each record with
        ' status F adds one to iLast.
        iLast = 1
        FromStatus = "X"

        ' Starts on the header row; the row for the current record is always one below the cursor.
        grdAbfolge.Row = 0
        hNr = Aktuell.Nr
        While Not rsTurnierabfolge.EOF And hNr = Aktuell.Nr And hStream <= hStreamOrig And hAbbrechen = False And hGridFuellenAbbrechen = False
            ' Lets Cancel, Stop and grid clicks set their flags mid-loop; a Cancel leaves the sub
            ' at once.
            System.Windows.Forms.Application.DoEvents()
            If hAbbrechen Then Exit Sub
            DbTblToKon(rsTurnierabfolge, hNr, "Nr")
            DbTblToKon(rsTurnierabfolge, hZeile, "Zeile")
            DbTblToKon(rsTurnierabfolge, hRunde, "Runde")
            DbTblToKon(rsTurnierabfolge, hReihenfolge, "Reihenfolge")
            DbTblToKon(rsTurnierabfolge, hStream, "Stream")
            DbTblToKon(rsTurnierabfolge, hStatus, "Status")
            DbTblToKon(rsTurnierabfolge, tempzeilenstatus, "wartet_auf_klasse")
            DbTblToKon(rsTurnierabfolge, hAnmerkung, "anmerkung")

            ' A remark holding a number names the Zeile of a follow-on class; non-numeric text
            ' gives 0.
            tInteger = Val(Trim(hAnmerkung))

            hStatus = Trim(hStatus)

            grdAbfolge.Col = colStatus

            ' Checks the Stat. cell of this record's row. Rows already showing F are skipped
            ' completely, and the cursor stays on them so the next record lands one row lower.
            ' Otherwise the cursor steps back and moves down again before the per-row update.
            grdAbfolge.Row = grdAbfolge.Row + 1

            If grdAbfolge.Text = "F" Then
            Else
                grdAbfolge.Row = grdAbfolge.Row - 1

                ' Loads the class and round records that the pair checks and the M/PNR column
                ' below read from.
                tcTurnierKlassen.Nr = hNr
                tcTurnierKlassen.Zeile = hZeile
                tcTurnierKlassen.SeekNr()

                tcTurnierRunden.Nr = hNr
                tcTurnierRunden.Zeile = hZeile
                tcTurnierRunden.Runde = hRunde
                tcTurnierRunden.SeekNrDirekt()

                'RundeNicht vorhanden..
                If tempzeilenstatus = "9999" Then
                    PrivIniSchreiben("AutoAblauf", "0", "")
                End If

                'Zeile, die gerade läuft..
                If hNr = Aktuell.Nr And hZeile = Aktuell.Zeile And hRunde = Aktuell.Runde And hStatus = "L" And hZeile > 9999 Then

                    Dim AktNr As Integer
                    Dim AktZeile As Integer
                    Dim AktRunde As Integer


                    AktNr = Aktuell.Nr
                    AktZeile = Aktuell.Zeile
                    AktRunde = Aktuell.Runde

                    If tInteger = 0 Then
                        DoMsg(31082, Nothing, Nothing)
                    Else

                        strKriterium = "UPDATE Turnier_Abfolge " & " SET Status = 'L' " & " WHERE Nr = " & AktNr & " AND Zeile = " & tInteger & " AND Runde = " & AktRunde & ";"
                        DbXExecute(dbDRANOVAN, strKriterium, 64, 0, Nothing)

                        AktuelleRundeSchreiben(AktNr, tInteger, AktRunde, Aktuell.Stream)

                    End If
                    strKriterium = "UPDATE Turnier_Abfolge SET Status = 'F' WHERE Nr = " & AktNr & "  AND Zeile = " & AktZeile & "  AND Runde = " & AktRunde & ";"
                    DbXExecute(dbDRANOVAN, strKriterium, 0, tc, Nothing)

                End If

                ' l is the OLE colour later given to the CI cell: white by default, red or yellow
                ' depending on the active pair count.
                l = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White)

                ' Runs only while the cursor is not on the last grid row, i.e. a row for this
                ' record exists below it.
                If Not grdAbfolge.Row >= grdAbfolge.Rows - 1 Then

                    ' Three grouped counts per class follow: checked-in pairs, all pairs and
                    ' excused pairs. A class with no matching group gets 0.
                    strKriterium = "SELECT Nr, Zeile, CheckedIn, Count(CheckedIn) AS Anz_CheckedIn From Turnier_Teilnehmer GROUP BY Nr, Zeile, CheckedIn HAVING Nr = " & hNr & " AND Zeile = " & hZeile & " AND CheckedIn = True;"
                    Me.rsTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, strKriterium, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
                    If rsTurnierteilnehmer.RecordCount > 0 Then
                        rsTurnierteilnehmer.MoveFirst()
                        DbTblToKon(rsTurnierteilnehmer, teCheckedIn, "Anz_CheckedIn")
                    Else
                        teCheckedIn = 0
                    End If
                    DbXCloseRecordset(rsTurnierteilnehmer)


                    strKriterium = "SELECT Nr, Zeile, Count(Zeile) AS Anz_Paare From Turnier_Teilnehmer GROUP BY Nr, Zeile HAVING Nr = " & hNr & " AND Zeile = " & hZeile & ";"
                    Me.rsTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, strKriterium, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
                    If rsTurnierteilnehmer.RecordCount > 0 Then
                        rsTurnierteilnehmer.MoveFirst()
                        DbTblToKon(rsTurnierteilnehmer, tePaare, "Anz_Paare")
                    Else
                        tePaare = 0
                    End If
                    DbXCloseRecordset(rsTurnierteilnehmer)

                    strKriterium = "SELECT Nr, Zeile, entschuldigt, Count(entschuldigt) AS Anz_Entschuldigt From Turnier_Teilnehmer GROUP BY Nr, Zeile, entschuldigt HAVING Nr = " & hNr & " AND Zeile = " & hZeile & " AND entschuldigt = True;"
                    Me.rsTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, strKriterium, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
                    If rsTurnierteilnehmer.RecordCount > 0 Then
                        rsTurnierteilnehmer.MoveFirst()
                        DbTblToKon(rsTurnierteilnehmer, teEntschuldigt, "Anz_Entschuldigt")
                    Else
                        teEntschuldigt = 0
                    End If
                    DbXCloseRecordset(rsTurnierteilnehmer)


                    ' Moves onto this record's row and reads the round-type abbreviation from
                    ' column 9.
                    grdAbfolge.Row = grdAbfolge.Row + 1
                    grdAbfolge.Col = 9
                    tRChar = grdAbfolge.Text


                    ' Active pairs are all pairs minus excused ones. With 10 pairs and 4 excused,
                    ' 6 remain: a round whose RA is not "F" turns l yellow (below 7). An "F" round
                    ' would need fewer than 3 to turn red.
                    If tePaare - teEntschuldigt < 3 And tRChar = "F" Then
                        l = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red)
                    End If

                    If tePaare - teEntschuldigt < 7 And Not tRChar = "F" Then
                        l = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Yellow)
                    End If

                    tcTurnierKlassen.Nr = hNr
                    tcTurnierKlassen.Zeile = hZeile
                    tcTurnierKlassen.SeekNr()

                    grdAbfolge.Col = colPaareNaechsteRunde
                    ' M/PNR shows the marks to award and the pairs advancing, separated by "/".
                    grdAbfolge.Text = tcTurnierRunden.MarksZuVergeben & "/" & tcTurnierRunden.AnzPaareWeiter

                    ' The three checks run in order, so a later one overrides an earlier colour.
                    ' With 6 marks and 7 active pairs, 7 < 6 + 2 turns the cell red whatever came
                    ' before.
                    If tePaare - teEntschuldigt < 8 And tcTurnierKlassen.MaxRunde > 1 Then
                        grdAbfolge.CellBackColor = System.Drawing.Color.Yellow

                    End If

                    If tePaare - teEntschuldigt < 15 And tcTurnierKlassen.MaxRunde > 2 Then
                        grdAbfolge.CellBackColor = System.Drawing.Color.Yellow
                    End If

                    If CShort(tePaare - teEntschuldigt) < tcTurnierRunden.MarksZuVergeben + 2 Then
                        grdAbfolge.CellBackColor = System.Drawing.Color.Red

                    End If

                    grdAbfolge.Col = colStatus
                    grdAbfolge.Text = hStatus

                    'RundenNR = 1
                    If hRunde = 1 Then

                        ' A wartet_auf_klasse of -1, 0 or empty means the class waits for no other
                        ' class, so the dependency counts as met.
                        If tempzeilenstatus = Str(-1) Or tempzeilenstatus = "0" Or tempzeilenstatus = "" Then
                            NaechsteRundeOK = True
                            minPaare = 0
                        Else
                            ' minPaare is taken from this class before the class object is
                            ' repointed. The first field of wartet_auf_klasse, delimited by "T",
                            ' names the class whose last round must have Ablaufstatus F.
                            minPaare = tcTurnierKlassen.KlassenstartNullPaare


                            tcTurnierKlassen.Nr = hNr
                            tcTurnierKlassen.Zeile = ExtractFldFromStr(tempzeilenstatus, 1, "T")

                            tcTurnierKlassen.SeekNr()

                            tcTurnierRunden.Nr = hNr
                            tcTurnierRunden.Zeile = ExtractFldFromStr(tempzeilenstatus, 1, "T")

                            tcTurnierRunden.Runde = tcTurnierKlassen.MaxRunde
                            tcTurnierRunden.SeekNr()

                            If tcTurnierRunden.Ablaufstatus <> "F" Then
                                NaechsteRundeOK = False
                            Else
                                NaechsteRundeOK = True
                            End If

                        End If
                        grdAbfolge.Col = colPaare
                        ' Paare turns lime when checked-in plus excused pairs equal all pairs, the
                        ' pair-count condition holds and the dependency is met. An empty status
                        ' then becomes T, both in the grid and in Turnier_Abfolge.
                        If (teCheckedIn + teEntschuldigt = tePaare) And (tePaare > 0 Or minPaare) And (NaechsteRundeOK = True) Then

                            grdAbfolge.CellBackColor = System.Drawing.Color.Lime

                            grdAbfolge.Col = colStatus
                            If Trim(grdAbfolge.Text) = "" Then

                                hStatus = "T"
                                grdAbfolge.Text = hStatus

                                strKriterium = "UPDATE Turnier_Abfolge SET Status = '" & hStatus & "' WHERE Nr = " & hNr & " AND Zeile = " & hZeile & " AND Runde = " & hRunde & ";"
                                DbXExecute(dbDRANOVAN, strKriterium, 64, 0, Nothing)

                            End If

                            grdAbfolge.Col = colPaare

                        Else
                            grdAbfolge.CellBackColor = System.Drawing.Color.White
                        End If
                        ' Shows accounted-for pairs over all pairs; 10 checked in and 2 excused of
                        ' 12 gives "12/12".
                        grdAbfolge.Text = CStr(teCheckedIn + teEntschuldigt) & "/" & CStr(tePaare)

                        grdAbfolge.Col = colAnzCheckedIn
                        grdAbfolge.Text = teCheckedIn

                        ' Applies the red/yellow/white colour chosen into l to the CI cell.
                        grdAbfolge.CellBackColor = System.Drawing.ColorTranslator.FromOle(l)

                    Else

                    End If

                    ' Compares the planned start time in column 10 with the current time in
                    ' minutes, DateDiff giving now minus start. For a start at 14:30 and now
                    ' 14:15, ti is -15: lime (more than 10 minutes early). Values from -10 to 9
                    ' give yellow, 10 or more give red, and an empty cell stays white.
                    grdAbfolge.Col = 10
                    Dim tZeitA As Object
                    Dim tZeitB As Object

                    tZeitA = grdAbfolge.Text
                    tZeitB = VB6.Format(Now, "HH:MM:SS")

                    If tZeitA = "" Then

                        grdAbfolge.CellBackColor = System.Drawing.Color.White

                    Else
                        ti = DateDiff(DateInterval.Minute, CDate(tZeitA), CDate(tZeitB))
                        If ti < -10 Then
                            grdAbfolge.CellBackColor = System.Drawing.Color.Lime 'bzw. grüne Farbe..
                        Else
                            If ti < 10 Then
                                grdAbfolge.CellBackColor = System.Drawing.Color.Yellow
                            Else
                                grdAbfolge.CellBackColor = System.Drawing.Color.Red

                            End If
                        End If
                    End If

                    'hStatus = "T" / "L" / "B" / "W" / "F" / Leer ("")
                    '----------------------------------------------------------------------
                    Select Case hStatus
                        ' With AutoAblauf on and no automation window open, the row's
                        ' Nr;Zeile;Runde;Status goes into txtParam. txtStatusAutoFenster is marked
                        ' "IA", and the automation dialog is shown modally, which holds this loop
                        ' until it closes.
                        Case "T", "B", "W"
                            If PrivIniLesen("AutoAblauf", "1", "") = 1 Then
                                If Not FensterGeladen("frmAblaufautomatisationD", Nothing) Then
                                    'elektronischen Ausdruck in Gang setzen

                                    txtParam.Text = hNr & ";" & hZeile & ";" & hRunde & ";" & hStatus
                                    Me.txtStatusAutoFenster.Text = "IA"

                                    Dim asParam As frmAblaufautomatisation
                                    asParam = New frmAblaufautomatisation()
                                    asParam.Name = "frmAblaufautomatisationD"
                                    asParam.ShowDialog()

                                    stbMeldung.Panels(1)._ObjectDefault = "automatische Ausdrucke"
                                Else
                                    stbMeldung.Panels(1)._ObjectDefault = "automatische Ausdrucke - warten"
                                End If
                            Else

                                stbMeldung.Panels(1)._ObjectDefault = "*** keine **** automatischen Ausdrucke"

                            End If
                        ' Running, finished and empty statuses need no action; any other value is
                        ' reported.
                        Case "L", "F", ""
                        Case Else
                            MsgBox("Unbekannter Rundenstatus = [" & hStatus & "]")
                    End Select
                    '----------------------------------------------------------------------

                End If

                If hStatus = "F" Then
                    If FromStatus = "X" Then
                        iLast = iLast + 1
                    Else
                        FromStatus = hStatus
                    End If
                End If

                ' Only the row named by the first device-action record gets a direction: action 1
                ' shows yellow "->Palm", action 2 lime "->PC". Every other row's Palm cell is
                ' cleared.
                If hNr = hNrPalm And hZeile = hZeilePalm And hRunde = hRundePalm Then
                    grdAbfolge.Col = colPalmRichtung
                    Select Case hAktionPalm
                        Case 1
                            grdAbfolge.CellBackColor = System.Drawing.Color.Yellow
                            grdAbfolge.Text = "->Palm"
                        Case 2
                            grdAbfolge.CellBackColor = System.Drawing.Color.Lime
                            grdAbfolge.Text = "->PC"
                        Case Else
                            grdAbfolge.CellBackColor = System.Drawing.Color.White
                            grdAbfolge.Text = ""

                    End Select
                Else
                    grdAbfolge.Col = colPalmRichtung
                    grdAbfolge.CellBackColor = System.Drawing.Color.White
                    grdAbfolge.Text = ""
                End If

                ' Sums every device action recorded for this round; DbTblToKon fills
                ' hSumAktionPalm from sum_aktion.
                strKriterium = "SELECT SUM(aktion) AS sum_aktion FROM Turnier_WR_Aktion WHERE Nr = " & hNr & "  AND Zeile = " & hZeile & "  AND Runde = " & hRunde & ";"
                Me.rsPalm = DbXOpenRecordset(dbDRANOVAN, strKriterium, DAO.RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, Nothing)
                If rsPalm.RecordCount > 0 Then
                    DbTblToKon(rsPalm, hSumAktionPalm, "sum_aktion")
                Else
                    hSumAktionPalm = 0
                End If
                DbXCloseRecordset(rsPalm)

                tcTurnierKlassen.Nr = hNr
                tcTurnierKlassen.Zeile = hZeile
                tcTurnierKlassen.SeekNr()

                grdAbfolge.Col = colPalmStatus
                grdAbfolge.Text = ""

                ' Compares the sum with the class's judge count AnzWR. With AnzWR 5: below 5
                ' white, 5 blue, 6 to 9 yellow, 10 lime, 11 to 494 red, 495 white. Anything else
                ' is red with "???".
                If hSumAktionPalm < tcTurnierKlassen.AnzWR Then
                    grdAbfolge.CellBackColor = System.Drawing.Color.White
                Else
                    If hSumAktionPalm = tcTurnierKlassen.AnzWR Then
                        grdAbfolge.CellBackColor = System.Drawing.Color.Blue
                    Else
                        If hSumAktionPalm > (tcTurnierKlassen.AnzWR) And hSumAktionPalm < (2 * tcTurnierKlassen.AnzWR) Then
                            grdAbfolge.CellBackColor = System.Drawing.Color.Yellow
                        Else
                            If hSumAktionPalm = (2 * tcTurnierKlassen.AnzWR) Then
                                grdAbfolge.CellBackColor = System.Drawing.Color.Lime
                            Else
                                If hSumAktionPalm > (2 * tcTurnierKlassen.AnzWR) And hSumAktionPalm < ((99 * tcTurnierKlassen.AnzWR)) Then
                                    grdAbfolge.CellBackColor = System.Drawing.Color.Red
                                Else
                                    If hSumAktionPalm = (99 * tcTurnierKlassen.AnzWR) Then
                                        grdAbfolge.CellBackColor = System.Drawing.Color.White
                                    Else
                                        grdAbfolge.CellBackColor = System.Drawing.Color.Red
                                        grdAbfolge.Text = "???"
                                    End If

                                End If
                            End If
                        End If
                    End If
                End If

            End If

            ' Advances and reads Nr and Stream ahead for the While condition, as in GridFuellen.
            If Not rsTurnierabfolge.EOF Then
                rsTurnierabfolge.MoveNext()
                If Not rsTurnierabfolge.EOF Then
                    DbTblToKon(rsTurnierabfolge, hNr, "Nr")
                    DbTblToKon(rsTurnierabfolge, hStream, "Stream")
                End If
            End If
        End While

        ' TopRow is first set from the count of finished rows and then overwritten with altTop, so
        ' the saved scroll position is what remains.
        If grdAbfolge.Rows > iLast Then
            grdAbfolge.TopRow = iLast
        Else
            grdAbfolge.TopRow = 1
        End If

        grdAbfolge.TopRow = altTop

        ' The timer restarts unless the stop button has set hTimerGestoppt in the meantime.
        Timer1.Enabled = Not hTimerGestoppt

        DbXCloseRecordset(rsTurnierabfolge)

        hInGridFuellenStatus = False
        Exit Sub

FehlerTimer:
        ' Error 5 closes the recordset, restores the timer and the flag, and leaves. Errors 364,
        ' 401 and 30009 continue silently with the next statement. Any other error is shown and
        ' processing continues the same way.
        Select Case Err.Number
            Case 5
                ' Dbxopenrecordset: im letzen fehlerhandler (30009) zugewiesen.
                DbXCloseRecordset(rsTurnierabfolge)
                Timer1.Enabled = Not hTimerGestoppt


                hInGridFuellenStatus = False

                Exit Sub

            Case 364
                Resume Next

            Case 401
                Resume Next

            Case 30009
                Resume Next

            Case Else
                MessageBox.Show("[GridFuellenStatus]: " & Err.Number & ": " & Err.Description)
                Resume Next
                Resume


        End Select

    End Sub

    ''' <summary>
    ''' During a tick only the flag is set; the running status fill stops and Timer1_Tick closes the
    ''' form afterwards. Otherwise the form closes at once.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        If hInTimer Then
            hAbbrechen = True
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Only toggles the mode and the stream bound; the grid is rebuilt on the next tick, when
    ''' AktuellerStream no longer equals AktuellerStreamZuletzt.
    ''' </summary>
    Private Sub cmdAlleAnzeigen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAlleAnzeigen.Click

        Select Case AktuellerStream
            Case = False
                Me.hStream = PrivIniLesen("Stream", "", "")
                hStreamOrig = hStream
                AktuellerStream = True

            Case = True
                hStreamOrig = 32000
                AktuellerStream = False

            Case Else
                MsgBox("[Alle Anzeigen] - was kann noch sein ...??")

        End Select

    End Sub

    Private Sub cmdDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefault.Click
        Dim frmd As New frmDefault()
        frmd.ShowDialog()
    End Sub

    ''' <summary>
    ''' Any non-empty StopNach also keeps GridFuellenStatus from repainting the lamp labels.
    ''' </summary>
    Private Sub cmdStopNaechsteRunde_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStopNaechsteRunde.Click
        'Stop nach nur Nr, Zeile und Runde („5;13;3“)
        Aktuell.StopNach = Trim(CStr(Aktuell.Nr)) & ";" & Trim(CStr(Aktuell.Zeile)) & ";" & Aktuell.Runde
    End Sub

    ''' <summary>
    ''' Toggles the AutoAblauf ini value. Stopping disables Timer1, sets hTimerGestoppt so the
    ''' status fill cannot re-enable it, and aborts a running fill. Starting clears the stop flag,
    ''' re-enables the timer and shows the green lamp.
    ''' </summary>
    Private Sub cmdStopSofort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStopSofort.Click

        If PrivIniLesen("AutoAblauf", "1", "") = 1 Then
            PrivIniSchreiben("AutoAblauf", "0", "")
            cmdStopSofort.Text = "Start"
            Timer1.Enabled = False
            hTimerGestoppt = True
            hGridFuellenAbbrechen = True
            lblGruen.Text = ""
            lblGruen.BackColor = System.Drawing.Color.Empty
            lblGelb.Text = ""
            lblGelb.BackColor = System.Drawing.Color.Empty
            lblRot.Text = "Ro"
            lblRot.BackColor = System.Drawing.Color.Red
        Else
            PrivIniSchreiben("AutoAblauf", "1", "")
            cmdStopSofort.Text = "sofort Stop"
            hTimerGestoppt = False
            Timer1.Enabled = True
            lblGruen.Text = "Gr"
            lblGruen.BackColor = System.Drawing.Color.LightGreen
            lblGelb.Text = ""
            lblGelb.BackColor = System.Drawing.Color.Empty
            lblRot.Text = ""
            lblRot.BackColor = System.Drawing.Color.Empty
        End If
    End Sub


    ''' <summary>
    ''' Opens the scoring form without waiting; while it is visible, each tick skips the grid
    ''' update.
    ''' </summary>
    Private Sub cmdWertung_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWertung.Click
        Dim frmwert As New frmWertung
        frmwert.Show()
    End Sub

    ''' <summary>
    ''' Order matters here: size snapshot for Resize, column indices before the header setup, and
    ''' lookup recordsets opened before GridFuellen uses them. The form starts in single-stream
    ''' mode, with both mode flags True so the first tick does not rebuild. A Palm column width of 0
    ''' hides it when WRZettelnElektronisch is 0.
    ''' </summary>
    Private Sub frmTurnierabfolge_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        Dim kriterium As String
        lblRot.BackColor = System.Drawing.Color.Red
        lblRot.Text = "Ro"
        lblGelb.BackColor = System.Drawing.Color.Yellow
        lblGelb.Text = "Ge"
        lblGruen.BackColor = System.Drawing.Color.LightGreen
        lblGruen.Text = "Gr"

        hFormWeiteAlt = Me.Width
        hFormHoeheAlt = Me.Height
        hGridWeiteAlt = grdAbfolge.Width
        hGridHoeheAlt = grdAbfolge.Height

        FensterPosLesen(Me, Nothing, Nothing)

        If PrivIniLesen("AutoAblauf", "1", "") = 1 Then
            cmdStopSofort.Text = "sofort Stop"
        Else
            cmdStopSofort.Text = "Start"
        End If

        colNr = 0
        colZeile = 1
        colRunde = 2
        colPaare = 11
        colAnzCheckedIn = 12
        colPaareNaechsteRunde = 13
        colZeit = 14
        colStatus = 15
        colAnmerkung = 16
        colPalmRichtung = 17
        colForce = 18
        colPalmStatus = 19

        grdAbfolge.Cols = 20

        Me.rsAbkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Abkuerzung_Index", 0, Nothing)

        kriterium = "SELECT * FROM Turnier_Klassen WHERE Nr = " & Aktuell.Nr & " ORDER BY Nr, Zeile;"
        Me.rsTurnierklassen = DbXOpenRecordset(dbDRANOVAN, kriterium, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)

        kriterium = "SELECT * FROM Turnier_Runden WHERE Nr = " & Aktuell.Nr & " ORDER BY Nr, Zeile, Runde;"
        Me.rsTurnierrunden = DbXOpenRecordset(dbDRANOVAN, kriterium, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)

        txtStatusAutoFenster.Text = ""

        grdAbfolge.FixedCols = 1
        grdAbfolge.FixedRows = 1

        Call GridHeaderSetup(grdAbfolge, colNr, "Nr.", 0, grdAbfolge.Font.SizeInPoints * 50, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, colZeile, "Zeile", 0, grdAbfolge.Font.SizeInPoints * 50, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, colRunde, "Ru.", 0, grdAbfolge.Font.SizeInPoints * 50, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, 3, "RF", 0, grdAbfolge.Font.SizeInPoints * 50, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, 4, "Stream", 0, grdAbfolge.Font.SizeInPoints * 50, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, 5, "Alter", 0, grdAbfolge.Font.SizeInPoints * 70, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, 6, "Kl.", 0, grdAbfolge.Font.SizeInPoints * 50, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, 7, "Diszi.", 0, grdAbfolge.Font.SizeInPoints * 50, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, 8, "WA.", 0, grdAbfolge.Font.SizeInPoints * 40, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, 9, "RA", 0, grdAbfolge.Font.SizeInPoints * 40, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, 10, "Start", 0, grdAbfolge.Font.SizeInPoints * 100, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, colPaare, "Paare", 0, grdAbfolge.Font.SizeInPoints * 80, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, colAnzCheckedIn, "CI", 0, grdAbfolge.Font.SizeInPoints * 40, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, colPaareNaechsteRunde, "M/PNR", 0, grdAbfolge.Font.SizeInPoints * 80, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, colZeit, "Zeit", 0, grdAbfolge.Font.SizeInPoints * 40, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, colStatus, "Stat.", 0, grdAbfolge.Font.SizeInPoints * 40, System.Drawing.Color.WhiteSmoke)
        Call GridHeaderSetup(grdAbfolge, colAnmerkung, "Anm.", 0, grdAbfolge.Font.SizeInPoints * 200, System.Drawing.Color.WhiteSmoke)



        If Aktuell.WRZettelnElektronisch = 0 Then
            Call GridHeaderSetup(grdAbfolge, colPalmRichtung, "Palm", 0, grdAbfolge.Font.SizeInPoints * 0, System.Drawing.Color.WhiteSmoke)
        Else
            Call GridHeaderSetup(grdAbfolge, colPalmRichtung, "Palm", 0, grdAbfolge.Font.SizeInPoints * 80, System.Drawing.Color.WhiteSmoke)
        End If

        Call GridHeaderSetup(grdAbfolge, colForce, "Frc", 0, grdAbfolge.Font.SizeInPoints * 40, System.Drawing.Color.WhiteSmoke)

        Call GridHeaderSetup(grdAbfolge, colPalmStatus, "PS", 0, grdAbfolge.Font.SizeInPoints * 40, System.Drawing.Color.WhiteSmoke)

        grdAbfolge.Rows = 1
        Me.hStream = PrivIniLesen("Stream", "", "")
        hStreamOrig = hStream

        Me.Text = "Turnierabfolge / Stream " & Trim(CStr(hStreamOrig))

        AktuellerStream = True
        AktuellerStreamZuletzt = True

        ' This recordset is closed right away because GridFuellen opens its own with the same
        ' query.
        kriterium = "SELECT * FROM Turnier_Abfolge WHERE Nr = " & Aktuell.Nr & "  AND Stream = " & hStream & " ORDER BY Nr, Stream, Reihenfolge;"
        Me.rsTurnierabfolge = DbXOpenRecordset(dbDRANOVAN, kriterium, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
        If rsTurnierabfolge.RecordCount > 0 Then
            rsTurnierabfolge.MoveFirst()
        End If

        DbXCloseRecordset(rsTurnierabfolge)
        GridFuellen()

        ' The first tick comes after one second; each tick then sets the interval from the ini.
        Timer1.Interval = 1000
        Timer1.Enabled = True


    End Sub

    ''' <summary>
    ''' Scales the grid by the change in form size, keeping the margin around it fixed. Example:
    ''' form width 1000 and grid 900 give a margin of 100; widening the form to 1100 makes the grid
    ''' 900 * 1000 / 900 = 1000. The lamp labels are placed 1.8 label widths from the right edge.
    ''' </summary>
    Private Sub frmTurnierabfolge_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim hFormWeiteDelta As Short
        Dim hFormHoeheDelta As Short

        If IsInitializing Then
            Exit Sub
        End If

        If Me.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If

        ' A zero width means Load has not yet taken the size snapshot, and the division below
        ' would have no base.
        If hFormWeiteAlt = 0 Then
            Exit Sub
        End If

        hFormWeiteDelta = hFormWeiteAlt - hGridWeiteAlt
        hFormHoeheDelta = hFormHoeheAlt - hGridHoeheAlt

        grdAbfolge.Width = grdAbfolge.Width * (Me.Width - hFormWeiteDelta) / (hFormWeiteAlt - hFormWeiteDelta)
        grdAbfolge.Height = grdAbfolge.Height * (Me.Height - hFormHoeheDelta) / (hFormHoeheAlt - hFormHoeheDelta)

        lblRot.Left = Me.Width - lblRot.Width * 1.8
        lblGelb.Left = Me.Width - lblGelb.Width * 1.8
        lblGruen.Left = Me.Width - lblGruen.Width * 1.8

        hFormWeiteAlt = Me.Width
        hFormHoeheAlt = Me.Height

        hGridWeiteAlt = grdAbfolge.Width
        hGridHoeheAlt = grdAbfolge.Height

    End Sub

    ''' <summary>
    ''' Stops the timer and flags any running fill to end, closes the four recordsets owned by the
    ''' form, and stores the window position.
    ''' </summary>
    Private Sub frmTurnierabfolge_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Timer1.Enabled = False
        hAbbrechen = True
        DbXCloseRecordset(Me.rsTurnierrunden)
        DbXCloseRecordset(Me.rsTurnierklassen)
        DbXCloseRecordset(Me.rsAbkuerzung)
        DbXCloseRecordset(Me.rsTurnierabfolge)

        FensterPosSchreiben(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Ends a running status fill, which otherwise keeps moving the grid's Row and Col away from
    ''' the cell the user clicked.
    ''' </summary>
    Private Sub grdAbfolge_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAbfolge.ClickEvent
        hGridFuellenAbbrechen = True
    End Sub

    ''' <summary>
    ''' Reads the Zeile of the clicked row from colZeile, then restores the clicked column. The Nr,
    ''' Zeile and Runde columns open the class form at that Zeile. Paare and CI open the check-in
    ''' form through the two globals. Other columns do nothing.
    ''' </summary>
    Private Sub grdAbfolge_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdAbfolge.DblClick
        Dim frmZeitmanagement As frmTurnierklassen
        Dim frmCheckIn As frmCheckIn

        Dim tc As Integer
        Dim t As Integer

        hGridFuellenAbbrechen = True

        tc = grdAbfolge.Col
        grdAbfolge.Col = colZeile
        t = grdAbfolge.Text
        grdAbfolge.Col = tc

        Select Case grdAbfolge.Col
            Case colNr, colZeile, colRunde
                frmZeitmanagement = New frmTurnierklassen
                frmZeitmanagement.openNr = Aktuell.Nr
                frmZeitmanagement.openZeile = t
                frmZeitmanagement.Show()

            Case colPaare, colAnzCheckedIn
                glbCheckInWinState = 9999
                glbCheckInZeile = t
                frmCheckIn = New frmCheckIn
                frmCheckIn.Show()

            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Sets the next interval from the ini in seconds, so "10" gives 10000 ms. It does nothing
    ''' further while the pair-copy window is visible. Otherwise it loads the current
    ''' Nr/Zeile/Runde/Stream from the ini into Aktuell and writes them back through
    ''' AktuelleRundeSchreiben. If the scoring window is not visible, it then rebuilds the grid on a
    ''' mode change, refreshes the status, and closes the form when Cancel was pressed during the
    ''' tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        hInTimer = True
        hGridFuellenAbbrechen = False

        Me.Timer1.Interval = PrivIniLesen("AutoAblaufSekunden", "10", "") * 1000


        If FensterSichtbar("frmAutoPaareKopieren") Then
            'falls noch nicht geschehen: Paarfestellungsbuch ausdrucken lassen
            stbMeldung.Panels(1)._ObjectDefault = "automatische Ausdrucke - warten wegen AutoPaareKopieren"
        Else
            stbMeldung.Panels(1)._ObjectDefault = ""

            Aktuell.Nr = PrivIniLesen("Nr", "0", "")
            Aktuell.Zeile = PrivIniLesen("Zeile", "0", "")
            Aktuell.Runde = PrivIniLesen("Runde", "0", "")
            Aktuell.Stream = PrivIniLesen("Stream", 0, "")
            AktuelleRundeSchreiben(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, Aktuell.Stream)

            If FensterSichtbar("frmWertung") Then
                stbMeldung.Panels(1)._ObjectDefault = "automatische Ausdrucke - warten wegen Wertungserfassung"
            Else

                stbMeldung.Panels(1)._ObjectDefault = ""

                If Not AktuellerStream = AktuellerStreamZuletzt Then
                    grdAbfolge.Rows = 1
                    GridFuellen()
                    AktuellerStreamZuletzt = AktuellerStream
                End If

                GridFuellenStatus()

                If hAbbrechen Then
                    Me.Close()
                End If

                hInTimer = False
            End If
        End If
        hInTimer = False
    End Sub


    ''' <summary>
    ''' Opens the printing dialog modally and disposes it once it is closed.
    ''' </summary>
    Private Sub cmdListeDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListeDrucken.Click
        Dim fWertungDrucken As New frmWertungDrucken()

        fWertungDrucken.ShowDialog()
        fWertungDrucken.Dispose()
    End Sub

End Class

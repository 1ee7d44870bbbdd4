' Draws the running order of the current tournament from Turnier_Abfolge as a timeline of coloured
' labels, one column per stream. The Load handler fills the colour table, opens the recordsets,
' positions rsTurnierabfolge on the first row with Nr at least Aktuell.Nr and Stream above 0, then
' calls LabelAnzeigen. LabelAnzeigen walks forward from that row. It places each label by its
' start time relative to the earliest time of the tournament, sizes it by the number of heats and
' colours it by class letter. For each label index it records Nr, Zeile and Runde in hKlassendaten
' so the click and drag handlers can tell which round a label shows.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Friend Class frmAblaufGrafisch
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Drawing surface from CreateGraphics, used once at the end of LabelAnzeigen to draw the time
    ''' line.
    ''' </summary>
    Private lineAktuell As Graphics
    Private rsTurnierabfolge As DAO.Recordset
    Private rsTurnierabfolge_1 As DAO.Recordset
    Private rsTurnierklassen As DAO.Recordset
    Private rsAbkuerzung As DAO.Recordset
    Private rsTurnierrunden As DAO.Recordset
    Private rsTurnierteilnehmer As DAO.Recordset
    Dim AktuellerStream As Boolean
    ''' <summary>
    ''' Stream of the row being read, first taken from the private ini file and then overwritten by
    ''' each row; the loop stops once it exceeds hStreamOrig.
    ''' </summary>
    Private hStream As Short
    Private hStreamOrig As Short
    Private hNr As Integer
    Private hZeile As Integer
    Private hRunde As Integer
    Private hReihenfolge As Integer
    Private hUhrzeit As Object
    Private hStatus As String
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
    Private strOrt As String
    Private strVeranstalter As String
    Private strDatum As String

    ''' <summary>
    ''' Maps a label index back to the tournament row it shows.
    ''' </summary>
    Private Structure tKlassendaten
        Dim Nr As Integer 'Realnummer
        Dim Zeile As Integer 'Zeilennummer
        Dim Runde As Integer 'Rundennummer
    End Structure
    ''' <summary>
    ''' Indexed by the same number as lblAblauf, Stream*100 plus the row's position in that stream.
    ''' </summary>
    Private hKlassendaten() As tKlassendaten

    ''' <summary>
    ''' OLE colour values; Load fills only indexes 0 to 4, which are the only ones LabelAnzeigen
    ''' selects.
    ''' </summary>
    Private hFarben(36) As Integer

    ''' <summary>
    ''' Requires rsTurnierabfolge to be positioned on the first row to show and hFarben and
    ''' rsTurnierrunden to be ready, as Load does. Each pass turns one running-order row into one
    ''' label, then moves to the next row.
    ''' </summary>
    Sub LabelAnzeigen()
        Dim Startuhrzeit

        Dim Abfolgezeilen As Short
        Dim AfZ As Short
        Dim ZähleAblaufzeilen As Short
        Dim hAblaufzeile As Object
        Dim hZeit As Short
        Dim letzterStream As Short
        Dim vorhandeneStreams As Object
        Dim StreamNr As Short
        Dim izeile As Integer
        Dim Klasse As String

        Dim FeldStop, FeldStatus As Short

        Dim rsMinUhrzeit As DAO.Recordset
        Dim rsTurnierklassen As DAO.Recordset

        Dim cRun As cTurnierrunden
        Dim cTKla As cTurnierklassen

        cRun = New cTurnierrunden
        cTKla = New cTurnierklassen

        ' The earliest start time of the tournament is the top of the timeline; every label's Top
        ' is measured from it.
        rsMinUhrzeit = DbXOpenRecordset(dbDRANOVAN, "SELECT Min(Uhrzeit) AS Min_Uhrzeit From Turnier_Abfolge WHERE (((Turnier_Abfolge.Nr)=" & Aktuell.Nr & "));", DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing)
        Call DbTblToKon(rsMinUhrzeit, Startuhrzeit, "Min_Uhrzeit")
        Call DbXCloseRecordset(rsMinUhrzeit)

        ' Starting at 0 makes the first row count as a stream change, which resets AfZ and the
        ' start time.
        letzterStream = 0
        ZähleAblaufzeilen = 0
        hNr = Aktuell.Nr
        Do While Not rsTurnierabfolge.EOF And hNr = Aktuell.Nr And hStream <= hStreamOrig
            Call DbTblToKon(rsTurnierabfolge, hNr,"Nr")
            Call DbTblToKon(rsTurnierabfolge, hZeile,"Zeile")
            Call DbTblToKon(rsTurnierabfolge, hRunde,"Runde")
            Call DbTblToKon(rsTurnierabfolge, hReihenfolge,"Reihenfolge")
            Call DbTblToKon(rsTurnierabfolge, hStream,"Stream")
            If letzterStream <> hStream Then
                AfZ = 0
                letzterStream = hStream
                hAblaufzeile = Startuhrzeit
            End If
            Call DbTblToKon(rsTurnierabfolge, hUhrzeit,"Uhrzeit")

            ' Example: the third row (AfZ = 2) of stream 2 gets index 202, so each stream has room
            ' for 100 labels before it runs into the next stream's indexes.
            izeile = hStream * 100 + AfZ

            ' Sets the array's upper bound to izeile while keeping the entries below it, so the
            ' entry for this label exists.
            ReDim Preserve hKlassendaten(izeile)
            hKlassendaten(izeile).Nr = Aktuell.Nr
            hKlassendaten(izeile).Zeile = hZeile
            hKlassendaten(izeile).Runde = hRunde

            With cRun
                .Nr = Aktuell.Nr
                .Zeile = hZeile
                .Runde = hRunde

                ' SeekNr looks up the round by Nr, Zeile and Runde; AnzHeats then comes from that
                ' round.
                Call .SeekNr()
                ' Each heat counts 10 steps, so Height = AnzHeats*200 twips. At 10 twips per minute
                ' that is 20 minutes per heat: 3 heats give 600 twips.
                Abfolgezeilen = .AnzHeats * 10
            End With

            ' An empty start time falls back to OLE date zero, and an empty row time falls back to
            ' the start time, so CDate below gets a value and such a row lands at the top (hZeit =
            ' 0).
            If CStr(Startuhrzeit) = "" Then Startuhrzeit = Date.FromOADate(0)
            If CStr(hUhrzeit) = "" Then hUhrzeit = Startuhrzeit

            ' Whole minutes since the start, halved: one step per 2 minutes. Example: 30 minutes
            ' after start gives 15, so Top = 300 twips and one minute is 10 twips. Int rounds down.
            hZeit = Int(DateDiff(DateInterval.Minute, CDate(Startuhrzeit), CDate(hUhrzeit)) * 0.5)

            ' Creates the control-array label at index izeile before its position, size and colour
            ' are set.
            Me.lblAblauf.Load(izeile)
            lblAblauf(izeile).Top = Compatibility.VB6.Support.TwipsToPixelsY(hZeit * 20)
            ' Stream 1 starts at 300 twips, stream 2 at 3300. With width 2900 this leaves a 100
            ' twips gap between columns.
            lblAblauf(izeile).Left = Compatibility.VB6.Support.TwipsToPixelsX((hStream - 1) * 3000 + 300)

            lblAblauf(izeile).Width = Compatibility.VB6.Support.TwipsToPixelsX(2900)

            ' Looks up the class of this line (Nr, Zeile) to pick the label colour.
            With cTKla
                .Nr = Aktuell.Nr
                .Zeile = hZeile

                Call .SeekNr()
                Klasse = .Klasse
            End With
            
            Dim iFarben As Short  'Index in das FarbenArray

            ' D is yellow, C red, B lime, A magenta; S and any other letter fall to blue.
            Select Case Klasse
                Case "D"
                    iFarben = 0
                Case "C"
                    iFarben = 1
                Case "B"
                    iFarben = 2
                Case "A"
                    iFarben = 3
                Case "S"
                    iFarben = 4
                Case Else
                    iFarben = 4
            End Select

            lblAblauf(izeile).BackColor = System.Drawing.ColorTranslator.FromOle(hFarben(iFarben))

            lblAblauf(izeile).Visible = True
            lblAblauf(izeile).Height = Compatibility.VB6.Support.TwipsToPixelsY(Abfolgezeilen * 20)

            With rsTurnierrunden
                ' Looks up the round to get its scoring type and round type. If the round is
                ' missing, message 31050 is shown with the key as "Nr/Zeile/Runde", and both types
                ' become "xxx".
                .FindFirst("Nr = " & hNr & " AND Zeile = " & hZeile & " AND Runde = " & hRunde)
                If rsTurnierrunden.NoMatch Then
                    Dim iErrNr As Short
                    Dim ErrMsg As String
                    iErrNr = 31050
                    ErrMsg = hNr & "/" & hZeile & "/" & hRunde
                    HWS.X = DoMsg(iErrNr, ErrMsg, Nothing)
                    Wertung.Wertungsart = "xxx"
                    Rundenart = "xxx"
                Else
                    With rsTurnierrunden
                        Call DbTblToKon(rsTurnierrunden, ArtAuswertung,"Art_Auswtg")
                        Call DbTblToKon(rsTurnierrunden, RArtNr,"Art_Runde")
                    End With
                    ' AbkErmitteln turns the numeric codes into their abbreviations from the
                    ' Abkuerzung table; the scoring type goes into the shared Wertung value.
                    Wertung.Wertungsart = AbkErmitteln(rsAbkuerzung, ArtAuswertung, "ABK", "", "")

                    Rundenart = AbkErmitteln(rsAbkuerzung, RArtNr, "ABK", "", "")
                End If

            End With

            ' Example text: "<time>: <class description> / 2. R." for round 2.
            lblAblauf(izeile).Text = hUhrzeit & ": " & TurnierklasseBezeichnung(hNr, hZeile, "A") & " / " &
                                     Trim(CStr(hRunde)) & ". R."

            ' Nr and Stream of the next row are read here so the loop condition can test them
            ' before the next pass.
            rsTurnierabfolge.MoveNext()
            AfZ = AfZ + 1
            If Not rsTurnierabfolge.NoMatch Then
                Call DbTblToKon(rsTurnierabfolge, hNr,"Nr")
                Call DbTblToKon(rsTurnierabfolge, hStream,"Stream")
            End If
            hAblaufzeile = hUhrzeit
        Loop

        lineAktuell = CreateGraphics()

        ' The line is drawn at hZeit of the last row read, across the whole width of the form.
        lineAktuell.DrawLine(Pens.Black, New Point(0, Compatibility.VB6.Support.TwipsToPixelsY(hZeit * 20)), New Point(10000, Compatibility.VB6.Support.TwipsToPixelsY(hZeit * 20)))

    End Sub
    ''' <summary>
    ''' The colour table and recordsets must be ready before LabelAnzeigen is called at the end of
    ''' this handler.
    ''' </summary>
    Private Sub frmAblaufGrafisch_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        hFarben(0) = System.Drawing.ColorTranslator.ToOle(Color.Yellow)
        hFarben(1) = System.Drawing.ColorTranslator.ToOle(Color.Red)
        hFarben(2) = System.Drawing.ColorTranslator.ToOle(Color.Lime)
        hFarben(3) = System.Drawing.ColorTranslator.ToOle(Color.Magenta)
        hFarben(4) = System.Drawing.ColorTranslator.ToOle(Color.Blue)

        Call FensterPosLesen(Me, Nothing, Nothing)

        rsAbkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Abkuerzung_Index", 0, Nothing)
        rsTurnierrunden = DbXOpenRecordset(dbDRANOVAN, "Turnier_Runden", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Runden_Index", 0, Nothing)
        rsTurnierklassen = DbXOpenRecordset(dbDRANOVAN, "Turnier_Klassen", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Klassen_Index", 0, Nothing)

        ' This value only decides the first loop test in LabelAnzeigen; the first row read
        ' replaces it.
        hStream = PrivIniLesen("Stream","","")

        ' With 32000 as the upper bound, the stream test in LabelAnzeigen stops only for stream
        ' numbers above 32000.
        hStreamOrig = 32000

        Me.Text = "Turnierabfolge / Stream " & Trim(CStr(hStreamOrig))

        AktuellerStream = True

        rsTurnierabfolge_1 = DbXOpenRecordset(dbDRANOVAN, "Turnier_Abfolge", DAO.RecordsetTypeEnum.dbOpenTable, Me, "TA_Runde_Index", 0, Nothing)

        rsTurnierabfolge = DbXOpenRecordset(dbDRANOVAN, "Turnier_Abfolge", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Abfolge_Index", 0, Nothing)

        With rsTurnierabfolge
            ' Rows with stream 0 before the first match are skipped; the search starts from the
            ' current tournament number.
            .FindFirst("Nr >= " & Aktuell.Nr & " AND " & "Stream > 0")
        End With

        Call LabelAnzeigen()
    End Sub
    Private Sub frmAblaufGrafisch_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call FensterPosSchreiben(Me, Nothing)
    End Sub
    ''' <summary>
    ''' The label's index finds its round in hKlassendaten; any round other than 1 is rejected with
    ''' a message, and for round 1 nothing further happens.
    ''' </summary>
    Private Sub lblAblauf_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblAblauf.Click
        Dim Index As Short = lblAblauf.GetIndex(eventSender)
        With hKlassendaten(Index)
            If .Runde <> 1 Then
                MsgBox("Es kann nur die 1. Runde einer Klasse auf eine andere 1. Runde kopiert werden!")
                Exit Sub
            End If
        End With

    End Sub
    ''' <summary>
    ''' Only shows a message; the label index is read but not used.
    ''' </summary>
    Private Sub lblAblauf_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblAblauf.DoubleClick
        Dim Index As Short = lblAblauf.GetIndex(eventSender)

        MsgBox("Doppelklick")

    End Sub
    ''' <summary>
    ''' Applies the same round-1 check as a click to the label that was dropped on.
    ''' </summary>
    Private Sub lblAblauf_DragDrop(ByRef Index As Short, ByRef source As System.Windows.Forms.Control, ByRef x As Single, ByRef Y As Single)

        With hKlassendaten(Index)
            If .Runde <> 1 Then
                MsgBox("Es kann nur die 1. Runde einer Klasse auf eine andere 1. Runde kopiert werden!")
                Exit Sub
            End If
        End With

    End Sub
    ''' <summary>
    ''' Shows the target label index, the dragged control's name and the drag state in lblMeldung.
    ''' </summary>
    Private Sub lblAblauf_DragOver(ByRef Index As Short, ByRef source As System.Windows.Forms.Control, ByRef x As Single, ByRef Y As Single, ByRef State As Short)
        lblMeldung.Text = "DragOver von " & CStr(Index) & " / " & source.Name & " / " & CStr(State)

    End Sub
End Class

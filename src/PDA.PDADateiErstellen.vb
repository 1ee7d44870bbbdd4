' Produces the per-judge scoring files for handheld devices and computes a round's result once
' every score is in. PDADateiErstellen loops over the class's judges and calls
' WertungDbSchreibenGesamt for each one. That method writes a fixed-length header line of
' '#'-separated key=value fields, then adds one scoring record per couple, heat and dance through
' WertungDbSchreiben, pads each heat with blank records, and finally upserts the judge's action
' rows. WertungErmitteln runs separately: when allowed and all dances are closed, it sums the
' place columns into Mark and moves the global Aktuell round to this one. It then dispatches to
' the evaluation that matches the round's Auswertungsart, and it clears the status box on
' glbDRANOVANForm on every path.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Module PDA
    ''' <summary>
    ''' Work is done only when the setting is not "N" and xAnzTaenze &lt;= xTanzAbgeschlossen; for
    ''' example, 5 dances with 4 closed does nothing except clear the status box. xWRNr appears only
    ''' in log text.
    ''' </summary>
    Public Sub WertungErmitteln(ByVal xNr As Long, ByVal xZeile As Long, ByVal xRunde As Long, ByVal xWRNr As Long, _
                                ByVal xAnzTaenze As Long, ByVal xTanzAbgeschlossen As Long, ByVal xArt As Long)
        '-----------------------------------------------------------------------------------------------
        Dim myTurnierrunden As New cTurnierrunden
        Dim xWertungTemp(,) As Double
        Dim xSQL As String
        Dim xauto As String
        '-----------------------------------------------------------------------------------------------

        xauto = "J"
        ' The ini value replaces the "J" default set just above; any value other than exactly "N"
        ' leaves computation enabled.
        xauto = PrivIniLesen("PDAWertungSofortErmitteln", "J", "")
        LogPerformanceWrite("WertungDbLesen-002-Wertung " & Str(xZeile) & "/" & Str(xRunde) & "/" & Str(xWRNr) & "/Tanz: " & Str(xTanzAbgeschlossen), 101)

        If xauto <> "N" And xAnzTaenze <= xTanzAbgeschlossen Then
            glbDRANOVANForm.txtSyncStatus.Text = "Wertung wird ermittelt für " & CStr(xZeile) & "/" & CStr(xRunde) & " ..."
            glbDRANOVANForm.txtSyncStatus.Refresh()
            myTurnierrunden.Nr = xNr
            myTurnierrunden.Zeile = xZeile
            myTurnierrunden.Runde = xRunde
            ' Nr, Zeile and Runde must be set before SeekNr, because WertungenAlleVorhanden2 and
            ' Auswertungsart are read from this lookup.
            myTurnierrunden.SeekNr()

            ' Only xArt 1 does anything; 2 and any other value fall through to clearing the status
            ' box.
            Select Case xArt

                Case 1
                    If myTurnierrunden.WertungenAlleVorhanden2 Then
                        glbDRANOVANForm.txtSyncStatus.Text = "Wertung wird ermittelt für " & CStr(xZeile) & "/" & CStr(xRunde) & " - alle Wertungen vorhanden ..."
                        glbDRANOVANForm.txtSyncStatus.Refresh()
                        LogPerformanceWrite("WertungDbLesen-004-AlleWertungenVorhanden " & Str(xZeile) & "/" & Str(xRunde) & "/" & Str(xWRNr), 101)
                        ' Sets Mark to the sum of the ten place columns on every wertung row of
                        ' this round, across all judges and couples. It is sent as pass-through,
                        ' so the server's SQL dialect applies.
                        xSQL = "UPDATE wertung SET " & _
                                    "Mark = Platz_01 + Platz_02 + Platz_03 + " & _
                                            "           Platz_04 + Platz_05 + Platz_06 + Platz_07 + " & _
                                            "           Platz_08 + Platz_09 + Platz_10 " & _
                                 "WHERE Nr = " & xNr & "  " & _
                                   "AND Zeile = " & xZeile & "  " & _
                                   "AND Runde = " & xRunde & ";"
                        DbXExecute(dbDRANOVAN, xSQL, DAO.RecordsetOptionEnum.dbSQLPassThrough, 0, Nothing)

                        'aktuelle Runde aktualisieren
                        If Aktuell.Nr <> xNr Or Aktuell.Zeile <> xZeile Or Aktuell.Runde <> xRunde Then
                            LogfileSchreiben("ME", "PDA - Aktuell wurde explizit gesetzt", _
                                             "Alt: " & Trim(Aktuell.Nr) & "/" & Trim(Aktuell.Zeile) & "/" & Trim(Aktuell.Runde), _
                                             "Neu: " & Trim(xNr) & "/" & Trim(xZeile) & "/" & Trim(xRunde), _
                                             Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)

                            Aktuell.Nr = xNr
                            Aktuell.Zeile = xZeile
                            Aktuell.Runde = xRunde
                            AktuelleRundeSchreiben(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, Aktuell.Stream)
                        End If

                        ' "M" and "A" share MarkWertung, "S" uses skating, and "P" uses place
                        ' sums; any other value gets only the Mark update above.
                        Select Case myTurnierrunden.Auswertungsart

                            Case "M", "A"
                                LogPerformanceWrite("WertungDbLesen-011-AlleWertungenVorhanden " & Str(xZeile) & "/" & Str(xRunde) & "/" & Str(xWRNr), 101)
                                MarkWertung()
                                LogPerformanceWrite("WertungDbLesen-012-AlleWertungenVorhanden " & Str(xZeile) & "/" & Str(xRunde) & "/" & Str(xWRNr), 101)

                            Case "S"
                                LogPerformanceWrite("WertungDbLesen-013-AlleWertungenVorhanden " & Str(xZeile) & "/" & Str(xRunde) & "/" & Str(xWRNr), 101)
                                ' A fresh 100 x 100 array (indexes 0 to 99), zero-filled by ReDim,
                                ' is handed to SkatingWertung on each call.
                                ReDim xWertungTemp(99, 99)
                                SkatingWertung("", xWertungTemp)
                                LogPerformanceWrite("WertungDbLesen-014-AlleWertungenVorhanden " & Str(xZeile) & "/" & Str(xRunde) & "/" & Str(xWRNr), 101)

                            Case "P"
                                LogPerformanceWrite("WertungDbLesen-015-AlleWertungenVorhanden " & Str(xZeile) & "/" & Str(xRunde) & "/" & Str(xWRNr), 101)
                                PlatzsummenWertung()
                                LogPerformanceWrite("WertungDbLesen-016-AlleWertungenVorhanden " & Str(xZeile) & "/" & Str(xRunde) & "/" & Str(xWRNr), 101)

                        End Select
                    End If

                Case 2

            End Select
        End If

        ' Reached on every path, including when nothing was computed, so the status box never
        ' keeps a stale message.
        glbDRANOVANForm.txtSyncStatus.Text = ""
        glbDRANOVANForm.txtSyncStatus.Refresh()

        '--------------------------------------------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Rebuilds the file of every judge in the class row by row. Judge numbers run 1 to AnzWR, so
    ''' AnzWR 5 gives judges 1 to 5, and AnzWR 0 creates nothing.
    ''' </summary>
    Public Sub PDADateiErstellen(ByVal xNr As Long, ByVal xZeile As Long, ByVal xRunde As Long, _
                                 ByVal xAnzHeats As Long, ByVal xTanzVon As Long, ByVal xTanzBis As Long, _
                                 ByVal xZeileOrig As Long, ByVal xRundeOrig As Long, _
                                 ByVal xForm As Object)
        '--------------------------------------------------------------------------------------------------
        Dim myTurnierklassen As New cTurnierklassen
        Dim i As Integer

        '-----------------------------------------------------------------------------------------------

        myTurnierklassen.Nr = xNr
        myTurnierklassen.Zeile = xZeile
        myTurnierklassen.SeekNr()

        For i = 1 To myTurnierklassen.AnzWR
            WertungDbSchreibenGesamt(xNr, xZeile, xRunde, i, xAnzHeats, xTanzVon, xTanzBis, xZeileOrig, xRundeOrig, xForm)
        Next i

        '--------------------------------------------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Builds one judge's file, with the header record first and then scoring records, and records
    ''' the matching action rows. Error 1 leaves silently. Any other error shows a message and
    ''' resumes with the next statement, so later steps still run.
    ''' </summary>
    Public Sub WertungDbSchreibenGesamt(ByVal xNr As Long, ByVal xZeile As Long, ByVal xRunde As Long, _
                                        ByVal xWRNr As Long, _
                                        ByVal xAnzHeats As Long, ByVal xTanzVon As Long, ByVal xTanzBis As Long, _
                                        ByVal xZeileOrig As Long, ByVal xRundeOrig As Long, _
                                        ByVal xForm As Object)
        '-----------------------------------------------------------------------------------------------
        Dim myTurnierstammdaten As New cTurnierstammdaten
        Dim myTurnierklassen As New cTurnierklassen
        Dim myTurnierrunden As New cTurnierrunden
        Dim myTurnierwertungsrichter As New cTurnierwertungsrichter
        Dim xTurnierwertungsrichterAktuell As New cTurnierwertungsrichter
        Dim TaenzeTemp() As typeTaenze
        Dim xAnzTaenze As Integer
        Dim xHeatAnz As Integer
        Dim xHeatAnzMax As Integer
        Dim i, j, k, m, w, x As Integer
        Dim xTanz As Integer
        Dim xp As String
        Dim xAnzahlPaare As Integer
        Dim xAnzahlSaetze As Long
        Dim xAnzahlDurchgaenge As Integer
        Dim xFirstRecord As Integer
        Dim xAnzahlTanzabgeschlossen As Integer
        Dim xAnzahlPaareHeat As Integer
        Dim xPaarNr As Long
        Dim xMarks As Double
        Dim xWRNrTemp As Long
        Dim xAnzahlPaareProBlatt As Integer
        Dim xRs As DAO.Recordset
        Dim xBloecke As Integer
        Dim xSQL As String
        Dim xStreamname As String
        Dim xLaenge As Integer
        Dim xText As String
        Dim xFehler As Long
        '-----------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler
        ' The header record is 999 characters plus a line feed, 1000 in all. Heats are padded in
        ' sheets of 6 records.
        xLaenge = 1000
        xPaarNr = 0
        xAnzahlPaareProBlatt = 6
        xAnzahlDurchgaenge = 35

        ' Each number is formatted with at least two digits. Example: Nr 3, Zeile 12, Runde 2,
        ' judge 5 gives "03120205DRANOVAN_WertungDB.txt". Values above 99 lengthen the name.
        xp = PrivIniLesen("DataDir", "%AppPath", "") & _
                VB6.Format(xNr, "00") & VB6.Format(xZeile, "00") & VB6.Format(xRunde, "00") & _
                VB6.Format(xWRNr, "00") & "DRANOVAN_WertungDB.txt"

        On Error GoTo ErrorHandler

        '-----------------------------------------------------------------------------------------------
        '.....Turniertabellen lesen
        '-----------------------------------------------------------------------------------------------
        myTurnierstammdaten.Nr = xNr
        myTurnierstammdaten.SeekNr()

        myTurnierklassen.Nr = xNr
        myTurnierklassen.Zeile = xZeile
        myTurnierklassen.SeekNr()
        xAnzahlSaetze = myTurnierklassen.AnzWR

        myTurnierrunden.Nr = xNr
        myTurnierrunden.Zeile = xZeile
        myTurnierrunden.Runde = xRunde
        myTurnierrunden.SeekNr()

        ' When the round points to an original row and round, the couple count is taken from that
        ' original. For example, OrigZeile 4 and OrigRunde 2 use AnzPaareRunde of 4/2. The object
        ' is then re-seeked on the requested round, so Stream, Rundenart and the other fields
        ' below come from it.
        If myTurnierrunden.OrigZeile <> 0 Then
            myTurnierrunden.Zeile = myTurnierrunden.OrigZeile
            myTurnierrunden.Runde = myTurnierrunden.OrigRunde
            myTurnierrunden.SeekNr()
            xAnzahlPaare = myTurnierrunden.AnzPaareRunde
            myTurnierrunden.Zeile = xZeile
            myTurnierrunden.Runde = xRunde
            myTurnierrunden.SeekNr()
        Else
            xAnzahlPaare = myTurnierrunden.AnzPaareRunde
        End If

        'Wertungsrichter lesen
        myTurnierwertungsrichter.Nr = xNr
        myTurnierwertungsrichter.Zeile = xZeile
        myTurnierwertungsrichter.BuchstabeNr = xWRNr
        ' The judge lookup needs the round's Stream, so it must follow the round seek.
        myTurnierwertungsrichter.Stream = myTurnierrunden.Stream
        myTurnierwertungsrichter.SeekNr()

        ' A second judge object is looked up by the class's ChairmanNr in Flaeche with BuchstabeNr
        ' 1; only its PIN is used, for #cmpin.
        xTurnierwertungsrichterAktuell.Nr = xNr
        xTurnierwertungsrichterAktuell.Flaeche = myTurnierklassen.ChairmanNr
        xTurnierwertungsrichterAktuell.BuchstabeNr = 1
        xTurnierwertungsrichterAktuell.SeekNrChairman()

        'Taenze lesen
        TaenzeErmitteln(myTurnierklassen.AlterNr, myTurnierklassen.KlasseNr, myTurnierklassen.DisziplinNr, _
                        myTurnierklassen.TurnierartNr, TaenzeTemp, 0, myTurnierstammdaten.SpracheAbk, "", xNr, xZeile, xRunde)
        ' Keeps indexes 0 to 10, truncating a longer array, so TaenzeTemp(xTanzVon + 4) stays in
        ' range for xTanzVon up to 6.
        ReDim Preserve TaenzeTemp(10)

        ' A start dance below 1 is raised to 1, so the dance names, tanzoffset and record loop
        ' start at the first dance.
        If xTanzVon < 1 Then xTanzVon = 1
        xAnzTaenze = CShort(myTurnierrunden.AnzTaenze)
        xHeatAnz = CInt(xAnzHeats)
        ' With 18 or more couples, heats come from Turnier_Rundeneinteilung, heatanz is xAnzHeats
        ' and heatanzorig is 0. With fewer couples, all participants form one heat and the
        ' requested count moves to heatanzorig. For example, 12 couples with xAnzHeats 2 gives
        ' heatanz=1 and heatanzorig=2.
        If xAnzahlPaare >= 18 Then
            xHeatAnzMax = 0
        Else
            xHeatAnzMax = xHeatAnz
            xHeatAnz = 1
        End If
        xText = ""

        '-----------------------------------------------------------------------------------------------
        'WertungDb-Datei erzeugen
        '-----------------------------------------------------------------------------------------------
        xStreamname = xp

        xFirstRecord = 0
        xBloecke = 3

        xText = ""
        ' The first field has no leading '#'; every later field is prefixed with it.
        xText = xText & "version=1"

        xText = xText & "#nr=" & xNr.ToString
        ' The header names the original row and round when they are set, while the file name still
        ' uses the requested keys.
        If myTurnierrunden.OrigZeile = 0 Then
            xText = xText & "#z=" & xZeile.ToString.Trim
        Else
            xText = xText & "#z=" & myTurnierrunden.OrigZeile.ToString.Trim
        End If
        If myTurnierrunden.OrigRunde = 0 Then
            xText = xText & "#r=" & xRunde.ToString.Trim
        Else
            xText = xText & "#r=" & myTurnierrunden.OrigRunde.ToString.Trim
        End If

        xText = xText & "#wr=" & xWRNr.ToString
        xText = xText & "#stream=" & myTurnierrunden.Stream.ToString
        xText = xText & "#heatanz=" & xHeatAnz.ToString
        xText = xText & "#heatanzorig=" & xHeatAnzMax.ToString
        ' The value is the largest heat, or all couples, plus 5; for example, 12 couples writes
        ' 17.
        If xAnzahlPaare >= 18 Then
            xText = xText & "#paareproheat=" & (myTurnierrunden.MaxPaareProHeatRundeneinteilung + 5).ToString
        Else
            xText = xText & "#paareproheat=" & (xAnzahlPaare + 5).ToString
        End If
        xText = xText & "#anzpaare=" & xAnzahlPaare.ToString
        xText = xText & "#kl=" & myTurnierklassen.Alter & "/" & myTurnierklassen.Disziplin & "/" & myTurnierklassen.Klasse
        xText = xText & "#marks=" & myTurnierrunden.MarksZuVergeben.ToString

        ' Round types F, K and G map to "F"; every other type maps to "V".
        If myTurnierrunden.Rundenart = "F" Or myTurnierrunden.Rundenart = "K" Or myTurnierrunden.Rundenart = "G" Then
            xText = xText & "#rundeabk=F"
        Else
            xText = xText & "#rundeabk=V"
        End If
        xText = xText & "#rundenart=" & myTurnierrunden.RundenartBezeichnung
        ' Five consecutive dance names start at xTanzVon; xTanzVon 3 writes TaenzeTemp(3) to
        ' TaenzeTemp(7).
        xText = xText & "#t01=" & TaenzeTemp(xTanzVon).Text
        xText = xText & "#t02=" & TaenzeTemp(xTanzVon + 1).Text
        xText = xText & "#t03=" & TaenzeTemp(xTanzVon + 2).Text
        xText = xText & "#t04=" & TaenzeTemp(xTanzVon + 3).Text
        xText = xText & "#t05=" & TaenzeTemp(xTanzVon + 4).Text
        If myTurnierklassen.PalmGesamtmarksAnzeigen = 0 Then
            xText = xText & "#marksumme=N"
        Else
            xText = xText & "#marksumme=J"
        End If
        xText = xText & "#wertungdelta=" & myTurnierrunden.WertungDelta.ToString
        xText = xText & "#wertungmin=" & myTurnierrunden.WertungMin.ToString
        xText = xText & "#wertungmax=" & myTurnierrunden.WertungMax.ToString
        ' This is the span size, for example 4 for dances 1 to 4. It is computed before xTanzBis
        ' is clipped below, and a span over 10 falls back to the round's AnzTaenze.
        If xTanzBis - xTanzVon + 1 > 10 Then
            xText = xText & "#tanzanz=" & myTurnierrunden.AnzTaenze.ToString
        Else
            xText = xText & "#tanzanz=" & Trim(xTanzBis - xTanzVon + 1)
        End If

        ' Only the judge's name passes through Convert8BitTo7Bit; the other text fields are
        ' written as read.
        xText = xText & "#wrname=" & Convert8BitTo7Bit(myTurnierwertungsrichter.Buchstabe & " - " & myTurnierwertungsrichter.Vorname & " " & myTurnierwertungsrichter.Zuname)
        If myTurnierwertungsrichter.SpracheAbk <> "" Then
            xText = xText & "#sprache=" & myTurnierwertungsrichter.SpracheAbk
        Else
            xText = xText & "#sprache=" & myTurnierstammdaten.SpracheAbk
        End If
        xText = xText & "#pdafunk=" & myTurnierklassen.PDAFunk
        ' When Aktuell.PDAWertungenErzeugen is "J", the header marks every dance as closed and the
        ' records below are pre-filled with marks.
        If Aktuell.PDAWertungenErzeugen = "J" Then
            xText = xText & "#tanzabgeschlossen=" & myTurnierrunden.AnzTaenze
        Else
            xText = xText & "#tanzabgeschlossen=0"
        End If
        ' Records number dances from 1 within the span, and this offset maps them back; xTanzVon 3
        ' writes 2.
        xText = xText & "#tanzoffset=" & Trim(xTanzVon - 1)
        xText = xText & "#cmpin=" & Trim(xTurnierwertungsrichterAktuell.PIN)

        xText = xText & "#status=AKTIV"

        xText = xText & "#leer="

        ' A header of 999 or more characters aborts before any file is created. Otherwise dots pad
        ' it to exactly 999, so 700 characters receive 299 dots.
        If Len(xText) + 1 > xLaenge - 1 Then
            MessageBox.Show("ACHTUNG!!! - PDA-Stammdaten sind zu lange! Dateierzeugungen wird abgebrochen!")
            Exit Sub
        Else
            For x = Len(xText) + 1 To xLaenge - 1
                xText = xText & "."
            Next x
        End If
        xText = xText & Chr(10)
        ' BinaryWriter without an explicit encoding writes chars as UTF-8, so the record is 1000
        ' bytes only while every character is 7-bit.
        Dim xSatz() As Char = xText.ToCharArray

        Dim myStream As System.IO.FileStream
        Dim myBinaryWriter As System.IO.BinaryWriter

        ' FileMode.Create truncates any existing file, so each call starts this judge's file anew
        ' with the header at offset 0.
        myStream = New System.IO.FileStream(xStreamname, IO.FileMode.Create)
        myBinaryWriter = New System.IO.BinaryWriter(myStream)

        myBinaryWriter.Seek(0, IO.SeekOrigin.Begin)

        myBinaryWriter.Write(xSatz)
        ' Both objects are closed before the record loop, so the file handle is released before
        ' WertungDbSchreiben runs.
        myBinaryWriter.Close()
        myStream.Close()

        xPaarNr = 0
        xAnzahlPaareHeat = 0
        xAnzahlTanzabgeschlossen = 0

        '-----------------------------------------------------------------------------------------------
        'WertungDb des Wertungsrichters erzeugen
        '-----------------------------------------------------------------------------------------------
        k = 0
        ' Zero original keys fall back to the requested round for the participant queries.
        If xZeileOrig = 0 Then
            xZeileOrig = xZeile
        End If
        If xRundeOrig = 0 Then
            xRundeOrig = xRunde
        End If

        'Tanzabschnitte lesen
        If xTanzBis > myTurnierrunden.AnzTaenze Then xTanzBis = myTurnierrunden.AnzTaenze

        For xTanz = xTanzVon To xTanzBis

            xForm.stbMeldung.Text = myTurnierwertungsrichter.Buchstabe & " - " & Trim(xTanz) & ". Tanz"
            xForm.stbMeldung.Refresh()
            ' i counts marks given within one dance and is not reset per heat, so in "M" rounds
            ' only the first MarksZuVergeben couples across the dance's heats get a mark.
            i = 0

            For j = 1 To xHeatAnz

                ' The heat query keeps the stored order in Reihenfolge, and the participant query
                ' sorts by couple number.
                If xAnzahlPaare >= 18 Then
                    xSQL = "SELECT * FROM Turnier_Rundeneinteilung " & _
                                            "WHERE Nr = " & xNr & _
                                            " AND Zeile = " & xZeileOrig & _
                                            " AND Runde = " & xRundeOrig & _
                                            "  AND Tanz = " & xTanz & _
                                            " AND Heat = " & j & _
                                            " ORDER BY Nr, Zeile, Runde, Tanz, Heat, Reihenfolge;"
                Else
                    xSQL = "SELECT Paar AS Startnummer FROM turnier_teilnehmer " & _
                                            "WHERE Nr = " & xNr & _
                                            " AND Zeile = " & xZeileOrig & _
                                            " AND Runde = " & xRundeOrig & _
                                            " ORDER BY Nr, Zeile, Runde, Paar;"
                End If

                xRs = DbXOpenRecordset(dbDRANOVAN, xSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, "WertungDbSchreibenGesamt", "", 0, Nothing)
                ' An empty result only triggers a warning; the loop runs zero times and the
                ' padding below fills the heat with blank records.
                If xRs.RecordCount = 0 Then
                    MessageBox.Show("PDA-Datei erzeugen: Keine Paare gefunden, PDA-Datei für Wertungsrichter " & xWRNr & " wird leer sein!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                ' Both counters reset for each heat, so outside "M" rounds the pre-filled value is
                ' the couple's position within the heat: 1, 2, 3 and so on.
                xAnzahlTanzabgeschlossen = 0
                xAnzahlPaareHeat = 0

                Do While Not xRs.EOF
                    If Aktuell.PDAWertungenErzeugen = "J" Then
                        If myTurnierrunden.Auswertungsart = "M" Then

                            ' For example, with MarksZuVergeben 3 and 8 couples, the first three
                            ' get 1 and the rest get 0.
                            If i < myTurnierrunden.MarksZuVergeben Then
                                xMarks = 1
                            Else
                                xMarks = 0
                            End If
                            i = i + xMarks
                        Else
                            xMarks = xAnzahlTanzabgeschlossen + 1
                        End If
                    Else
                        xMarks = 0
                    End If

                    ' The second query aliases Paar as Startnummer, so this field name works for
                    ' both queries.
                    DbTblToKon(xRs, xPaarNr, "Startnummer")
                    ' The dance is passed by its position in the span; xTanz 4 with xTanzVon 3
                    ' becomes 2. The flag 1 here versus 0 in the padding calls separates real
                    ' couples from blanks.
                    WertungDbSchreiben(xNr, xZeile, xRunde, xWRNr, k, CInt(xTanz - xTanzVon + 1), _
                                        j, xPaarNr, xMarks, 0, 0, 1, xZeileOrig, xRundeOrig)

                    k = k + 1
                    xAnzahlTanzabgeschlossen = xAnzahlTanzabgeschlossen + 1
                    xRs.MoveNext()

                    xAnzahlPaareHeat = xAnzahlPaareHeat + 1
                Loop
                DbXCloseRecordset(xRs)

                'AnzahlPaareProBlatt Dateiende
                If xAnzahlPaareHeat Mod xAnzahlPaareProBlatt <> 0 Then
                    xFirstRecord = ((xAnzahlPaareHeat \ xAnzahlPaareProBlatt) + 1) * xAnzahlPaareProBlatt
                    For m = xAnzahlPaareHeat To xFirstRecord - 1
                        WertungDbSchreiben(xNr, xZeile, xRunde, xWRNr, k, CInt(xTanz - xTanzVon + 1), _
                                            j, 0, 0, 0, 0, 0, xZeileOrig, xRundeOrig)
                        k = k + 1
                    Next m
                Else
                    ' A heat that is already a multiple of 6, including an empty heat, needs no
                    ' partial-sheet fill.
                    m = xAnzahlPaareHeat
                End If

                'Bloecke an Dateiende ergänzen
                For w = m To xAnzahlPaareProBlatt * xBloecke - 1
                    WertungDbSchreiben(xNr, xZeile, xRunde, xWRNr, k, CInt(xTanz - xTanzVon + 1), _
                                        j, 0, 0, 0, 0, 0, xZeileOrig, xRundeOrig)
                    k = k + 1
                Next w

            Next j
        Next xTanz

        ' The loop covers only this judge, so it runs exactly once.
        For xWRNrTemp = xWRNr To xWRNr
            ' This is an upsert of action 1 for the round. Apostrophes in HWKennung are doubled so
            ' the value stays inside its string literal.
            xSQL = "INSERT INTO Turnier_WR_Aktion SET Nr = " & xNr & ", " & _
                                                          "    Zeile = " & xZeile & ", " & _
                                                          "    Runde = " & xRunde & ", " & _
                                                          "    WRichter = " & xWRNrTemp & ", " & _
                                                          "    aktion = 1, " & _
                                                          "    HWKennung = '" & Replace(myTurnierwertungsrichter.PDAHWKennung, "'", "''") & "', " & _
                                                          "    WRZusatz = NULL " & _
                                                          "ON DUPLICATE KEY UPDATE " & _
                                                          "    aktion = 1, " & _
                                                          "    HWKennung = '" & Replace(myTurnierwertungsrichter.PDAHWKennung, "'", "''") & "', " & _
                                                          "    WRZusatz = NULL;"
            DbXExecute(dbDRANOVAN, xSQL, DAO.RecordsetOptionEnum.dbSQLPassThrough, xFehler, Nothing)

            ' Writes one action-2 row per dance of the clipped range, keyed by the absolute dance
            ' number rather than the position used in the records.
            For xTanz = xTanzVon To xTanzBis
                xSQL = "INSERT INTO Turnier_WR_Aktion_Tanz SET Nr = " & xNr & ", " & _
                                                             "    Zeile = " & xZeile & ", " & _
                                                             "    Runde = " & xRunde & ", " & _
                                                             "    Tanz = " & xTanz & ", " & _
                                                             "    WRichter = " & xWRNrTemp & ", " & _
                                                             "    aktion = 2, " & _
                                                             "    HWKennung = '" & Replace(myTurnierwertungsrichter.PDAHWKennung, "'", "''") & "' " & _
                                                             "ON DUPLICATE KEY UPDATE " & _
                                                             "    aktion = 2, " & _
                                                             "    HWKennung = '" & Replace(myTurnierwertungsrichter.PDAHWKennung, "'", "''") & "';"
                DbXExecute(dbDRANOVAN, xSQL, DAO.RecordsetOptionEnum.dbSQLPassThrough, xFehler, Nothing)
            Next xTanz
        Next xWRNrTemp
        Exit Sub

ErrorHandler:  ' Fehlerhandler.
        '---------------------------------------------------------------------------------------------------

        Select Case Err().Number
            ' Error 1 ends the procedure without a message. Other errors display number and
            ' description, then Resume Next continues after the failing statement.
            Case 1
                Exit Sub
            Case Else
                MsgBox((Err().Number & " - ") & Err().Description)
                Resume Next
        End Select

    End Sub

End Module

' Ranks the couples of a tournament final from per-dance results held in module-level arrays.
' ErgebnisProTanzSortieren orders the couples of each dance by Platzstring, gives tied runs the
' mean of their positions in PlatzTanz and adds these to PlatzsummeGes.
' ErgebnisAlleTaenzeSortieren reads PlatzTanz, so it must run afterwards. It counts, per couple,
' the dances that reach each place or better, then repeatedly groups equal Summestring entries to
' assign PlatzGes and to mark settled positions in FertigGes. Pair, dance and place loops run from
' 1, so slot 0 of these arrays stays unused.
Partial Module Wertung

#Region "Module-Variablen"
    Private tblTurnierrunden As DAO.Recordset
    Private tblAbkuerzung As DAO.Recordset
    Private tblStichrundenTN As DAO.Recordset
    Private dsTurnierteilnehmer As DAO.Recordset
    Private rsTurnierabfolge As DAO.Recordset
    Private dsTemp As DAO.Recordset

    Private Startnummer() As Int16
    Private Nr As Integer
    Private Zeile As Int16
    Private Runde As Int16
    Private WRichter As Int16
    ''' <summary>
    ''' Paar and Tanz are module-level, and ErgebnisProTanzSortieren uses them as loop counters, so
    ''' any routine called inside those loops that also sets them changes the iteration.
    ''' </summary>
    Private Paar As Int16
    Private Tanz As Int16
    Public AnzTaenze As Int16 'Anzahl der Tänze im Turnier
    Public AnzWRichter As Int16
    Public AnzFinalPaare As Int16
    Public AnzPaare As Int16
    Private TKL As New cTurnierklassen
    Private TTN As New cTurnierteilnehmer
    Private TWE As New cTurnierwertung
    Public tabMarkWertung() As typeMarkWertung
    Private Startnummern() As Int16
    Private strWRichter As String
    Private strWertung As String
    Dim hText As String

    ' Wertungsarten
    Public Wertungsart As String
    Public Auswertungsart As String

    ' Langschrittart Majoritätswertung
    Private Platzsumme(0, 0, 0) As Double
    Private Platzanzahl(0, 0, 0) As Int16
    Private Platzstring(0, 0) As String
    Private PlatzWtg(0, 0, 0) As Int16
    Private iTemp As Long


    ' Langschrittart Finalwertung
    Private PlatzsummeGes() As Double
    Private PlatzanzahlAlleTaenze(0, 0) As Int16
    Private PlatzsummeAlleTaenze(0, 0) As Int16
    Private PlatzGes() As Int16
    Private PlatzanzahlGes(0, 0) As Int16
    Private FertigGes() As Int16
    Private Summestring() As String
    Private SummestringR10() As String
    Private SummestringR11() As String
    Private PlatzTanz(0, 0) As Double
    ''' <summary>
    ''' Set to 1 for positions in a tie that needed SummestringBilden2, and reset to 0 once a
    ''' position is settled alone. While any entry is 1, Grenze keeps its cap.
    ''' </summary>
    Private PaareFuerRegel11() As Int32

    ' Kreuztabellenauswertung
    Private AktTanz, X, Majoritaet As Int16
    Private Kriterium As String

    ' Stichrunde
    Public stichArtWeiter As String
    Public stichAnzTaenze, stichIVon, stichIBis As Int16

#End Region

#Region "Weiterkommensrunden"
    Public Function CheckAnzWeiterNaechsteRunde()

    End Function
#End Region

#Region "Langschrittart Finalwertung"
    Public Sub ErgebnisAlleTaenzeSortieren()
        Dim PaarNr, PlatzNr, TanzNr As Object
        Dim Gleich As Object
        Dim Flag1, Flag2 As Short
        Dim Pos, PosBis, Bis2, Bis3 As Short
        Dim Grenze As Integer
        Dim Von, Von2, Von3 As Short
        Dim Idx1, Idx2, Idx3 As Short
        Dim PaarPos As Short
        Dim Platz As Short
        Dim Summe As Long

        On Error GoTo Fehlerbehandlung

        ReDim Summestring(AnzFinalPaare)
        ReDim SummestringR10(AnzFinalPaare)
        ReDim SummestringR11(AnzFinalPaare)
        ReDim PlatzGes(AnzFinalPaare)
        ReDim FertigGes(AnzFinalPaare)
        ReDim PlatzanzahlGes(AnzFinalPaare, AnzFinalPaare)
        ReDim PaareFuerRegel11(AnzFinalPaare)

        ' PlatzanzahlGes(p, k) counts the dances in which position p has place k or better. For
        ' places 1, 2, 1 in three dances, k=1 gives 2, while k=2 and k=3 give 3. A place of 0 in
        ' PlatzTanz counts for every k.
        For PaarNr = 1 To AnzFinalPaare
            For TanzNr = 1 To AnzTaenze
                For PlatzNr = 1 To AnzFinalPaare
                    If PlatzTanz(PaarNr, TanzNr) <= PlatzNr Then
                        PlatzanzahlGes(PaarNr, PlatzNr) = PlatzanzahlGes(PaarNr, PlatzNr) + 1
                    End If
                Next
            Next
        Next

        ' The grouping below only compares the resulting strings for equality after the whole
        ' range has been sorted.
        For PaarNr = 1 To AnzFinalPaare
            Pos = PaarNr
            SummestringBilden1(Pos, 0, 0, 0)
        Next
        SummestringSortieren(1, AnzFinalPaare)

        ' First pass: each run of equal strings from Von to PosBis shares place Von. A run of one
        ' is settled at once (FertigGes -1), and longer runs stay open (0). Equal strings at 3 and
        ' 4 both get place 3 and stay open.
        Pos = 1
        Do Until Pos > AnzFinalPaare
            Von = Pos
            PosBis = Pos
            Gleich = True
            Do While Pos < AnzFinalPaare And Gleich = True
                If Summestring(Pos) = Summestring(Pos + 1) Then
                    Pos = Pos + 1
                    PosBis = PosBis + 1
                Else
                    Gleich = False
                End If
            Loop
            Platz = Von
            For Idx1 = Von To PosBis
                PlatzGes(Idx1) = Platz
                FertigGes(Idx1) = 0
            Next
            If Von = PosBis Then
                FertigGes(Von) = -1
            End If
            Pos = Pos + 1
        Loop

        ' Second pass over open positions. Grenze starts at 999, meaning no cap. It is lowered to
        ' the end of an unresolved tie, so the next run cannot reach past it.
        Pos = 1
        Grenze = 999
        Do Until Pos > AnzFinalPaare
            If FertigGes(Pos) = 0 Then
                Von = Pos
                PosBis = Pos
                Gleich = True
                Do While Pos < AnzFinalPaare And Gleich = True
                    If Summestring(Pos) = Summestring(Pos + 1) Then
                        Pos = Pos + 1
                        PosBis = PosBis + 1
                        If PosBis > Grenze Then
                            PosBis = Grenze
                            Gleich = False
                        End If
                    Else
                        Gleich = False
                    End If
                Loop
                ' The tied run's strings are rebuilt with its shared place and its bounds, then
                ' only that range is re-sorted.
                For PaarNr = Von To PosBis
                    PaarPos = PaarNr
                    SummestringBilden1(PaarPos, PlatzGes(PaarPos), Von, PosBis)
                Next
                SummestringSortieren(Von, PosBis)
                Von2 = Von
                Bis2 = Von
                Flag1 = -1
                Idx2 = Von
                ' Finds the leading run of still-equal entries, Von2 to Bis2.
                Do While Idx2 < AnzFinalPaare And Idx2 < PosBis And Flag1 = -1
                    If Summestring(Idx2) = Summestring(Idx2 + 1) Then
                        Idx2 = Idx2 + 1
                        Bis2 = Bis2 + 1
                    Else
                        Flag1 = 0
                    End If
                Loop
                Platz = Von
                ' Only the first position separated: it keeps place Von and is settled, and its
                ' flag is cleared. When no flag remains set, the cap Grenze is lifted.
                If Von2 = Bis2 Then
                    PaareFuerRegel11(Von2) = 0
                    Summe = 0
                    For iTemp = 1 To AnzFinalPaare
                        Summe = Summe + PaareFuerRegel11(iTemp)
                    Next
                    If Summe = 0 Then
                        Grenze = 999
                    End If
                    PlatzGes(Von2) = Platz
                    FertigGes(Von2) = -1
                    ' The rest of the run drops to place Bis2+1, stays open and gets rebuilt,
                    ' re-sorted strings. For run 2..4 with only position 2 separated, positions 3
                    ' and 4 get place 3.
                    Platz = Bis2 + 1
                    For Idx2 = Bis2 + 1 To PosBis
                        PlatzGes(Idx2) = Platz
                        FertigGes(Idx2) = 0
                        SummestringBilden1(Idx2, 0, 0, 0)
                    Next
                    If Not (Bis2 + 1 > PosBis) Then
                        SummestringSortieren(Bis2 + 1, PosBis)
                    End If
                    ' Setting Pos to Bis2 lets the increment at the loop end resume at the first
                    ' still-open position.
                    Pos = Bis2
                Else
                    ' Several leading positions still tie. Grenze caps later grouping at Bis2, and
                    ' the tied positions are flagged, rebuilt with SummestringBilden2 and sorted.
                    Grenze = Bis2
                    Platz = Von2
                    For Idx1 = Von2 To Bis2
                        SummestringBilden2(Idx1, Platz)
                        PaareFuerRegel11(Idx1) = 1
                    Next
                    SummestringSortieren(Von2, Bis2)
                    Von3 = Von2
                    Bis3 = Von2
                    Flag2 = -1
                    Idx3 = Von2
                    Do While Idx3 < AnzFinalPaare And Idx3 < Bis2 And Flag2 = -1
                        If Summestring(Idx3) = Summestring(Idx3 + 1) Then
                            Idx3 = Idx3 + 1
                            Bis3 = Bis3 + 1
                        Else
                            Flag2 = 0
                        End If
                    Loop
                    ' The leading equal run Von3..Bis3 all receive place Von2 and are marked
                    ' settled, even when more than one entry stays equal. A lone position clears
                    ' its flag.
                    Platz = Von2
                    For Idx3 = Von3 To Bis3
                        PlatzGes(Idx3) = Platz
                        FertigGes(Idx3) = -1
                    Next
                    If Von3 = Bis3 Then
                        PaareFuerRegel11(Von3) = 0
                    End If
                    ' Positions after Bis3 up to Bis2 take place Bis3+1 and return to open with
                    ' rebuilt strings, for the next loop turn at Bis3+1.
                    Platz = Bis3 + 1
                    For Idx3 = Bis3 + 1 To Bis2
                        PlatzGes(Idx3) = Platz
                        FertigGes(Idx3) = 0
                        SummestringBilden1(Idx3, 0, 0, 0)
                    Next
                    If Not (Bis3 + 1 > Bis2) Then
                        SummestringSortieren(Bis3 + 1, Bis2)
                    End If
                    Pos = Bis3
                End If
            End If
            Pos = Pos + 1
        Loop
        Exit Sub

' Error 1 ends the routine without a message. Any other error is shown, and Resume Next carries on
' with the following statement.
Fehlerbehandlung:
        Select Case Err.Number
            Case 1
                Exit Sub
            Case Else
                MessageBox.Show("[ErgebnisAlleTaenzeSortieren]: " & Err.Number & ": " & Err.Description)
                Resume Next
        End Select
    End Sub

    Public Sub ErgebnisProTanzSortieren()
        Dim Getauscht As Short
        Dim Flag As Short
        Dim PosNr, PosBis, PosVon As Object
        Dim Idx As Short
        Dim Mittel As Double

        ReDim PlatzTanz(AnzFinalPaare, AnzTaenze)
        ReDim PlatzsummeGes(AnzFinalPaare)
        ReDim PlatzanzahlGes(AnzFinalPaare, AnzFinalPaare)

        ' Bubble sort per dance: passes repeat until one makes no swap, calling PaarTauschen for
        ' each neighbour pair whose Platzstring compares lower than the next, so strings end in
        ' descending order.
        For Tanz = 1 To AnzTaenze
            Getauscht = -1
            Do While Getauscht = -1
                Getauscht = 0
                For Paar = 1 To AnzFinalPaare - 1
                    If Platzstring(Paar, Tanz) < Platzstring(Paar + 1, Tanz) Then
                        PaarTauschen(Paar, Paar + 1)
                        Getauscht = -1
                    End If
                Next
            Loop

            ' A run of equal Platzstring entries gets the mean of its positions, so a tie at 2 and
            ' 3 gives (2+3)/2 = 2.5 each. A position whose PlatzWtg(position, Tanz, 1) is 0 gets 0
            ' instead.
            PosNr = 1
            Do While PosNr <= AnzFinalPaare
                PosVon = PosNr
                PosBis = PosNr
                Flag = -1
                Do While PosNr < AnzFinalPaare And Flag = -1
                    If Platzstring(PosNr, Tanz) = Platzstring(PosNr + 1, Tanz) Then
                        PosNr = PosNr + 1
                        PosBis = PosBis + 1
                    Else
                        Flag = 0
                    End If
                Loop
                Mittel = (PosVon + PosBis) / 2
                For Idx = PosVon To PosBis
                    If PlatzWtg(Idx, Tanz, 1) = 0 Then
                        PlatzTanz(Idx, Tanz) = 0
                    Else
                        PlatzTanz(Idx, Tanz) = Mittel
                    End If
                Next
                PosNr = PosNr + 1
            Loop

            ' Adds each position's place in this dance onto its running total, which the ReDim
            ' above started at zero.
            For PosNr = 1 To AnzFinalPaare
                PlatzsummeGes(PosNr) = PlatzsummeGes(PosNr) + PlatzTanz(PosNr, Tanz)
            Next
        Next
    End Sub
#End Region

#Region "Sonstige Unterroutinen"
    ''' <summary>
    ''' Returns -1 when PaareGeschlagen is positive and entry j has a successor with the same
    ''' AnzMarks, otherwise 0. The test j &lt; AnzFinalPaare keeps j+1 at most AnzFinalPaare. The
    ''' parameter AnzFinalPaare hides the module field of that name, and the ByRef arguments are
    ''' only read.
    ''' </summary>
    Public Function CheckPaarGleich(ByRef PaareGeschlagen As Short, ByRef j As Short, ByRef AnzFinalPaare As Short) As Short
        If PaareGeschlagen > 0 And j < AnzFinalPaare Then
            If tabMarkWertung(j).AnzMarks = tabMarkWertung(j + 1).AnzMarks Then
                CheckPaarGleich = -1
            Else
                CheckPaarGleich = 0
            End If
        Else
            CheckPaarGleich = 0
        End If
    End Function
#End Region

End Module

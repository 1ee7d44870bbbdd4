Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Module Wertung
  'Dieses Modul nimmt die Wertungen als Eingabe auf und übernimmt diese in die DB
  ' Allgemeine Variablen

  'Variablen für BerechnungPlaetzeTanz:

  '************************************************************************************************
  '  1. Unterprogramme, die zur Platzermittlung benötigt werden
  '************************************************************************************************
  Public Function StichrundenpaareFeststellen(ByRef tabMarkWertung() As typeMarkWertung, ByRef xMitte As Short, ByRef xFunktion As String) As Short

    Dim xVon As Short

    xVon = xMitte

    Select Case xFunktion
      Case "VON"
        ' Walks down while AnzMarks matches the couple at xMitte, then steps back up. With
        ' AnzMarks 9,7,7,7,4 at 1..5 and xMitte 3, it returns 2.
        Do While tabMarkWertung(xVon).AnzMarks = tabMarkWertung(xMitte).AnzMarks And xVon > 0
          xVon = xVon - 1
        Loop
        xVon = xVon + 1
      Case "BIS"
        ' Walks up past the last equal couple, then steps back. With the same values it stops at 5
        ' and returns 4.
        Do While tabMarkWertung(xVon).AnzMarks = tabMarkWertung(xMitte).AnzMarks And xVon < UBound(tabMarkWertung)
          xVon = xVon + 1
        Loop
        ' If the walk stops at the upper bound and the last entry equals the couple at xMitte, the
        ' last entry belongs to the group and is kept.
        If xVon = UBound(tabMarkWertung) And tabMarkWertung(UBound(tabMarkWertung)).AnzMarks = tabMarkWertung(xMitte).AnzMarks Then
          'kein weiterer Paar mehr vorhanden...
        Else
          xVon = xVon - 1
        End If

      ' An unknown function name gives message 31031 and returns 0.
      Case Else
        X = DoMsg(31031, "Stichrundenart", Nothing)
        xVon = 0
    End Select

    StichrundenpaareFeststellen = xVon
  End Function

  Public Sub SummestringBilden1(ByRef Paar As Short, ByRef abPlatz As Short, Optional ByRef xVon As Short = Nothing, Optional ByRef xBis As Short = Nothing)

    Dim i As Short
    Dim np As Short
    Dim PlatzsummePaar As Double

    If IsNothing(xVon) Then
      xVon = 0
    End If
    If IsNothing(xBis) Then
      xBis = 0
    End If

    ' The place sum is inverted so a smaller sum sorts higher: 5.5 gives 10000-550 = "9450#". The
    ' field keeps four digits only while the sum stays between 0.01 and 100.
    Summestring(Paar) = VB6.Format(10000 - PlatzsummeGes(Paar) * 100, "0000") & "#"
    For np = 1 To AnzFinalPaare
      ' Only the column np = abPlatz is filled. All other columns get "00-0000#" so every string
      ' has the same width and compares position by position.
      If Not (PlatzanzahlGes(Paar, np) = 0) And np = abPlatz Then
        Summestring(Paar) = Summestring(Paar) & VB6.Format(PlatzanzahlGes(Paar, np), "00") & "-"
        For i = 1 To UBound(PlatzTanz, 2)
          If PlatzTanz(Paar, i) <= abPlatz Then
            PlatzsummePaar = PlatzsummePaar + PlatzTanz(Paar, i)
          End If
        Next i
        ' Only dance places up to abPlatz count. With places 1, 2, 2, 4 and abPlatz 2, the sum is
        ' 5, giving "9500#". Since np = abPlatz matches once, PlatzsummePaar is summed only once.
        Summestring(Paar) = Summestring(Paar) & VB6.Format(10000 - PlatzsummePaar * 100, "0000") & "#"
      Else
        Summestring(Paar) = Summestring(Paar) & "00-0000#"
      End If
    Next np

    ' With both bounds left at 0, xVon equals xBis, so SummestringR10 is not filled.
    If (abPlatz > 0 And (Not ((xVon = xBis)))) Then
      SummestringR10(Paar) = Summestring(Paar)
    End If

  End Sub

  Public Sub SummestringBilden2(ByRef Paar As Short, ByRef abPlatz As Short)

    Dim WertMin As Short
    Dim np As Short

    ' The old Summestring is saved into SummestringR11 before it is rebuilt below, so the R10
    ' result must be built first.
    SummestringR11(Paar) = "R10/" & Summestring(Paar) & "/"

    ' Majority of all single placings: 5 judges and 4 dances give Int(20/2)+1 = 11.
    WertMin = Int((AnzWRichter * AnzTaenze) / 2) + 1
    'Summestring neu bilden
    Summestring(Paar) = VB6.Format(10000 - PlatzsummeGes(Paar) * 100, "0000") & "#"
    For np = 1 To AnzFinalPaare
      If PlatzanzahlAlleTaenze(Paar, np) >= WertMin And np >= abPlatz Then 'ab abPlatz berücksichtigen
        ' The three-digit fields hold only while the count and sum stay below 1000. A count of 12
        ' with sum 30 gives "012-970#".
        Summestring(Paar) = Summestring(Paar) & VB6.Format(PlatzanzahlAlleTaenze(Paar, np), "000") & "-" & VB6.Format(1000 - PlatzsummeAlleTaenze(Paar, np), "000") & "#"
      Else
        Summestring(Paar) = Summestring(Paar) & "000-000#"
      End If
    Next np

    SummestringR11(Paar) = SummestringR11(Paar) & "R11/" & Summestring(Paar)

  End Sub

  Public Sub SummestringSortieren(ByRef vonPaar As Short, ByRef bisPaar As Short)

    Dim gefunden As Integer

    gefunden = -1
    ' Bubble sort into descending string order. Each field is fixed-width and inverted where
    ' smaller is better, so the best couple ends up at vonPaar.
    Do While gefunden = -1
      gefunden = 0
      ' The loop variable is the module-level Paar, so after this call Paar holds bisPaar. The
      ' loop ends only if PaarTauschen also swaps the Summestring entries.
      For Paar = vonPaar To bisPaar - 1
        If Summestring(Paar) < Summestring(Paar + 1) Then
          Call PaarTauschen(Paar, Paar + 1)
          gefunden = -1
        End If
      Next Paar
    Loop

  End Sub
  '************************************************************************************************
  '  2. Wertungen einlesen
  '************************************************************************************************
  Public Sub WertungAusDbLesen()

    Dim Pruefsumme, anzMarks As Integer
    Dim Antwort As Long
    Dim xPaar, StartnrPaar As Short
    Dim aMark As Double
    Dim strSQL, strMark As String

    Dim strTemp, strWtgA, strAusA, strSonderzustand, VorigeWertungsart As String
    Dim wrTurnierklassenAnzWR As New cTurnierklassen
    Dim wrTurnierrundenAnzTaenze As New cTurnierrunden

    strSQL = "SELECT * FROM Turnier_Runden" _
              & " WHERE nr = " & Aktuell.Nr _
              & " AND zeile = " & CShort(Aktuell.Zeile) & ";"
    tblTurnierrunden = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, DBNull.Value, "", 0, Nothing)

    tblAbkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenDynaset, "WertungAusDbLesen", "", 0, Nothing)

    'Wertungsart und Auswertungsart feststellen...
    If Aktuell.Stichrunde = 0 Then
      tblTurnierrunden.FindFirst("Nr = " & Aktuell.Nr & " AND Zeile = " & CShort(Aktuell.Zeile) _
                      & " AND Runde = " & CShort(Aktuell.Runde))
      If tblTurnierrunden.NoMatch = True Then 'falsche Runde an DRANOVAN weitergereicht...
        X = DoMsg(31010, "Runde: " & Str(Aktuell.Nr) & "/" & Str(Aktuell.Zeile) &
                                                                       "/" & Str(Aktuell.Runde), Nothing)
      End If
      Call DbTblToKon(tblTurnierrunden, Auswertungsart, "Art_Auswtg")
      'ermitteln langform, falls Kurzform übergeben Ende
      tblAbkuerzung.FindFirst("Nr = " & CDbl(Val(Auswertungsart)))
      If tblAbkuerzung.NoMatch = True Then 'falsche Auswertungsart übergeben...
        X = DoMsg(31010, "", Nothing)
      Else
        Call DbTblToKon(tblAbkuerzung, Auswertungsart, "Abk")
      End If
      Call DbTblToKon(tblTurnierrunden, Wertungsart, "Art_Wtg")
      'ermitteln langform, falls Kurzform übergeben Ende
      tblAbkuerzung.FindFirst("Nr = " & CDbl(Val(Wertungsart)))
      If tblAbkuerzung.NoMatch = True Then 'falsche Wertungsart übergeben...
        X = DoMsg(31010, "", Nothing)
      Else
        Call DbTblToKon(tblAbkuerzung, Wertungsart, "Abk")
      End If

      Call DbTblToKon(tblTurnierrunden, anzMarks, "Anz_vergebene_Marks")
    End If


    ' Anzahl Wertungsrichter ermitteln
    wrTurnierklassenAnzWR.Nr = Aktuell.Nr
    wrTurnierklassenAnzWR.Zeile = Aktuell.Zeile
    wrTurnierklassenAnzWR.SeekNr()
    AnzWRichter = wrTurnierklassenAnzWR.AnzWR

    'Anzahl Tänze feststellen
    wrTurnierrundenAnzTaenze.Nr = Aktuell.Nr
    wrTurnierrundenAnzTaenze.Zeile = Aktuell.Zeile
    wrTurnierrundenAnzTaenze.Runde = Aktuell.Runde
    wrTurnierrundenAnzTaenze.SeekNr()
    AnzTaenze = wrTurnierrundenAnzTaenze.AnzTaenze

    'WrTurnierteilnehmer initialisieren
    strTemp = "SELECT * FROM Turnier_Teilnehmer WHERE "
    strTemp = strTemp & " [Nr] = " & Str(Aktuell.Nr)
    strTemp = strTemp & " AND [Zeile] = " & Str(Aktuell.Zeile)
    strTemp = strTemp & " AND [Runde] = " & Str(Aktuell.Runde)

    dsTurnierteilnehmer = dbDRANOVAN.CreateDynaset(strTemp)
    ' A DAO dynaset counts only the records already visited, so MoveLast is needed before
    ' RecordCount.
    If dsTurnierteilnehmer.RecordCount > 0 Then dsTurnierteilnehmer.MoveLast()

    ' Anzahl Paare feststellen
    AnzFinalPaare = dsTurnierteilnehmer.RecordCount()

    ' Dimension der Wertungstabelle festlegen (bei Handwertung nur ein Tanz)
    ReDim PlatzWtg(AnzFinalPaare, AnzTaenze, AnzWRichter)

    ReDim Startnummer(AnzFinalPaare)

    ReDim Summestring(AnzFinalPaare)
    ReDim SummestringR10(AnzFinalPaare)
    ReDim SummestringR11(AnzFinalPaare)
    ReDim FertigGes(AnzFinalPaare)

    ' SZ speichern: SZ = SONDERZUSTAND
    ReDim tabMarkWertung(0)

    ' Das ganze Dataset durchsuchen nach Paaren
    If dsTurnierteilnehmer.RecordCount > 0 Then dsTurnierteilnehmer.MoveFirst()
    xPaar = 1
    Do Until dsTurnierteilnehmer.EOF ' While not EOF
      ' Ends at the number of rows read. Index 0 of each per-couple array stays unused.
      AnzFinalPaare = xPaar
      Call DbDsToKon(dsTurnierteilnehmer, strSonderzustand, "Sonderzustand") 'Kürzel als Zahl einlesen
      Select Case Left(Wertungsart, 1) 'Wertungsart dh. strWtgA, ist immer ein variabler Zeiger, daher auf die Funktion im mod-DRANOVAN.bas ausbügeln!! Err.379
        Case "P" 'Paar
          Startnummer(xPaar) = dsTurnierteilnehmer.Fields("Paar").Value
        Case "M", "A"
          ' Preserve keeps the couples already read, since the array grows by one per row.
          ReDim Preserve tabMarkWertung(AnzFinalPaare)

          tabMarkWertung(xPaar).Startnummer = dsTurnierteilnehmer.Fields("Paar").Value
          tabMarkWertung(xPaar).SZ = strSonderzustand

        Case Else 'SONST

          X = DoMsg(31023, Wertungsart, Nothing)

      End Select
      xPaar = xPaar + 1
      dsTurnierteilnehmer.MoveNext()
    Loop

    '  Bei Paar- oder Mark-Wertung ....
    '  Nur die Paare durchsuchen und die Wertungen aufsammmeln
    Nr = Aktuell.Nr
    Zeile = Aktuell.Zeile
    Runde = Aktuell.Runde

    Dim W As Double

    Pruefsumme = 0
    For WRichter = 1 To AnzWRichter
      For Paar = 1 To AnzFinalPaare
        Select Case Left(Wertungsart, 1) 'Wertungsart dh. strWtgA, ist immer ein variabler Zeiger, daher auf die Funktion im mod-DRANOVAN.bas ausbügeln!! Err.379
          Case "P" 'Paarwertung
            StartnrPaar = Startnummer(Paar)
          Case "M", "A" 'Mark-, Areawertung
            StartnrPaar = tabMarkWertung(Paar).Startnummer
          Case Else 'SONST

        End Select
        'Ende Mark- und Areawertung
        With TWE
          .Nr = Nr
          .Zeile = Zeile
          .Runde = Runde
          .WRNr = WRichter
          .Startnummer = StartnrPaar
          ' Tanz 0 is looked up first for every judge and couple. Mark and area scores are read
          ' from that row, and couple placings from the rows for Tanz 1 to AnzTaenze.
          .Tanz = 0
          .SeekNrDirekt()

          If .Proc_Status = 1 Then
            ' Judge 1 is shown as "A", judge 2 as "B", and so on. The missing score is not added
            ' to Pruefsumme, so the check below reports it too.
            X = DoMsg(31019, "WR " & Chr(WRichter + 64) & " / Paar " & Str(StartnrPaar), Nothing)
          Else
            Select Case Left(Wertungsart, 1) 'Wertungsart dh. strWtgA, ist immer ein variabler Zeiger, daher auf die Funktion im mod-DRANOVAN.bas ausbügeln!! Err.379
              Case "P" 'Paar
                For Tanz = 1 To AnzTaenze
                  .Tanz = Tanz
                  .SeekNrDirekt()
                  strWertung = .Wertung
                  PlatzWtg(Paar, Tanz, WRichter) = Val(strWertung)
                  Pruefsumme = Pruefsumme + Val(strWertung)
                Next Tanz
              Case "M", "A"
                strMark = .Mark
                ' An empty or non-numeric mark counts as 0.
                If Val(.Mark) = 0 Then
                  aMark = 0
                Else : aMark = strMark
                End If

                tabMarkWertung(Paar).AnzMarksTats += aMark
                Pruefsumme = Pruefsumme + aMark

                ' A couple with Sonderzustand "L" always gets -1, whatever marks it received.
                If tabMarkWertung(Paar).SZ = "L" Then 'LEER -> 
                  tabMarkWertung(Paar).AnzMarks = -1
                Else 'IRGENDEIN ANDERER SZ
                  ' Reassigned for every judge, so after the last judge it holds the total over
                  ' all judges.
                  tabMarkWertung(Paar).AnzMarks = tabMarkWertung(Paar).AnzMarksTats

                End If

                'Ende Areawertung
              Case Else 'SONST


            End Select
          End If

        End With

      Next Paar
    Next WRichter

    'Pruefung Pruefsumme
    Select Case Left(Wertungsart, 1) 'Wertungsart dh. strWtgA, ist immer ein variabler Zeiger, daher auf die Funktion im mod-DRANOVAN.bas ausbügeln!! Err.379
      Case "A"

      Case "M" 'Mark
        ' Every judge gives anzMarks marks per dance. 5 judges, 6 marks and 4 dances must add up
        ' to 120.
        If Not (AnzWRichter * anzMarks * wrTurnierrundenAnzTaenze.AnzTaenze = Pruefsumme) Then
          MessageBox.Show("ACHTUNG: Nicht alle Wertungen vorhanden! Wertung ermitteln bitte nochmals starten!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
          Antwort = MessageBox.Show("Soll DRANOVAN beendet werden?", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
          If Antwort = MsgBoxResult.Yes Then
            MessageBox.Show("DRANOVAN wird beendet!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Call LogfileSchreiben("ME", "WertungAusDbLesen", "DRANOVAN beendet weil Pruefsumme=" & Pruefsumme.ToString, "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
            End
          Else
            Call LogfileSchreiben("ME", "WertungAusDbLesen", "DRANOVAN nicht beendet, trotz Pruefsumme=" & Pruefsumme.ToString, "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
          End If
        End If
      Case "P" 'Paar
        If Not (AnzFinalPaare = 0) Then ' AnzFinalpaare = 0, wenn "nur" eine Rangliste angezeigt werden soll...
          ' Per judge and dance the places 1..n add up to n(n+1)/2. 3 judges, 2 dances and 6
          ' couples must add up to 3*2*21 = 126.
          If Not (AnzWRichter * wrTurnierrundenAnzTaenze.AnzTaenze * (AnzFinalPaare * (AnzFinalPaare + 1)) / 2 = Pruefsumme) Then
            Call LogfileSchreiben("ME", "WertungAusDbLesen", "Pruefsumme=" & Pruefsumme.ToString, "Fehler", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
            MessageBox.Show("ACHTUNG: Nicht alle Wertungen vorhanden! Wertung ermitteln bitte nochmals starten!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Antwort = MessageBox.Show("Soll DRANOVAN beendet werden?", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If Antwort = MsgBoxResult.Yes Then
              MessageBox.Show("DRANOVAN wird beendet!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Stop)
              End
            End If
          End If
        End If
    End Select

    Call LogfileSchreiben("ME", "WertungAusDbLesen", "Pruefsumme=" & Pruefsumme.ToString, "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)

  End Sub

  Public Sub PlaetzeVerschieben(ByVal xNr As Integer, ByVal xZeile As Integer)

    ' Wird für Sketch-Stichrunden benutzt:
    ' Die Plätze aller Paare werden um (Gesamtanzahl Paare vor den Sketchpaaren - Gesamtanzahl Paare nach den Sketchpaaren) verschoben

    Dim GesPaareVorSketch, GesPaareNachSketch As Integer
    Dim PlatzAkt, PlatzBisAkt, anzAnpassungen As Integer
    Dim PaarAkt As Integer
    Dim ProtokollEintrag As String

    Dim strSQL1, strdsSummen1 As String

    'gesamtPaareOhneSketch, Platz als long???
    strSQL1 = "SELECT MAX(platzbis) as max_platz, COUNT(Nr) as anz_paare FROM turnier_teilnehmer WHERE Nr = " & xNr & " AND Zeile = " & xZeile & ";"

    Dim dsSumme As DAO.Recordset 'Achtung es gibt oben schon ein Recordset undzwar das tblTurnierrunden

    dsSumme = DbXOpenRecordset(dbDRANOVAN, strSQL1, DAO.RecordsetTypeEnum.dbOpenSnapshot, "PlatzVerschieben", Nothing, 0, Nothing)


    Call DbTblToKon(dsSumme, GesPaareVorSketch, "max_platz")
    Call DbTblToKon(dsSumme, GesPaareNachSketch, "anz_paare")


    ' 24 places for 20 couples shift every place down by 4, so place 22 becomes 18. If the two
    ' values are equal or the count is larger, nothing changes.
    If GesPaareVorSketch > GesPaareNachSketch Then
      ' Closed before the variable is reused. The else path closes it at the end instead.
      Call DbXCloseRecordset(dsSumme)

      ' Es gibt Anpassungsbedarf.....
      strSQL1 = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & xNr & " AND Zeile = " & xZeile & " AND Platz > 0;"

      dsSumme = DbXOpenRecordset(dbDRANOVAN, strSQL1, DAO.RecordsetTypeEnum.dbOpenSnapshot, "PlatzVerschieben", Nothing, 0, Nothing)

      anzAnpassungen = 0

      Do Until dsSumme.EOF = True
        'Wenn die Turnierrunde keine Auf/Abstiegsrunde etc. ist, dann stimmen von/bis nicht mit dem Platz überein !!!
        Call DbTblToKon(dsSumme, PlatzAkt, "Platz")
        Call DbTblToKon(dsSumme, PlatzBisAkt, "PlatzBis")
        Call DbTblToKon(dsSumme, PaarAkt, "Paar")

        PlatzAkt = PlatzAkt - (GesPaareVorSketch - GesPaareNachSketch)
        ' A place that would go negative is set to 9999. A place of 0 stays 0.
        If PlatzAkt < 0 Then PlatzAkt = 9999

        PlatzBisAkt = PlatzBisAkt - (GesPaareVorSketch - GesPaareNachSketch)
        ' A negative PlatzBis falls back to the already shifted Platz, which may be 9999.
        If PlatzBisAkt < 0 Then PlatzBisAkt = PlatzAkt

        ' The update matches on Nr, Zeile and Paar only, so it changes that couple's rows in every
        ' round.
        strSQL1 = "UPDATE Turnier_Teilnehmer SET Platz = " & PlatzAkt & ",     PlatzBis = " & PlatzBisAkt _
        & " WHERE Nr = " & xNr & "   AND Zeile = " & xZeile & "   AND Paar = " & PaarAkt & ";"

        Call DbXExecute(dbDRANOVAN, strSQL1, False, 0, Nothing)
        anzAnpassungen = anzAnpassungen + 1
        dsSumme.MoveNext()
      Loop


      'die nebenstehende Meldung wird nun bei jeder Optimierung aufgerufen
      MessageBox.Show((anzAnpassungen & " Anpassungen vorgenommen (" & GesPaareVorSketch & " / " & GesPaareNachSketch & ")"))
      ProtokollEintrag = anzAnpassungen & " Anpassungen vorgenommen (" & GesPaareVorSketch & " / " & GesPaareNachSketch & ")"
      Call LogfileSchreiben("PV", ProtokollEintrag, "", "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)

    Else
      'die nebenstehende Meldung wird nun bei jeder Optimierung aufgerufen
      MessageBox.Show(("Keine Anpassungen, alles in Ordnung (" & GesPaareVorSketch & " / " & GesPaareNachSketch & ")"))
      ProtokollEintrag = "Keine Anpassungen, alles in Ordnung (" & GesPaareVorSketch & " / " & GesPaareNachSketch & ")"
      Call LogfileSchreiben("PV", ProtokollEintrag, "", "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
    End If


    Call DbXCloseRecordset(dsSumme)

  End Sub

End Module

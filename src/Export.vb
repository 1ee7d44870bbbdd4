Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Exporte des aktuellen Turniers in Dateien im DataDir. Die Dateien heißen
''' DRANOVAN_&lt;Nr+OffsetNennungsDb, 4-stellig&gt;_..., damit frmExport.DatenUebertragen sie zum Server
''' überträgt; dazu der Abgleich der Personen mit der ÖTSV-Paarliste (gartafen_paare.csv).
''' </summary>
Module Export

	Private ReadOnly Oesterreich() As String = {"Wien", "Niederösterreich", "Oberösterreich", "Burgenland", "Steiermark", "Tirol", "Vorarlberg", "Kärnten", "Salzburg"}

	''' <summary>
	''' DataDir & "DRANOVAN_0007_" & xTeil für Turnier 7 (mit Offset 0).
	''' </summary>
	Private Function ExportDateiname(ByVal xNr As Integer, ByVal xTeil As String) As String
		Return PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_" & VB6.Format(xNr + CInt(Val(PrivIniLesen("OffsetNennungsDb", "0", ""))), "0000") & "_" & xTeil
	End Function

	Private Function Csv(ByVal xWert As Object) As String
		Return Replace(Trim(CStr(xWert) & ""), ";", ",")
	End Function

	Private Function Html(ByVal xWert As Object) As String
		Return System.Net.WebUtility.HtmlEncode(Trim(CStr(xWert) & ""))
	End Function

	''' <summary>
	''' Klassen des Turniers für das Nennungsmodul im Internet: eine Zeile je Klasse mit
	''' Turnier (Bezeichnung, bei "TDAT" mit Turnierdatum), StartDat, DRANOVANNrOrig, DRANOVANZeileOrig -
	''' die Felder, die der Import aus der Nennungs-DB (T_Turniere) wieder liest.
	''' </summary>
	Public Function ExportNennungsmodulInternet(ByVal strInfo As String) As String
		Dim TSD As New cTurnierstammdaten
		Dim TK As New cTurnierklassen
		Dim sDatei As String
		Dim iDatei As Short
		Dim sTurnier As String
		Dim lOffset As Integer

		lOffset = CInt(Val(PrivIniLesen("OffsetNennungsDb", "0", "")))
		TSD.Nr = Aktuell.Nr
		TSD.SeekNr()
		sDatei = ExportDateiname(Aktuell.Nr, "Nennungsmodul.csv")
		iDatei = SeqFileOpen(sDatei, "OUTPUT", "WRITE")
		SeqFileWrite(iDatei, "Turnier;StartDat;DRANOVANNrOrig;DRANOVANZeileOrig")
		TK.Nr = Aktuell.Nr
		TK.FindFirst()
		Do While TK.Proc_Status <> 99
			sTurnier = Trim(TK.Alter & " " & TK.Klasse & " " & TK.Disziplin)
			If strInfo = "TDAT" Then sTurnier = sTurnier & " (" & TSD.Datum & ")"
			SeqFileWrite(iDatei, Csv(sTurnier) & ";" & Csv(TSD.Datum) & ";" & (Aktuell.Nr + lOffset) & ";" & TK.Zeile)
			TK.FindNext()
		Loop
		SeqFileClose(iDatei)
		Return sDatei
	End Function

	''' <summary>
	''' Ergebnisse aller Klassen als HTML-Code für die News: Platz, Paar, Klub. Mit xNurFinalisten nur
	''' die Paare der letzten Runde; mit xNurOesterreicher nach dem Finale nur Paare aus einem
	''' österreichischen Bundesland.
	''' </summary>
	Public Function HTMLExportErgebnis(ByVal xNurFinalisten As Boolean, ByVal xNurOesterreicher As Boolean) As String
		Dim TSD As New cTurnierstammdaten
		Dim TK As New cTurnierklassen
		Dim TN As New cTurnierteilnehmer
		Dim sDatei As String
		Dim iDatei As Short
		Dim lMaxRunde As Integer
		Dim Paare As List(Of Object())

		TSD.Nr = Aktuell.Nr
		TSD.SeekNr()
		sDatei = ExportDateiname(Aktuell.Nr, "News.HTM")
		iDatei = SeqFileOpen(sDatei, "OUTPUT", "WRITE")
		SeqFileWrite(iDatei, "<h2>" & Html(TSD.Bezeichnung) & " - " & Html(TSD.Ort) & ", " & Html(TSD.Datum) & "</h2>")
		TK.Nr = Aktuell.Nr
		TK.FindFirst()
		Do While TK.Proc_Status <> 99
			' Erst alle Paare der Klasse sammeln {Platz, Runde, aus Österreich, Tabellenzeile}: die letzte
			' Runde bestimmt die Finalisten.
			Paare = New List(Of Object())
			lMaxRunde = 0
			TN.Nr = TK.Nr
			TN.Zeile = TK.Zeile
			TN.Proc_Status = 0
			TN.FindFirstNrZeilePaar()
			Do While TN.Proc_Status <> 99 And TN.Zeile = TK.Zeile
				If TN.PlatzVon > 0 Then
					If TN.Runde > lMaxRunde Then lMaxRunde = TN.Runde
					Paare.Add(New Object() {TN.PlatzVon, TN.Runde, Array.IndexOf(Oesterreich, Trim(TN.Bundesland)) >= 0, "<tr><td>" & TN.PlatzVon & IIf(TN.PlatzBis > TN.PlatzVon, "-" & TN.PlatzBis, "") & ".</td><td>" & Html(TN.NamePaar) & "</td><td>" & Html(TN.Klub) & "</td></tr>"})
				End If
				TN.FindNextNrZeilePaar()
			Loop
			Paare.Sort(Function(a, b) CInt(a(0)).CompareTo(CInt(b(0))))
			SeqFileWrite(iDatei, "<h3>" & Html(Trim(TK.Alter & " " & TK.Klasse & " " & TK.Disziplin)) & "</h3>")
			SeqFileWrite(iDatei, "<table>")
			For Each Paar As Object() In Paare
				If Paar(1) = lMaxRunde Or (Not xNurFinalisten And (Not xNurOesterreicher Or Paar(2))) Then SeqFileWrite(iDatei, Paar(3))
			Next Paar
			SeqFileWrite(iDatei, "</table>")
			TK.FindNext()
		Loop
		SeqFileClose(iDatei)
		Return sDatei
	End Function

	''' <summary>
	''' Teilnehmerliste aller Klassen des Turniers für ProDance (CSV).
	''' </summary>
	Public Function ExportProDanceTeilnehmer() As String
		Dim TN As New cTurnierteilnehmer
		Dim sDatei As String
		Dim iDatei As Short

		sDatei = ExportDateiname(Aktuell.Nr, "ProDance_Teilnehmer.csv")
		iDatei = SeqFileOpen(sDatei, "OUTPUT", "WRITE")
		SeqFileWrite(iDatei, "Nr;Zeile;Startnummer;HerrZuname;HerrVorname;DameZuname;DameVorname;Klub;Bundesland;WDSFMINHerr;WDSFMINDame")
		TN.Nr = Aktuell.Nr
		TN.Zeile = 1
		TN.FindFirstNrZeilePaar()
		Do While TN.Proc_Status <> 99
			SeqFileWrite(iDatei, TN.Nr & ";" & TN.Zeile & ";" & TN.Paar & ";" & Csv(TN.NameHerrZN) & ";" & Csv(TN.NameHerrVN) & ";" & Csv(TN.NameDameZN) & ";" & Csv(TN.NameDameVN) & ";" & Csv(TN.Klub) & ";" & Csv(TN.Bundesland) & ";" & Csv(TN.WDSFMINHerr) & ";" & Csv(TN.WDSFMINDame))
			TN.FindNextNrZeilePaar()
		Loop
		SeqFileClose(iDatei)
		Return sDatei
	End Function

	''' <summary>
	''' Ergebnis für die ÖTSV-Turnierkartei (GartaFen): Satz TSD mit der Turnierkartei-ID
	''' (Turnier_Stammdaten.OETSVTKID), dann je Paar ein Satz ERG mit Zeile, Klasse, Platz von/bis und
	''' den Kartei-Nummern von Herr, Dame und Klub.
	''' </summary>
	Public Function ExportGartaFenErgebnisTK() As String
		Dim TSD As New cTurnierstammdaten
		Dim TK As New cTurnierklassen
		Dim TN As New cTurnierteilnehmer
		Dim sDatei As String
		Dim iDatei As Short

		TSD.Nr = Aktuell.Nr
		TSD.SeekNr()
		sDatei = ExportDateiname(Aktuell.Nr, "gartafen_ergebnis_" & TSD.OETSVTKID & ".csv")
		iDatei = SeqFileOpen(sDatei, "OUTPUT", "WRITE")
		SeqFileWrite(iDatei, "TSD;TKNR=" & TSD.OETSVTKID & ";DATUM=" & Csv(TSD.Datum) & ";ORT=" & Csv(TSD.Ort))
		TK.Nr = Aktuell.Nr
		TK.FindFirst()
		Do While TK.Proc_Status <> 99
			TN.Nr = TK.Nr
			TN.Zeile = TK.Zeile
			TN.Proc_Status = 0
			TN.FindFirstNrZeilePaar()
			Do While TN.Proc_Status <> 99 And TN.Zeile = TK.Zeile
				SeqFileWrite(iDatei, "ERG;" & TK.Zeile & ";" & Csv(Trim(TK.Alter & " " & TK.Klasse & " " & TK.Disziplin)) & ";" & TN.Paar & ";" & TN.PlatzVon & ";" & TN.PlatzBis & ";" & TN.TKIDHerr & ";" & TN.TKIDDame & ";" & TN.TKIDKlub & ";" & Csv(TN.NamePaar))
				TN.FindNextNrZeilePaar()
			Loop
			TK.FindNext()
		Loop
		SeqFileClose(iDatei)
		Return sDatei
	End Function

	''' <summary>
	''' Ergebnis einer Runde nach Einzeltänzen (Turnier_ErgebnisProTanz) für ProDance (CSV).
	''' </summary>
	Public Function ExportProDanceErgebnis(ByVal xNr As Object, ByVal xZeile As Object, ByVal xRunde As Object) As String
		Dim qdErgebnis As Object
		Dim rsErgebnis As DAO.Recordset
		Dim sDatei As String
		Dim iDatei As Short
		Dim lStartnummer, lTanz As Integer
		Dim sTanz, sPlazierung As String

		qdErgebnis = dbDRANOVAN.CreateQueryDef("", "SELECT Startnummer, Tanz, Tanz_str, Plazierung FROM Turnier_ErgebnisProTanz" &
			" WHERE Nr = pNr AND Zeile = pZeile AND Runde = pRunde ORDER BY Startnummer, Tanz;")
		qdErgebnis.Parameters("pNr").Value = CInt(Val(xNr))
		qdErgebnis.Parameters("pZeile").Value = CInt(Val(xZeile))
		qdErgebnis.Parameters("pRunde").Value = CInt(Val(xRunde))
		rsErgebnis = qdErgebnis.OpenRecordset(DAO.RecordsetTypeEnum.dbOpenSnapshot)

		sDatei = ExportDateiname(CInt(Val(xNr)), "ProDance_Ergebnis_" & VB6.Format(Val(xZeile), "00") & "_" & VB6.Format(Val(xRunde), "00") & ".csv")
		iDatei = SeqFileOpen(sDatei, "OUTPUT", "WRITE")
		SeqFileWrite(iDatei, "Nr;Zeile;Runde;Startnummer;Tanz;Tanz_str;Plazierung")
		Do Until rsErgebnis.EOF
			DbTblToKon(rsErgebnis, lStartnummer, "Startnummer")
			DbTblToKon(rsErgebnis, lTanz, "Tanz")
			DbTblToKon(rsErgebnis, sTanz, "Tanz_str")
			DbTblToKon(rsErgebnis, sPlazierung, "Plazierung")
			SeqFileWrite(iDatei, Val(xNr) & ";" & Val(xZeile) & ";" & Val(xRunde) & ";" & lStartnummer & ";" & lTanz & ";" & Csv(sTanz) & ";" & Csv(sPlazierung))
			rsErgebnis.MoveNext()
		Loop
		SeqFileClose(iDatei)
		rsErgebnis.Close()
		qdErgebnis.Close()
		Return sDatei
	End Function

	''' <summary>
	''' Trägt die ÖTSV-Kartei-Nummern aus gartafen_paare.csv (cGartaFenPaare) bei den Einzelpersonen
	''' gleichen Namens und Geschlechts ein, die noch keine GartaFenNr haben. Ergebnis: Anzahl der
	''' gelesenen Paare.
	''' </summary>
	Public Function AbgleichPaareGartaFenKartei() As Integer
		Dim GartaFenPaare As New cGartaFenPaare
		Dim qdAbgleich As Object
		Dim lAnz As Integer

		qdAbgleich = dbDRANOVAN.CreateQueryDef("", "UPDATE Einzelperson SET GARTAFENNr = pTKID" &
			" WHERE Zuname = pZuname AND Vorname = pVorname AND Geschlecht = pGeschlecht" &
			" AND (GARTAFENNr = 0 OR GARTAFENNr IS NULL);")
		GartaFenPaare.OpenFile()
		Do While Not GartaFenPaare.OePEOF
			lAnz = lAnz + 1
			If Val(GartaFenPaare.TKIDHerr) <> 0 Then
				qdAbgleich.Parameters("pTKID").Value = CInt(Val(GartaFenPaare.TKIDHerr))
				qdAbgleich.Parameters("pZuname").Value = Trim(GartaFenPaare.HerrZuname)
				qdAbgleich.Parameters("pVorname").Value = Trim(GartaFenPaare.HerrVorname)
				qdAbgleich.Parameters("pGeschlecht").Value = "M"
				qdAbgleich.Execute()
			End If
			If Val(GartaFenPaare.TKIDDame) <> 0 Then
				qdAbgleich.Parameters("pTKID").Value = CInt(Val(GartaFenPaare.TKIDDame))
				qdAbgleich.Parameters("pZuname").Value = Trim(GartaFenPaare.DameZuname)
				qdAbgleich.Parameters("pVorname").Value = Trim(GartaFenPaare.DameVorname)
				qdAbgleich.Parameters("pGeschlecht").Value = "W"
				qdAbgleich.Execute()
			End If
			GartaFenPaare.MoveNext()
		Loop
		GartaFenPaare.CloseFile()
		qdAbgleich.Close()
		Return lAnz
	End Function

End Module

Option Strict Off
Option Explicit On

''' <summary>
''' Überträgt das aktuelle Turnier (Aktuell.Nr) an den WDSF-Webservice (Modul WDSFREST) für die
''' gewählte Klasse mit ihrer wdsf_competition_id: Teilnehmer anmelden (die zurückgegebene
''' Teilnehmer-Id kommt nach turnier_teilnehmer.wdsf_paar_id_temp), Ergebnis (Platz) übertragen und
''' den Status des Bewerbs setzen.
''' </summary>
Friend Class frmExportWDSF
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Builds the class from Aktuell.Nr and the Zeile stored as ItemData of the selected cboZeile
	''' entry. When the class has no WDSF competition id it shows a message and returns Nothing, so
	''' each caller stops before calling the service.
	''' </summary>
	Private Function KlasseLesen() As cTurnierklassen
		Dim TK As New cTurnierklassen
		TK.Nr = Aktuell.Nr
		TK.Zeile = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)
		TK.SeekNr()
		If Trim(TK.WDSFCompetitionID) = "" Then
			lblMeldung.Text = "Klasse " & TK.Zeile & " hat keine WDSF-Competition-ID!"
			Return Nothing
		End If
		Return TK
	End Function

	''' <summary>
	''' Registers with WDSF each couple of the chosen class that has a couple id. The id in the XML
	''' answer is saved as WDSFCoupleIDTemp, which cmdErgebnis_Click needs later.
	''' </summary>
	Private Sub cmdTeilnehmer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTeilnehmer.Click
		Dim TK As cTurnierklassen = KlasseLesen()
		Dim TN As New cTurnierteilnehmer
		Dim xreturn As String
		Dim xXMLDoc As System.Xml.XmlDocument
		Dim lAnz As Integer

		If TK Is Nothing Then Exit Sub
		TN.Nr = TK.Nr
		TN.Zeile = TK.Zeile
		TN.FindFirstNrZeilePaar()
		' The walk ends when Proc_Status reports 99 or the cursor reaches another Zeile, so only
		' the chosen class is sent.
		Do While TN.Proc_Status <> 99 And TN.Zeile = TK.Zeile
			If Trim(TN.WDSFCoupleID) <> "" Then
				xreturn = WDSFpostParticipant(CStr(TN.Paar), TK.WDSFCompetitionID, TN.WDSFCoupleID, TN.Nr, TN.Zeile, 0, "Present")
				Try
					xXMLDoc = New System.Xml.XmlDocument
					xXMLDoc.LoadXml(xreturn)
					' Only the first "id" element of the answer is used. If the answer is not XML
					' or has no id, the Catch skips Save and the count.
					TN.WDSFCoupleIDTemp = xXMLDoc.GetElementsByTagName("id").Item(0).InnerText
					TN.Save()
					' lAnz counts stored ids, not requests sent.
					lAnz = lAnz + 1
				Catch
					' Without an id in the answer the couple stays unregistered (the error is logged by WDSFwrite).
				End Try
			End If
			TN.FindNextNrZeilePaar()
		Loop
		lblMeldung.Text = lAnz & " Teilnehmer an WDSF übertragen"
	End Sub

	''' <summary>
	''' Sends the placings of couples that have both a temp participant id from cmdTeilnehmer_Click
	''' and a place.
	''' </summary>
	Private Sub cmdErgebnis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdErgebnis.Click
		Dim TK As cTurnierklassen = KlasseLesen()
		Dim TN As New cTurnierteilnehmer
		Dim xXML As String
		Dim lAnz As Integer

		If TK Is Nothing Then Exit Sub
		TN.Nr = TK.Nr
		TN.Zeile = TK.Zeile
		TN.FindFirstNrZeilePaar()
		Do While TN.Proc_Status <> 99 And TN.Zeile = TK.Zeile
			If Trim(TN.WDSFCoupleIDTemp) <> "" And TN.PlatzVon > 0 Then
				xXML = "<participant xmlns=""http://services.worlddancesport.org/api"" kind=""couple"">"
				xXML += "<id>" & Trim(TN.WDSFCoupleIDTemp) & "</id>"
				xXML += "<number>" & TN.Paar & "</number>"
				xXML += "<status>Present</status>"
				xXML += "<competitionId>" & TK.WDSFCompetitionID & "</competitionId>"
				xXML += "<coupleId>" & TN.WDSFCoupleID & "</coupleId>"
				' A shared place becomes a range: PlatzVon 3 with PlatzBis 4 gives "3-4". When
				' PlatzBis is not greater, only "3" is sent.
				xXML += "<rank>" & TN.PlatzVon & IIf(TN.PlatzBis > TN.PlatzVon, "-" & TN.PlatzBis, "") & "</rank>"
				xXML += "</participant>"
				' The result goes to the participant addressed by its temp id. lAnz counts calls
				' made; the service's answer is not read here.
				WDSFputResult(TN.WDSFCoupleIDTemp, xXML, TN.Nr, TN.Zeile, 0)
				lAnz = lAnz + 1
			End If
			TN.FindNextNrZeilePaar()
		Loop
		lblMeldung.Text = lAnz & " Ergebnisse an WDSF übertragen"
	End Sub

	Private Sub cmdStatus_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStatus.Click
		Dim TK As cTurnierklassen = KlasseLesen()

		If TK Is Nothing Then Exit Sub
		' The status text is sent exactly as shown in cboStatus.
		WDSFputCompetitionStatus(TK.WDSFCompetitionID, cboStatus.Text, TK.Nr, TK.Zeile, 0)
		lblMeldung.Text = "Status " & cboStatus.Text & " an WDSF übertragen"
	End Sub

	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub

	Private Sub frmExportWDSF_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim TK As New cTurnierklassen

		FensterPosLesen(Me, Nothing, Nothing)
		TK.Nr = Aktuell.Nr
		TK.FindFirst()
		Do While TK.Proc_Status <> 99
			' Each item carries its Zeile as ItemData, which KlasseLesen reads back. The current
			' class is preselected; otherwise the first class is.
			cboZeile.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(TK.Zeile & " " & TK.Alter & " " & TK.Klasse & " " & TK.Disziplin & " (" & TK.WDSFCompetitionID & ")", TK.Zeile))
			If TK.Zeile = Aktuell.Zeile Then cboZeile.SelectedIndex = cboZeile.Items.Count - 1
			TK.FindNext()
		Loop
		If cboZeile.SelectedIndex < 0 And cboZeile.Items.Count > 0 Then cboZeile.SelectedIndex = 0
		cboStatus.Items.Add("RegistrationClosed")
		cboStatus.Items.Add("InProgress")
		cboStatus.Items.Add("Closed")
		' Index 2 is "Closed", the third item added.
		cboStatus.SelectedIndex = 2
		lblMeldung.Text = ""
	End Sub

	Private Sub frmExportWDSF_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		FensterPosSchreiben(Me, Nothing)
	End Sub
End Class

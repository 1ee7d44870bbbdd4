Option Strict Off
Option Explicit On

''' <summary>
''' Vergibt turnier_teilnehmer.Reihenfolge 1, 2, 3 ... für die Nennungen der Klasse openNr/openZeile,
''' alphabetisch nach dem Herrn (Zuname, Vorname, dann Startnummer) - wie frmWRSortieren die
''' Wertungsrichter sortiert.
''' </summary>
Friend Class frmPaareSortieren
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Set by the caller before the form is shown. Together they pick the class line whose entries
	''' are numbered, and they appear in the caption and the result text.
	''' </summary>
	Public openNr As Integer
	Public openZeile As Integer

	Private Sub cmdSortieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSortieren.Click
		Dim qdLesen As Object
		Dim qdSchreiben As Object
		Dim rsT As DAO.Recordset
		Dim lPaar, lReihenfolge As Integer

		' The LEFT JOIN keeps entries whose Herr has no Einzelperson row, so they still get a
		' number. Sorting by Paar last decides between equal names.
		qdLesen = dbDRANOVAN.CreateQueryDef("", "SELECT Turnier_Teilnehmer.Paar, Einzelperson.Zuname, Einzelperson.Vorname" &
				 " FROM Turnier_Teilnehmer LEFT JOIN Einzelperson ON Turnier_Teilnehmer.Herr = Einzelperson.Nr" &
				 " WHERE Turnier_Teilnehmer.Nr = pNr AND Turnier_Teilnehmer.Zeile = pZeile" &
				 " ORDER BY Einzelperson.Zuname, Einzelperson.Vorname, Turnier_Teilnehmer.Paar;")
		qdLesen.Parameters("pNr").Value = openNr
		qdLesen.Parameters("pZeile").Value = openZeile
		' A snapshot keeps the rows read unchanged while the updates below run.
		rsT = qdLesen.OpenRecordset(DAO.RecordsetTypeEnum.dbOpenSnapshot)

		' Prepared once and reused for each row, with only the parameters set again on each pass.
		qdSchreiben = dbDRANOVAN.CreateQueryDef("", "UPDATE Turnier_Teilnehmer SET Reihenfolge = pReihenfolge" &
				 " WHERE Nr = pNr AND Zeile = pZeile AND Paar = pPaar;")
		' Counts the rows written. Three entries get 1, 2 and 3, and the message reports 3. With
		' no entries the loop is skipped and 0 is reported.
		lReihenfolge = 0
		Do Until rsT.EOF
			Call DbTblToKon(rsT, lPaar, "Paar")
			lReihenfolge = lReihenfolge + 1
			qdSchreiben.Parameters("pReihenfolge").Value = lReihenfolge
			qdSchreiben.Parameters("pNr").Value = openNr
			qdSchreiben.Parameters("pZeile").Value = openZeile
			qdSchreiben.Parameters("pPaar").Value = lPaar
			qdSchreiben.Execute()
			rsT.MoveNext()
		Loop
		rsT.Close()
		qdLesen.Close()
		qdSchreiben.Close()

		lblMeldung.Text = lReihenfolge & " Paare sortiert (Turnier " & openNr & ", Zeile " & openZeile & ")"
	End Sub

	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub

	Private Sub frmPaareSortieren_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Restores the window position that FormClosed stores through FensterPosSchreiben.
		FensterPosLesen(Me, Nothing, Nothing)
		Me.Text = "Paare sortieren - Turnier " & openNr & ", Zeile " & openZeile
	End Sub

	Private Sub frmPaareSortieren_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		FensterPosSchreiben(Me, Nothing)
	End Sub
End Class

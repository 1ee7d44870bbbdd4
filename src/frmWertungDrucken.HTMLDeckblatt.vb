Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmWertungDrucken
	Inherits System.Windows.Forms.Form
	
	Function HTML_Deckblatt(ByVal xNr As Long, ByVal xZeile As Long) As String
		' **************************************************************************************************************************
		' *** Deckblatt als HTML schreiben
		
		Dim xDatei, xVorlage, xTemp As String
		Dim xOffset As Integer
		Dim rsTsd  As New cTurnierstammdaten
		Dim rsTkl  As New cTurnierklassen

		Dim oReadStream As System.IO.StreamReader
		Dim oWriteStream As System.IO.StreamWriter

		xOffset = PrivIniLesen("OffsetNennungsDb", "0", "")
		rsTsd.Nr = xNr
		rsTsd.SeekNr()

		rsTkl.Nr = xNr
		rsTkl.Zeile = xZeile
		rsTkl.SeekNr()

		' The folder setting is joined directly, so it must end with a separator. Example: xNr 12,
		' offset 100, xZeile 3 gives DRANOVAN_0112_03_DECKBLATT.HTM.
		xDatei = PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_" & VB6.Format(xNr + xOffset, "0000") & "_" & VB6.Format(xZeile, "00") & "_DECKBLATT.HTM"
		xVorlage = PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_DECKBLATT_TEMPLATE.HTM"

		' The path is returned even when no file gets written.
		HTML_Deckblatt = xDatei
		' The writer below appends, so an older copy must be deleted first or the new sheet would
		' be added to its end.
		If FileExists(xDatei) Then Kill(xDatei)

		If FileExists(xVorlage) Then
			Try
				'Die Schreibdatei konstruieren und öffnen
				oWriteStream = New System.IO.StreamWriter(xDatei, True)

				'Die Lesedatei konstruieren und öffnen
				oReadStream = New System.IO.StreamReader(xVorlage)

				xTemp = oReadStream.ReadToEnd()
				' Every occurrence of the placeholder is replaced.
				xTemp = xTemp.Replace("&BEWERB&", rsTkl.BezeichnungLangEN)
				oWriteStream.Write(xTemp & Environment.NewLine)

			Finally
				If Not oReadStream Is Nothing Then
					'Immer die Lesedatei schließen
					oReadStream.Close()
					oReadStream = Nothing
				End If
			End Try

			If Not oWriteStream Is Nothing Then
				'Die Schreibdatei schließen
				oWriteStream.Close()
			End If

		Else
			MessageBox.Show("Vorlagendatei " & xVorlage & " nicht gefunden!")
		End If

	End Function
	
End Class

' Renumbers the Buchstabe column for the current tournament's judges so that each area's judges
' get 1, 2, 3 and so on, in surname then first-name order. The click handler reads the sorted rows
' once and runs one UPDATE per judge, plus one shift per area.
Option Strict Off
Option Explicit On

Friend Class frmWRSortieren
	Inherits System.Windows.Forms.Form

	Private Sub cmdSortieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSortieren.Click
		Dim sSQL As String
		Dim rsT As DAO.Recordset
		Dim lFlaeche, lWR, lWRPrev, lBuchstabe As Integer

		sSQL = "SELECT Turnier_Wertungsrichter.Nr, Flaeche, Einzelperson.Zuname, Einzelperson.Vorname, Turnier_Wertungsrichter.Buchstabe, Name" &
				 " FROM Turnier_Wertungsrichter LEFT JOIN Einzelperson ON" &
				 " Turnier_Wertungsrichter.Name = Einzelperson.Nr Where (((Turnier_Wertungsrichter.Nr) = " & Aktuell.Nr & ")) ORDER BY Turnier_Wertungsrichter.Flaeche, Einzelperson.Zuname, Einzelperson.Vorname;"

		' A snapshot is a static copy, so the UPDATEs below do not disturb the order being walked.
		rsT = DbXOpenRecordset(dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
		lWRPrev = 0
		If rsT.RecordCount > 0 Then
			Do Until rsT.EOF
				Call DbTblToKon(rsT, lWR, "Name")
				Call DbTblToKon(rsT, lFlaeche, "Flaeche")
				' Rows come ordered by area, so a changed Flaeche starts a new group; because
				' lWRPrev starts at 0, an area numbered 0 at the start gets no shift.
				If lFlaeche <> lWRPrev Then
					lBuchstabe = 0
					lWRPrev = lFlaeche
					' Lifts the area's old values by 90 before the new sequence is written.
					sSQL = "UPDATE Turnier_Wertungsrichter SET Buchstabe = Buchstabe + 90" &
						   " WHERE Nr = " & Aktuell.Nr &
						   "   AND Flaeche = " & lFlaeche & ";"
					dbDRANOVAN.Execute(sSQL)
				End If
				lBuchstabe = lBuchstabe + 1
				' For example, judges A, B, C in area 2 get 1, 2, 3, and the next area restarts at
				' 1. Matching on Name means duplicate entries of one judge in an area all end with
				' the last number.
				sSQL = "UPDATE Turnier_Wertungsrichter SET Buchstabe = " & lBuchstabe &
					   " WHERE Nr = " & Aktuell.Nr &
					   "   AND Flaeche = " & lFlaeche &
					   "   AND Name = " & lWR & ";"
				dbDRANOVAN.Execute(sSQL)
				rsT.MoveNext()
			Loop 
		End If
	End Sub
End Class

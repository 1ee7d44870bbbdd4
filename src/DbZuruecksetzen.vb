' Empties the working tables of the DRANOVAN database by running one DELETE statement per table,
' 22 in all, through the shared dbDRANOVAN object. The statements run one after another. Within
' this routine nothing undoes earlier deletes if a later Execute fails.
Option Strict Off
Option Explicit On

Module DbZuruecksetzen
	''' <summary>
	''' The function has no As clause and never assigns a return value, so callers always get
	''' Nothing.
	''' </summary>
	Function Datenbank_zuruecksetzen()
		
		'Datenbanktabellen leeren
		
		Dim txtSql As String
		
		' A DELETE with no WHERE clause removes every row but keeps the table and its structure,
		' so the tables can be filled again right away.
		txtSql = "DELETE FROM Einzelperson;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Ergebnisse;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Import_Teilnehmer;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Import_Teilnehmer_Rohdaten;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Person;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Stichrunde_Teilnehmer;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Turnier_Abfolge;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM turnier_ergebnisdruck;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Turnier_ErgebnisProTanz;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Turnier_ErgebnisR10R11;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Turnier_Heats;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Turnier_Klassen;"
		dbDRANOVAN.Execute(txtSql)
		
        txtSql = "DELETE FROM Turnier_Preise;"
        dbDRANOVAN.Execute(txtSql)

        txtSql = "DELETE FROM Turnier_PreiseBasis;"
        dbDRANOVAN.Execute(txtSql)

		txtSql = "DELETE FROM Turnier_Runden;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Turnier_Rundeneinteilung;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Turnier_Stammdaten;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Turnier_Teilnehmer;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Turnier_Teilnehmer_Einzelperson;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Turnier_Wertungsrichter;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Turnier_WR_Aktion;"
		dbDRANOVAN.Execute(txtSql)
		
		txtSql = "DELETE FROM Wertung;"
		dbDRANOVAN.Execute(txtSql)
		
	End Function
End Module

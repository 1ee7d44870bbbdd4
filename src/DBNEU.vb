Option Strict Off
Option Explicit On
Module DBNEU

	''' <summary>
	''' Creates the tables and views of a new database, and adds any that are missing, by running
	''' the statements of DRANOVAN-init.sql from the program folder (one statement per line).
	''' </summary>
	Public Sub NeueDatenbankErstellen(ByVal DbName As String, ByVal x As Object, ByVal Version As Single)
		Dim db As DAO.Database
		If Aktuell.DbAnbindungArt = "DIREKT" And Dir(DbName) = "" Then db = DAODBEngine_definst.CreateDatabase(DbName, ";LANGID=0x0409;CP=1252;COUNTRY=0") Else db = DbXOpenDatabase(DbName, Nothing, "DRANOVAN", "")
		For Each Zeile As String In System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\DRANOVAN-init.sql")
			If Zeile.EndsWith(";") Then DbXExecute(db, Zeile, DAO.RecordsetOptionEnum.dbSQLPassThrough, 0, Nothing)
		Next
		DbXCloseDatabase(db)
	End Sub

End Module

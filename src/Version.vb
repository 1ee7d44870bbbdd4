' Keeps the database's stored version in step with the program: VersionCheck opens the database by
' direct path or ODBC, reads Versionsnummer from table version, and if it is below 11.15 runs
' ProgrammUpgrade and records 11.15. A missing table is built through
' NeueDatenbankErstellenVersion before the read is retried. ReportsKopieren separately copies the
' .rpt files from the program folder to the database folder.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility
Imports DAO
Module Version
	
	Private DB As DAO.Database
	Private tblVersion As DAO.Recordset
	
	
	Public Sub NeueDatenbankErstellenVersion(ByRef DbName As String)
		
		Dim Version As Object
		On Error GoTo Err_NeueDbErstellen
		
		If Version > 10 Then
			MsgBox("DBNEU-Version-Check 1 (" & DbName & ")")
		End If
		
		' On error the handler reports and resumes at the next line, so the second field is still
		' attempted.
		Call DbNeuAddField(DbName, "Version", "Nr", 4, 0, 16, 0)
		Call DbNeuAddField(DbName, "Version", "Versionsnummer", 6, 0, 0, 0)
		
		
Exit_NeueDbErstellen: Exit Sub
		
		
Err_NeueDbErstellen:
		
		Select Case Err.Number
			Case Else
				MsgBox("Fehler in NeueDbErstellenVersion (" & Str(Err.Number) & ")")
				Resume Next
		End Select
	End Sub
	
	
	Public Sub ReportsKopieren()
		
		' Reports starts with only index 0, while filling starts at 1; the out-of-range error 9
		' enlarges the array to i + 10 and Resume retries the assignment.
		Dim Reports(0) As String
		Dim i As Integer
		Dim RptName As String
		Dim AlterPfad As String
		Dim NeuerPfad As String
		
		On Error GoTo Err_ReportsKopieren
		
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		NeuerPfad = My.Application.Info.DirectoryPath & "\"
		AlterPfad = ExtractPfad(DRANOVANDbName)
		i = 1
		RptName = VB.Dir(NeuerPfad & "*.rpt")
		Do While RptName <> ""
			Reports(i) = RptName
			i = i + 1
			RptName = VB.Dir
		Loop
		
		i = 1
		' New slots from ReDim Preserve hold Nothing, which equals "" in VB, so the loop stops
		' after the last name; with three files, Reports(4) ends it.
		Do While Reports(i) <> ""
			FileCopy_Renamed(NeuerPfad & Reports(i), AlterPfad & Reports(i))
			frmDRANOVAN.stbMeldung.Text = Reports(i) & " wird kopiert"
			i = i + 1
		Loop
		
		Cursor.Current = System.Windows.Forms.Cursors.Default
		frmDRANOVAN.stbMeldung.Text = ""
Exit_ReportsKopieren: Exit Sub
		
		
Err_ReportsKopieren:
		
		Select Case Err.Number
			Case 9
				ReDim Preserve Reports(i + 10)
				Resume
			Case Else
				Cursor.Current = System.Windows.Forms.Cursors.Default
				MsgBox("Fehler in ReportsKopieren (" & Str(Err.Number) & ")")
				Resume Exit_ReportsKopieren
		End Select
		
		
	End Sub
	
	
	Public Sub VersionCheck(ByRef DbName As String)
		
		Dim xSQL As String
		Dim Version As Double
		Dim VersionAngelegt As Boolean
		
		On Error GoTo ERR_TURVERSION
		
		Select Case Aktuell.DbAnbindungArt
			Case "DIREKT"
				DB = DAODBEngine_definst.OpenDatabase(DbName, False, False)
				If HWS.glbDebugLevel > 15 Then
					MsgBox("Datenbank " & DbName & " ist geöffnet")
				End If
			Case "ODBC"
				DB = DAODBEngine_definst.OpenDatabase("DRANOVAN", DriverPrompt:=DAO.DriverPromptEnum.dbDriverCompleteRequired, _
				                                        ReadOnly:=False, Connect:=Aktuell.DbODBCString)
				If HWS.glbDebugLevel > 15 Then
					MsgBox("Datenbank " & DbName & " ist geöffnet")
				End If
			Case Else
				MessageBox.Show("Unbekannte DbAnbindungArt")
		End Select
		
		
		' If the connection type matched no case, DB stays unset, this line fails, and the Case
		' Else handler reports and exits.
		tblVersion = DB.OpenRecordset("version", DAO.RecordsetTypeEnum.dbOpenSnapshot)
		
		
		If tblVersion.RecordCount > 0 Then
			tblVersion.MoveFirst()
			DbTblToKon(tblVersion, Version, "Versionsnummer")
		End If
		
		DbXCloseRecordset(tblVersion)
		
		'   Update programmversion if necessary
		
		If (Math.Round(1115) > Math.Round(Version * 100)) Then
			Call ProgrammUpgrade(Version)
			' Str puts a leading space before positive numbers, so the stored text is " 11.15".
			xSQL = "UPDATE version " & " SET versionsnummer = '" & Str(11.15) & "' " & " WHERE nr = 1;"
			Call DbXExecute(DB, xSQL, 0, 0, Nothing)
		End If
		
		DB.Close()
Exit_TURVERSION: Exit Sub
		
ERR_TURVERSION:
		Select Case Err.Number
			' Error 3011: the version table is missing, so it is created, the database is reopened
			' and the failed statement is run again, once.
			Case 3011
				X = DbXCloseDatabase(DB)
				If VersionAngelegt Then
					MsgBox("Fehler in VersionCheck (" & Str(Err.Number) & ")")
					Resume Exit_TURVERSION
				End If
				VersionAngelegt = True
				Call NeueDatenbankErstellenVersion(DbName)
				DB = DbXOpenDatabase(DbName, Nothing, "DRANOVAN", "")
				Resume
			Case 3021
				' For error 3021, a row with Versionsnummer 0.01 is added and the failed statement
				' runs again.
				tblVersion.AddNew()
				DbKonToTbl(tblVersion, "0.01", "Versionsnummer")
				DbXUpdate(tblVersion)
				Resume
			Case Else
				' Any other error is reported, and the check ends.
				MsgBox("Fehler in VersionCheck (" & Str(Err.Number) & ")")
				If Not IsNothing(DB) Then X = DbXCloseDatabase(DB)
				Resume Exit_TURVERSION
		End Select
		
	End Sub
	
End Module

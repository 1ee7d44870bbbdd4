' Writes timestamped lines to a general log file, a table log file, a performance log and a debug
' form. WriteLogDatei formats the time, waits while LogDateiLock is 1, then sets the lock and
' calls OpenLogDatei, writes one line and closes the file, so each line reopens it in append mode.
' OpenLogDatei adds a dated header only when the file did not exist before. The table log uses
' fixed file number 2, so OpenToTblLogDatei must run before WriteToTblLogDatei, and
' CloseToTblLogDatei ends it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module Logging
	
	'NOTE: LogDatei=1 used in IO-Modules (LESEN, SCHREIBL2E etc.)
	'I had to change this parameter from 1 to 2 because of an error that occured
	'when this procedure is called within a IO-Function (Access-Error in LESEN.MAK...)
	Public Const glbToTblLogDatei As Short = 2
	Public glbToTblLogDateiName As String
	Public glbToTblLog As String
	Public glbToTblLogSchreiben As Short
	
	' Log file of WriteLogDatei: file number, name and a flag (1) while a line is being written
	Public LogDatei As Integer
	Public LogDateiName As String
	Public LogDateiLock As Short
	
	Public Sub CloseLogDatei()
		FileClose(LogDatei)
	End Sub
	
	Public Sub CloseToTblLogDatei()
		FileClose(glbToTblLogDatei)
	End Sub
	
	Public Sub OpenLogDatei()
		Dim Tag As Object
		Dim Monat As Object
		Dim Jahr As Object
		Dim Datum As String
		Dim Monate As String
		Dim Jahre As String
		Dim LDneu As Short
		Dim Zeile As String
		Dim DateiFehlerErgebnis As Short
		
		On Error GoTo DateiFehlerhandler
		If String.IsNullOrEmpty(LogDateiName) Then LogDateiName = ""
		' Dir returns an empty string when no file matches, so this test must come before
		' FileOpen, which creates the file in Append mode.
		If Dir(LogDateiName, FileAttribute.Normal) = "" Then
			LDneu = True
		Else
			LDneu = False
		End If
		LogDatei = FreeFile
		FileOpen(LogDatei, LogDateiName, OpenMode.Append, OpenAccess.Write)
		If LDneu Then
			Tag = System.DateTime.Now.Day
			Monat = System.DateTime.Now.Month
			Jahr = System.DateTime.Now.Year
			Datum = Str(Tag)
			Monate = Str(Monat)
			Jahre = Str(Jahr)
			' Str leaves a leading space on non-negative numbers, so Str(5) gives " 5", and that
			' is what LeadingZeros receives.
			Datum = LeadingZeros(Datum, 2)
			Monate = LeadingZeros(Monate, 2)
			Jahre = LeadingZeros(Jahre, 4)
			' Val reads the period as the decimal point, so Str(Val("11.15")) yields " 11.15".
			Zeile = "-------- " & Jahre & "-" & Monate & "-" & Datum & " WinDRANOVAN " & Str(Val("11.15"))
			PrintLine(LogDatei, Zeile)
			Zeile = "Log-Datei erstellt"
			PrintLine(LogDatei, Now.ToString("HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & " " & Zeile)
		End If
		Exit Sub
		
DateiFehlerhandler: 
        DateiFehlerErgebnis = DateiFehler(Err.Number, LogDateiName)
		Select Case DateiFehlerErgebnis
			' Result 1 falls through to Resume Next, which continues after the failing statement;
			' any other result leaves the sub.
			Case 1 'Retry
			Case Else 'Abort
				Exit Sub
		End Select
		Resume Next
	End Sub
	
	Public Sub OpenToTblLogDatei()
		Dim FileExists As Short
		Dim DateiFehlerErgebnis As Short
		
		On Error GoTo DateiFehlerHandler
		If glbToTblLogDateiName = "" Then
			' With no name set, the table log goes to TASTBL.LOG in the folder that ExtractPfad
			' derives from DbName.
			glbToTblLogDateiName = ExtractPfad(DbName) & "TASTBL.LOG"
		End If
		If Dir(glbToTblLogDateiName, FileAttribute.Normal) = "" Then
			FileExists = True
		Else
			FileExists = False
		End If
		' The literal 2 matches glbToTblLogDatei, which WriteToTblLogDatei and CloseToTblLogDatei
		' use.
		FileOpen(2, glbToTblLogDateiName, OpenMode.Append, OpenAccess.Write)
		Exit Sub
		
DateiFehlerHandler: 
        DateiFehlerErgebnis = DateiFehler(Err.Number, glbToTblLogDateiName)
		Select Case DateiFehlerErgebnis
			Case 1 'Retry
			Case Else 'Abort
				Exit Sub
		End Select
		Resume Next
	End Sub
	
	Public Sub WriteLogDatei(ByRef Zeile As String)
		Dim Sekunde As Object
		Dim Minute As Object
		Dim Stunde As Object
		Dim SekundeStr As String
		Dim MinuteStr As String
		Dim StundeStr As String
		Dim LogZeile As String
		Dim z As Integer
		z = 0
		
		Sekunde = VB.Second(Now)
		Minute = VB.Minute(Now)
		Stunde = VB.Hour(Now)
		SekundeStr = Str(Sekunde)
		MinuteStr = Str(Minute)
		StundeStr = Str(Stunde)
		SekundeStr = LeadingZeros(SekundeStr, 2)
		MinuteStr = LeadingZeros(MinuteStr, 2)
		StundeStr = LeadingZeros(StundeStr, 2)
		LogZeile = StundeStr & ":" & MinuteStr & ":" & SekundeStr & " " & Zeile
		
		' Waits at most 100 rounds of 10 ms, about one second; if the lock is still 1 afterwards,
		' the test below fails and the line is not written.
		Do While (LogDateiLock = 1) And (z < 100)
			Sleep(10)
			z = z + 1
		Loop 
		If LogDateiLock = 0 Then
			LogDateiLock = 1
			' Finally closes the file even after an IOException; other exception types still
			' propagate after the close.
			Try
				OpenLogDatei()
				PrintLine(LogDatei, LogZeile)
			Catch excpt As System.IO.IOException
				LogZeile = "abc"
			Finally
				CloseLogDatei()
			End Try
			' The lock is reset to 0 here only by the call that set it.
			LogDateiLock = 0
		End If
	End Sub
	
	Public Sub WriteToTblLogDatei(ByRef Zeile As String)
		PrintLine(glbToTblLogDatei, Zeile)
	End Sub
	
	Public Sub LogPerformanceWrite(ByRef xZeile As String, Optional ByRef xLogLevel As Long = 0)
		
		On Error GoTo PerfLogWriteErr
		Dim Zeile As String
		Dim LogDateiPerfNr As Integer
		Dim LogDateiPerfName As String
		LogDateiPerfName = "C:\Daten\DRANOVAN\PerfLog.txt"
		' A value from 1 to 100 logs every line; above 100 only lines whose xLogLevel equals it,
		' e.g. 150 logs a call passing 150 but not the default 0; zero or less logs nothing.
		If Aktuell.LogPerformance > 0 Then
			If Aktuell.LogPerformance <= 100 Then
				LogDateiPerfNr = FreeFile
				FileOpen(LogDateiPerfNr, LogDateiPerfName, OpenMode.Append, OpenAccess.Write)
				Zeile = CStr(Now) & " : " & xZeile
				PrintLine(LogDateiPerfNr, Zeile)
				FileClose(LogDateiPerfNr)
			ElseIf Aktuell.LogPerformance = xLogLevel Then 
				LogDateiPerfNr = FreeFile
				FileOpen(LogDateiPerfNr, LogDateiPerfName, OpenMode.Append, OpenAccess.Write)
				Zeile = CStr(Now) & " : " & xZeile
				PrintLine(LogDateiPerfNr, Zeile)
				FileClose(LogDateiPerfNr)
			End If
		End If
		Exit Sub
PerfLogWriteErr: 
		' Any error resumes at the next statement, so a failed open or write never reaches the
		' caller.
		Resume Next
	End Sub
	
	Public Sub WriteDebug(ByVal xText As String, ByVal xFunkDebugLevel As Long)
		' This wait has no limit, unlike the one in WriteLogDatei.
		Do While glbDebugForm.Tag = "LOCKED"
			Sleep(10)
		Loop 
		If glbDebugForm.Tag <> "LOCKED" Then
			glbDebugForm.Tag = "LOCKED"
			If xFunkDebug > xFunkDebugLevel Then
				' Newest text goes first, and Left keeps only the first 2000 characters, dropping
				' the oldest.
				glbDebugForm.lblMeldungen.Text = Left(xText & vbNewLine & glbDebugForm.lblMeldungen.Text, 2000)
			End If
			glbDebugForm.Tag = ""
		End If
		WriteLogDatei(xText)
		
		Debug.Print(xText)
	End Sub
End Module

' Sends one-line maintenance commands to the judges' handheld scoring devices (PDAs), and opens
' the WDSF export dialog. The menu handler reads the round and the judge range from the selected
' cell of grdPDAStatus, asks for any value the command needs, and asks for confirmation twice. For
' each judge in the range it then writes the command into a local DRANOVAN-CMD.txt and uploads
' that file by FTP to the judge's device. Each device address comes from the hardware ID that
' cTurnierwertungsrichter.SeekNr loads, so that lookup must happen before the upload. The
' structures and enum at the end mirror the Windows device-change broadcast layouts.
Option Strict Off
Option Explicit On

Imports DRANOVAN.FTPClient

Partial Friend Class frmDRANOVAN
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' One handler serves five menu items. For a menu item, sender.ToString returns its caption
	''' text, so both Select Case blocks dispatch on caption text, and a renamed caption must be
	''' changed in both blocks.
	''' </summary>
	Private Sub mnuPDAPaarHinzufuegen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPDAPaarHinzufuegen.Click, mnuPDABereinigen.Click, mnuPDAMarksAendern.Click, mnuPDAWertungDbLoeschen.Click, mnuMarksPlatzCheck.Click
		
		Dim objWR As New cTurnierwertungsrichter
		Dim objKlasse As New cTurnierklassen
		Dim ihFile As Integer
		Dim intRet As Long
		
		Dim Gang As String
		Dim Zeile As Long
		Dim NewPaar, NewHeat, NewMark As String
		Dim locs1, locs2, locs3, locs4 As String
		
		Dim intZeile, intSpalte As Integer
		Dim intZeilen As Long
		Dim k As Integer
		Dim intWR, intAnzWR As Long
		
		Dim intTurnierNr As Long
		Dim intGang As Long
		
		Dim FromDirectory As String
		Dim ToDirectory As String
		Dim FromFile As String
		Dim ToFile As String
		
		Dim strCmdZiel As String
		Dim strCmdDatei As String
		
		Dim objFTPclient As FTPClient.FTPclient
		Dim ServerPDA As String
		
		' The command file path is built by plain concatenation, so the configured DataDir must
		' end with a path separator.
		strCmdZiel = PrivIniLesen("DataDir", "***NICHTDEFINIERT***", "")
		strCmdDatei = strCmdZiel & "DRANOVAN-CMD.txt"
		
		' At least one cell must be selected. Column 0 of the chosen row holds "Zeile/Runde": for
		' example, "3/2" gives Zeile 3 and round 2.
		intZeile = grdPDAStatus.SelectedCells(0).RowIndex
		intSpalte = grdPDAStatus.SelectedCells(0).ColumnIndex
		Gang = grdPDAStatus.Item(0, intZeile).Value
		
		' An empty first cell means the row is not a round row. The handler shows a hint and falls
		' through to clearing the status bar.
		If IsNothing(Gang) Then
			MsgBox("Zum Hinzufügen eines Paares bitte in die gewünschte Zeile (1. oder 2.) klicken und dann Vorgang wiederholgen!")
		Else
			intTurnierNr = Aktuell.Nr
			Zeile = ExtractFldFromStr(Gang, 1, "/")
			intGang = CLng(ExtractFldFromStr(Gang, 2, "/"))
			
			intZeilen = intSpalte
			
			' Loading the class record supplies AnzWR, the number of judges in this row.
			objKlasse.Nr = intTurnierNr
			objKlasse.Zeile = Zeile
			objKlasse.SeekNr()
			' Column 0 targets every judge from 1 to AnzWR; with AnzWR 5 that means five uploads.
			' Any other column n targets judge n alone; for example, column 3 gives a range of 3
			' to 3.
			If intSpalte = 0 Then
				intAnzWR = 1
				intWR = objKlasse.AnzWR
			Else
				intAnzWR = intSpalte
				intWR = intSpalte
			End If
			
			' Each case builds four prompts: a single-judge and a range version of the first
			' question, and the same two for the second confirmation. Commands that need a value
			' ask for it first and abort on blank input before any confirmation appears.
			Select Case sender.ToString
				Case "PDA: PDA bereinigen"
					locs1 = "Sollen wirklich für Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR) & " das DRANOVAN-Verzeichnis bereinigt werden?"
					locs2 = "Soll wirklich für Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR) & " bis " & Trim(intWR) & " das DRANOVAN-Verzeichnis bereinigt werden?"
					locs3 = "WIRKLICH??? Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR)
					locs4 = "WIRKLICH??? Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR) & " bis " & Trim(intWR)
				Case "PDA: WertungDb löschen"
					locs1 = "Sollen wirklich für Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR) & " die WertungDb gelöscht werden?"
					locs2 = "Soll wirklich für Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR) & " bis " & Trim(intWR) & " die WertungDb gelöscht werden?"
					locs3 = "WIRKLICH??? Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR)
					locs4 = "WIRKLICH??? Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR) & " bis " & Trim(intWR)
				Case "PDA: Paar hinzufügen"
					NewPaar = InputBox("Startnummer: ")
					If Trim(NewPaar) = "" Then
						MessageBox.Show("Ungültige Startnummer eingegeben - Aktion abgebrochen!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
						Exit Sub
					End If
					NewHeat = InputBox("Heat: ")
					If Trim(NewHeat) = "" Then
						MessageBox.Show("Ungültigen Heat eingegeben - Aktion abgebrochen!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
						Exit Sub
					End If
					locs1 = "Soll wirklich für Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR) & " das Paar " & NewPaar & " im Heat " & NewHeat & " am PDA hinzugefügt werden?"
					locs2 = "Soll wirklich für Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR) & " bis " & Trim(intWR) & " das Paar " & NewPaar & " im Heat " & NewHeat & " am PDA hinzugefügt werden?"
					locs3 = "WIRKLICH??? Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR)
					locs4 = "WIRKLICH??? Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR) & " bis " & Trim(intWR)
				Case "PDA: Marks ändern"
					NewMark = InputBox("Neue Anzahl Marks: ")
					If Trim(NewMark) = "" Then
						MessageBox.Show("Ungültige Anzahl Marks eingegeben - Aktion abgebrochen!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
						Exit Sub
					End If
					locs1 = "Soll wirklich für Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR) & " die Anzahl der Marks auf " & NewMark & "geändert werden?"
					locs2 = "Soll wirklich für Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR) & " bis " & Trim(intWR) & " die Anzahl der Marks auf " & NewMark & "geändert werden?"
					locs3 = "WIRKLICH??? Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR)
					locs4 = "WIRKLICH??? Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR) & " bis " & Trim(intWR)
				' NewPaar is reused here to hold the 0/1 switch value. Only blank input is
				' rejected.
				Case "PDA: Marks-/Platz-Check aus/ein 0/1"
					NewPaar = InputBox("aus/ein = 0/1: ")
					If Trim(NewPaar) = "" Then
						MessageBox.Show("Ungültigen Wert eingegeben - Aktion abgebrochen!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
						Exit Sub
					End If
					locs1 = "Soll wirklich für Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR) & " die Mark-/Platzprüfung aus-/eingeschaltet werden?"
					locs2 = "Soll wirklich für Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR) & " bis " & Trim(intWR) & " die Mark-/Platzprüfung aus-/eingeschaltet werden?"
					locs3 = "WIRKLICH??? Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR)
					locs4 = "WIRKLICH??? Zeile " & Zeile & " / Runde " & intGang & " für Wertungsrichter " & Trim(intAnzWR) & " bis " & Trim(intWR)
				Case Else
					MsgBox("Durch unbekannte Routine aufgerufen: " & sender.ToString)
					Exit Sub
			End Select
			
			' intAnzWR holds the first judge and intWR the last, so equal values mean a single
			' judge and select the shorter wording.
			If intAnzWR = intWR Then
				intRet = MessageBox.Show(locs1, "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
			Else
				intRet = MessageBox.Show(locs2, "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
			End If
			' 6 is DialogResult.Yes. Button2 (No) is the default, so pressing Enter cancels at
			' either prompt.
			If intRet = 6 Then
				If intAnzWR = intWR Then
					intRet = MessageBox.Show(locs3, "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
				Else
					intRet = MessageBox.Show(locs4, "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
				End If
				If intRet = 6 Then
					
					' intZeilen runs over the judges' letter numbers within the row.
					For intZeilen = intAnzWR To intWR ' Schleife über Anzahl WR im Kreis
						
						' Seeking by tournament, row and letter number loads PDAHWKennung, which
						' determines both the status text and the FTP address below.
						objWR.Nr = intTurnierNr
						objWR.Zeile = Zeile
						objWR.BuchstabeNr = intZeilen
						objWR.SeekNr()
						
						' The same local file is rebuilt for every judge. It is closed before the
						' upload so that its one command line is on disk when the FTP client reads
						' it.
						ihFile = SeqFileOpen(strCmdDatei, "OUTPUT", "WRITE")
						
						' CLEAN-FILES=0
						' Direkt löschen - loesche (alle) Dateien der *.txt Übergabedaten
						' Bereinigt - PDA Dateien komplett (egal ob *.TXT, *.XML oder *.ZIP) löschen!!!
						' Startet die PDA-App neu (verlässt sie und startet sie wieder (dann über Registry-Eintrag))
						Select Case sender.ToString
							Case "PDA: PDA bereinigen"
								SeqFileWrite(ihFile, "CLEAN-FILES=0")
								'DEL-WERTUNGDB=0
								' Löscht die Wertungs-DB auf dem PDA
								' Startet die PDA-App neu (verlässt sie und startet sie wieder (dann über Registry-Eintrag))
							Case "PDA: WertungDb löschen"
								SeqFileWrite(ihFile, "DEL-WERTUNGDB=0")
								'ADD-COUPLE=startno;heat
								' ADD-COUPLE=38;2
								' Fügt - falls in der Runde/Class nicht vorhanden - ein Paar in einem Heat hinzu - egal ob geändert oder (bisher) nicht vorhanden
								' Startet die PDA-App neu (verlässt sie und startet sie wieder (dann über Registry-Eintrag))
							Case "PDA: Paar hinzufügen"
								SeqFileWrite(ihFile, "ADD-COUPLE=" & Trim(NewPaar) & ";" & Trim(NewHeat))
								'ALTER-MARKS=5
								' Ändert oder setzt die Anzahl der Marks, die zu ermitteln sind
								' Startet die PDA-App neu (verlässt sie und startet sie wieder (dann über Registry-Eintrag))
							Case "PDA: Marks ändern"
								SeqFileWrite(ihFile, "ALTER-MARKS=" & Trim(NewMark))
								'MARKS-PLACE-CHECK=1
								' Ein-/Ausschalter: Prüft, ob Anzahl Marks mit Anzahl Plätze übereinstimmt, oder lässt dies offen
								' Startet die PDA-App neu (verlässt sie und startet sie wieder (dann über Registry-Eintrag))
							Case "PDA: Marks-/Platz-Check aus/ein 0/1"
								SeqFileWrite(ihFile, "MARKS-PLACE-CHECK=" & Trim(NewPaar))
							' Nothing is written here; unknown captions have already left the
							' method in the first Select Case.
							Case Else
						End Select
						
						SeqFileClose(ihFile)
						
						Dim strFileinQuestion As String
						Dim strBaseDir As String
						
						strFileinQuestion = ""
						' This network path appears only in the status bar and the failure
						' message; the file itself is sent by FTP to the server root.
						strBaseDir = "\\" & objWR.PDAHWKennung & "\sdcard\DRANOVAN\"
						strFileinQuestion = strBaseDir & "DRANOVAN-CMD.txt"
						glbDRANOVANForm.stbMeldung.Text = "Schreibe " & strFileinQuestion & " - Start"
						glbDRANOVANForm.ssMeldung.Refresh()
						Try
							' The last three characters of the hardware ID must be numeric.
							' Otherwise Int throws and the Catch reports the failure for this
							' judge.
							k = Int(Microsoft.VisualBasic.Strings.Right(objWR.PDAHWKennung, 3))
							' The address is PDAFTPAdresse (default 192.168.5.) & (k+150) on port 2021;
							' for example an ID ending in 007 gives 192.168.5.157.
							ServerPDA = PrivIniLesen("PDAFTPAdresse", "ftp://192.168.5.", "") & Trim(k + 150) & ":2021"
							ToDirectory = "/"
							FromDirectory = PrivIniLesen("DataDir", "%AppPath", "")
							
							' The user and password come from the private ini file, with
							' placeholder defaults when the keys are absent.
							objFTPclient = New FTPClient.FTPclient(ServerPDA, PrivIniLesen("PDAFTPUID", "<ftp-user>", ""), PrivIniLesen("PDAFTPPassword", "<ftp-password>", ""), False)
							Debug.Print(objFTPclient.CurrentDirectory)
							FromFile = strCmdDatei
							ToFile = "DRANOVAN-CMD.txt"
							' Kopie zum Verteiler-PDA
							objFTPclient.Upload(FromFile, ToFile)
						Catch
							' Any failure in the Try block, whether the address, the login or the
							' upload, only shows this message. The loop then continues with the
							' next judge, so one unreachable device does not stop the others.
							MsgBox("Schreibe " & strFileinQuestion & " - fehlgeschlagen")
						Finally
						End Try
						glbDRANOVANForm.stbMeldung.Text = "Schreibe " & strFileinQuestion & " - Ende"
						glbDRANOVANForm.ssMeldung.Refresh()
					Next
					
				End If
			End If
		End If
		
		' Every path that reaches this point clears the status bar. The early Exit Sub paths leave
		' before any status text has been set.
		glbDRANOVANForm.stbMeldung.Text = ""
		glbDRANOVANForm.ssMeldung.Refresh()
	End Sub
	
	Private Sub mnuExportWDSF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportWDSF.Click
		' The form is shown modally and disposed afterwards, so the next click works with a fresh
		' default instance.
		frmExportWDSF.ShowDialog()
		frmExportWDSF.Dispose()
	End Sub
	
	''' <summary>
	''' This is the common Win32 header of device broadcast messages. dbch_devicetype tells which
	''' larger structure the message pointer actually refers to, and the field order and Integer
	''' sizes must match the native layout.
	''' </summary>
	Private Structure DEV_BROADCAST_HDR
		Public dbch_size As Integer
		Public dbch_devicetype As Integer
		Public dbch_reserved As Integer
	End Structure
	
	''' <summary>
	''' This is the OEM variant; it begins with the same three header fields so that it can be read
	''' after the header has identified the type.
	''' </summary>
	Private Structure DEV_BROADCAST_OEM
		Public dbco_size As Integer
		Public dbco_devicetype As Integer
		Public dbco_reserved As Integer
		Public dbco_identifier As Integer
		Public dbco_suppfunc As Integer
	End Structure
	
	''' <summary>
	''' In dbcv_unitmask, bit n stands for drive letter A plus n; for example, a mask of 8 (bit 3)
	''' means drive D. dbcv_flags is a Short so that the native 16-bit field is matched.
	''' </summary>
	Private Structure DEV_BROADCAST_VOLUME
		Public dbch_size As Integer
		Public dbch_devicetype As Integer
		Public dbch_reserved As Integer
		Public dbcv_unitmask As Integer
		Public dbcv_flags As Short
	End Structure
	
	''' <summary>
	''' These values match the Win32 DBT_DEVTYP constants that dbch_devicetype is compared against.
	''' </summary>
	Private Enum DeviceType As Integer
		OEM = 0
		DEVNODE = 1
		VOLUME = 2
		PORT = 3
		NET = 4
		DEVICEINTERFACE = 5
		HANDLE = 6
	End Enum
End Class

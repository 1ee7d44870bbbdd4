Imports DAO
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.Win32

Partial Module Utilities

#Region "Alle Fensterposition aus der Ini speichern"
	'**************************************************************************************************
	'Speichert die Fensterposition in winDRANOVAN.ini. Muss darum vor dem Schliessen des Fensters aufgerufen
	'werden.
	'Parameter	 : Value			= string mit Index ID
	'Returned Values: Value			= string mit Datenbankinhalt
	'**************************************************************************************************
	Public Sub FensterPosSchreiben(ByRef xForm As Form, Optional ByRef xName As Object = Nothing)
		Dim X As Short
		Dim Wert As String
		Dim Element As String
		Dim Sektion As String
		Dim hCursor As Long

		' The caller's own xName is replaced here, because it is passed ByRef.
		If IsNothing(xName) Then
			xName = ExtractFormName(xForm)
		End If

		' A minimized window is not saved, so the last normal position stays stored for the next
		' start.
		If xForm.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
			Element = "PosFrm" & xName
			' The value is stored as Top,Left,Height,Width,WindowState in twips. At 96 dpi a Top
			' of 100 pixels is stored as "1500".
			Wert = Trim(Str(Compatibility.VB6.Support.PixelsToTwipsY(xForm.Top))) & "," & Trim(Str(Compatibility.VB6.Support.PixelsToTwipsX(xForm.Left))) & "," & Trim(Str(Compatibility.VB6.Support.PixelsToTwipsY(xForm.Height))) & "," & Trim(Str(Compatibility.VB6.Support.PixelsToTwipsX(xForm.Width))) & "," & Trim(Str(xForm.WindowState))
			' An empty section makes PrivIniSchreiben write to "WinDRANOVAN".
			Sektion = ""
			PrivIniSchreiben(Element, Wert, Sektion)
		End If

		If Not glbGeladeneFenster Is Nothing Then
			' The loop starts at index 1, so slot 0 is never cleared. Every slot that holds this
			' name is emptied.
			For i = 1 To UBound(glbGeladeneFenster)
				If glbGeladeneFenster(i) = xName Then
					glbGeladeneFenster(i) = ""
				End If
			Next i
		End If

		Logging.LogPerformanceWrite("FPS00-" & xForm.Name, 0)
	End Sub
#End Region

#Region "Neues Laufwerk an Dateiname anhängen"
	'**************************************************************************************************
	'Gibt einen Datei-String mit neuem Laufwerk zurück
	'Parameter	 : Dateiname 	= String mit Dateiname
	'             NewDrive       = String mit Laufwerk
	'Returned Values:Value1	= String mit Datei und neuem Laufwerk
	'Exceptions      : HWS2001 32510
	'**************************************************************************************************
	Public Function FileNewDrive(ByRef Dateiname As String, ByRef NewDrive As String) As String
		Dim LW As Object

		' LW is 0 when there is no colon, so the whole name is kept. For example, "x.txt" with "D"
		' gives "D:x.txt".
		LW = InStr(Dateiname, ":")
		' NewDrive is ByRef, so the caller's "D:" becomes "D". Only the first character is kept as
		' the drive. For example, "C:\a\b.txt" with "D:" gives "D:\a\b.txt".
		If Right(NewDrive, 1) = ":" Then NewDrive = Left(NewDrive, 1)
		FileNewDrive = NewDrive & ":" & Right(Dateiname, Len(Dateiname) - LW)
	End Function
#End Region

#Region "Standartschrift laden"
	'**************************************************************************************************
	'Standartschrift fuer Labels laden
	'Parameter: -
	'**************************************************************************************************
	Public Sub FontStammdatenLesen()
		Select Case ScreenType

			Case "PAL"
				FontCommand.Name = "Arial"
				FontCommand.Size = 10
				FontCommand.bold = True
				FontCommand.Italic = False

			Case "PAL"
				FontCommand.Name = "Arial"
				FontCommand.Size = 8
				FontCommand.bold = False
				FontCommand.Italic = False

			Case Else
				FontCommand.Name = "Arial"
				FontCommand.Size = 8
				FontCommand.bold = False
				FontCommand.Italic = False

		End Select
	End Sub
#End Region

#Region "Formatierung anhand einer Maske bestimmen"
	'**************************************************************************************************
	'iO geschlagener Bytes
	'Parameter	 : xSort = iSortFeld (Char), FROM und TO (float)
	'Returned Value: Exit-Code (Integer)
	'**************************************************************************************************
	Public Sub FormatCheck(ByRef Zeile As String, ByRef ZFormat As String)
		Dim i As Short

		Select Case ZFormat
			Case "9"
				For i = 1 To Len(Zeile)
					If i = 1 Then
					End If
				Next i
			Case Else
		End Select
	End Sub
#End Region

#Region "Formatierung eines Grids vornehmen"
	'**************************************************************************************************
	'Formatiert eine Grid'
	'Parameter	 :
	'**************************************************************************************************
	Public Sub GridHeaderSetup(ByRef xGrid As Object, ByRef xCol As Short, ByRef xHeader As String, ByRef xAlignment As String, ByRef xWidth As Short, xColBackColor As Color)
		On Error GoTo ErrorHandler
		Dim i As Short
		Dim J As Short
		Dim ColText As String
		Dim X As Short

		i = 1
		' If xGrid has no Columns member, error 438 sets i to 3 and Resume Next continues at the
		' Select below. The Case 3 branch then drives the older Row/Col/Text grid interface
		' instead of the DataGridView one.
		ColText = xGrid.Columns(0).HeaderText

		Select Case i

			Case 1

				' An xCol of -1 only hides the row headers and leaves every column untouched.
				If xCol = -1 Then
					xGrid.RowHeadersVisible = False
				Else
					For J = 1 To 1 Step 1
						xGrid.Columns(xCol).HeaderText = xHeader
						' A column name that is already set is kept, so lookups by name still work
						' after the header text changes.
						If xGrid.columns(xCol).Name = "" Then
							xGrid.columns(xCol).Name = xHeader
						End If
						' A DataGridView column is never narrower than its MinimumWidth; a width of 0 hides the column.
						xGrid.Columns(xCol).Width = Math.Max(xWidth, xGrid.Columns(xCol).MinimumWidth)
						If xWidth = 0 Then
							xGrid.Columns(xCol).Visible = False
						End If

						'UPGRADE_WARNING: MSGrid property xGrid.Align has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
						Select Case xAlignment
							Case "LEFT"
								xGrid.Columns(xCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
							Case "CENTER"
								xGrid.Columns(xCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
							Case "RIGHT"
								xGrid.Columns(xCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
							Case "NONE", ""
							Case "0"
								xGrid.Columns(xCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
							Case Else
								xGrid.Columns(xCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
						End Select
					Next J

					' The back colour is set cell by cell on the rows that exist now, so rows
					' added later do not get it.
					For J = 0 To xGrid.RowCount() - 1
						'UPGRADE_ISSUE: MSGrid property xGrid.Cell was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="27E24338-24A8-476B-B9BA-57BBB9B87F4D"'
						xGrid.Item(xCol, J).Style.BackColor = xColBackColor
					Next J
				End If

			Case 2

			Case 3

				' The current cell is saved here and restored at the end, because selecting the
				' header cell moves the grid's cursor.
				J = xGrid.Row
				X = xGrid.Col

				'UPGRADE_WARNING: MSGrid property xGrid.Col has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				xGrid.Col = xCol + xGrid.FixedCols - 1
				'UPGRADE_WARNING: MSGrid property xGrid.Row has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				xGrid.Row = 0
				'UPGRADE_WARNING: MSGrid property xGrid.Text has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				xGrid.Text = xHeader
				'UPGRADE_WARNING: MSGrid property xGrid.ColAlignment has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				xGrid.colAlignment(xCol + xGrid.FixedCols - 1) = xAlignment
				'UPGRADE_WARNING: MSGrid property xGrid.ColWidth has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				xGrid.colWidth(xCol + xGrid.FixedCols - 1) = xWidth

				'UPGRADE_WARNING: MSGrid property xGrid.Row has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				xGrid.Row = J
				'UPGRADE_WARNING: MSGrid property xGrid.Col has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				xGrid.Col = X

			Case Else
				X = DoMsg(31010, "GridHeaerSetup1")
		End Select
		Exit Sub

ErrorHandler:
		Select Case Err().Number
			Case 438
				i = 3
				Resume Next
			Case Else
				X = DoMsg(31010, "GridHeaderSetup")
		End Select
	End Sub
#End Region

#Region "Neue Extension an Dateiname anhängen"
	'**************************************************************************************************
	'Gibt einen Datei-String mit neuer Extension zurück
	'Parameter	 : Dateiname 	= String mit Dateiname
	'             NeueExt        = String mit Extension
	'Returned Values:Value1	= String mit Datei und neuer Extension
	'Exceptions      : HWS2001 32510
	'**************************************************************************************************
	Public Function FileNewExtension(ByRef Dateiname As String, ByRef NeueExt As String) As String
		Dim EP As Object

		' The name is cut at the first dot, so "a.b.txt" with "dat" gives "a.dat". The name must
		' contain a dot.
		EP = InStr(Dateiname, ".")
		FileNewExtension = Left(Dateiname, EP - 1) & "." & NeueExt
	End Function
#End Region

#Region "Einstellungen lesen/schreiben"
	Function PgmStammdatenLesen(ByRef xDb As Database, ByRef xNr As Integer, ByRef xArt As String) As Integer
		Dim xRs As Recordset
		Dim ret As Integer

		Const xSortFld As Object = "PgmStammdaten_Index"
		xRs = DbXOpenRecordset(xDb, "PgmStammdaten",  _
					dao.RecordsetTypeEnum.dbOpenTable, _
					DBNull.Value, _
					xSortFld, _
					0, _
					Nothing)

		' Only the first record with this Nr is read.
		xRs.FindFirst("Nr = " & xNr)

		If Not xRs.NoMatch Then
			DbTblToKon(xRs, ret, "Wert1")
		Else
			' -1 means no record with this Nr exists, so a stored -1 looks the same to the caller.
			ret = -1
		End If

		DbXCloseRecordset(xRs)
		PgmStammdatenLesen = ret
	End Function

	Public Sub PgmStammdatenSchreiben(ByRef xDb As Database, ByRef xNr As Integer, ByRef xWert As Object, ByRef xArt As String)
		Dim xRs As Recordset
		Dim sql As String

		sql = "SELECT * FROM pgmstammdaten WHERE Nr = " & xNr & ";"

		xRs = xDb.OpenRecordset(sql, dao.RecordsetTypeEnum.dbOpenDynaset)

		' This either updates the first row with this Nr or adds a new one.
		If xRs.RecordCount > 0 Then
			xRs.Edit()
		Else
			xRs.AddNew()
		End If

		Dim xError As Integer

		' Str puts a leading space before positive numbers, and Trim removes it.
		DbKonToTbl(xRs, Trim(Str(xNr)), "Nr")
		'UPGRADE_WARNING: Couldn't resolve default property of object xWert. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		DbKonToTbl(xRs, xWert, "Wert1")

		DbXUpdate(xRs)

		xRs.Close()
	End Sub
#End Region

	Private ReadOnly IniSperre As New Object

#Region "INI: Schlüssel lesen"
	'**************************************************************************************************
	'Liest, oder schreibt einen Datenwert in winDRANOVAN.ini
	'Parameter	 : Element 			= string mit Index Id
	'             DefaultInhalt 	    = string mit Defaultinhalt
	'             Sektion              = string mit Sektion
	'Returned Values: PrivIniLesen	    = string mit Datenbankinhalt
	'Exceptions     : HWS2001 32515
	'**********************************************************************************************
	Public Function PrivIniLesen(ByRef Element As String, Optional ByRef DefaultInhalt As String = "", Optional ByRef xSektion As String = "") As String
		Dim Sektion As String
		Dim Inhalt As String
		Dim Wert As String

		If xSektion = "" Then
			Sektion = "WinDRANOVAN"
		Else
			Sektion = xSektion
		End If

		' Mono's settings store is not safe across threads: a read and its default write run as one.
		SyncLock IniSperre
		' * wird auch beim Aufruf als xSektion mit ****** übergeben.
		Inhalt = GetSetting("DRANOVAN", Sektion, Element, "!*$")

		' * wird nicht als Sektion übergeben
		If Inhalt = "!*$" And DefaultInhalt <> "****" Then
			Wert = DefaultInhalt
			' * verhindert, dass xApplDir als Defaultwert geschrieben wird,
			' * obwohl in Bas-Module verschieden definiert.
			If Wert = "%AppPath" Then
				Inhalt = My.Application.Info.DirectoryPath & "\"
			Else
				Inhalt = DefaultInhalt
			End If
			' The default is written to the section "WinDRANOVAN" whatever xSektion was, so the next
			' read of "WinDRANOVAN" finds it.
			PrivIniSchreiben(Element, Inhalt, "")
		End If
		End SyncLock
		PrivIniLesen = Inhalt
	End Function
#End Region

#Region "INI Tabelle auslesen"
	'**************************************************************************************************
	'Liest Tabelle inklusive Bezeichnung und Info aus Ini
	'Parameter	 : xSektion
	'             xTabelle
	'Returned Values: PrivIniLesen	    = string mit Datenbankinhalt
	'**********************************************************************************************
	Public Function PrivIniLesenTabelle(ByRef xSektion As String, ByRef xTabelle As Object) As Short
		Dim Sektion As String
		Dim xAlleEinstellungen As Object
		Dim xNumElements As Short
		Dim i As Short

		If xSektion = "" Then
			Sektion = "WinDRANOVAN"
		Else
			Sektion = xSektion
		End If

		'Alle Einstellungen lesen
		xAlleEinstellungen = GetAllSettings("DRANOVAN", Sektion)

		'Tabelle füllen
		If VarType(xAlleEinstellungen) <> VariantType.Empty Then

			' This gives the number of rows, because the array is zero-based. xTabelle must be
			' two-dimensional with at least this many rows and two columns: 0 for the key and 1
			' for the value.
			xNumElements = UBound(xAlleEinstellungen) + 1
			'Verarbeitung aller Zeilen im Array
			For i = LBound(xAlleEinstellungen) To UBound(xAlleEinstellungen)
				'UPGRADE_WARNING: Couldn't resolve default property of object xTabelle. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				xTabelle(i, 0) = xAlleEinstellungen(i, 0)
				'UPGRADE_WARNING: Couldn't resolve default property of object xTabelle. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				xTabelle(i, 1) = xAlleEinstellungen(i, 1)
			Next 
		Else
			xNumElements = 0
		End If

		PrivIniLesenTabelle = xNumElements
		Exit Function

	End Function
#End Region

#Region "INI: Schlüssel schreiben"
	'**************************************************************************************************
	'Liest, oder schreibt einen Datenwert in winDRANOVAN.ini
	'Parameter	 : Element 			= string mit Index Id
	'             Inhalt 			= string mit Datenbankinhalt
	'             Sektion		    = string mit Sektion
	'Returned Values: Keine
	'Exceptions     : HWS2001 32515
	'**********************************************************************************************
	Public Sub PrivIniSchreiben(ByRef Element As String, ByRef Inhalt As String, Optional ByRef xSektion As String = "")
		Dim Sektion As String

		If xSektion = "" Then
			Sektion = "WinDRANOVAN"
		Else
			Sektion = xSektion
		End If

		' SaveSetting stores under the application name "DRANOVAN" in the current user's registry, not
		' in a file.
		SyncLock IniSperre
		SaveSetting("DRANOVAN", Sektion, Element, Inhalt)
		End SyncLock

		Exit Sub

		Dim X As Short

		X = DoMsg(31015, "")
		Resume Next
	End Sub
#End Region

End Module

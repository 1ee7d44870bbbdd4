' Copies the filled rows of a grid control into a DAO recordset, and converts single values to the
' type of a named recordset field. DbGridToTable first cuts the grid down to its filled rows. It
' then reads the target field names from xVarGrid and per-column flags from xUebersetzung. For
' each grid row it finds or adds the record keyed by xNr and the row number, and writes one field
' per column. A column with a non-empty flag stores the Nr of the matching abkuerzung entry
' instead of its text. DbKonToDs converts a value to its field's type, and both routines pass
' unexpected errors to DatenbankFehler, whose result picks retry, skip, leave or re-raise.
Option Strict Off
Option Explicit On

Partial Module Utilities

	Sub DbGridToTable(ByRef xDb As DAO.Database, ByRef xTab As DAO.Recordset, ByRef xGrid As Object, ByRef xVarGrid As String, ByRef xNr As Integer, ByRef xVarNr As String, ByRef xAbkArt As String, ByRef xUebersetzung As String)
		Dim i_grid As Short
		Dim i_tableverz As Short
		Dim i_tablegrid As Short
		Dim j_tablefld As Short
		Dim j_tableverz As Short
		Dim Var() As Object
		Dim Txt() As Object
		Dim xDs As DAO.Recordset
		Dim xNetto As Integer

		On Error GoTo DbGridToTab_err
		' Mode 1 starts at the first non-fixed row and sets the column for each field, while mode
		' 2 starts at row 0 and leaves the column as it is; an error 422 switches to mode 2 and
		' resumes with the next statement.
		i_grid = 1

		'ermitteln frühstmöglichster record

		xGrid.Col = 0
		Select Case i_grid
			Case 1
				xGrid.Col = 0
				'UPGRADE_WARNING: Untergrenze von Eigenschaft xGrid.FixedCols hat sich geändert von 1 auf 0. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="DFCDE711-9694-47D7-9C50-45A99CD8E91E"'
				'UPGRADE_WARNING: Untergrenze von Eigenschaft xGrid.Row hat sich geändert von 1 auf 0. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="DFCDE711-9694-47D7-9C50-45A99CD8E91E"'
				i_tablegrid = 1

				'UPGRADE_WARNING: Untergrenze von Eigenschaft xGrid.FixedRows hat sich geändert von 1 auf 0. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="DFCDE711-9694-47D7-9C50-45A99CD8E91E"'
				xGrid.Row = xGrid.FixedRows
				i_tableverz = xGrid.Row
			Case 2
				i_tablegrid = 0
				'UPGRADE_WARNING: Untergrenze von Eigenschaft xGrid.Row hat sich geändert von 1 auf 0. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="DFCDE711-9694-47D7-9C50-45A99CD8E91E"'
				xGrid.Row = 0
				i_tableverz = xGrid.Row
			Case Else
				HWS.X = DoMsg(31010, "", Nothing)
		End Select

		' Column 0 is scanned downwards until an empty cell or the last row; e.g. with FixedRows
		' 1, text in rows 1 to 3 and Rows 10, the scan stops at row 4 and Rows becomes 5.
		Do While (i_tableverz < xGrid.Rows - 1) And (xGrid.Text <> "")
			i_tableverz = i_tableverz + 1
			xGrid.Row = i_tableverz
		Loop
		' Trimming Rows limits the write loop to the filled rows plus the first empty one.
		xGrid.Rows = i_tableverz + 1

		i_tableverz = 1
		' Var is filled from index 1 until the "\\\" end marker, so Var(0) stays unused and
		' j_tableverz ends as the number of fields.
		Do Until ExtractFldFromStr(xVarGrid, i_tableverz, "T") = "\\\"
			ReDim Preserve Var(i_tableverz)
			Var(i_tableverz) = ExtractFldFromStr(xVarGrid, i_tableverz, "T")

			i_tableverz = i_tableverz + 1
		Loop

		j_tableverz = i_tableverz - 1
		ReDim Preserve Txt(j_tableverz)
		i_tableverz = 1

		' Txt uses the same indexes as Var, so Txt(j) is the flag for field Var(j).
		Do Until ExtractFldFromStr(xUebersetzung, i_tableverz, "T") = "\\\"
			Txt(i_tableverz) = ExtractFldFromStr(xUebersetzung, i_tableverz, "T")
			i_tableverz = i_tableverz + 1
		Loop

		xGrid.Row = 0

		' Mode 1 visits grid rows 1 to Rows-1 and mode 2 visits rows 0 to Rows-1 through i-1; in
		' both modes the stored Zeile starts at 1.
		For i_tableverz = 1 To xGrid.Rows - i_tablegrid
			Select Case i_grid
				Case 1
					xGrid.Row = i_tableverz
				Case 2
					xGrid.Row = i_tableverz - 1
				Case Else
					HWS.X = DoMsg(31010, "DbGridToTable", Nothing)
			End Select


			Zeile = i_tableverz
			' An existing record for this Nr and row is edited rather than duplicated; otherwise a
			' new one is added.
			xTab.FindFirst("Nr = " & xNr & " AND Zeile = " & CStr(Zeile))
			If xTab.NoMatch Then
				xTab.AddNew()
			Else
				xTab.Edit()
			End If

			For j_tablefld = 1 To j_tableverz
				Select Case i_grid
					Case 1
						xGrid.Col = j_tablefld - 1
					Case 2

					Case Else
						HWS.X = DoMsg(31010, "DbGridToTable", Nothing)
				End Select


				' A non-empty Txt entry means the cell text is replaced by the abbreviation's Nr;
				' with no match, 0 is stored.
				If Txt(j_tablefld) <> "" Then
					xNetto = 0
					' Quotes are doubled so that text containing ' stays a valid SQL literal.
					xDs = xDb.OpenRecordset("SELECT * FROM abkuerzung WHERE art = '" & Replace(xAbkArt, "'", "''") & "' AND Text = '" & Replace(xGrid.Text, "'", "''") & "'", DAO.RecordsetTypeEnum.dbOpenDynaset)
					If xDs.RecordCount > 0 Then
						DbDsToKon(xDs, xNetto, "Nr")
					End If
					xDs.Close()
					DbKonToTbl(xTab, xNetto, Var(j_tablefld))
				Else
					DbKonToTbl(xTab, xGrid.Text, Var(j_tablefld))
				End If

			Next j_tablefld
			' The key fields are written after the columns, so a newly added record also receives
			' its Nr and Zeile.
			DbKonToTbl(xTab, i_tableverz, "Zeile")
			DbKonToTbl(xTab, xNr, "Nr")

			Select Case i_grid
				Case 1
					xGrid.Col = 0
				Case 2

				Case Else
					HWS.X = DoMsg(31010, "DbGridToTable1", Nothing)
			End Select
			' A row whose first column is empty, such as the trailing row kept by the trim, is
			' opened for editing but never saved.
			If xGrid.Text <> "" Then
				DbXUpdate(xTab)
			End If

		Next i_tableverz

		Exit Sub

DbGridToTab_err:

		' Error 3021 ends the routine silently.
		Select Case Err.Number
			Case 422
				i_grid = 2
				Resume Next
			Case 3021
				Exit Sub
			' Any other error is reported and handled as chosen in the dialog.
			Case Else
				HWS.Action = DatenbankFehler(Err.Number, xTab, xDb, "", 97, System.DBNull.Value, "")
				Select Case HWS.Action
					Case 0
						Resume
					Case 1
						Resume Next
					Case 2
						Exit Sub
					Case Else
						Err.Raise(Err.Number)
						Exit Sub
				End Select
		End Select

	End Sub


	Sub DbKonToDs(ByRef xDs As DAO.Recordset, ByRef xKonstante As Object, ByRef xVar As String)

		On Error GoTo DbKonToDs_err

		' The field name is trimmed before it is looked up, and the trimmed name is also returned
		' to the caller.
		xVar = Trim(xVar)
		Select Case xDs.Fields(xVar).Type
			Case DAO.DataTypeEnum.dbBoolean
				' Because xKonstante is ByRef, a blank value is also replaced in the caller's
				' variable, by "False" or 0.
				If Len(Trim(CStr(xKonstante))) = 0 Then xKonstante = "False"
				xDs.Fields(xVar).Value = CBool(xKonstante)
			Case DAO.DataTypeEnum.dbInteger
				If Len(Trim(CStr(xKonstante))) = 0 Then xKonstante = 0
				xDs.Fields(xVar).Value = CShort(xKonstante)
			Case DAO.DataTypeEnum.dbLong 'integer
				If Len(Trim(CStr(xKonstante))) = 0 Then xKonstante = 0
				xDs.Fields(xVar).Value = CInt(xKonstante)
			Case DAO.DataTypeEnum.dbSingle
				If Len(Trim(CStr(xKonstante))) = 0 Then xKonstante = 0
				xDs.Fields(xVar).Value = CSng(xKonstante)
			Case DAO.DataTypeEnum.dbDouble 'Real
				If Len(Trim(CStr(xKonstante))) = 0 Then xKonstante = 0
				xDs.Fields(xVar).Value = CDbl(xKonstante)
			Case DAO.DataTypeEnum.dbDate
				' Eight characters are read as yyyymmdd, six as yymmdd, and any other length is
				' stored as trimmed text.
				If Len(Trim(CStr(xKonstante))) = 8 Then
					xDs.Fields(xVar).Value = DateSerial(Val(Left(CStr(xKonstante), 4)), Val(Mid(CStr(xKonstante), 5, 2)), Val(Microsoft.VisualBasic.Right(CStr(xKonstante), 2)))
				End If
				If Len(Trim(CStr(xKonstante))) = 6 Then
					xDs.Fields(xVar).Value = DateSerial(Val(Left(CStr(xKonstante), 2)), Val(Mid(CStr(xKonstante), 3, 2)), Val(Microsoft.VisualBasic.Right(CStr(xKonstante), 2)))
				End If
				If Len(Trim(CStr(xKonstante))) <> 8 And Len(Trim(CStr(xKonstante))) <> 6 Then xDs.Fields(xVar).Value = Trim(CStr(xKonstante))
			Case Else
				xDs.Fields(xVar).Value = Trim(CStr(xKonstante))
		End Select

		Exit Sub

DbKonToDs_err:

		HWS.Action = DatenbankFehler(Err.Number, xDs, System.DBNull.Value, xVar, 97, System.DBNull.Value, "")

		' The action codes mean the same as in DbGridToTable: 0 retries, 1 skips the failing
		' statement, 2 leaves, and any other value re-raises.
		Select Case HWS.Action
			Case 0
				Resume
			Case 1
				Resume Next
			Case 2
				Exit Sub
			Case Else
				Err.Raise(Err.Number)
				Exit Sub
		End Select
	End Sub

End Module

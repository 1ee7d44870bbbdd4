' Helper routines for this program's text and data conversions. They re-encode DOS special
' characters, change case, count substrings and turn date texts into short dates. They also move
' values between form controls and DAO recordset fields. The string functions take their argument
' ByRef, and several of them rewrite it with Mid assignments before building the result, so the
' caller's variable changes too. CtlLeersetzen and DbCtlToTbl branch on the control type and, for
' text boxes, on the field's DAO type. Their errors go to handlers that resume or leave the
' routine instead of raising to the caller.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Compatibility

Partial Module Utilities

	''' <summary>
	''' Each loop searches binary for one character code and overwrites each hit in place with the
	''' literal beside it, until InStr returns 0. A Mid assignment keeps the string length, so
	''' positions stay valid. The caller's variable is changed through ByRef, and the same text is
	''' returned.
	''' </summary>
	Public Function ConvertASCIItoANSI(ByRef zeileASCII As String) As String
		'
		' ersetzt die Sonderzeichen der ASCII-Datei aud der Standard-Tabelle (DOS)
		' durch die Windows-Sonderzeichen (ANSI-Tabelle)
		'
		Dim fin As Boolean

		Do 
			pos = InStr(1, zeileASCII, Chr(132), CompareMethod.Binary)
			fin = (pos > 0)
			If fin Then
				Mid(zeileASCII, pos) = "ä"
			End If
		Loop While pos <> 0

		Do 
			pos = InStr(1, zeileASCII, Chr(148), CompareMethod.Binary)
			fin = (pos > 0)
			If fin Then
				Mid(zeileASCII, pos) = "ö"
			End If
		Loop While pos <> 0

		Do 
			pos = InStr(1, zeileASCII, Chr(129), CompareMethod.Binary)
			fin = (pos > 0)
			If fin Then
				Mid(zeileASCII, pos) = "ü"
			End If
		Loop While pos <> 0

		Do 
			pos = InStr(1, zeileASCII, Chr(142), CompareMethod.Binary)
			fin = (pos > 0)
			If fin Then
				Mid(zeileASCII, pos) = "Ä"
			End If
		Loop While pos <> 0

		Do 
			pos = InStr(1, zeileASCII, Chr(153), CompareMethod.Binary)
			fin = (pos > 0)
			If fin Then
				Mid(zeileASCII, pos) = "Ö"
			End If
		Loop While pos <> 0

		Do 
			pos = InStr(1, zeileASCII, Chr(154), CompareMethod.Binary)
			fin = (pos > 0)
			If fin Then
				Mid(zeileASCII, pos) = "Ü"
			End If
		Loop While pos <> 0

		Do 
			pos = InStr(1, zeileASCII, Chr(225), CompareMethod.Binary)
			fin = (pos > 0)
			If fin Then
				Mid(zeileASCII, pos) = "ß"
			End If
		Loop While pos <> 0

		ConvertASCIItoANSI = zeileASCII

	End Function

	''' <summary>
	''' Lowercases each character of Zeile in place, then adds it to the result in uppercase when it
	''' is the first character or follows a space or hyphen. Example: "hans-PETER meier" gives
	''' "Hans-Peter Meier".
	''' </summary>
	Public Function ConvertStringToMixed(ByRef Zeile As String) As String
		'
		' In die Zeile enthaltene Einzelwörter mit Großbuchstaben am Anfang
		' zum Rest in Kleinbuchstaben umwandeln

		Dim Loesung As String
		Dim i As Short
		Dim start As Short

		Loesung = ""
		For i = 1 To VB.Len(Zeile)
			Mid(Zeile, i, 1) = LCase(Mid(Zeile, i, 1))
			' VB's Or does not short-circuit, so the Mid on start below runs even for i = 1.
			' Setting start to 1 keeps that call on a valid position, while the i = 1 test itself
			' forces the uppercase.
			If i = 1 Then
				start = 1
			Else
				start = i - 1
			End If
			If i = 1 Or Mid(Zeile, start, 1) = " " Or Mid(Zeile, start, 1) = "-" Then
				Loesung = Loesung & UCase(Mid(Zeile, i, 1))
			Else
				Loesung = Loesung & Mid(Zeile, i, 1)
			End If
		Next i
		ConvertStringToMixed = Loesung

	End Function

	''' <summary>
	''' Uppercases Zeile in place, then builds a result in which umlauts become two letters, ß
	''' becomes SS, and dots, hyphens and spaces are dropped. Example: "Müller-Lüdenscheidt Str."
	''' gives "MUELLERLUEDENSCHEIDTSTR".
	''' </summary>
	Public Function ConvertMixedToUpper(ByRef Zeile As String) As String
		'
		' Alles in Großbuchstaben uebertragen

        Dim Loesung As String
		Dim Ende	As Short

		Loesung = ""
		Ende = VB.Len(Zeile)
		For i = 1 To Ende
			Mid(Zeile, i, 1) = UCase(Mid(Zeile, i, 1))
			Select Case Mid(Zeile, i, 1)
				Case "Ä", "ä"
					Loesung = Loesung & "AE"
				Case "Ö", "ö"
					Loesung = Loesung & "OE"
				Case "Ü", "ü"
					Loesung = Loesung & "UE"
				Case "ß"
					Loesung = Loesung & "SS"
				' Empty case: these characters add nothing to the result.
				Case ".", "-", " "
				Case Else
					Loesung = Loesung & UCase(Mid(Zeile, i, 1))
			End Select
		Next i
		ConvertMixedToUpper = Loesung

	End Function

	''' <summary>
	''' Counts non-overlapping matches, since each search starts just past the previous match. start
	''' begins at 1 minus the search length, so the first search starts at position 1. Example:
	''' "aaaa" with "aa" finds positions 1 and 3 and returns 2.
	''' </summary>
	Function CountInStr(ByRef Zeile As String, ByRef Gesucht As String) As Short
        '
        ' zählt die Vorkommen eines Teilstrings in der übergebenen Zeile

        anzahl = 0
        LenGesucht = Len(Gesucht)
        start = IIf(LenGesucht > 0, 1 - LenGesucht, 0)
        Do While InStr(start + LenGesucht, Zeile, Gesucht) > 0
            start = InStr(start + LenGesucht, Zeile, Gesucht)
            anzahl = anzahl + 1
        Loop
        CountInStr = anzahl

    End Function

    Public Sub CreateControlArrayElement(ByRef frm As System.Windows.Forms.Form, ByRef Ctl As System.Windows.Forms.Control, ByRef ElNr As Short, ByRef Basis As Short, ByRef Hoehe As Short, ByRef ElDiff As Short)

    End Sub

    ''' <summary>
    ''' Clears a control for a new entry: text boxes get empty text, combo boxes lose their
    ''' selection and check boxes are unchecked. Other control types stay as they are. xTab and xVar
    ''' are only used to read the field type for text boxes.
    ''' </summary>
    Public Sub CtlLeersetzen(ByRef xTab As DAO.Recordset, ByRef xCtl As Object, ByRef xVar As String)
        Dim Antwort As Short

        On Error GoTo Err_Handler

        If TypeOf xCtl Is System.Windows.Forms.TextBox Then
            xCtl.Text = ""
            If xVar <> "" Then
                Select Case xTab.Fields.Item(xVar).Type
                    Case DAO.DataTypeEnum.dbMemo

                    Case DAO.DataTypeEnum.dbLong

                    Case DAO.DataTypeEnum.dbInteger

                    Case DAO.DataTypeEnum.dbSingle

                    Case DAO.DataTypeEnum.dbDouble

                    Case DAO.DataTypeEnum.dbDate

                End Select
            End If

        ElseIf TypeOf xCtl Is System.Windows.Forms.ComboBox Then
            xCtl.SelectedIndex = -1

        ElseIf TypeOf xCtl Is System.Windows.Forms.CheckBox Then
            xCtl.checked = False

        End If
        Exit Sub

' Error 3018 shows message 31027 with the field name. Every error then resumes at the next
' statement, so nothing reaches the caller.
Err_Handler:
        Select Case Err.Number
            Case 3018
                Antwort = DoMsg(31027, xVar, Nothing)
                Resume Next

            Case Else
                Resume Next

        End Select

    End Sub

	''' <summary>
	''' Maps a file error number to the action code returned: 57 and 68 give 1, and 71 gives 0.
	''' Error 76 opens frmNewPath with the file name and then gives 0. Any other number gives 3.
	''' </summary>
	Public Function DateiFehler(ByRef Fehler As Short, ByRef Dateiname As String) As Short
		'
		' verarbeitet Fehler bei Datei-operationen
		'
		' Error		: Fehlercode
		' FileName	: Name der Datei
		' String	: Fehlertext
		'
		' Returnwerte	: 0 	- Fehler bearbeitet, Wiederholung des Fehlers
		'			  auslösen
		'			  1 	- System auflösen
		'			  2 	- Programm auflösen
		'			  3		- Bedingte Meldung, Bearbeitung fortsetzen

		Dim doppDat As Short
        Dim txt As String
        Dim NewPath As Short

		DateiFehler = 48	' Bedingung aufgetreten, Meldung ausgeben

		Select Case Fehler
			Case 57
				txt = "Interner Diskettenfehler."
				DateiFehler = 52
				Return (1)

			Case 68
				txt = "Das gewünschte Device ist nicht verfügbar."
				DateiFehler = 52
				Return (1)

			Case 71
                txt = "Diskette einlegen und Laufwerk schließen."
                Return (0)

            Case 76
                frmNewPath.NewPath(Dateiname, NewPath)
                Return (0)

            Case Else
				Return (3)

		End Select

	End Function

	Public Sub DateSerialToFormat()
        Dim sDefault As String
        Dim sKey As String
        Dim sApp As String
        Dim Buffer As String

		sDefault = "***"
		sApp = "intl"
		sKey = "sShortDate"
		' The buffer is filled to nSize characters first because GetProfileString writes into it,
		' so Space(81) and nSize must agree. Left then cuts the text at the first null character.
		Buffer = Space(81)
		nSize = 81
		cnt = GetProfileString(sApp, sKey, sDefault, Buffer, nSize)
		Buffer = Left(Buffer, InStr(Buffer, vbNullChar) - 1)

	End Sub

    ''' <summary>
    ''' Formats the value as a short date according to DatFormat. An unknown format returns the
    ''' placeholder "JJ-MM-TT".
    ''' </summary>
    Public Function DatumToWinDatum(ByRef DatNative As Object, ByRef DatFormat As Object) As String
        '
        ' Format		Darstellung		zurückgegebenes Format
        '
        ' "JJMMTT"      'JJMMTT			VB-short-date
        ' "SERIAL"      'Serial-Date	    VB-short-date
        ' "WS"          'win-short-date	VB-short-date

        Dim intTag As Short
        Dim lngMonat, lngJahr As Object
        Dim Loesung As String

        Loesung = "JJ-MM-TT"

        Select Case DatFormat
            ' Despite the variable names, the first two characters go to the year argument of
            ' DateSerial, the middle two to the month and the last two to the day. For example,
            ' "240315" becomes DateSerial(24, 3, 15).
            Case "JJMMTT"
                lngMonat = Val(Mid(CStr(DatNative), 5, 2))
                lngJahr = Val(Mid(CStr(DatNative), 3, 2))
				intTag = Val(Mid(CStr(DatNative), 1, 2))
				Loesung = VB6.Format(DateSerial(intTag, lngJahr, lngMonat), "Short Date")

			Case "SERIAL"
				Loesung = VB6.Format(DatNative, "Short Date")

			' The result comes only from CDate of the whole value, so it must already be a date
			' text the current culture accepts.
			Case "WS"
				lngMonat = Val(Mid(CStr(DatNative), 5, 2))
				lngJahr = Val(Mid(CStr(DatNative), 3, 2))
				intTag = Val(Mid(CStr(DatNative), 1, 2))
				Loesung = VB6.Format(CDate(DatNative), "Short Date")

		End Select

		DatumToWinDatum = Loesung

	End Function

    Public Sub DbCtlToTbl(ByRef xTab As DAO.Recordset, ByRef xCtl As Object, ByRef xVar As String)
        '
        ' überträgt den Inhalt des Steuerlementes "xCtl" in die Varible "xVar" der
        ' Tabelle "xTab"

        On Error GoTo Err_Handler

        If TypeOf xCtl Is System.Windows.Forms.ComboBox Then
            ' No selection stores -1; otherwise the field gets the selected item's ItemData, not
            ' its text.
            If xCtl.SelectedIndex = -1 Then
                xTab.Fields.Item(xVar).Value = -1
            Else
                xTab.Fields.Item(xVar).Value = VB6.GetItemData(xCtl, xCtl.SelectedIndex)
            End If

        ElseIf TypeOf xCtl Is System.Windows.Forms.TextBox Then
            Select Case xTab.Fields.Item(xVar).Type
                Case DAO.DataTypeEnum.dbInteger
                    ' An empty numeric box is first set to 0 on screen, so the conversion can run
                    ' and the user sees the stored value. The same applies to each numeric case
                    ' below.
                    If Len(Trim(xCtl.Text)) = 0 Then
                        xCtl.Text = 0
                    End If
                    xTab.Fields.Item(xVar).Value = CShort(xCtl.Text)

                Case DAO.DataTypeEnum.dbLong
                    If Len(Trim(xCtl.text)) = 0 Then
                        xCtl.Text = 0
                    End If
                    xTab.Fields.Item(xVar).Value = CInt(xCtl.Text)

                Case DAO.DataTypeEnum.dbSingle
                    If Len(Trim(xCtl.text)) = 0 Then
                        xCtl.Text = 0
                    End If
                    xTab.Fields.Item(xVar).Value = CSng(xCtl.Text)

                Case DAO.DataTypeEnum.dbDouble
                    If Len(Trim(xCtl.text)) = 0 Then
                        xCtl.Text = 0
                    End If
                    xTab.Fields.Item(xVar).Value = CDbl(xCtl.Text)

                Case DAO.DataTypeEnum.dbDate
                    ' Text with both ':' and '.' is stored as a full date-time, and text with only
                    ' ':' as a time. Eight characters without a dot are read as yyyymmdd, so
                    ' "20240315" gives DateSerial(2024, 3, 15); six are read as yymmdd. Empty text
                    ' stores DBNull, and anything else is stored as trimmed text for DAO to
                    ' convert.
                    If InStr(xCtl.Text.ToString(), ":") > 0 And InStr(xCtl.Text.ToString(), ".") > 0 Then
                        xTab.Fields.Item(xVar).Value = VB6.Format(xCtl.Text.ToString(), "dd.mm.yyyy hh:mm:ss")

                    ElseIf InStr(xCtl.text.ToString(), ":") > 0 Then
                        xTab.Fields.Item(xVar).Value = VB6.Format(xCtl.Text.ToString(), "hh:mm:ss")

                    ElseIf (Len(Trim(xCtl.Text.ToString())) = 8 And InStr(xCtl.Text.ToString(), ".") = 0) Then

                        xTab.Fields.Item(xVar).Value = DateSerial(Val(Left(xCtl.Text.ToString(), 4)), Val(Mid(xCtl.Text.ToString(), 5, 2)), Val(Right(xCtl.Text.ToString(), 2)))

                    ElseIf (Len(Trim(xCtl.Text.ToString())) = 6 And InStr(xCtl.Text.ToString(), ".") = 0) Then

                        xTab.Fields.Item(xVar).Value = DateSerial(Val(Left(xCtl.text.ToString(), 2)), Val(Mid(xCtl.text.ToString(), 3, 2)), Val(Right(xCtl.text.ToString(), 2)))

                    ElseIf Len(Trim(xCtl.text.ToString())) = 0 Then
                        xTab.Fields.Item(xVar).Value = DBNull.Value

                    Else
                        xTab.Fields.Item(xVar).Value = Trim(xCtl.text.ToString())
                    End If

                Case DAO.DataTypeEnum.dbByte
                    If Len(Trim(xCtl.Text)) = 0 Then
                        xCtl.Text = 0
                    End If
                    xTab.Fields.Item(xVar).Value = CByte(xCtl.Text)

                Case DAO.DataTypeEnum.dbText
                    xTab.Fields.Item(xVar).Value = Trim(xCtl.Text.ToString())

                Case DAO.DataTypeEnum.dbMemo
                    xTab.Fields.Item(xVar).Value = Trim(xCtl.Text.ToString())

                Case Else
                    xTab.Fields.Item(xVar).Value = Trim(xCtl.Text.ToString())
            End Select

        ElseIf TypeOf xCtl Is System.Windows.Forms.CheckBox Then
            xTab.Fields.Item(xVar).Value = xCtl.Checked

        Else
            xTab.Fields.Item(xVar).Value = xCtl

        End If

        ' With logging on, the first write starts glbToTblLog with the recordset name. Each write
        ' then appends ";field=value", with the value read back from the field after the
        ' assignment, for example "Tab;Feld=12".
        If glbToTblLogSchreiben Then
            If glbToTblLog = "" Then glbToTblLog = xTab.Name
            glbToTblLog = glbToTblLog & ";" & xVar & "=" & xTab.Fields.Item(xVar).Value
        End If

        Exit Sub

' DatenbankFehler chooses the action, which is kept in the shared HWS.Action. Code 0 repeats the
' failing statement, 1 skips it and 2 leaves the sub. Any other code shows the error number and
' text and then skips the statement.
Err_Handler:
        With Err
            HWS.Action = DatenbankFehler(.Number, xTab, DBNull.Value, xVar, 97, DBNull.Value, "")
            Select Case HWS.Action
                Case 0 : Resume
                Case 1 : Resume Next
                Case 2 : Exit Sub
                Case Else : MsgBox(Err.Number & " - " & Err.Description) : Resume Next
            End Select
        End With

    End Sub

End Module

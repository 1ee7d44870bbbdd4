' Turns raw values into text literals for database statements (DbVarToTbl) and writes values into
' DAO recordset fields, coerced to each field's type (DbKonToTbl). Both treat a blank value or "?"
' as zero for numeric types and read dates by the same rules: with ':' and '.', as a full
' timestamp; with ':' only, as a time; eight plain digits as year, month, day; six plain digits as
' a two-digit year, month, day. With Option Strict Off, late binding resolves calls on Object
' values such as .Text or .Checked at run time. DbKonToTbl can append each written field to a
' global log string.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Module Utilities
    '
    '   Create source code of variable to be entered in database
    '
    Public Function DbVarToTbl(ByVal xVar As Object, ByVal xType As String) As Object
        On Error GoTo Err_Renamed

        Dim x As Object
        Select Case True
            Case IsNothing(xVar)
                xVar = ""
            Case Else
                ' Controls are matched by their full type name. A ComboBox yields the ItemData of
                ' its selected entry rather than its text, and a TextBox yields its trimmed text.
                Select Case xVar.GetType.ToString
                    Case "System.Windows.Forms.ComboBox"
                        xVar = VB6.GetItemData(CType(xVar, Control), xVar.SelectedIndex)
                    Case "System.Windows.Forms.TextBox"
                        xVar = Trim(xVar.Text)
                    Case "Nothing"
                        xVar = ""
                End Select
        End Select

        Select Case xType
            Case "BOOL"
                ' A blank value counts as False. Any other value is coerced to Boolean by the If,
                ' and the result is the literal text TRUE or FALSE.
                If Len(Trim(xVar)) = 0 Then xVar = False
                If xVar Then
                    DbVarToTbl = "TRUE"
                Else
                    DbVarToTbl = "FALSE"
                End If

            Case "INTEGER"
                ' A CheckBox passed here gives its Checked state, and a Boolean gives itself. Only
                ' other values are converted to a 16-bit integer, so anything outside the Short
                ' range raises an error.
                Select Case xVar.GetType.ToString
                    Case "System.Boolean"
                        DbVarToTbl = CBool(xVar.ToString)
                    Case "System.Windows.Forms.CheckBox"
                        DbVarToTbl = CBool(xVar.Checked)
                    Case Else
                        If Len(Trim(xVar.ToString)) = 0 Then xVar = 0
                        If xVar.ToString = "?" Then xVar = 0
                        DbVarToTbl = CShort(xVar.ToString)
                End Select


            Case "LONG"
                If Len(Trim(xVar)) = 0 Then xVar = 0
                If xVar.ToString = "?" Then xVar = 0
                DbVarToTbl = CInt(xVar)

            Case "SINGLE"
                If Len(Trim(xVar)) = 0 Then xVar = 0
                If xVar.ToString = "?" Then xVar = 0
                DbVarToTbl = CSng(xVar)
                ' The number is turned to text, and its comma is passed to ReplaceString with a
                ' dot. Under a culture that writes 1,5, this is meant to give 1.5 for SQL.
                DbVarToTbl = ReplaceString(DbVarToTbl, ",", ".", 0)

            Case "DOUBLE"
                If Len(Trim(xVar)) = 0 Then xVar = 0
                If xVar.ToString = "?" Then xVar = 0
                DbVarToTbl = CDbl(xVar)
                DbVarToTbl = ReplaceString(DbVarToTbl, ",", ".", 0)

            Case "DATE"                                  'DD.MM.YYYY
                If InStr(xVar, ":") > 0 And InStr(xVar, ".") > 0 Then
                    DbVarToTbl = VB6.Format(xVar, "dd.mm.yyyy hh:mm:ss")
                Else
                    If InStr(xVar, ":") > 0 Then
                        DbVarToTbl = VB6.Format(xVar, "hh:mm:ss")
                    Else
                        If Len(Trim(xVar)) = 8 And InStr(xVar, ".") = 0 Then
                            ' Eight characters with no dot are split by position: characters 1 to
                            ' 4 become the year, 5 to 6 the month and 7 to 8 the day. Val returns
                            ' 0 for non-digits, and DateSerial then rolls the parts over.
                            DbVarToTbl = DateSerial(Val(Left$(xVar, 4)), Val(Mid$(xVar, 5, 2)), Val(Right$(xVar, 2)))
                        Else
                            If Len(Trim(xVar)) = 6 And InStr(xVar, ".") = 0 Then
                                DbVarToTbl = DateSerial(Val(Left$(xVar, 2)), Val(Mid$(xVar, 3, 2)), Val(Right$(xVar, 2)))
                            Else
                                If Len(Trim(xVar)) = 0 Then
                                    ' An empty date becomes DBNull here. The DATESQL branch uses
                                    ' an empty string instead, which later becomes ''.
                                    DbVarToTbl = DBNull.Value
                                Else
                                    DbVarToTbl = Trim(xVar)
                                End If
                            End If
                        End If
                    End If
                End If
            Case "DATESQL"                                  'YYYY-MM-DD
                If InStr(xVar, ":") > 0 And InStr(xVar, ".") > 0 Then
                    DbVarToTbl = VB6.Format(xVar, "dd.mm.yyyy hh:mm:ss")
                Else
                    If InStr(xVar, ":") > 0 Then
                        DbVarToTbl = VB6.Format(xVar, "hh:mm:ss")
                    Else
                        ' This branch also rejects '-', so a value already in YYYY-MM-DD form is
                        ' not split by position. It falls through to be kept as it is.
                        If Len(Trim(xVar)) = 8 And InStr(xVar, ".") = 0 And InStr(xVar, "-") = 0 Then
                            DbVarToTbl = DateSerial(Val(Left$(xVar, 4)), Val(Mid$(xVar, 5, 2)), Val(Right$(xVar, 2)))
                        Else
                            If Len(Trim(xVar)) = 6 And InStr(xVar, ".") = 0 And InStr(xVar, "-") = 0 Then
                                DbVarToTbl = DateSerial(Val(Left$(xVar, 2)), Val(Mid$(xVar, 3, 2)), Val(Right$(xVar, 2)))
                            Else
                                If Len(Trim(xVar)) = 0 Then
                                    DbVarToTbl = ""
                                Else
                                    If InStr(xVar, ".") > 0 Then
                                        ' A dotted value is read as day.month.year. The output is
                                        ' year-MM-DD, with month and day padded to two digits. A
                                        ' value with fewer than three parts raises an error at
                                        ' x(2).
                                        x = Split(xVar, ".")
                                        DbVarToTbl = x(2) & "-" & Format(Val(x(1)), "00") & "-" & Format(Val(x(0)), "00")
                                    Else
                                        DbVarToTbl = Trim(xVar)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' Apostrophes inside the value are removed before it is wrapped in single quotes.
                ' ReplaceString is then given the doubled quote, and an empty result reduced to
                ' one quote is restored to ''.
                DbVarToTbl = "'" & Replace(Trim(DbVarToTbl), "'", "") & "'"
                DbVarToTbl = ReplaceString(DbVarToTbl, "''", "'", 0)
                If DbVarToTbl = "'" Then DbVarToTbl = "''"

            Case "TEXT"
                If Trim$(xVar) = "" Then
                    DbVarToTbl = "''"
                Else
                    DbVarToTbl = "'" & Replace(Trim$(xVar), "'", "") & "'"
                    ' The already quoted text is wrapped a second time. With O'Brien this gives
                    ' ''OBrien'', which is then handed to ReplaceString to reduce the doubled
                    ' quotes.
                    DbVarToTbl = "'" & Trim$(DbVarToTbl) & "'"
                    DbVarToTbl = ReplaceString(DbVarToTbl, "''", "'", 0)
                    If DbVarToTbl = "'" Then DbVarToTbl = "''"
                End If

            Case Else
                If xVar Is Nothing Then xVar = ""
                DbVarToTbl = xVar

        End Select

        Exit Function
Err_Renamed:
        MsgBox("[DbVarToTbl]: " + CStr(Err.Number) + ": " + Err.Description)
        ' The message text is built from the type and the failing value. This fails again if xVar
        ' is Nothing.
        xVar = "[" & xType & "]: " & xVar.ToString & " - " & Err.Number & ": " & Err.Description
        HWS.Antwort = DoMsg(31067, xVar, Nothing)
        HWS.Antwort = DoMsg(31051, Nothing, Nothing)
        ' On a Yes answer, Resume re-executes the statement that raised the error. Otherwise the
        ' function returns False, whatever xType was asked for.
        If HWS.Antwort = vbYes Then
            Resume
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
        DbVarToTbl = False
    End Function

    '
    '   Put constant into Recordset field: xTab.fields(xVar). Determines field's type
    '
    Public Sub DbKonToTbl(ByRef xTab As DAO.Recordset, ByRef xKonstante As Object, ByRef xVar As String)
        On Error GoTo Err_Renamed
        xVar = Trim(xVar)
        ' These cases are DAO field type codes: 1 Boolean, 2 Byte, 3 Integer, 4 Long, 6 Single,
        ' 7 Double, 8 Date, 12 Memo. Text fields fall to Case Else.
        Select Case xTab.Fields(xVar).Type
            Case 1
                ' A blank value becomes "False" before CBool, so an empty input stores False.
                If Len(Trim(xKonstante)) = 0 Then xKonstante = "False"
                xTab.Fields(xVar).Value = CBool(xKonstante)
            Case 2, 3
                Select Case xKonstante.GetType.ToString
                    Case "System.Boolean"
                        xTab.Fields(xVar).Value = CBool(xKonstante.ToString)
                    Case Else
                        If Len(Trim(xKonstante.ToString)) = 0 Then xKonstante = 0
                        If xKonstante.ToString = "?" Then xKonstante = 0
                        xTab.Fields(xVar).Value = CShort(xKonstante.ToString)
                End Select
            Case 4
                If Len(Trim(xKonstante)) = 0 Then xKonstante = 0
                If xKonstante.ToString = "?" Then xKonstante = 0
                xTab.Fields(xVar).Value = CInt(xKonstante)
            Case 6
                If Len(Trim(xKonstante)) = 0 Then xKonstante = 0
                If xKonstante.ToString = "?" Then xKonstante = 0
                xTab.Fields(xVar).Value = CSng(xKonstante)
            Case 7
                If Len(Trim(xKonstante)) = 0 Then xKonstante = 0
                If xKonstante.ToString = "?" Then xKonstante = 0
                xTab.Fields(xVar).Value = CDbl(xKonstante)
            Case 8
                ' Date fields use the same parsing as DbVarToTbl's DATE case. Text that matches
                ' none of the patterns is stored trimmed, and its conversion is left to DAO.
                If InStr(xKonstante, ":") > 0 And InStr(xKonstante, ".") > 0 Then
                    xTab.Fields(xVar).Value = VB6.Format(xKonstante, "dd.mm.yyyy hh:mm:ss")
                Else
                    If InStr(xKonstante, ":") > 0 Then
                        xTab.Fields(xVar).Value = VB6.Format(xKonstante, "hh:mm:ss")
                    Else
                        If Len(Trim(xKonstante)) = 8 And InStr(xKonstante, ".") = 0 Then
                            xTab.Fields(xVar).Value = DateSerial(Val(Left$(xKonstante, 4)), Val(Mid$(xKonstante, 5, 2)), Val(Right$(xKonstante, 2)))
                        Else
                            If Len(Trim(xKonstante)) = 6 And InStr(xKonstante, ".") = 0 Then
                                xTab.Fields(xVar).Value = DateSerial(Val(Left$(xKonstante, 2)), Val(Mid$(xKonstante, 3, 2)), Val(Right$(xKonstante, 2)))
                            Else
                                If Len(Trim(xKonstante)) = 0 Then
                                    xTab.Fields(xVar).Value = DBNull.Value
                                Else
                                    xTab.Fields(xVar).Value = Trim(xKonstante)
                                End If
                            End If
                        End If
                    End If
                End If
            Case 12
                xTab.Fields(xVar).Value = Trim(xKonstante)

            Case Else
                If xKonstante Is Nothing Then xKonstante = ""
                ' A text field that rejects zero-length strings gets a single space instead of an
                ' empty value. Other text is trimmed and cut to the field's Size, so overlong
                ' input is truncated silently.
                If xTab.Fields(xVar).AllowZeroLength = False And xKonstante.ToString = "" Then
                    xTab.Fields(xVar).Value = " "
                Else
                    xTab.Fields(xVar).Value = Left$(Trim(xKonstante), xTab.Fields(xVar).Size)
                End If
        End Select

        If glbToTblLogSchreiben Then
            ' The log starts with the table name, followed by ;field=value for each write. The
            ' value is read back from the field, so it shows what was actually stored.
            If glbToTblLog = "" Then glbToTblLog = xTab.Name
            glbToTblLog = glbToTblLog & ";" & xVar & "=" & xTab.Fields(xVar).Value
        End If
        Exit Sub
Err_Renamed:
        Dim xDiff As Integer = Err.Number
        HWS.Action = DatenbankFehler(Err.Number, xTab, Nothing, xVar, 97, DBNull.Value, "")
        ' The action returned by DatenbankFehler decides what happens next: 0 retries the failing
        ' statement, 1 skips it, and vbCancel leaves the sub. Any other result shows the error,
        ' and the sub then ends without writing.
        Select Case HWS.Action
            Case 0
                Resume
            Case 1
                Resume Next
            Case vbCancel
                Exit Sub
            Case Else
                MsgBox(Err.ToString)
        End Select
    End Sub

End Module

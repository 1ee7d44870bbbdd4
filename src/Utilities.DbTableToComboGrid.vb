' Fills list controls from a DAO recordset: one routine loads a ComboBox with text joined from
' several fields plus an integer item value, the other adds one grid row per matching record. Both
' take field lists as strings split by ExtractFldFromStr until it returns the "\\\" end marker,
' and an optional condition split into a field name and a compared value. Both walk the recordset
' with MoveNext and pass other errors to DatenbankFehler, whose result decides whether the failing
' statement is retried, skipped, the routine left or the error raised again. The grid routine
' finds out which kind of grid it has from the errors its first grid access raises.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Partial Module Utilities

    ''' <summary>
    ''' xVarCbo names the fields joined into each entry's text, and xVarItem names the field
    ''' converted with CInt to the entry's item value. xNull is an optional first entry with value
    ''' -1. xBedingung is a field and value pair split with "E"; a field name of Code_x tests the
    ''' fields Code_1 to Code_8 instead.
    ''' </summary>
    Public Sub DbTableToCombo(ByRef xTab As DAO.Recordset, ByRef xCbo As System.Windows.Forms.ComboBox, ByRef xVarCbo As String, ByRef xVarItem As String, Optional ByRef xNull As String = "", Optional ByRef xBedingung As String = "")
        On Error GoTo ErrorHandler

        Dim txt As String
        Dim i As Short
        Dim Zeiger As Short
        Dim Gef As Short

        Dim VarText() As Object
        Dim BedChar As String
        Dim BedCharContent As String

        ' bedingung in die darin enthaltenen  bestandteile zerlegen
        ' und auswerten
        i = 1
        ' VarText is filled from index 1, so Zeiger ends as the number of field names; an xVarCbo
        ' with none leaves Zeiger at 0 and gives every entry empty text.
        Do While ExtractFldFromStr(xVarCbo, i, "T") <> "\\\"
            ReDim Preserve VarText(i)
            VarText(i) = ExtractFldFromStr(xVarCbo, i, "T")
            i = i + 1
        Loop
        Zeiger = i - 1

        If xBedingung <> "" Then
            BedChar = ExtractFldFromStr(xBedingung, 1, "E")
            BedCharContent = ExtractFldFromStr(xBedingung, 2, "E")
            ' Assigning a Boolean to this String stores "True" or "False", so a condition value
            ' written as true or FALSE is compared in that form.
            If UCase(BedCharContent) = "TRUE" Then BedCharContent = True
            If UCase(BedCharContent) = "FALSE" Then BedCharContent = False
        Else
            BedChar = "" : BedCharContent = ""
        End If

        xCbo.Items.Clear()

        ' Leer-Einfrag einfügen
        If Trim(xNull) <> "" Then xCbo.Items.Add(New Compatibility.VB6.ListBoxItem(Trim(xNull), -1))

        ' On an empty recordset MoveFirst raises 3021, which the handler resumes past; EOF is then
        ' already true, and the combo keeps only the optional null entry.
        xTab.MoveFirst()
        Do Until xTab.EOF
            ' Lets the form process pending messages once per record during long loads.
            Application.DoEvents()
            Gef = 0
            ' Gef is a Short; True stores -1, and any non-zero value passes the If Gef test below.
            If xBedingung = "" Then Gef = True
            If xBedingung <> "" Then
                If Trim(BedChar) <> "Code_x" Then
                    If Not IsDBNull(xTab.Fields(BedChar).Value) Then
                        If Trim(xTab.Fields(BedChar).Value) = Trim(BedCharContent) Then

                            Gef = True

                        End If

                    End If
                Else
                    For i = 1 To 8
                        ' All eight Code fields are checked and one equal value is enough; here
                        ' the field value is compared untrimmed.
                        If Not IsDBNull(xTab.Fields("Code_" & Trim(Str(i))).Value) AndAlso xTab.Fields("Code_" & Trim(Str(i))).Value = Trim(BedCharContent) Then
                            Gef = True
                        End If
                    Next i

                    ' testschleife
                End If

            End If
            If Gef Then

                txt = ""
                For i = 1 To Zeiger
                    ' Leading fields that are null or empty add nothing, while a null after the
                    ' text has started adds one space; e.g. null, "Meier", null gives "Meier ".
                    If txt = "" Then
                        If IsDBNull(xTab.Fields(VarText(i)).Value) Then
                            txt = ""
                        Else
                            txt = CStr(xTab.Fields(VarText(i)).Value)
                        End If
                    Else ' Verrrückte Notlösung
                        ' Abfangen von Numerischen Variablen
                        If IsDBNull(xTab.Fields(VarText(i)).Value) Then
                            txt = txt & " "
                        Else ' Verrückte Notlösung
                            ' Abfangen von Numerischen Variablen
                            txt = txt & " " & xTab.Fields(VarText(i)).Value
                        End If
                    End If
                Next i

                ' The item value must convert to Integer; a null or non-numeric value raises an
                ' error that goes to the handler.
                xCbo.Items.Add(New Compatibility.VB6.ListBoxItem(txt, CInt(xTab.Fields(xVarItem).Value)))
            End If
            xTab.MoveNext()
        Loop
        Exit Sub
ErrorHandler:
        ' Error 3018 shows message 31027 and then leaves the routine, because the handler ends
        ' without Resume; 3021 continues with the next statement.
        Select Case Err.Number
            Case 3018
                HWS.X = DoMsg(31027, "", Nothing)
            Case 3021 ' End Of File
                Resume Next
            Case Else
                ' DatenbankFehler decides the action: 0 repeats the failing statement, 1 continues
                ' after it, 2 leaves the routine, and any other value raises the error again.
                HWS.Action = DatenbankFehler(Err.Number, xTab, System.DBNull.Value, "", 97, System.DBNull.Value, "")
                Select Case HWS.Action
                    Case 0 : Resume
                    Case 1 : Resume Next
                    Case 2 : Exit Sub
                    Case Else : Err.Raise(Err.Number)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' xVarGrid lists one field per grid column, and xUebersetzung marks per column whether that
    ''' field holds a number to look up in Abkuerzung. xNr limits the rows to records with that Nr,
    ''' and 0 means all following records. A non-empty xNrVar first searches for the first such
    ''' record.
    ''' </summary>
    Public Sub DbTableToGrid(ByRef xDb As DAO.Database, ByRef xTab As DAO.Recordset, ByRef xGrid As Object, ByRef xVarGrid As String, ByRef xVarItem As String, ByRef xBedingung As String, ByRef xNr As Integer, ByRef xNrVar As String, ByRef xUebersetzung As String)
        On Error GoTo ErrorHandler

        Dim GridVersion As Short = 1
        Dim Frage As String
        Dim GefundenerEintrag, i As Short
        Dim Reset As Boolean
        Dim NrVal As Object
        Dim GridNrVal As Integer
        Dim GridSpalte As Integer
        Dim GridAktuelleZeile As Integer
        Dim GridSpaltenAnzahl As Short
        Dim KonAbkuerzung As Integer
        Dim KonSchalter As Short
        Dim BedChar As String
        Dim BedCharContent As String
        Dim TestDst As DAO.Recordset

        Dim Spalten() As Object
        Dim ColBez() As Object
        Dim Vorgabewert As Object

        ' First late-bound grid access: if the grid lacks this property, the handler turns error
        ' 422 or 438 into GridVersion 2 or 3 and resumes here, so this statement decides which
        ' branches all the Select statements take.
        xGrid.Col = 0

        ' Aufteilen und Gruppieren.

        i = 1
        Do While ExtractFldFromStr(xVarGrid, i, "T") <> "\\\"
            ReDim Preserve ColBez(i)
            ColBez(i) = ExtractFldFromStr(xVarGrid, i, "T")
            i = i + 1
        Loop
        ' ColBez is filled from index 1, so GridSpaltenAnzahl ends as the number of column fields.
        GridSpaltenAnzahl = i - 1

        ' Spalten is sized to the column count; a missing xUebersetzung entry stays unset, counts
        ' as empty, and means the field is shown directly.
        ReDim Preserve Spalten(GridSpaltenAnzahl)
        i = 1
        Do While ExtractFldFromStr(xUebersetzung, i, "T") <> "\\\"
            Spalten(i) = ExtractFldFromStr(xUebersetzung, i, "T")
            i = i + 1
        Loop

        Select Case GridVersion - 1
            Case 0
                ' Row 0 holds the headers; only a header cell that is still empty gets its field
                ' name.
                xGrid.Row = 0
                xGrid.Cols = GridSpaltenAnzahl
                For i = 0 To GridSpaltenAnzahl - 1
                    xGrid.Col = i
                    If xGrid.Text = "" Then xGrid.Text = ColBez(i + 1) '3.72A
                Next i
                KonSchalter = 1
            Case 1 ' VB4-tdc
                KonSchalter = 0
            Case 2 ' Version 5
                ' KonSchalter is subtracted from RowCount when a kind-3 cell is written: with 2, a
                ' RowCount of 5 after adding a row writes to row index 3.
                KonSchalter = 2
            Case Else
                HWS.X = DoMsg(31010, "DbTabletoGrid1", Nothing)
        End Select
        If xBedingung <> "" Then
            BedChar = ExtractFldFromStr(xBedingung, 1, "E")
            BedCharContent = ExtractFldFromStr(xBedingung, 2, "E")
        Else
            BedChar = "" : BedCharContent = ""
        End If

        ' letzte Zeile der Rows
        Select Case GridVersion - 1
            Case 0 ' VisCalc
                ' Clearing keeps one row for grid kinds 1 and 3 and none for kind 2; each record
                ' then adds a row at the end.
                xGrid.Rows = 1
            Case 1 ' VB4-tdc
                xGrid.Rows = 0
            Case 2 ' Version 5
                xGrid.RowCount = 1
            Case Else
                HWS.X = DoMsg(31010, "DbTableToGrid2", Nothing)
        End Select

        If xNrVar <> "" Then
            ' Without xNrVar the loop starts at the recordset's current record, and NoMatch
            ' reflects whatever search ran last.
            xTab.FindFirst("Nr = " & xNr & " AND Zeile >= 0")
        End If

        NrVal = xNr

        Reset = False
        ' NrVal is refreshed from each next record's Nr, so with a non-zero xNr the loop stops at
        ' the first record with another Nr. With xNr 0, NrVal is reset on every pass and the loop
        ' reads to EOF.
        Do While xTab.NoMatch = False And xTab.EOF = False And (NrVal = xNr)


            ' A row is added before the filter is tested and is removed again further down if the
            ' record fails it.
            DbTblToKon(xTab, KonAbkuerzung, "Nr")
            Select Case GridVersion - 1
                Case 0, 1 ' Viscalc & VB4.Tdc
                    xGrid.Rows = xGrid.Rows + 1
                    ' die letzte zeile setzen !
                    xGrid.Row = xGrid.Rows - 1
                    GridAktuelleZeile = xGrid.Row
                Case 2 ' VB5.Tdc
                    xGrid.RowCount = xGrid.RowCount + 1
                    GridAktuelleZeile = xGrid.RowCount
            End Select


            GefundenerEintrag = 0

            If xBedingung = "" Then
                ' Without a condition, a record is shown if its Nr equals xNr or xNr is 0; with
                ' one, only the field comparison counts and xNr only bounds the loop.
                If KonAbkuerzung = xNr Or xNr = 0 Then GefundenerEintrag = True
            End If
            If xBedingung <> "" Then

                If Not IsDBNull(xTab.Fields(BedChar).Value) Then
                    If Trim(xTab.Fields(BedChar).Value) = Trim(BedCharContent) Then GefundenerEintrag = True
                End If
            End If

            If GefundenerEintrag Then

                ' Reset notes that at least one record was shown; it controls the row removal
                ' after the loop.
                Reset = True

                For i = 1 To GridSpaltenAnzahl
                    Select Case GridVersion - 1
                        Case 0 'Viscalc
                            xGrid.Col = i - 1
                        Case 1 'VB4
                        Case 2 'VB5
                            GridSpalte = i - 1
                        Case Else
                            HWS.X = DoMsg(31010, "DbTableToGrid", Nothing)
                    End Select
                    If Spalten(i) <> "" Then
                        ' The column's field value is looked up as Nr in Abkuerzung, and a missing
                        ' row shows "[unbekannt]"; each lookup opens and closes its own snapshot.
                        DbTblToKon(xTab, GridNrVal, CStr(ColBez(i)))
                        Frage = "SELECT * FROM Abkuerzung WHERE Nr = " & GridNrVal & ";"
                        TestDst = DbXOpenRecordset(xDb, Frage, DAO.RecordsetTypeEnum.dbOpenSnapshot, "DbTableToGrid", "", 0, Nothing)
                        If TestDst.RecordCount > 0 Then
                            DbTblToCtl(TestDst, xGrid, "Text") '3.72A
                        Else
                            xGrid.Text = "[unbekannt]"
                        End If
                        DbXCloseRecordset(TestDst)
                    Else
                        Select Case GridVersion - 1
                            Case 0, 1 ' Viscalc & VB 4.0
                                DbTblToCtl(xTab, xGrid, CStr(ColBez(i))) '3.72A
                            Case 2 ' Visual Basic 5.0
                                ' '15.4.99
                                ' alt hier hat alle prüfungen gefehlt
                                If ColBez(i) <> "" Then
                                    DbTblToCtl(xTab, Vorgabewert, ColBez(i)) '3.72A
                                    ' Only checkbox columns change the value: an empty string
                                    ' becomes 0, while Boolean and other values, and other column
                                    ' kinds, are written unchanged.
                                    Select Case xGrid.Columns(GridSpalte).CellType.Name
                                        Case "DataGridViewTextBoxCell"
                                        Case "DataGridViewComboBoxCell"
                                        Case "DataGridViewCheckBoxCell"
                                            '.211 Den Wert der Abkürzungsdatei stimmig machen
                                            Select Case Vorgabewert.GetType.Name
                                                ' Hier wird der Datentyp des CheckBoxFelds geprüft.
                                                ' Wenn das Feld Ja/Nein formatiert ist muss beim Wert False = "" in 0
                                                ' gewandelt werden.
                                                Case "Boolean"
                                                Case "String"
                                                    ' # Ticket : 3652
                                                    If Vorgabewert = "" Then
                                                        Vorgabewert = 0
                                                    End If
                                                Case Else
                                            End Select
                                        Case Else
                                    End Select
                                    ' Kind-3 grids get their cells written by column and row index
                                    ' rather than through the current cell.
                                    xGrid.Item(GridSpalte, GridAktuelleZeile - KonSchalter).Value = Vorgabewert
                                End If
                        End Select
                    End If


                Next i
            Else
                Select Case GridVersion - 1
                    Case 0, 1
                        ' Takes the added row off again; for kinds 1 and 2 the current row moves
                        ' back to the last remaining row.
                        xGrid.Rows = xGrid.Rows - 1
                        If xGrid.Rows > 0 Then xGrid.Row = xGrid.Rows - 1
                    Case 2
                        xGrid.RowCount = xGrid.RowCount - 1
                End Select
            End If
            xTab.MoveNext()
            ' At EOF, NrVal keeps its value and the EOF test ends the loop.
            If Not xTab.EOF Then DbTblToKon(xTab, NrVal, "Nr")
            If xNr = 0 Then NrVal = xNr
        Loop
        ' Rows of records that fail the filter are already removed inside the loop. A grid with one
        ' row or fewer is left as it is.
        If Not Reset Then

            Select Case GridVersion - 1
                Case 0, 1

                    If xGrid.Rows > 1 Then
                        xGrid.Rows = xGrid.Rows - 1
                        xGrid.Row = xGrid.Rows - 1
                    End If

                Case 2
                    ' Kind 3 counts rows through the Rows collection here, but adds and removes
                    ' them through RowCount.
                    If xGrid.rows.count > 1 Then
                        xGrid.RowCount = xGrid.RowCount - 1
                    Else
                    End If
            End Select
        End If
        Exit Sub
ErrorHandler:
        Select Case Err.Number
            Case 422
                ' Sets the grid kind and continues with the next statement.
                GridVersion = 2
                Resume Next
            Case 438
                GridVersion = 3
                Resume Next
            Case 3021 ' End Of File
                ' Ends the routine and leaves the rows filled so far, skipping the clean-up after
                ' the loop.
                Exit Sub
            Case Else
                HWS.Action = DatenbankFehler(Err.Number, xTab, xDb, "", 97, System.DBNull.Value, "")
                Select Case HWS.Action
                    Case 0 : Resume
                    Case 1 : Resume Next
                    Case 2 : Exit Sub
                    Case Else : Err.Raise(Err.Number)
                End Select
        End Select
    End Sub 'DbTableToGrid

End Module

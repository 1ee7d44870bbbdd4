' Moves data between DAO recordsets and Windows Forms controls, closes databases and recordsets,
' and creates saved queries or server views. Each routine uses On Error GoTo. Most pass the error
' to DatenbankFehler and act on the HWS.Action it returns: 0 retries the failing statement, 1
' skips it, 2 leaves the routine, and anything else raises the error again. DbTblToCtl also ends
' the program on 3. DbXCloseRecordset updates open counts in the shared HWS.glbTabellen array when
' performance logging is on, and DbXCreateView chooses between Access queries and server views
' from Global_Renamed.Aktuell.DbAnbindungArt.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports DAO

Partial Module Utilities

	
    ''' <summary>
    ''' Walks every record of xTab, keeps those whose condition field matches, joins the configured
    ''' fields of each kept record into one space-separated string, and counts the kept records in
    ''' xCount.
    ''' </summary>
    Public Sub DbTableToMenu(ByRef xTab As DAO.Recordset, ByRef xMnu() As Object, ByRef xVarMnu As String, ByRef xVarItem As String, ByRef xNull As String, ByRef xBedingung As String)

        Dim xVarOpt() As Object
        Dim xVarFeld As String
        Dim xVarTest As String
        Dim xCount As Short
        Dim xTrennZ As Short
        Dim xItem As String
        Dim anzitem As Short
        Dim d As Short

        On Error GoTo DbTableToMenu_Fehler

        ' xVarMnu holds the field names to join. d counts up until ExtractFldFromStr returns the
        ' \\\ marker, so xVarOpt gets slots 1 to d-1 and slot 0 stays unused; xTrennZ keeps that
        ' count.
        d = 1
        Do Until ExtractFldFromStr(xVarMnu, d, "T") = "\\\"
            ReDim Preserve xVarOpt(d)
            xVarOpt(d) = ExtractFldFromStr(xVarMnu, d, "T")
            d = d + 1
        Loop
        xTrennZ = d - 1
        ' xBedingung holds a field name and a compare value, split in E mode; when it is empty,
        ' every record qualifies.
        If xBedingung <> "" Then
            xVarFeld = ExtractFldFromStr(xBedingung, 1, "E")
            xVarTest = ExtractFldFromStr(xBedingung, 2, "E")
        Else
            xVarFeld = ""
            xVarTest = ""
        End If
        xCount = 0
        If Trim(xNull) <> "" Then ' Leerstring am Anfang
        End If
        ' The RecordCount check keeps MoveFirst from running on an empty recordset.
        If xTab.RecordCount > 0 Then
            xTab.MoveFirst()
            Do While Not xTab.EOF
                Dim Passt As Short
                ' Passt uses -1 for True. The comparison trims both sides, so a stored "A "
                ' matches the test "A", and a Null field never matches.
                Passt = 0
                If xBedingung = "" Then
                    Passt = -1
                End If
                If xBedingung <> "" Then
                    If Not IsDBNull(xTab.Fields(xVarFeld).Value) Then
                        If Trim(xTab.Fields(xVarFeld).Value) = Trim(xVarTest) Then
                            Passt = -1
                        End If
                    End If
                End If
                If Passt Then
                    xItem = ""
                    ' xItem stays empty while leading fields are Null, so Null then "B" gives "B".
                    ' Once xItem has text, a later Null adds only a space, so "A" then Null gives
                    ' "A ".
                    For d = 1 To xTrennZ
                        If xItem = "" Then
                            If IsDBNull(xTab.Fields(xVarOpt(d)).Value) Then
                                xItem = ""
                            Else
                                xItem = xTab.Fields(xVarOpt(d)).Value
                            End If
                        Else
                            If IsDBNull(xTab.Fields(xVarOpt(d)).Value) Then
                                xItem = xItem & " "
                            Else
                                xItem = xItem & " " & xTab.Fields(xVarOpt(d)).Value
                            End If
                        End If
                    Next d


                    xCount = xCount + 1

                End If
                xTab.MoveNext()
            Loop

        End If

        Exit Sub
DbTableToMenu_Fehler:
        ' Any error while reading records, including an unknown field name, goes to
        ' DatenbankFehler with code 97; with action 0 the same statement is retried.
        HWS.Action = DatenbankFehler(Err.Number, xTab, System.DBNull.Value, "", 97, System.DBNull.Value, "")

        Select Case HWS.Action
            Case 0
                Resume
            Case 1
                Resume Next

            Case 2
                Exit Sub
            Case Else
                Err.Raise(Err.Number)
        End Select

    End Sub
    ''' <summary>
    ''' Copies one field of the current record into a ComboBox, TextBox or CheckBox. For any other
    ''' object it assigns the value to xCtl itself, which is ByRef, so a plain variable receives the
    ''' value.
    ''' </summary>
    Public Sub DbTblToCtl(ByRef xTab As DAO.Recordset, ByRef xCtl As Object, ByRef xVar As String)


        Dim xTest As String
        Dim xAnzFehler As Integer
        Dim xTmp As String


        On Error GoTo DbTblToCtl_Fehler
        xAnzFehler = 0


        Dim xArt As String
        xArt = ""
        ' xVar may be "Feld,Art". The part after the comma picks the display format below, and
        ' xVar is cut down to the field name; because xVar is ByRef, the caller sees the shortened
        ' name too.
        If InStr(xVar, ",", CompareMethod.Binary) > 0 Then
            xTmp = ExtractFldFromStr(xVar, 1, "C")
            xArt = ExtractFldFromStr(xVar, 2, "C")
            xVar = xTmp
            ' Feldattribut einlesen
        End If
        ' A Null field clears the control: no selection, empty text or unchecked.
        If IsDbNull(xTab.Fields(xVar).value) Then
            If TypeOf xCtl Is System.Windows.Forms.ComboBox Then
                xCtl.SelectedIndex = -1
            ElseIf TypeOf xCtl Is System.Windows.Forms.TextBox Then
                xCtl.Text = ""
            ElseIf TypeOf xCtl Is System.Windows.Forms.CheckBox Then
                xCtl.Checked = False
            Else
                ' For a plain value rather than a control, whole numbers are reset to 0 and
                ' everything else to "".
                Select Case xCtl.GetType.Name
                    Case "Int16", "Int32", "Int64"
                        xCtl = 0
                    Case Else
                        xCtl = ""
                End Select
            End If
        Else
            If TypeOf xCtl Is System.Windows.Forms.ComboBox Then
                ' A stored -1 selects an entry whose text starts with "[". Sorted lists try the
                ' last item first and unsorted lists the first item; if that text does not start
                ' with "[", the item at the other end is taken.
                If Val(xTab.Fields(xVar).value) = -1 Then
                    If xCtl.Sorted Then
                        xCtl.SelectedIndex = xCtl.Items.Count - 1
                        If xCtl.Text.Substring(0, 1) <> "[" Then
                            xCtl.SelectedIndex = 0
                        End If
                    Else
                        xCtl.SelectedIndex = 0
                        If xCtl.Text.Substring(0, 1) <> "[" Then
                            xCtl.SelectedIndex = xCtl.Items.Count - 1
                        End If
                    End If

                Else
                    ' Otherwise every item is compared, by item text for field type 10 (DAO text)
                    ' and by numeric ItemData for other types. The loop does not stop at a hit, so
                    ' the last matching item stays selected.
                    i = 0
                    Do While i < xCtl.items.Count
                        Select Case xTab.Fields(xVar).Type
                            Case 10 ' Text
                                If xCtl.Items(i).ToString = Trim(xTab.Fields(xVar).Value) Then
                                    xCtl.selectedIndex = i
                                End If
                            Case Else
                                If VB6.GetItemData(xCtl, i) = Val(xTab.Fields(xVar).Value) Then
                                    xCtl.selectedIndex = i
                                End If
                        End Select
                        i = i + 1
                    Loop
                End If
            ElseIf TypeOf xCtl Is System.Windows.Forms.TextBox Then
                If xVar <> "" Then
                    ' DAO type 12 is a memo field, so the TextBox limit is raised to 32000
                    ' characters before the text is set.
                    Select Case xTab.Fields(xVar).Type
                        Case 3, 4 ' Integer, Long
                        Case 6, 7
                        Case 8
                            Select Case xArt
                                Case "DT"
                                Case Else
                            End Select

                        Case 12
                            xCtl.MaxLength = 32000
                    End Select
                End If
                Select Case xArt
                    Case "T"
                        xCtl.Text = VB6.Format(xTab.Fields(xVar).value, "hh:mm")
                    Case "D"
                    Case "M"
                        ' The date separator is taken as the third character of today's short
                        ' date, which holds when the day has two digits, as with "." in
                        ' dd.mm.yyyy. "M" shows day and month, and "MJ" shows month and year.
                        xTest = VB.Mid(VB6.Format(VB.Now, "ddddd"), 3, 1)
                        xCtl.Text = VB6.Format(xTab.Fields(xVar).value, "dd") & xTest & VB6.Format(xTab.Fields(xVar).value, "mm")
                    Case "MJ"
                        xTest = VB.Mid(VB6.Format(VB.Now, "ddddd"), 3, 1)
                        xCtl.text = VB6.Format(xTab.Fields(xVar).value, "mm") & xTest & VB6.Format(xTab.Fields(xVar).value, "yyyy")


                    Case Else
                        ' Without a format code, the raw field value is assigned to the text.
                        xCtl.Text = xTab.Fields(xVar).value
                End Select
            ElseIf TypeOf xCtl Is System.Windows.Forms.CheckBox Then
                If xTab.Fields(xVar).value = True Then
                    xCtl.Checked = xTab.Fields(xVar).value
                Else
                    xCtl.Checked = xTab.Fields(xVar).value
                End If
            Else
                Select Case xArt
                    Case "T"
                        xCtl.Text = VB6.Format(xTab.Fields(xVar).value, "hh:mm")
                    Case "D"
                    Case Else
                        xCtl = xTab.Fields(xVar).value
                End Select
            End If
        End If
        Exit Sub
DbTblToCtl_Fehler:
        ' Error 5 is retried until more than ten have occurred in this call; after that, each one
        ' shows a warning and is skipped. Error 380, an invalid property value, is skipped. Error
        ' 3018 reports message 31027 with the field name and continues.
        Select Case (Err.Number)
            Case 5
                xAnzFehler = xAnzFehler + 1
                If xAnzFehler > 10 Then
                    MessageBox.Show("Mehr als 10 Fehler", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Resume Next
                End If
                Resume
            Case 380
                Resume Next
            Case 3018
                HWS.X = DoMsg(31027, xVar, Nothing) ' zu lang
                Resume Next

        End Select
        ' All other errors go to DatenbankFehler; action 3 shows a notice and ends the whole
        ' program.
        HWS.Action = DatenbankFehler(Err.Number, xTab, System.DBNull.Value, xVar, 97, System.DBNull.Value, "")

        Select Case HWS.Action
            Case 0
                Resume
            Case 1
                Resume Next

            Case 2
                Exit Sub

            Case 3
                MsgBox("Programm wird beendet")
                End
            Case Else
                Err.Raise(Err.Number)
        End Select


    End Sub

    ''' <summary>
    ''' Closes xDb and sends errors to DatenbankFehler with code 96. The Short result is never
    ''' assigned, so callers get 0.
    ''' </summary>
    Function DbXCloseDatabase(ByRef xDb As DAO.Database) As Short

        On Error GoTo DbXCloseRecordset_Fehler

        xDb.Close()

        Exit Function
DbXCloseRecordset_Fehler:
        HWS.Action = DatenbankFehler(Err.Number, Nothing, xDb, "", 96, System.DBNull.Value, "")

        Select Case HWS.Action
            Case 0
                Resume
            Case 1
                Resume Next

            Case 2
                Exit Function
            Case Else
                Err.Raise(Err.Number)
        End Select

    End Function
    ''' <summary>
    ''' Closes a recordset, writes a log line, and, when performance logging is on, adjusts the open
    ''' count of its entry in HWS.glbTabellen.
    ''' </summary>
    Public Sub DbXCloseRecordset(ByRef xRS As DAO.Recordset)

        Dim xName As String
        Dim logging As Boolean
        Dim d As Short

        logging = True

        On Error GoTo DbXCloseRecordset_Fehler

        ' The name is read before Close because it is still needed afterwards for the log lines
        ' and the table list.
        xName = xRS.Name
        xRS.Close()
        LogPerformanceWrite("CRS00-" & xName, 0)
        ' Any error sets logging to False, so a failed name read or Close skips the bookkeeping
        ' below.
        If Global_Renamed.Aktuell.LogPerformance > 0 And logging Then
            ' Each glbTabellen entry whose Handle is this recordset loses one open count.
            For d = 1 To UBound(HWS.glbTabellen)
                If HWS.glbTabellen(d).Handle Is xRS Then
                    gefunden = -1
                    HWS.glbTabellen(d).AnzOffen = HWS.glbTabellen(d).AnzOffen - 1
                End If
            Next d

            ' When no entry matched, a new entry with AnzOffen -1 records a close without a known
            ' open. The last slot is reused if its name is empty; otherwise the array grows by
            ' one.
            If gefunden = 0 Then
                If HWS.glbTabellen(UBound(HWS.glbTabellen)).name <> "" Then
                    ReDim Preserve HWS.glbTabellen(UBound(HWS.glbTabellen) + 1)
                End If
                HWS.glbTabellen(UBound(HWS.glbTabellen)).name = xName
                HWS.glbTabellen(UBound(HWS.glbTabellen)).AnzOffen = -1
                HWS.glbTabellen(UBound(HWS.glbTabellen)).Fenster = ""
                HWS.glbTabellen(UBound(HWS.glbTabellen)).Handle = Nothing
            End If
        End If

        Exit Sub
DbXCloseRecordset_Fehler:
        LogPerformanceWrite("CRS01-" & Err.Description & " - " & Err.Number & " - " & xName, 0)
        logging = False

        ' Resume Next carries on after the failing statement, so errors are logged but never
        ' raised to the caller.
        Resume Next

    End Sub

    ''' <summary>
    ''' With DIREKT the old query is deleted from xDb and the new one is created there. If there is
    ''' nothing to delete, the handler reports it and Resume Next goes on to create
    ''' it.
    ''' </summary>
    Public Sub DbXCreateView(ByRef xDb As DAO.Database, ByRef xViewName As String, ByRef xViewSQLStmt As String)
        Dim xSQL As String
        Dim qdfView As DAO.QueryDef

        On Error GoTo Err_DbXCreateView

        Select Case Global_Renamed.Aktuell.DbAnbindungArt
            Case "DIREKT"
                xDb.QueryDefs.Delete(xViewName)
                ' CreateQueryDef with a name stores the query in xDb's QueryDefs, and setting SQL
                ' saves the statement with it.
                qdfView = xDb.CreateQueryDef(xViewName)
                qdfView.SQL = xViewSQLStmt


            Case "ODBC"
                ' An empty statement drops the view. Otherwise CREATE OR REPLACE rewrites the view
                ' in one step, sent to the server through ExecuteSQL.
                If xViewSQLStmt <> "" Then
                    xSQL = "CREATE OR REPLACE VIEW " & xViewName & " AS " & xViewSQLStmt
                Else
                    xSQL = "DROP VIEW " & xViewName
                End If
                xDb.ExecuteSQL(xSQL)
            ' Other connection kinds create nothing.
            Case Else
        End Select
        Exit Sub

Err_DbXCreateView:
        Select Case Err.Number
            Case Else
                ' Every error copies the SQL to the clipboard and shows it with the view name so
                ' it can be examined; Resume Next then continues with the next statement.
                Clipboard.SetText(xViewSQLStmt)
                MessageBox.Show(Err.Number & ": " & Err.Description & _
                   "[" & xViewName & "] - (" & xViewSQLStmt & ")")

        End Select
        Resume Next
    End Sub

End Module

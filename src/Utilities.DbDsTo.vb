Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Partial Module Utilities
	
    ''' <summary>
    ''' Copies one field of the current record into a form control. When xVar contains a comma, the
    ''' part before it names the field and the part after it picks a format code, and the caller's
    ''' xVar is overwritten with just the field name because it is passed ByRef.
    ''' </summary>
    Public Sub DbDsToCtl(ByRef xDs As DAO.Recordset, ByRef xCtl As Object, ByRef xVar As String)
        On Error GoTo Err1
        Dim xText As String
        Dim xItem As String : xItem = ""
        Dim Monat As String
        If InStr(xVar, ",") > 0 Then
            xText = ExtractFldFromStr(xVar, 1, "C")
            xItem = ExtractFldFromStr(xVar, 2, "C")
            xVar = xText
        End If
        ' A null field clears the control and returns. Combo boxes lose their selection, check
        ' boxes get 0 and every other control gets an empty text.
        If (IsDBNull(xDs.Fields.Item(xVar).Value)) Then
            If TypeOf xCtl Is System.Windows.Forms.ComboBox Then
                xCtl.SelectedIndex = -1
            ElseIf TypeOf xCtl Is System.Windows.Forms.CheckBox Then
                xCtl.Text = 0
            Else : xCtl.Text = ""
            End If
            Exit Sub
        End If
        If TypeOf xCtl Is System.Windows.Forms.ComboBox Then
            i = 0
            ' Compares the field, turned into a number with Val, against each item's ItemData. The
            ' loop does not stop at a match, so the last matching item stays selected. If nothing
            ' matches, the previous selection is kept.
            Do While i < xCtl.Items.Count
                If VB6.GetItemData(xCtl, i) = Val(xDs.Fields.Item(xVar).Value) Then
                    xCtl.SelectedIndex = i
                End If
                i = i + 1
            Loop
        ElseIf TypeOf xCtl Is System.Windows.Forms.TextBox Then
            If xVar <> "" Then
                ' Date, numeric and memo fields leave the text box unchanged. Every other field
                ' type sets the box from the field's defined Size.
                Select Case xDs.Fields.Item(xVar).Type
                    Case DAO.DataTypeEnum.dbDate
                    Case DAO.DataTypeEnum.dbInteger
                    Case DAO.DataTypeEnum.dbLong
                    Case DAO.DataTypeEnum.dbDouble
                    Case DAO.DataTypeEnum.dbMemo
                    Case DAO.DataTypeEnum.dbSingle
                    Case Else
                        xCtl.MaximumSize = xDs.Fields.Item(xVar).Size
                End Select
            End If
            ' Format code "T" shows hours and minutes, and "D" leaves the control untouched. Any
            ' other code, or none, copies the raw value.
            Select Case xItem
                Case "T"
                    xCtl.Text = VB6.Format(xDs.Fields.Item(xVar).Value, "hh:mm")
                Case "D"
                    Exit Sub
                ' Takes the third character of today's short date as the separator. For a short
                ' date of "05.03.2024" it is ".", so "M" renders a value as "dd.mm" and "MJ"
                ' renders it as "mm.yyyy".
                Case "M" : Monat = Mid(VB6.Format(Now, "ddddd"), 3, 1)
                    xCtl.Text = VB6.Format(xDs.Fields.Item(xVar).Value, "dd") & Monat & VB6.Format(xDs.Fields.Item(xVar).Value, "mm")
                Case "MJ" : Monat = Mid(VB6.Format(Now, "ddddd"), 3, 1)
                    xCtl.Text = VB6.Format(xDs.Fields.Item(xVar).Value, "mm") & Monat & VB6.Format(xDs.Fields.Item(xVar).Value, "yyyy")
                Case Else : xCtl.Text = xDs.Fields.Item(xVar).Value
            End Select
        Else
            Select Case xItem
                Case "T"
                    xCtl.Text = VB6.Format(xDs.Fields.Item(xVar).Value, "hh:mm")
                Case "D"
                    Exit Sub
                Case Else : xCtl.Text = xDs.Fields.Item(xVar).Value
            End Select
        End If
        Exit Sub
Err1:
        ' Error 3018 is reported through DoMsg with the field name. Every other error goes to
        ' DatenbankFehler. Both branches continue with the next statement, so a failed step does
        ' not stop the remaining assignments.
        Select Case Err.Number
            Case 3018
                HWS.X = DoMsg(31027, xVar, Nothing)
                Resume Next
            Case Else
                HWS.Action = DatenbankFehler(Err.Number, xDs, DBNull.Value, xVar, 97, DBNull.Value, "")
                Resume Next
        End Select
    End Sub
    ''' <summary>
    ''' Fills a grid from a recordset. xVarGrid lists the fields and xTitel lists the column
    ''' headers, and each list is read piece by piece until ExtractFldFromStr returns "\\\". Both
    ''' arrays start at index 1.
    ''' </summary>
    Public Sub DbDsToGrid(ByRef xDb As DAO.Database, ByRef xTab As DAO.Recordset, ByRef xGrid As Object, ByRef xVarGrid As String, ByRef xTitel As String, ByRef xVarItem As String, ByRef xBedingung As String, ByRef xNr As Integer, ByRef xNrVar As String)
        Dim Nr As Integer
        Dim z As Short
        Dim nFelder As Short
        Dim Felder() As Object
        Dim Titel() As Object
        Dim Past As Short
        Dim BedingungFeld As String
        Dim BedingungWert As String
        Dim nSpalten As Short
        z = 1
        Do Until ExtractFldFromStr(xVarGrid, z, "T") = "\\\"
            ReDim Preserve Felder(z)
            Felder(z) = ExtractFldFromStr(xVarGrid, z, "T")
            z = z + 1
        Loop
        nFelder = z - 1
        z = 1
        Do Until ExtractFldFromStr(xTitel, z, "T") = "\\\"
            ReDim Preserve Titel(z)
            Titel(z) = ExtractFldFromStr(xTitel, z, "T")
            z = z + 1
        Loop
        nSpalten = z - 1
        xGrid.Row = 0
        ' The column count comes from the number of titles, not the number of fields. Row 0 holds
        ' the headers.
        xGrid.Cols = nSpalten
        For z = 0 To nSpalten - 1
            xGrid.Col = z
            xGrid.Text = Titel(z + 1)
        Next
        If xBedingung <> "" Then
            ' xBedingung holds a field and a value, extracted with mode "E". Only records whose
            ' trimmed field value equals the trimmed value get their cells filled.
            BedingungFeld = ExtractFldFromStr(xBedingung, 1, "E")
            BedingungWert = ExtractFldFromStr(xBedingung, 2, "E")
        Else
            BedingungFeld = ""
            BedingungWert = ""
        End If
        xGrid.Rows = 1
        On Error GoTo Err0
        xTab.MoveFirst()
        Do While Not xTab.NoMatch And Not xTab.EOF
            ' A grid row is added for every record before the condition is checked. A record that
            ' does not match therefore still leaves an empty row.
            xGrid.Rows = xGrid.Rows + 1
            xGrid.Row = xGrid.Rows - 1
            Past = 0
            If xBedingung = "" Then
                Past = -1
            End If
            If xBedingung <> "" Then
                If Not IsDBNull(xTab.Fields.Item(BedingungFeld).Value) Then
                    If Trim(xTab.Fields.Item(BedingungFeld).Value) = Trim(BedingungWert) Then
                        Past = -1
                    End If
                End If
            End If
            If Past Then
                For z = 1 To nFelder
                    xGrid.Col = z - 1
                    ' CStr passes a temporary string, so the ByRef rewrite inside DbDsToCtl does
                    ' not change the entries in Felder.
                    DbDsToCtl(xTab, xGrid, CStr(Felder(z)))
                Next z
            End If
            xTab.MoveNext()
            If Not xTab.EOF Then
                ' Reads field "nr" of the next record into Nr. Because Nr is an Integer, DbDsToKon
                ' converts the value with CInt.
                Call DbDsToKon(xTab, Nr, "nr")
            End If
        Loop
        Exit Sub
Err0:
        Select Case Err.Number
            ' Error 3021 ends the fill quietly and keeps the headers and rows already written.
            Case 3021
                Exit Sub
            Case Else
                HWS.Action = DatenbankFehler(Err.Number, xTab, xDb, "", 97, DBNull.Value, "")
                Resume Next
        End Select
    End Sub
    ''' <summary>
    ''' Reads a field into xTxt and converts it according to the variant type xTxt already holds.
    ''' For example, a Short target receives CShort of 12.7, which is 13. A null field gives "" for
    ''' strings and 0 for Short or Integer targets.
    ''' </summary>
    Public Sub DbDsToKon(ByRef xTab As DAO.Recordset, ByRef xTxt As Object, ByRef xVar As String)
        On Error GoTo Err1
        If IsDBNull(xTab.Fields.Item(xVar).Value) Then
            Select Case VarType(xTxt)
                Case VariantType.String : xTxt = ""
                Case VariantType.Short : xTxt = 0
                Case VariantType.Integer : xTxt = 0
                Case Else : xTxt = ""
            End Select
        Else
            Select Case VarType(xTxt)
                Case VariantType.String : xTxt = xTab.Fields.Item(xVar).Value
                Case VariantType.Short : xTxt = CShort(xTab.Fields.Item(xVar).Value)
                Case VariantType.Integer : xTxt = CInt(xTab.Fields.Item(xVar).Value)
                Case Else : xTxt = xTab.Fields.Item(xVar).Value
            End Select
        End If
        Exit Sub
Err1:
        HWS.Action = DatenbankFehler(Err.Number, xTab, DBNull.Value, xVar, 97, DBNull.Value, "")
        ' The result of DatenbankFehler decides what happens next: 0 retries the failing
        ' statement, 1 skips it, 2 leaves the sub, and any other value raises the error again to
        ' the caller.
        Select Case HWS.Action
            Case 0 : Resume
            Case 1 : Resume Next
            Case 2 : Exit Sub
            Case Else : Error Err.Number
        End Select
    End Sub
End Module

' Search window that lists the rows of one DAO table in a flex grid and passes the chosen record's
' Nr back to the calling form. ExecBrowseDaten must run first. It stores the database, table,
' search fields, captions and marking flag in the br fields, fills the shared Feldname list and
' shows the form, whose Load opens dsMain and builds the header row. Each search runs
' TblMainToVar, started by cmdStart or by the /SUCHEN=$FILE command line. TblMainToVar walks
' dsMain with FindFirst/FindNext, adds one grid row per match and, when marking is on, copies each
' match's Nr into the Selektion table. Clicking a row writes its Nr into the caller's txtNr box.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmBrowseDaten
    Inherits System.Windows.Forms.Form
    Dim IsInitializing As Boolean

    ''' <summary>
    ''' Opened in Load over brtblName, reopened by cmdRefresh, searched by TblMainToVar and closed
    ''' in FormClosed. It stays Nothing if Load exits early, and FormClosed handles that case.
    ''' </summary>
    Private dsMain As DAO.Recordset ' variable to access DB

    Private brDB As DAO.Database
    Private brtblName As String
    ''' <summary>
    ''' Held as Object so the caller's txtNr box is reached by late binding. The form passed to
    ''' ExecBrowseDaten must therefore have a txtNr text box.
    ''' </summary>
    Private brfrmMain As Object
    Private brFeldAuswahl As String
    Private brTextAuswahl As String
    Private brTextAnzeigen As String
    ''' <summary>
    ''' Compared with True, which converts to -1 for a Short, so marking is on only when the caller
    ''' passes -1.
    ''' </summary>
    Private brMarkieren As Short

    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click

        Me.Close()

    End Sub

    Private Sub cmdMarkieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMarkieren.Click

        Dim Nr As Integer
        grdAuswahl.Col = 0
        ' Column 0 holds the Nr. A header cell or an empty cell gives 0, so nothing is marked.
        If Val(grdAuswahl.CtlText) = 0 Then Exit Sub

        Dim mySelektion As DAO.Recordset
        ' Appends one Selektion row for the current grid row, with "***" in Frage instead of the
        ' criterion line that TblMainToVar stores.
        mySelektion = brDB.CreateDynaset("Selektion")
        Nr = grdAuswahl.CtlText

        mySelektion.AddNew()
        DbKonToDs(mySelektion, Nr, "Nr")
        DbKonToDs(mySelektion, 1, "Zeile")
        DbKonToDs(mySelektion, "***", "Frage")
        DbXUpdate(mySelektion)
        mySelektion.Close()

    End Sub

    Private Sub cmdRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRefresh.Click


        ' Closing and reopening rebuilds the record set from the table's current contents before
        ' the next search.
        dsMain.Close()
        dsMain = brDB.CreateDynaset(brtblName)


    End Sub

    Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click

        Dim find As String

        lblAnzahl.Text = ""
        lblAnzahl.Refresh()

        ' A "Refresh" tag forces one reopen of dsMain before this search. The tag is then cleared,
        ' so later searches reuse the same record set.
        If Me.Tag = "Refresh" Then
            cmdRefresh_Click(cmdRefresh, New System.EventArgs())
            Me.Tag = ""
        End If

        If LogSchreiben = True Then
            ' The search term is logged with a "~~~" suffix; TblMainToVar logs the match count
            ' afterwards.
            find = txtSuchbegriff.Text & "~~~"
            Call WriteLogDatei(find)
        End If

        Call TblMainToVar()

    End Sub

    Private Sub frmBrowseDaten_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        txtSuchbegriff.Focus()

    End Sub

    Private Sub frmBrowseDaten_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.GotFocus

        If Me.Tag = "Refresh" Then
        End If

    End Sub

    Private Sub frmBrowseDaten_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim i As Short

        ' Without a table name, which ExecBrowseDaten sets, nothing is opened or laid out and
        ' dsMain stays Nothing.
        If brtblName = "" Then Exit Sub
        FensterPosLesen(Me, Nothing, Nothing)
        dsMain = brDB.CreateDynaset(brtblName)
        lblTextAuswahl.Text = brTextAuswahl

        'Fenstergröße variabel in Abhängigkeit davon, wie viele Felder in Anzeige kommen
        'hier: manuell schnell:
        Me.Width = VB6.TwipsToPixelsX(6500)
        Me.Height = VB6.TwipsToPixelsY(6600)
        grdAuswahl.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) * 0.05)
        grdAuswahl.Cols = maxAnzFelder
        grdAuswahl.Row = 0
        ' Grid width starts at 1 twip and grows by each column's width, capped at 90% of the form
        ' width. Example with fields Nr, Name, Ort: 1 + 500 + 2500 + 2500 = 5501 twips, below 90%
        ' of 6500 = 5850, so the cap does not apply.
        grdAuswahl.Width = VB6.TwipsToPixelsX(1)
        grdAuswahl.RowHeight(0) = 250
        For i = 1 To maxAnzFelder
            grdAuswahl.Col = i - 1
            If Feldname(i) = "Nr" Then
                grdAuswahl.ColWidth(i - 1) = 500
                If VB6.PixelsToTwipsX(grdAuswahl.Width) + 500 > VB6.PixelsToTwipsX(Me.Width) * 0.9 Then
                    grdAuswahl.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) * 0.9)
                Else
                    grdAuswahl.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(grdAuswahl.Width) + 500)
                End If
            Else
                grdAuswahl.ColWidth(i - 1) = 2500
                If VB6.PixelsToTwipsX(grdAuswahl.Width) + 2500 > VB6.PixelsToTwipsX(Me.Width) * 0.9 Then
                    grdAuswahl.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) * 0.9)
                Else
                    grdAuswahl.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(grdAuswahl.Width) + 2500)
                End If
            End If
            ' The caption for column i is the i-th field of brTextAnzeigen, in the same order as
            ' Feldname.
            grdAuswahl.CtlText = ExtractFldFromStr(brTextAnzeigen, i, "T")
        Next i
        ' Leaves only the header row; TblMainToVar adds the data rows.
        grdAuswahl.Rows = 1

        If xKommandozeile <> "" Then
            ' With this command line the form searches at once, using the criterion file when the
            ' search box is empty.
            If xKommandozeile = "/SUCHEN=$FILE" Then
                Call cmdStart_Click(cmdStart, New System.EventArgs())
            End If
        End If

    End Sub

    Private Sub frmBrowseDaten_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.LostFocus

        If Me.Tag = "Refresh" Then
        End If

    End Sub

    Private Sub frmBrowseDaten_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

        If IsInitializing Then Exit Sub

        'der Aufruf erfolgt doppelt, weil es merkwürdige Initialisierungen gibt (Programmfehler?)
        If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized And Me.WindowState <> System.Windows.Forms.FormWindowState.Maximized Then
            'Wenn Listen/MaskenBox schmaler gemacht wurde, als suchfeld: dann angleichen:
            If VB6.PixelsToTwipsX(Me.Width) < VB6.PixelsToTwipsX(txtSuchbegriff.Left) + VB6.PixelsToTwipsX(txtSuchbegriff.Width) + VB6.PixelsToTwipsX(Me.Width) * 0.05 Then
                ' Widens the form so its width keeps a 5% margin beyond the search box's right
                ' edge. The grid then starts at 5% of the width and takes 90% of it.
                Me.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(txtSuchbegriff.Left) + VB6.PixelsToTwipsX(txtSuchbegriff.Width) + VB6.PixelsToTwipsX(Me.Width) * 0.05)
            End If

            grdAuswahl.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) * 0.05)
            grdAuswahl.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) * 0.9)

            ' The grid fills the height below its top and leaves 10% of the form height as a
            ' bottom margin. If the form is no taller than the grid's top, the grid shrinks to 1
            ' twip and the form is set 500 twips taller than the grid top.
            If VB6.PixelsToTwipsY(Me.Height) > VB6.PixelsToTwipsY(grdAuswahl.Top) Then
                grdAuswahl.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - VB6.PixelsToTwipsY(grdAuswahl.Top) - VB6.PixelsToTwipsY(Me.Height) * 0.1)
            Else
                grdAuswahl.Height = VB6.TwipsToPixelsY(1)
                Me.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(grdAuswahl.Top) + 500)
            End If
        End If

    End Sub

    Private Sub frmBrowseDaten_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        On Error GoTo FormClose_Error

        ' The window position is saved before dsMain is closed, so it is stored even when dsMain
        ' is Nothing.
        FensterPosSchreiben(Me, Nothing)

        dsMain.Close()

        Exit Sub

FormClose_Error:
        Select Case Err.Number
            ' Error 91 occurs when dsMain was never opened, for example when Load found no table
            ' name. It is skipped and the sub ends normally; any other error shows message 31008.
            Case 91
                Resume Next
        End Select

        Dim X As Short
        X = DoMsg(31008, "[Browse-FormClosed]", Nothing)

    End Sub

    Private Sub grdAuswahl_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdAuswahl.ClickEvent

        grdAuswahl.Col = 0

        ' Acts only on a nonzero numeric Nr, so the header row and empty rows are ignored.
        If Val(grdAuswahl.CtlText) Then
            brfrmMain.txtNr.Text = grdAuswahl.CtlText
            If LogSchreiben = True Then
                Call WriteLogDatei(CStr(grdAuswahl.CtlText))
            End If
        End If

    End Sub

    Private Sub TblMainToVar()

        Dim FullStr As String
        Dim fld As Short
        Dim cnt As Short
        Dim Nr, LengthStr As Short
        Dim Nr_Renamed, DBErrNum As Integer
        Dim Temp, Temp2, Temp3 As String
        Dim mySelektion As DAO.Recordset
        Dim SQL As String
        Dim find As String

        ' The loop stops only once cnt exceeds this, so at most 10000 rows are listed.
        Const maxanzahl As Short = 9999

        ' Marking starts by emptying Selektion, so it holds only this search's hits.
        If brMarkieren = True Then
            SQL = "DELETE FROM Selektion"
            DBErrNum = DbXExecute(brDB, SQL, 0, 0, Nothing)
            mySelektion = brDB.CreateDynaset("Selektion")
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        Temp = ""
        Temp2 = ""
        ' Optional criterion file. Its first nonblank line is used, unless that line starts with
        ' "(". In that case lines are skipped up to one starting with "-", and the line after it
        ' is taken. If the file ends first, Temp keeps the last line read.
        Temp2 = "C:\XAB.DEF"


        If Dir(Temp2) <> "" Then
            Nr = SeqFileOpen(Temp2, "INPUT", "READ")

            Do While Not EOF(Nr) And Temp = ""
                Temp = LineInput(Nr)
            Loop

            'Kein Line-Input in VTD; verfuscht Text!
            If VB.Left(Temp, 1) = "(" Then
                Do While Not EOF(Nr) And VB.Left(Temp, 1) <> "-"
                    Temp = LineInput(Nr)
                Loop
                If Not EOF(Nr) Then Temp = LineInput(Nr)
            End If
            FileClose(Nr)
        End If

        'sucht Text und Werte, die öfter sind

        grdAuswahl.Rows = 1

        cnt = 0
        ' Precedence: the typed search term first, else the file's line (passed with "*" as the
        ' last two arguments), else "*".
        If txtSuchbegriff.Text = "" And Len(Temp) > 0 Then
            find = LineToSQLStatement(Temp, brFeldAuswahl, "*", "*") 'Merkzettel?
        ElseIf txtSuchbegriff.Text = "" Then
            find = LineToSQLStatement("*", brFeldAuswahl, "", "")
        Else
            find = LineToSQLStatement(txtSuchbegriff.Text, brFeldAuswahl, "", "")
        End If

        dsMain.FindFirst(find)
        If LogSchreiben = True Then
            If dsMain.NoMatch Then
                Call WriteLogDatei("nichts gefunden")
            End If
        End If

' Each pass adds one grid row for the current match, then moves on with FindNext. DoEvents and the
' count label keep the window responsive during long searches.
L2:     If dsMain.NoMatch = True Or cnt > maxanzahl Then GoTo L3
        System.Windows.Forms.Application.DoEvents()
        grdAuswahl.Rows = grdAuswahl.Rows + 1
        grdAuswahl.Row = grdAuswahl.Rows - 1
        cnt = cnt + 1
        lblAnzahl.Text = CStr(cnt)
        lblAnzahl.Refresh()

        ' Each hit's Nr goes into Selektion with Zeile 1 and the criterion-file line in Frage,
        ' which is empty when no file line was read.
        If brMarkieren = True Then
            DbDsToKon(dsMain, Nr_Renamed, "Nr")
            mySelektion.AddNew()
            DbKonToDs(mySelektion, Nr_Renamed, "Nr")
            DbKonToDs(mySelektion, 1, "Zeile")
            DbKonToDs(mySelektion, Temp, "Frage")
            DbXUpdate(mySelektion)
        End If

        For fld = 1 To maxAnzFelder
            ' Adds columns when the grid has fewer columns than fields.
            If fld + 1 > grdAuswahl.Cols Then
                grdAuswahl.Cols = fld + 1
            End If
            grdAuswahl.Col = fld - 1
            If fld = 1 Then
                If Not IsDBNull(dsMain.Fields(Feldname(fld)).Value) Then
                    grdAuswahl._Text = dsMain.Fields(Feldname(fld)).Value
                    FullStr = dsMain.Fields(Feldname(fld)).Value
                Else
                    grdAuswahl._Text = ""
                    FullStr = ""
                End If
            Else
                If Not IsDBNull(dsMain.Fields(Feldname(fld)).Value) Then
                    ' Type 12 is DAO's memo type. Left uses InStr's position of the CR LF, so a
                    ' value "abc" & vbCrLf & "def" shows "abc" followed by the CR character.
                    If dsMain.Fields(Feldname(fld)).Type = 12 Then
                        LengthStr = InStr(1, dsMain.Fields(Feldname(fld)).Value, vbCrLf)
                        'Memo-feld: nur die 1. Zeile anzeigen!
                        If LengthStr > 0 Then
                            grdAuswahl._Text = VB.Left(dsMain.Fields(Feldname(fld)).Value, LengthStr)
                            FullStr = FullStr & vbTab & VB.Left(dsMain.Fields(Feldname(fld)).Value, LengthStr)
                        Else
                            grdAuswahl._Text = dsMain.Fields(Feldname(fld)).Value
                            FullStr = FullStr & vbTab & dsMain.Fields(Feldname(fld)).Value
                        End If
                    Else
                        DbTblToKon(dsMain, Temp3, Feldname(fld))
                        grdAuswahl._Text = Temp3
                        FullStr = FullStr & vbTab & Temp3
                    End If
                Else
                    ' A Null value leaves the grid cell empty.
                    FullStr = FullStr & vbTab
                End If
            End If
        Next fld
        dsMain.FindNext(find)
        GoTo L2
L3:

        If LogSchreiben = True Then
            Call WriteLogDatei(Str(cnt))
        End If

        'Grid Größe an Anzahl Felder/Fragen anpassen

        Dim ColWidth As Short
        Dim ScrollHor As Short
        ' 255 twips are reserved for a scrollbar: ColWidth is subtracted from the height when rows
        ' are sized, ScrollHor from the width when columns are sized.
        ColWidth = 255 : ScrollHor = 255

        'A. indem einfach .height des Grids direkt angepasst wird:
        If cnt <= 15 And maxAnzFelder <= 3 Then
            grdAuswahl.ScrollBars = 0
            grdAuswahl.Rows = 16
            grdAuswahl.Cols = 3
            For fld = 0 To 15
                grdAuswahl.RowHeight(fld) = VB6.PixelsToTwipsY(grdAuswahl.Height) / 16
            Next fld
            For fld = 1 To 2
                ' Columns 1 and 2 share the grid width minus 500 twips, the width left for column
                ' 0.
                grdAuswahl.ColWidth(fld) = (VB6.PixelsToTwipsX(grdAuswahl.Width) - 500) / 2
            Next fld
        ElseIf cnt <= 15 And maxAnzFelder > 3 Then
            grdAuswahl.ScrollBars = 1
            grdAuswahl.Rows = 17
            grdAuswahl.Cols = maxAnzFelder + 1
            For fld = 1 To 16
                grdAuswahl.RowHeight(fld) = (VB6.PixelsToTwipsY(grdAuswahl.Height) - ColWidth) / 16
            Next fld
            For fld = 1 To maxAnzFelder
                grdAuswahl.ColWidth(fld) = VB6.PixelsToTwipsX(grdAuswahl.Width) / 3
            Next fld
        ElseIf cnt > 15 And maxAnzFelder <= 3 Then
            grdAuswahl.ScrollBars = 2
            grdAuswahl.Rows = cnt + 1
            grdAuswahl.Cols = 4
            For fld = 1 To cnt
                grdAuswahl.RowHeight(fld) = VB6.PixelsToTwipsY(grdAuswahl.Height) / 16
            Next fld
            For fld = 1 To 3
                grdAuswahl.ColWidth(fld) = (VB6.PixelsToTwipsX(grdAuswahl.Width) - ScrollHor) / 3
            Next fld
        ElseIf cnt > 15 And maxAnzFelder > 3 Then
            grdAuswahl.ScrollBars = 3
            grdAuswahl.Rows = cnt + 1
            grdAuswahl.Cols = maxAnzFelder + 1
            For fld = 1 To cnt
                grdAuswahl.RowHeight(fld) = (VB6.PixelsToTwipsY(grdAuswahl.Height) - ColWidth) / 16
            Next fld
            For fld = 1 To maxAnzFelder
                grdAuswahl.ColWidth(fld) = (VB6.PixelsToTwipsX(grdAuswahl.Width) - ScrollHor) / 3
            Next fld
        End If

        If brMarkieren = True Then
            mySelektion.Close()
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Public Sub ExecBrowseDaten(ByRef tblName As String, ByRef frmMain As System.Windows.Forms.Form, ByRef DB As DAO.Database, ByRef FeldAnzeigen As String, ByRef FeldAuswahl As String, ByRef TextAnzeigen As String, ByRef TextAuswahl As String, ByRef Markieren As Short)

        brDB = DB
        brtblName = tblName
        brfrmMain = frmMain
        brFeldAuswahl = FeldAuswahl
        brTextAuswahl = TextAuswahl
        brTextAnzeigen = TextAnzeigen ' die anzuzeigenden Felder
        brMarkieren = Markieren


        maxAnzFelder = 0
        Dim fld As Short
        fld = 1
        ' ExtractFldFromStr returns "\\\" after the last field. Feldname grows with Preserve so
        ' that index fld matches the field's position from 1, and FeldInhalt is sized to the same
        ' count.
        Do While ExtractFldFromStr(FeldAnzeigen, fld, "T") <> "\\\"
            If fld > maxAnzFelder Then
                maxAnzFelder = fld
                ReDim Preserve Feldname(maxAnzFelder)
            End If
            Feldname(fld) = ExtractFldFromStr(FeldAnzeigen, fld, "T")
            fld = fld + 1
        Loop
        ReDim Preserve FeldInhalt(maxAnzFelder)

        On Error GoTo ExecBrowseDaten_Error

        ' Shown modeless first; error 401 falls back to a modal ShowDialog, and any other error is
        ' ignored so the sub continues.
        Me.Show()

        Exit Sub

ExecBrowseDaten_Error:
        Select Case Err.Number
            Case 401
                Me.ShowDialog()
                Resume Next
        End Select

        Resume Next

    End Sub

    Private Sub txtSuchbegriff_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSuchbegriff.Enter

        ' Selecting all the text on entry lets a new search term replace the old one.
        If (Len(txtSuchbegriff.Text) > 0) Then
            txtSuchbegriff.SelectionStart = 0
            txtSuchbegriff.SelectionLength = Len(txtSuchbegriff.Text)
        End If

    End Sub
End Class

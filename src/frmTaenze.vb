' Edits the entries of the Taenze table one record at a time and lists them in a grid with their
' codes shown as text. On load the form opens an editable recordset, fills five combos from
' Abkuerzung and builds the grid; the First, Last, Next and Prev buttons and grid clicks all save
' the current fields before moving. The NeuerSatz flag decides whether saving adds a row or edits
' the current one. A Tag of four ';'-separated numbers narrows both the recordset and the grid,
' and deleting a record reruns the load to rebuild everything.
Option Strict Off
Option Explicit On
Friend Class frmTaenze
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Editable recordset that the form's fields are read from and written back to. It is opened in
    ''' Load only while it is Nothing, replaced by a grid click that finds no match, and closed on
    ''' delete and on close.
    ''' </summary>
    Private tblTaenze As DAO.Recordset
    ''' <summary>
    ''' Scratch recordset reused for each of the five lookup queries in Load and closed after each
    ''' combo is filled.
    ''' </summary>
    Private tblAbkuerzung As DAO.Recordset
    ''' <summary>
    ''' Read-only list used only to fill the grid; it is closed again at the end of Load.
    ''' </summary>
    Private rsTaenzeliste As DAO.Recordset
    ''' <summary>
    ''' True once cmdNeu has run, so the next save appends a row instead of editing; every move and
    ''' every successful save resets it to False.
    ''' </summary>
    Private NeuerSatz As Short

    ''' <summary>
    ''' Language code the dance names are read in: that of the current tournament, as the other
    ''' forms choose it.
    ''' </summary>
    Private ReadOnly Property strDBLanguage() As String
        Get
            ' Each read builds a new object and seeks it by Aktuell.Nr, so the language is looked
            ' up again every time the property is used.
            Dim Turnierstammdaten As New cTurnierstammdaten
            Turnierstammdaten.Nr = Aktuell.Nr
            Turnierstammdaten.SeekNr()
            Return Turnierstammdaten.SpracheAbk
        End Get
    End Property

    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        Dim frmTmp As New frmTaenzeBrowse
        frmTmp.ShowDialog()
        frmTmp.Dispose()
        frmTmp = Nothing
    End Sub

    Private Sub cmdFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFirst.Click
        ' PerformClick goes through the button, which in Windows Forms raises Click only while the
        ' button can be selected; cmdLast and cmdNext call the handler directly instead.
        Call cmdSpeichern.PerformClick()
        tblTaenze.MoveFirst()
        Call TblTaenzeToVar()
        NeuerSatz = False
    End Sub

    Private Sub cmdLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLast.Click
        ' Saving comes before the move because the fields belong to the current row. If validation
        ' fails, only a message is shown and the move still happens, so those edits are dropped.
        Call cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
        tblTaenze.MoveLast()
        Call TblTaenzeToVar()
        NeuerSatz = False
    End Sub

    Private Sub cmdListeDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListeDrucken.Click
    End Sub

    Private Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click
        Dim strSQL As String
        ' The answer is compared with vbYes, so nothing is deleted unless the user confirms.
        HWS.Antwort = DoMsg(31003, "", Nothing)
        If HWS.Antwort = vbYes Then
            ' Val reads the leading number of the text, so an empty Nr gives "nr = 0".
            strSQL = "DELETE FROM taenze WHERE nr = " & Val(Me.txtNr.Text) & ";"
            Call DbXExecute(dbDRANOVAN, strSQL, 64, 0, Nothing)
            ' The recordset is closed and set to Nothing so that the rerun of Load reopens it with
            ' the row gone. The rerun also refills the combos and rebuilds the grid.
            Call DbXCloseRecordset(tblTaenze)
            tblTaenze = Nothing
            Call frmTaenze_Load(eventSender, eventArgs)
        End If
    End Sub

    Private Sub cmdNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click
        ' Only Nr, Zeile and Tanz are passed to CtlLeersetzen. The age, class, discipline and
        ' tournament-type combos are not touched here, so they keep the values they show.
        Call CtlLeersetzen(tblTaenze, Me.txtNr, "Nr")
        Call CtlLeersetzen(tblTaenze, Me.txtZeile, "Zeile")
        Call CtlLeersetzen(tblTaenze, Me.cboTanz, "Tanz")
        NeuerSatz = True
        Me.txtZeile.Focus()
    End Sub

    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
        Call cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
        tblTaenze.MoveNext()
        ' Past the last row the recordset is at EOF and has no current record, so it is moved back
        ' to the last row before the fields are read.
        If tblTaenze.EOF Then
            HWS.X = DoMsg(31007, "", Nothing)
            tblTaenze.MoveLast()
        End If
        Call TblTaenzeToVar()
        NeuerSatz = False
    End Sub

    Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click
        Call cmdSpeichern.PerformClick()
        tblTaenze.MovePrevious()
        ' The mirror case of cmdNext: BOF is reached before the first row, and the recordset
        ' returns to the first row.
        If tblTaenze.BOF Then
            HWS.X = DoMsg(31007, "", Nothing)
            tblTaenze.MoveFirst()
        End If
        Call TblTaenzeToVar()
        NeuerSatz = False
    End Sub

    Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
        Call VarToTblTaenze()
    End Sub

    Private Sub frmTaenze_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closes the editable recordset and stores the window position, which FensterPosLesen
        ' reads back at the start of Load.
        Call DbXCloseRecordset(tblTaenze)
        tblTaenze = Nothing
        Call FensterPosSchreiben(Me, Nothing)
    End Sub

    Private Sub TblTaenzeToVar()
        ' ##################################################################################
        ' #
        ' # Tabellendaten in Variablen einlesen
        ' #
        ' ##################################################################################
        Call DbTblToCtl(tblTaenze, txtNr.Text, "Nr")
        ' Each call reads one column of the current row of tblTaenze, so the recordset must be on
        ' a row and not at BOF or EOF when this runs.
        Call DbTblToCtl(tblTaenze, txtZeile.Text, "Zeile")
        Call DbTblToCtl(tblTaenze, cboAlter, "AlterNr")
        Call DbTblToCtl(tblTaenze, cboKlasse, "Klasse")
        Call DbTblToCtl(tblTaenze, cboDisziplin, "Disziplin")
        Call DbTblToCtl(tblTaenze, cboTurnierart, "Turnierart")
        Call DbTblToCtl(tblTaenze, cboTanz, "Tanz")
    End Sub

    Private Sub VarToTblTaenze()
        ' ##################################################################################
        ' #
        ' # Variablendaten in Tabelle einschreiben
        ' #
        ' ##################################################################################

        Dim intNewId As Long
        Dim strSQL As String
        ' Trim makes a field holding only blanks count as empty. Every one of the six fields has
        ' to be filled in before anything is written.
        If Trim(Me.txtZeile.Text) = "" Or Trim(Me.cboAlter.Text) = "" Or Trim(Me.cboKlasse.Text) = "" Or Trim(Me.cboDisziplin.Text) = "" Or Trim(Me.cboTurnierart.Text) = "" Or Trim(Me.cboTanz.Text) = "" Then
            MsgBox("Zumindest ein Feld ist nicht ausgefüllt, Datensatz wurde daher nicht gespeichert!", MsgBoxStyle.Exclamation, "DRANOVAN")
        Else
            ' The new row is started with DbXAddNew before its number is fetched from
            ' DbXGetNextID. The number is shown in txtNr and then written to "nr", so the form
            ' shows the number that was stored.
            If NeuerSatz Then
                DbXAddNew(tblTaenze)
                intNewId = DbXGetNextID("taenze", "nr")
                txtNr.Text = intNewId
                Call DbCtlToTbl(tblTaenze, txtNr, "nr")
            Else
                DbXEdit(tblTaenze)
            End If
            Call DbCtlToTbl(tblTaenze, txtZeile, "Zeile")
            Call DbCtlToTbl(tblTaenze, cboAlter, "AlterNr")
            Call DbCtlToTbl(tblTaenze, cboKlasse, "Klasse")
            Call DbCtlToTbl(tblTaenze, cboDisziplin, "Disziplin")
            Call DbCtlToTbl(tblTaenze, cboTurnierart, "Turnierart")
            Call DbCtlToTbl(tblTaenze, cboTanz, "Tanz")
            ' DbXUpdate commits either the added or the edited row. Resetting NeuerSatz makes the
            ' next save edit this row instead of adding another.
            Call DbXUpdate(tblTaenze)
            NeuerSatz = False
        End If
    End Sub

    Private Sub grdTaenze_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdTaenze.ClickEvent
        Dim VarSatz As Integer
        Dim strSQL As String
        ' Column 0 holds the record number. In the header row it holds "Nr.", which Val turns into
        ' 0, so a click on the header or an empty cell leaves the form unchanged.
        Me.grdTaenze.Col = 0
        VarSatz = Val(Me.grdTaenze._Text)
        If VarSatz = 0 Then Exit Sub
        ' The current fields are saved before tblTaenze is repositioned, as the navigation buttons
        ' do.
        Call Me.cmdSpeichern.PerformClick()
        tblTaenze.FindFirst("Nr = " & VarSatz)
        ' NoMatch means the row lies outside the current recordset. The recordset is then reopened
        ' on that single row, and from here on First, Last, Next and Prev move only within it
        ' until the form loads again.
        If tblTaenze.NoMatch Then
            strSQL = "SELECT * FROM taenze WHERE nr = " & VarSatz & ";"
            Call DbXCloseRecordset(tblTaenze)
            tblTaenze = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
            tblTaenze.FindFirst("Nr = " & VarSatz)
        End If
        Call TblTaenzeToVar()
        NeuerSatz = False
    End Sub

    Private Sub frmTaenze_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim vPar() As String
        Dim strAKNr As Long
        Dim strKlasNr As Long, strDiszNr As Long, strTuartNr As Long
        Dim xAlter As Integer, xKlasse As Integer, xDisziplin As Integer, xTurnierart As Integer
        Dim strSQL As String, strSQL_Extra() As String
        Dim strTanzAbfrage As String
        Dim TaenzeArray() As typeTaenze

        ' The stored window position is applied first; FormClosed writes it back.
        Call FensterPosLesen(Me)

        Me.Text = "Tänze"

        ' A Tag such as "3;7;12;20" is split into four parts, so it must contain at least three
        ' ';' separators. Without a Tag all four values are -1 and go to TaenzeErmitteln, which
        ' returns the query text in strTanzAbfrage.
        If Me.Tag <> "" Then
            vPar = Split(Me.Tag, ";")
            strAKNr = vPar(0)
            strTuartNr = vPar(1)
            strKlasNr = vPar(2)
            strDiszNr = vPar(3)
            ' The recordset is opened only while it is Nothing: on the first load and after
            ' cmdLoeschen has cleared it.
            If IsNothing(tblTaenze) Then
                xAlter = strAKNr
                xKlasse = strTuartNr
                xDisziplin = strKlasNr
                xTurnierart = strDiszNr
                Call TaenzeErmitteln(xAlter, xKlasse, xDisziplin, xTurnierart, TaenzeArray, AnzTaenze, strDBLanguage, strTanzAbfrage)
                strDiszNr = xTurnierart
                strTuartNr = xDisziplin
                strKlasNr = xKlasse
                strAKNr = xAlter
                tblTaenze = DbXOpenRecordset(dbDRANOVAN, strTanzAbfrage, LetzterParameter:=Me)
            End If
        Else
            strAKNr = -1
            strTuartNr = -1
            strKlasNr = -1
            strDiszNr = -1
            If IsNothing(tblTaenze) Then
                xAlter = strAKNr
                xKlasse = strTuartNr
                xDisziplin = strKlasNr
                xTurnierart = strDiszNr
                Call TaenzeErmitteln(xAlter, xKlasse, xDisziplin, xTurnierart, TaenzeArray, AnzTaenze, strDBLanguage, strTanzAbfrage)
                strDiszNr = xTurnierart
                strTuartNr = xDisziplin
                strKlasNr = xKlasse
                strAKNr = xAlter
                tblTaenze = DbXOpenRecordset(dbDRANOVAN, strTanzAbfrage, LetzterParameter:=Me)
            End If
        End If

        ' Each Art code fills one combo with Text shown and Nr as value, plus an "[alle]" entry:
        ' AK for age, K for class, D for discipline, A for tournament type and T for dance.
        strSQL = "SELECT * FROM Abkuerzung WHERE Art = 'AK' ORDER BY Text;"
        Me.tblAbkuerzung = DbXOpenRecordset(dbDRANOVAN, strSQL, TypeOfRecordset:=DAO.RecordsetTypeEnum.dbOpenSnapshot, LetzterParameter:=Me)
        Call DbTableToCombo(tblAbkuerzung, Me.cboAlter, "Text", "Nr", "[alle]")
        Call DbXCloseRecordset(tblAbkuerzung)
        strSQL = "SELECT * FROM Abkuerzung WHERE Art = 'K' ORDER BY Text;"
        Me.tblAbkuerzung = DbXOpenRecordset(dbDRANOVAN, strSQL, TypeOfRecordset:=DAO.RecordsetTypeEnum.dbOpenSnapshot, LetzterParameter:=Me)
        Call DbTableToCombo(tblAbkuerzung, Me.cboKlasse, "Text", "Nr", "[alle]")
        Call DbXCloseRecordset(tblAbkuerzung)
        strSQL = "SELECT * FROM Abkuerzung WHERE Art = 'D' ORDER BY Text;"
        Me.tblAbkuerzung = DbXOpenRecordset(dbDRANOVAN, strSQL, TypeOfRecordset:=DAO.RecordsetTypeEnum.dbOpenSnapshot, LetzterParameter:=Me)
        Call DbTableToCombo(tblAbkuerzung, Me.cboDisziplin, "Text", "Nr", "[alle]")
        Call DbXCloseRecordset(tblAbkuerzung)
        strSQL = "SELECT * FROM Abkuerzung WHERE Art = 'A' ORDER BY Text;"
        Me.tblAbkuerzung = DbXOpenRecordset(dbDRANOVAN, strSQL, TypeOfRecordset:=DAO.RecordsetTypeEnum.dbOpenSnapshot, LetzterParameter:=Me)
        Call DbTableToCombo(tblAbkuerzung, Me.cboTurnierart, "Text", "Nr", "[alle]")
        Call DbXCloseRecordset(tblAbkuerzung)
        strSQL = "SELECT * FROM abkuerzung WHERE art = 'T' ORDER BY text;"
        Me.tblAbkuerzung = DbXOpenRecordset(dbDRANOVAN, strSQL, TypeOfRecordset:=DAO.RecordsetTypeEnum.dbOpenSnapshot, LetzterParameter:=Me)
        Call DbTableToCombo(tblAbkuerzung, Me.cboTanz, "Text", "Nr", "[alle]")
        Call DbXCloseRecordset(tblAbkuerzung)

        ' An empty recordset leaves no row to show, so the form starts in new-record mode.
        If tblTaenze.RecordCount = 0 Then
            Call cmdNeu.PerformClick()
        Else
            ' A non-empty HWS.xDatenuebergabe also opens the form on a new record. The flag is
            ' then cleared, so this happens only once.
            If HWS.xDatenuebergabe = "" Then
                tblTaenze.MoveFirst()
                Call TblTaenzeToVar()
                NeuerSatz = False
            Else
                Call cmdNeu.PerformClick()
                HWS.xDatenuebergabe = ""
            End If
        End If

        ' The grid has seven columns: 0 holds the number, 1 to 4 the code texts, 5 (Rflg.) the
        ' Zeile value and 6 the dance.
        Me.grdTaenze.set_ColWidth(1, 1000)
        Me.grdTaenze.set_ColWidth(2, 1000)
        Me.grdTaenze.set_ColWidth(3, 1000)
        Me.grdTaenze.set_ColWidth(4, 1000)
        Me.grdTaenze.set_ColWidth(5, 300)
        Me.grdTaenze.set_ColWidth(6, 1700)
        Me.grdTaenze.Row = 0
        Me.grdTaenze.Col = 0
        Me.grdTaenze._Text = "Nr."
        Me.grdTaenze.Col = 1
        Me.grdTaenze._Text = "Disziplin"
        Me.grdTaenze.Col = 2
        Me.grdTaenze._Text = "Alter"
        Me.grdTaenze.Col = 3
        Me.grdTaenze._Text = "Klasse"
        Me.grdTaenze.Col = 4
        Me.grdTaenze._Text = "Tu-Art"
        Me.grdTaenze.Col = 5
        Me.grdTaenze._Text = "Rflg."
        Me.grdTaenze.Col = 6
        Me.grdTaenze._Text = "Tanz"

        ' Setting Rows to 1 keeps only the header row, so rows from an earlier load are dropped
        ' before refilling.
        Me.grdTaenze.Rows = 1
        If Me.Tag = "" Then
            ' The RIGHT JOINs keep every Taenze row even when a code has no Abkuerzung entry; each
            ' alias turns one code column into its text. The order is by discipline number, then
            ' by the age, class and tournament-type texts, then by Zeile.
            strSQL = "SELECT Taenze.Nr, Abkuerzung_2.Text as disziplin, Abkuerzung.Text as xalter, Abkuerzung_1.Text as klasse, Abkuerzung_4.Text as turnierart, Taenze.Zeile, Abkuerzung_3.Text as tanz " & _
                        "FROM (Abkuerzung AS Abkuerzung_3 RIGHT JOIN (Abkuerzung AS Abkuerzung_2 RIGHT JOIN (Abkuerzung AS Abkuerzung_1 RIGHT JOIN (Abkuerzung RIGHT JOIN Taenze ON Abkuerzung.Nr = Taenze.AlterNr) ON Abkuerzung_1.Nr = Taenze.Klasse) ON Abkuerzung_2.Nr = Taenze.Disziplin) ON Abkuerzung_3.Nr = Taenze.Tanz) LEFT JOIN Abkuerzung AS Abkuerzung_4 ON Taenze.Turnierart = Abkuerzung_4.Nr " & _
                        "ORDER BY Taenze.Disziplin, Abkuerzung.Text, Abkuerzung_1.Text, Abkuerzung_4.Text, Taenze.Zeile; "
        Else
            ' The Tag values are placed into the WHERE clause as they stand. With the Tag
            ' "3;7;12;20" the clause reads AlterNr = 3 AND Klasse = 7 AND Disziplin = 12 AND
            ' Turnierart = 20.
            strSQL_Extra = {"SELECT Taenze.Nr, Abkuerzung_2.Text as disziplin, Abkuerzung.Text as xalter, Abkuerzung_1.Text as klasse, Abkuerzung_4.Text as turnierart, Taenze.Zeile, Abkuerzung_3.Text as tanz " & _
                        "FROM (Abkuerzung AS Abkuerzung_3 RIGHT JOIN (Abkuerzung AS Abkuerzung_2 RIGHT JOIN " & _
                        "(Abkuerzung AS Abkuerzung_1 RIGHT JOIN (Abkuerzung RIGHT JOIN Taenze ON Abkuerzung.Nr = Taenze.AlterNr) " & _
                        "ON Abkuerzung_1.Nr = Taenze.Klasse) ON Abkuerzung_2.Nr = Taenze.Disziplin) ON Abkuerzung_3.Nr = Taenze.Tanz) " & _
                        "LEFT JOIN Abkuerzung AS Abkuerzung_4 ON Taenze.Turnierart = Abkuerzung_4.Nr " & _
                        "WHERE Taenze.AlterNr = ", vPar(0), _
                        "  AND Taenze.Klasse = ", vPar(1), _
                        "  AND Taenze.Disziplin = ", vPar(2), _
                        "  AND Taenze.Turnierart = ", vPar(3), _
                        " ORDER BY Taenze.Disziplin, Abkuerzung.Text, Abkuerzung_1.Text, Abkuerzung_4.Text, Taenze.Zeile; "}
            strSQL = Join(strSQL_Extra, "")
            rsTaenzeliste = DbXOpenRecordset(dbDRANOVAN, strSQL, TypeOfRecordset:=DAO.RecordsetTypeEnum.dbOpenSnapshot, LetzterParameter:=Me)
            ' If the exact match finds no rows, the query is built again without the Turnierart
            ' condition. With the example above, every row for 3, 7 and 12 is then listed,
            ' whatever its tournament type.
            If rsTaenzeliste.RecordCount = 0 Then
                strSQL_Extra = {"SELECT Taenze.Nr, Abkuerzung_2.Text as disziplin, Abkuerzung.Text as xalter, Abkuerzung_1.Text as klasse, " & _
                            "Abkuerzung_4.Text as turnierart, Taenze.Zeile, Abkuerzung_3.Text as tanz FROM (Abkuerzung AS Abkuerzung_3 " & _
                            "RIGHT JOIN (Abkuerzung AS Abkuerzung_2 RIGHT JOIN (Abkuerzung AS Abkuerzung_1 RIGHT JOIN (Abkuerzung RIGHT JOIN Taenze " & _
                            "ON Abkuerzung.Nr = Taenze.AlterNr) ON Abkuerzung_1.Nr = Taenze.Klasse) ON Abkuerzung_2.Nr = Taenze.Disziplin) " & _
                            "ON Abkuerzung_3.Nr = Taenze.Tanz) LEFT JOIN Abkuerzung AS Abkuerzung_4 ON Taenze.Turnierart = Abkuerzung_4.Nr " & _
                            "WHERE Taenze.AlterNr = ", vPar(0), _
                            "  AND Taenze.Klasse = ", vPar(1), _
                            "  AND Taenze.Disziplin = ", vPar(2), _
                            " ORDER BY Taenze.Disziplin, Abkuerzung.Text, Abkuerzung_1.Text, Abkuerzung_4.Text, Taenze.Zeile; "}
                strSQL = Join(strSQL_Extra, "")
            End If
            ' This recordset served only to count rows; the chosen query is opened again below for
            ' the fill.
            Call DbXCloseRecordset(rsTaenzeliste)
        End If
        rsTaenzeliste = DbXOpenRecordset(dbDRANOVAN, strSQL, TypeOfRecordset:=DAO.RecordsetTypeEnum.dbOpenSnapshot, LetzterParameter:=Me)
        While rsTaenzeliste.EOF = False
            ' Each row of the result appends one grid row and fills its seven cells. The Row and
            ' Col setters pick the cell that _Text writes to.
            Me.grdTaenze.Rows = Me.grdTaenze.Rows + 1
            Me.grdTaenze.Row = Me.grdTaenze.Rows - 1
            Me.grdTaenze.Col = 0
            Call DbTblToCtl(rsTaenzeliste, Me.grdTaenze._Text, "nr")
            Me.grdTaenze.Col = 1
            Call DbTblToCtl(rsTaenzeliste, Me.grdTaenze._Text, "disziplin")
            Me.grdTaenze.Col = 2
            Call DbTblToCtl(rsTaenzeliste, Me.grdTaenze._Text, "xalter")
            Me.grdTaenze.Col = 3
            Call DbTblToCtl(rsTaenzeliste, Me.grdTaenze._Text, "klasse")
            Me.grdTaenze.Col = 4
            Call DbTblToCtl(rsTaenzeliste, Me.grdTaenze._Text, "turnierart")
            Me.grdTaenze.Col = 5
            Call DbTblToCtl(rsTaenzeliste, Me.grdTaenze._Text, "zeile")
            Me.grdTaenze.Col = 6
            Call DbTblToCtl(rsTaenzeliste, Me.grdTaenze._Text, "tanz")
            rsTaenzeliste.MoveNext()
        End While
        Call DbXCloseRecordset(rsTaenzeliste)
    End Sub
End Class

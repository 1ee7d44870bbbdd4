' Lets the user page through, add, edit and delete rows of the person table, one at a time,
' through the dynaset rsKlubs. Each navigation button first saves the shown fields through
' VarTorsKlubs and KLUB.Save, then moves the cursor and reloads the controls with RsKlubsToVar.
' NeuerSatz stays true from AddNew until the next save or move, and saving a new row reopens the
' dynaset at its last row. Other code can start a new row or save by writing N or S into
' txtTrigger.
Option Strict Off
Option Explicit On
Friend Class frmKlubs
    Inherits System.Windows.Forms.Form
    Private KLUB As cKlub
    Dim ds As DAO.Recordset
    Dim rsKlubs As DAO.Recordset
    Dim tblHelp As DAO.Recordset
    ''' <summary>
    ''' True from cmdNeu until the next save or move; it makes VarTorsKlubs pass -1 as the number
    ''' and makes cmdSpeichern reopen the dynaset.
    ''' </summary>
    Dim NeuerSatz As Boolean 'Keine Mulis
    ''' <summary>
    ''' Holds Code_1 of the shown row and is set to 0 when a new row is begun.
    ''' </summary>
    Dim hCode_1 As Integer

    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        Call frmBrowseDaten.ExecBrowseDaten("Person", Me, dbDRANOVAN, "Nr;Vorname;Zuname", "Zuname", "Nr.;Klubart;Name", "Zuname", 0)

    End Sub

    Private Sub cmdFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFirst.Click

        ' Saving first keeps edits to the shown row from being lost when the cursor moves.
        cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())

        rsKlubs.MoveFirst()
        RsKlubsToVar()
        NeuerSatz = False

    End Sub

    Private Sub cmdLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLast.Click

        cmdSpeichern.PerformClick()

        rsKlubs.MoveLast()
        RsKlubsToVar()
        NeuerSatz = False

    End Sub

    Private Sub cmdListeDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListeDrucken.Click

    End Sub

    Private Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click
        On Error GoTo L0

        HWS.Antwort = DoMsg(31003)
        If HWS.Antwort = MsgBoxResult.Yes Then
            rsKlubs.Delete()
            ' After Delete the cursor stays on the deleted row, so it moves on. If that was the
            ' last row, the loop steps back until a row is current: deleting the last of three
            ' rows leaves the second shown.
            rsKlubs.MoveNext()
            Do While rsKlubs.EOF And Not rsKlubs.BOF
                rsKlubs.MovePrevious()
            Loop
            ' Both flags true means the table is now empty, so a blank new row is started instead
            ' of loading one.
            If rsKlubs.BOF And rsKlubs.EOF Then
                cmdNeu_Click(cmdNeu, New System.EventArgs())
                Exit Sub
            End If
        Else
            HWS.X = DoMsg(31009)
        End If
        RsKlubsToVar()
        Exit Sub
L0:
        Select Case Err.Number
            Case 3200 'kein aktueller Satz daher
                HWS.X = DoMsg(31025)
                Exit Sub
        End Select
    End Sub

    Private Sub cmdNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click
        On Error GoTo L0

        rsKlubs.AddNew()

        Call CtlLeersetzen(rsKlubs, txtName, "Zuname")
        Call CtlLeersetzen(rsKlubs, txtVorname, "Vorname")
        Call CtlLeersetzen(rsKlubs, cboBundesland, "Bundesland")

        NeuerSatz = True
        txtVorname.Focus()

        hCode_1 = 0
        Exit Sub
L0:
        Select Case Err.Number
            Case 5
                ' Error 5 skips the failing step; any other error is shown and no new record is started.
                Resume Next
            Case Else
                MessageBox.Show("[cmdNeu]: " & CStr(Err.Number) & ": " & Err.Description, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
    End Sub

    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click

        cmdSpeichern.PerformClick()

        rsKlubs.MoveNext()
        ' Moving past the last row shows a message and goes back to the last row, so the same row
        ' is shown again.
        If rsKlubs.EOF = True Then
            HWS.X = DoMsg(31007)
            rsKlubs.MoveLast()
        End If

        RsKlubsToVar()
        NeuerSatz = False

    End Sub

    Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click

        cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())

        rsKlubs.MovePrevious()
        ' Same rule at the start: stepping before the first row shows the message and stays on the
        ' first row.
        If rsKlubs.BOF = True Then
            HWS.X = DoMsg(31007)
            rsKlubs.MoveFirst()
        End If

        RsKlubsToVar()
        NeuerSatz = False
    End Sub

    Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click

        VarTorsKlubs()

        'NEU!!! Keine Mulis
        If NeuerSatz Then
            ' The row gets its number only on save, so the dynaset is reopened and moved to its
            ' last row. Writing KLUB.Nr into txtNr then runs txtNr_TextChanged, which finds that
            ' row and loads it.
            DbXCloseRecordset(rsKlubs)
            rsKlubs = DbXOpenRecordset(dbDRANOVAN, "person", DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
            rsKlubs.MoveLast()
            txtNr.Text = CStr(KLUB.Nr)
        End If

        NeuerSatz = False

    End Sub

    Private Sub frmKlubs_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call FensterPosLesen(Me, Nothing, Nothing)

        rsKlubs = DbXOpenRecordset(dbDRANOVAN, "person", DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
        tblHelp = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenTable, Me, "", 0, Nothing)

        ' Fills the Bundesland list from Abkuerzung rows with Art=BL, showing Text and keeping Nr,
        ' and adds a [keine] entry.
        Call DbTableToCombo(tblHelp, cboBundesland, "Text", "Nr", "[keine]", "Art=BL")
        tblHelp.Close()

        If xEntwicklung = 0 Then
            lblBundesland.Visible = False
            cboBundesland.Visible = False
        End If

        ' An empty table, or a value handed over in HWS.xDatenuebergabe, starts a new row;
        ' otherwise the first row is shown.
        If rsKlubs.RecordCount = 0 Then
            cmdNeu.PerformClick()
        Else
            If HWS.xDatenuebergabe = "" Then
                rsKlubs.MoveFirst()
                RsKlubsToVar()
                NeuerSatz = False
            Else
                cmdNeu.PerformClick()
            End If
        End If
    End Sub

    Private Sub frmKlubs_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closes the dynaset and stores the window position that Load restored.
        rsKlubs.Close()
        Call FensterPosSchreiben(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Copies Nr, Zuname, Vorname and Code_1 of the current row into the text boxes and hCode_1, so
    ''' a row must be current.
    ''' </summary>
    Private Sub RsKlubsToVar()

        Call DbTblToCtl(rsKlubs, txtNr.Text, "Nr")
        Call DbTblToCtl(rsKlubs, txtName.Text, "Zuname")
        Call DbTblToCtl(rsKlubs, txtVorname.Text, "Vorname")
        Call DbTblToKon(rsKlubs, hCode_1, "Code_1")

    End Sub

    Private Sub txtNr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.TextChanged
        ' Any change of the number, typed or set by code, searches the dynaset; Val turns text
        ' without leading digits into 0, so 'abc' searches for Nr = 0.
        rsKlubs.FindFirst("Nr = " & Val(txtNr.Text))
        If rsKlubs.NoMatch = True Then
            HWS.X = DoMsg(31010)
        Else
            Call RsKlubsToVar()
        End If
    End Sub

    Private Sub txtTrigger_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrigger.TextChanged
        ' Lets other code drive the form by writing a letter: N starts a new row, S saves, and
        ' anything else reports the form name and the letter.
        Select Case txtTrigger.Text
            Case "N"
                cmdNeu_Click(cmdNeu, New System.EventArgs())
            Case "S"
                cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
            Case Else
                HWS.X = DoMsg(31032, "frmKlubs/" & txtTrigger.Text)
        End Select
    End Sub

    Private Sub VarTorsKlubs()

        If NeuerSatz Then
            ' -1 marks a new record for Save; otherwise the number field must hold a number, or
            ' nothing is saved.
            KLUB.Nr = -1
        ElseIf IsNumeric(txtNr.Text) Then
            ' For example, txtNr '12' gives Nr 12, while '12a' fails IsNumeric and nothing is
            ' saved.
            KLUB.Nr = CInt(txtNr.Text)
        Else
            Exit Sub
        End If

        KLUB.Vorname = txtVorname.Text
        KLUB.Zuname = txtName.Text
    
        KLUB.Save()

    End Sub
End Class

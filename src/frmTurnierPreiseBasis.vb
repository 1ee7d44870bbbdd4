' Edits the prize-distribution rows of table Turnier_PreiseBasis for the tournament whose number
' stands in frmTurnierstammdaten, one record at a time through a DAO dynaset. Load opens the
' filtered recordset, fills the type combo with four entries whose ItemData is 1 to 4, and then
' either shows the first row or starts a new one. Every navigation button first saves through
' cmdSpeichern_Click, then moves and copies the fields into the controls. NeuerSatz is the shared
' state that tells saving whether the current row is new (-1) or existing (0).
Option Strict Off
Option Explicit On
Partial Friend Class frmTurnierPreiseBasis
  Inherits System.Windows.Forms.Form
  '--------------------------------------------------------------
  '-- In diesem Formular wird die Preisverteilung festgelegt
  '--------------------------------------------------------------
  '-- Preise müssen eingegeben werden
  '--------------------------------------------------------------
  '---------------------------------------------------
  '-- Formularvariablen
  '---------------------------------------------------

  Dim ds As DAO.Recordset
  ''' <summary>
  ''' Opened in Load and closed in FormClosed; every handler assumes it is open.
  ''' </summary>
  Dim tblTurnierPreisBasis As DAO.Recordset
  Dim tblHelp As DAO.Recordset
  ''' <summary>
  ''' -1 while an AddNew row is pending, 0 otherwise; saving calls Edit only when it is 0.
  ''' </summary>
  Dim NeuerSatz As Short
  Dim Antwort As Short
  Dim X As Short

  <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click

    Me.Close()

  End Sub
  Private Sub cmdFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFirst.Click

    ' Saving before the move writes the control values back; in DAO, moving while an Edit or
    ' AddNew is pending drops the changes.
    cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
    tblTurnierPreisBasis.MoveFirst()

    TblTurnierPreisBasisToVar()
    NeuerSatz = 0

  End Sub
  Private Sub cmdLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLast.Click

    cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
    tblTurnierPreisBasis.MoveLast()

    TblTurnierPreisBasisToVar()
    NeuerSatz = 0

  End Sub
  Private Sub cmdListeDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListeDrucken.Click


  End Sub
  Private Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click

    On Error GoTo L0

    ' Only a Yes answer deletes; any other answer shows message 31009 and redisplays the current
    ' row.
    Antwort = DoMsg(31003, "", Nothing)

    If Antwort = MsgBoxResult.Yes Then
      tblTurnierPreisBasis.Delete()
      ' The deleted row stays current until the move, so MoveNext steps to the row after it.
      tblTurnierPreisBasis.MoveNext()
      If tblTurnierPreisBasis.RecordCount = 0 Then
        cmdNeu_Click(cmdNeu, New System.EventArgs())
        Exit Sub
      End If
      ' If the last row was deleted, MoveNext lands on EOF. Example: with three rows, deleting the
      ' third gives EOF, and MovePrevious then shows the second.
      While tblTurnierPreisBasis.EOF
        tblTurnierPreisBasis.MovePrevious()
      End While
    Else
      X = DoMsg(31009, "", Nothing)
    End If

    TblTurnierPreisBasisToVar()
    Exit Sub


L0:
    ' Only error 3200 gets a message; any other error ends the sub without one.
    Select Case Err.Number
      Case 3200

        X = DoMsg(31025, "", Nothing)
    End Select
  End Sub
  Private Sub cmdNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click

    On Error GoTo L0

    tblTurnierPreisBasis.AddNew()
    ' Only Type and Text are cleared; txtNr and txtPlatz keep the values they already show.
    CtlLeersetzen(tblTurnierPreisBasis, cboType, "Type")
    CtlLeersetzen(tblTurnierPreisBasis, txtText, "Text")

    NeuerSatz = -1

    txtNr.Focus()

    Exit Sub

L0:
    Select Case Err.Number
      ' Error 5 skips the failing line; any other error leaves the sub.
      Case 5
        Resume Next
    End Select

    Exit Sub

  End Sub
  Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click

    cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
    tblTurnierPreisBasis.MoveNext()

    ' Moving past the last row shows message 31007 and returns to the last row, so the controls
    ' are never filled from EOF.
    If tblTurnierPreisBasis.EOF Then
      X = DoMsg(31007, "", Nothing)
      tblTurnierPreisBasis.MoveLast()
    End If

    TblTurnierPreisBasisToVar()
    NeuerSatz = 0

  End Sub
  Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click

    cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
    tblTurnierPreisBasis.MovePrevious()

    If tblTurnierPreisBasis.BOF Then
      X = DoMsg(31007, "", Nothing)
      tblTurnierPreisBasis.MoveFirst()
    End If

    TblTurnierPreisBasisToVar()
    NeuerSatz = 0

  End Sub
  Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click

    ' A new row is already in add mode, so Edit is skipped; resetting to 0 afterwards makes the
    ' next save edit the stored row.
    If NeuerSatz = 0 Then tblTurnierPreisBasis.Edit()
    VarToTblTurnierPreiseBasis()
    NeuerSatz = 0

  End Sub
  Private Sub frmTurnierPreiseBasis_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    Dim SQL As String

    FensterPosLesen(Me, Nothing, Nothing)

    ' Val ignores trailing text, so "12abc" gives Nr = 12, and text with no leading digits gives
    ' 0.
    SQL = "SELECT * FROM Turnier_PreiseBasis WHERE Nr = " & CLng(Val(frmTurnierstammdaten.txtNr.Text))

    tblTurnierPreisBasis = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)

    cboType.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("erhalten alle Paare", 1))
    cboType.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("erhalten alle Finalisten", 2))
    cboType.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("erhalten alle x ersten Paare", 3))
    cboType.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("erhalten alle 1., 2., ...", 4))

    txtNr.Text = frmTurnierstammdaten.txtNr.Text

    ' An empty result starts a new record, and so does a non-empty xDatenuebergabe; only otherwise
    ' is the first row shown.
    If tblTurnierPreisBasis.RecordCount = 0 Then
      cmdNeu_Click(cmdNeu, New System.EventArgs())
    ElseIf xDatenuebergabe = "" Then
      tblTurnierPreisBasis.MoveFirst()
      TblTurnierPreisBasisToVar()
      NeuerSatz = 0
    Else
      cmdNeu_Click(cmdNeu, New System.EventArgs())
    End If

  End Sub
  Private Sub frmTurnierPreiseBasis_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    tblTurnierPreisBasis.Close()
    FensterPosSchreiben(Me, Nothing)

  End Sub
  Private Sub TblTurnierPreisBasisToVar()

    DbTblToCtl(tblTurnierPreisBasis, txtNr, "Nr")
    DbTblToCtl(tblTurnierPreisBasis, cboType, "Type")
    DbTblToCtl(tblTurnierPreisBasis, txtPlatz, "Platz")
    DbTblToCtl(tblTurnierPreisBasis, txtText, "Text")

  End Sub
  ''' <summary>
  ''' Copies all four controls into the current row and stores it with DbXUpdate.
  ''' </summary>
  Private Sub VarToTblTurnierPreiseBasis()

    DbCtlToTbl(tblTurnierPreisBasis, txtNr, "Nr")
    DbCtlToTbl(tblTurnierPreisBasis, cboType, "Type")
    DbCtlToTbl(tblTurnierPreisBasis, txtPlatz, "Platz")
    DbCtlToTbl(tblTurnierPreisBasis, txtText, "Text")

    DbXUpdate(tblTurnierPreisBasis)

    ' -1 counts as True here. The search uses the Platz text and the type's ItemData: with Platz
    ' "3" and "erhalten alle Finalisten" it becomes "Platz = 3 AND Type = 2".
    If NeuerSatz Then
      ' DbXUpdate requeries, which leaves no bookmark valid, so the new record is found again by
      ' its key and made current, and its Nr can be read back.
      tblTurnierPreisBasis.FindFirst("Platz = " & Val(txtPlatz.Text) & " AND Type = " & Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboType, cboType.SelectedIndex))
      DbTblToCtl(tblTurnierPreisBasis, txtNr, "Nr")
    End If

  End Sub
End Class

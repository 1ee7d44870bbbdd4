' Copies one tournament's records to another tournament number, one table per ticked checkbox, and
' shows each table's copy result in the label beside it. Every copy goes through TabelleKopieren,
' which takes the source and target numbers and lines. When the archive box is ticked, it also
' gets a database name and a prefix; otherwise it gets empty strings. Callers may set openNr,
' openZeile and openRunde before the form loads, so the form opens already filled in. Leaving the
' source number fills cboZeile, which must happen before a line can be selected.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmToolDatenKopieren
#Region "Deklarationen"

    ''' <summary>
    ''' Only used in txtNrAlt_Leave, which opens and closes it within one call.
    ''' </summary>
    Private rsTemp As DAO.Recordset
    Private SQLStmt As String
    ''' <summary>
    ''' Set by the caller before the form is shown; zero means no preset, and then Load leaves the
    ''' fields alone.
    ''' </summary>
    Public openNr As Integer
    Public openZeile As Integer
    Public openRunde As Integer

#End Region


    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The blocks run in a fixed order: master data, classes, rounds, participants, schedule. CInt
    ''' throws on a non-numeric number field. If that happens partway through, the tables already
    ''' copied stay copied.
    ''' </summary>
    Private Sub cmdKopieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKopieren.Click
        'Turniernr archivieren
        Dim sDbName, sNamePrefiks2, TableName As String
        Dim lTurnierNrFrom, lZeileFrom, lRundeFrom, lTurnierNrTo, lZeileTo As Integer
        Dim bCopyTagesordnung As Boolean

        ' Both archive values are passed unchanged to every TabelleKopieren call below.
        If Me.chkTurnierArchivieren.Checked = True Then  'archivieren
            sDbName = "DRANOVAN"
            sNamePrefiks2 = "DRANOVAN-Archiv"
        Else
            sDbName = ""
            sNamePrefiks2 = ""
        End If
        'Turnier-Stammdaten
        If chkTurnierStammdaten.CheckState Then
            TableName = "Turnier_Stammdaten"
            lTurnierNrFrom = CInt(txtNrAlt.Text)
            ' The same 99999 goes in for source and target line in every table-wide copy. Only the
            ' participant branch with a chosen line passes anything else.
            lZeileFrom = 99999
            lTurnierNrTo = CInt(txtNrNeu.Text)
            lZeileTo = 99999
            bCopyTagesordnung = False
            lblAnzTurnierSD.Text = CStr(TabelleKopieren(TableName, lTurnierNrFrom, lZeileFrom, lTurnierNrTo, lZeileTo, bCopyTagesordnung, sDbName, sNamePrefiks2))
        End If

        'Klassen
        If chkKlassenStammdaten.CheckState Then
            TableName = "Turnier_Klassen"
            lTurnierNrFrom = CInt(txtNrAlt.Text)
            lZeileFrom = 99999
            lTurnierNrTo = CInt(txtNrNeu.Text)
            lZeileTo = 99999
            bCopyTagesordnung = False
            lblAnzKlassenSD.Text = CStr(TabelleKopieren(TableName, lTurnierNrFrom, lZeileFrom, lTurnierNrTo, lZeileTo, bCopyTagesordnung, sDbName, sNamePrefiks2))
        End If


        'Runden
        If chkRundenStammdaten.CheckState Then
            TableName = "Turnier_Runden"
            lTurnierNrFrom = CInt(txtNrAlt.Text)
            lZeileFrom = 99999
            lTurnierNrTo = CInt(txtNrNeu.Text)
            lZeileTo = 99999
            bCopyTagesordnung = False
            lblAnzRundenSD.Text = CStr(TabelleKopieren(TableName, lTurnierNrFrom, lZeileFrom, lTurnierNrTo, lZeileTo, bCopyTagesordnung, sDbName, sNamePrefiks2))
        End If

        'Teilnehmer
        If chkTurnierteilnehmer.CheckState Then
            ' With no line selected, participants are copied like the other tables. Otherwise the
            ' chosen line's ItemData is used as both source and target line, so the line number
            ' stays the same in the new tournament.
            If cboZeile.SelectedIndex = -1 Then
                TableName = "Turnier_Teilnehmer"
                lTurnierNrFrom = CInt(txtNrAlt.Text)
                lZeileFrom = 99999
                lTurnierNrTo = CInt(txtNrNeu.Text)
                lZeileTo = 99999
                bCopyTagesordnung = False
                lblAnzTurnierteilnehmer.Text = CStr(TabelleKopieren(TableName, lTurnierNrFrom, lZeileFrom, lTurnierNrTo, lZeileTo, bCopyTagesordnung, sDbName, sNamePrefiks2))
            Else
                TableName = "Turnier_Teilnehmer"
                lTurnierNrFrom = CInt(txtNrAlt.Text)
                lZeileFrom = CInt(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))
                lTurnierNrTo = CInt(txtNrNeu.Text)
                lZeileTo = CInt(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))
                bCopyTagesordnung = False
                lblAnzTurnierteilnehmer.Text = CStr(TabelleKopieren(TableName, lTurnierNrFrom, lZeileFrom, lTurnierNrTo, lZeileTo, bCopyTagesordnung, sDbName, sNamePrefiks2))
            End If
        End If
        'Ablaufplan
        If chkAblaufplan.CheckState Then
            TableName = "Turnier_Abfolge"
            lTurnierNrFrom = CInt(txtNrAlt.Text)
            lZeileFrom = 99999
            lTurnierNrTo = CInt(txtNrNeu.Text)
            lZeileTo = 99999
            bCopyTagesordnung = False
            lblAnzAblaufplan.Text = CStr(TabelleKopieren(TableName, lTurnierNrFrom, lZeileFrom, lTurnierNrTo, lZeileTo, bCopyTagesordnung, sDbName, sNamePrefiks2))
        End If

    End Sub


    Private Sub frmToolDatenKopieren_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short

        ' Restores the saved window position; FormClosed stores it again.
        Utilities.FensterPosLesen(Me, Nothing, Nothing)
        If Me.openNr <> 0 Then
            txtNrAlt.Text = CStr(Me.openNr)
            ' Setting Text does not raise Leave, so the handler is called directly to fill
            ' cboZeile before searching it.
            txtNrAlt_Leave(txtNrAlt, New System.EventArgs())
            Me.cboZeile.SelectedIndex = -1
            ' The loop does not stop at a match, so if several items carry openZeile, the last one
            ' stays selected. If none matches, the index stays at -1.
            For i = 0 To cboZeile.Items.Count - 1
                If VB6.GetItemData(cboZeile, i) = Me.openZeile Then
                    cboZeile.SelectedIndex = i
                End If
            Next i
            ' A round of zero is shown as an empty field.
            If Me.openRunde <> 0 Then
                txtRunde.Text = CStr(Me.openRunde)
            Else
                txtRunde.Text = ""
            End If
        End If

    End Sub


    Private Sub frmToolDatenKopieren_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Utilities.FensterPosSchreiben(Me, Nothing)
    End Sub


    Private Sub txtNrAlt_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNrAlt.Leave
        'Auswahl für Zeile
        '------------------
        If txtNrAlt.Text <> "" Then
            ' The query returns class rows for all tournaments. The restriction to the entered
            ' number is passed as the criterion to DbTableToCombo.
            SQLStmt = "SELECT DISTINCTROW Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr;"
            rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
            Try
                ' Str puts a leading space before positive numbers; Trim removes it so the
                ' criterion reads, for example, Nr=12.
                DbTableToCombo(rsTemp, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "Nr=" & Trim(Str(CDbl(txtNrAlt.Text))))
            Finally
                ' Runs even if filling the combo throws, so the recordset is always closed.
                DbXCloseRecordset(rsTemp)
            End Try

        End If
    End Sub

    Private Sub txtNrNeu_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNrNeu.LostFocus
        Dim lReturn As Long
        ' An empty target number offers archiving. On Yes, the target becomes the source number,
        ' the archive option is ticked and master data is selected. The copy itself still waits
        ' for cmdKopieren.
        If Trim(txtNrNeu.Text) = "" Then
            'Datei archivieren?
            lReturn = MessageBox.Show("Aktuelles Turnier archivieren?", "DRANOVAN", MessageBoxButtons.YesNo)
            ' DialogResult.Yes has the same value as vbYes, so the comparison works through the
            ' Long.
            If lReturn = vbYes Then
                chkTurnierArchivieren.Checked = True
                txtNrNeu.Text = txtNrAlt.Text
                chkTurnierStammdaten.Checked = True
            End If

        End If
    End Sub

End Class

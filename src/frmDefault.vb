' Lets the user pick a tournament number, a class row and a round, then finds the stream value for
' that round and passes it to AktuelleRundeSchreiben. The class combo is filled from
' Turnier_Klassen, joined with the Abkuerzung lookups, both on load and whenever the number field
' loses focus. In both cases the row last stored in the private ini file is preselected. Saving
' checks Turnier_Abfolge first and falls back to Turnier_Klassen. Window position is restored on
' load and saved on close.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmDefault
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Class list recordset that feeds cboZeile; it is reassigned by both the load handler and
	''' txtNr_Leave.
	''' </summary>
	Private tblTurnierklassen As DAO.Recordset
	
	'Form wird entladen.
	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		
		Me.Close()
		
	End Sub
	
	Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
		
		' Hands browsing of Turnier_Stammdaten, with columns Nr, Datum and Ort, to frmBrowseDaten,
		' passing this form.
		frmBrowseDaten.ExecBrowseDaten("Turnier_Stammdaten", Me, dbDRANOVAN, "Nr;Datum;Ort", "Ort", "Nr;Datum;Ort", "Ort", 0)
		
		
	End Sub
	
	'Default aktualisieren.
    Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
        Dim tblTurnier_Abfolge As DAO.Recordset
        Dim strQuery As String
        Dim strStream As Short
        Dim intMsgBoxReturn As Short
        Dim tblTurnier_Klassen As DAO.Recordset

        ' Without a selected class there is no row number to look up, so saving does nothing.
        If cboZeile.SelectedIndex < 0 Then
            Exit Sub
        End If

        ' Val turns empty or non-numeric text into 0, so an empty round field queries Runde = 0
        ' rather than building broken SQL.
        strQuery = "SELECT * FROM Turnier_Abfolge WHERE Nr = " & Val(txtNr.Text) & " AND " & "Zeile = " & Val(CStr(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))) & "  AND Runde = " & Val(txtRunde.Text) & ";"

        tblTurnier_Abfolge = DbXOpenRecordset(dbDRANOVAN, strQuery, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)


        ' No sequence entry exists yet for this round, so the stream comes from the class
        ' definition instead.
        If tblTurnier_Abfolge.RecordCount = 0 Then

            strQuery = "Turnier_Klassen"
            tblTurnier_Klassen = DbXOpenRecordset(dbDRANOVAN, strQuery, DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Klassen_Index", 0, Nothing)
            With tblTurnier_Klassen
                ' The item data of the selected combo entry serves as the Zeile value.
                .FindFirst("Nr =" & Val(txtNr.Text) & " AND Zeile = " & Val(CStr(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))))
                If .NoMatch Then
                    ' If the class is not found either, a message is shown and the stream falls
                    ' back to 1.
                    intMsgBoxReturn = DoMsg(31010, "", Nothing)
                    strStream = 1
                Else
                    ' Reads the Stream column of the found class into strStream.
                    DbTblToKon(tblTurnier_Klassen, strStream, "Stream")
                End If

            End With
            DbXCloseRecordset(tblTurnier_Klassen)

        Else

            ' An existing sequence entry for this round supplies the stream directly.
            DbTblToKon(tblTurnier_Abfolge, strStream, "Stream")

        End If

        DbXCloseRecordset(tblTurnier_Abfolge)

        ' Str gives a leading space for positive numbers (3 becomes " 3"), which Val ignores, so
        ' this matches the CStr form used in the queries.
        AktuelleRundeSchreiben(Val(txtNr.Text), Val(Str(VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))), Val(txtRunde.Text), strStream)

    End Sub
	
	'Form wird geladen.
	Private Sub frmDefault_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim strQueryTurnierklassen As String
		Dim i As Short
		Dim strDefaultZeile As String
		Dim strDefaultNr As String
		
		' Restores the stored window position.
		Call FensterPosLesen(Me, Nothing, Nothing)
		
		' Last used tournament number, empty if none is stored.
		txtNr.Text = PrivIniLesen("Nr", "", "")
		
		'Turnierklasse in Pulldown eintragen.
		
		strQueryTurnierklassen = "SELECT Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, " & "AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk " & "FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) " & "LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) " & "LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) " & "LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr " & "WHERE Turnier_Klassen.Nr = " & Val(txtNr.Text) & ";"
		
		
		tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, strQueryTurnierklassen, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
		' The four listed columns form the combo entries, with Zeile as the key value.
		Call DbTableToCombo(tblTurnierklassen, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "")
		
		'Letzte gewaehlte Klasse heraussuchen.
		strDefaultZeile = PrivIniLesen("Zeile", "1", "")
		
		' If no entry matches the stored row, nothing is selected and saving stays inactive until
		' the user picks a class.
		For i = 0 To cboZeile.Items.Count - 1
			
			If VB6.GetItemData(cboZeile, i) = CDbl(strDefaultZeile) Then
				cboZeile.SelectedIndex = i
				Exit For
			End If
			
		Next 
		
		'Letzte gewaehlte Runde heraussuchen.
		txtRunde.Text = PrivIniLesen("Runde", "", "")
		
		strDefaultNr = PrivIniLesen("TreeNrQuick", "", "")
		
		If strDefaultNr <> "" Then
			Exit Sub
		End If
		
	End Sub
	
	Private Sub frmDefault_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		' Stores the window position, the counterpart of FensterPosLesen on load.
		Call FensterPosSchreiben(Me, Nothing)
		
	End Sub
	
	''' <summary>
	''' Rebuilds the class list for the newly entered number, using the same query and preselection
	''' as the load handler.
	''' </summary>
	Private Sub txtNr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNr.Leave
		Dim strQueryTurnierklassen As String
		Dim strDefaultZeile As String
		Dim i As Short
		
		'Turnierklasse in Pulldown eintragen.
		strQueryTurnierklassen = "SELECT Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, " & "AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk " & "FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) " & "LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) " & "LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) " & "LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr " & "WHERE Turnier_Klassen.Nr = " & Val(txtNr.Text) & ";"
		
		tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, strQueryTurnierklassen, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
		Call DbTableToCombo(tblTurnierklassen, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "")
		
		'Letzte gewaehlte Klasse heraussuchen.
		strDefaultZeile = PrivIniLesen("Zeile", "1", "")
		
		For i = 0 To cboZeile.Items.Count - 1
			
			If VB6.GetItemData(cboZeile, i) = CDbl(strDefaultZeile) Then
				cboZeile.SelectedIndex = i
				Exit For
			End If
			
		Next 
		
	End Sub
	
End Class

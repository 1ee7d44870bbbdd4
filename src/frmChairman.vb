Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Public Class frmChairman
    Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	Private Sub chairman_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		Call FensterPosSchreiben(Me, Nothing)
	End Sub
	
	Private Sub chairman_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim rs As DAO.Recordset
		Dim sql As String
		
		Call FensterPosLesen(Me, Nothing, Nothing)
		
		' The combo lists one entry per chairman row, ordered by area (Flaeche).
		sql = "SELECT wr.Nr AS nr, wr.Flaeche, wr.pin, wr.art, wr.Name AS WRNr, CONCAT(ep.Zuname,' ',ep.Vorname) AS wrname FROM turnier_wertungsrichter wr INNER JOIN einzelperson ep ON wr.Name = ep.Nr WHERE wr.Nr = " & aktuell.Nr & "  AND wr.art = 'CM' ORDER BY wr.Flaeche;"
		rs = DbXOpenRecordset(dbDRANOVAN, sql, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 64, Nothing)
		Call DbTableToCombo(rs, cboChairman, "wrname", "WRNr", "", "")
		Call DbXCloseRecordset(rs)
		
	End Sub
	
	Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
		Close()
	End Sub
	
	Private Sub cmdSpeichernPIN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpeichernPIN.Click
		Dim sql As String
		Dim pin As Long
		Dim wrNr As Long
		
		' The boxes are compared as trimmed text, so "07" and "7" count as different.
		If Trim(txtChairmanPIN1.Text) <> Trim(txtChairmanPIN2.Text) Then
			MsgBox("PIN unterschiedlich / PIN differs")
		Else
			' Example: 10 gives 160/22 = 7.27, Int gives 7, /2 gives 3.5, rounded away from zero
			' gives 4; non-numeric text gives 0.
			pin = CLng(System.Math.Round(Int(Val(txtChairmanPIN1.Text) * 16 / 22) / 2, MidpointRounding.AwayFromZero))
			wrNr = VB6.GetItemData(cboChairman, cboChairman.SelectedIndex)

            ' Name is the same column the load query returned as WRNr.
            sql = "UPDATE turnier_wertungsrichter SET pin = " & pin & " WHERE Name = " & wrNr & "  AND Nr = " & aktuell.Nr & ";"
            Call DbXExecute(dbDRANOVAN, sql, 64, 0, Nothing)
        End If
    End Sub
End Class

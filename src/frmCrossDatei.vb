' Edits which detail records are linked to main row 1 through a link table, shown in a grid whose
' header row holds the detail field names. Loading reads the link records into the grid. The combo
' box fills the selected grid row from a chosen detail record. Saving walks the grid rows, finds
' each row's detail record by its cell values and writes a link record keyed by the grid row
' number. Data rows start at grid row 1, below the header.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmCrossDatei
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' The link table is read through dsLink and written through tblLink. Detail records are found
	''' by Nr through tblDetail and by field values through dsDetail.
	''' </summary>
	Private dsLink As DAO.Recordset
	Private tblLink As DAO.Recordset
	Private tblDetail As DAO.Recordset
	Private dsDetail As DAO.Recordset
	Private DB As DAO.Database

	Private Sub cboDetail_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDetail.SelectedIndexChanged
		Dim Kon
		' Row 0 is the header, so a detail record can only be placed into a data row.
		If grdDetail.Row = 0 Then
            HWS.X = DoMsg(31013, "", Nothing)
			Exit Sub
		End If
        grdDetail.Col = 0
		
		'----- Daten anzeigen, die verlinkt sind -----
		tblDetail.FindFirst("Nr = " & VB6.GetItemData(cboDetail, cboDetail.SelectedIndex))
		If tblDetail.NoMatch = True Then
            HWS.X = DoMsg(31011, "", Nothing)
		End If
		' Grid column Kon - 1 receives field Kon, matching the header layout set in Load.
		For Kon = 1 To maxAnzFelder
			grdDetail.Col = Kon - 1
			DbTblToKon(tblDetail, grdDetail.CtlText, Feldname(Kon))
		Next 
	End Sub

	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub

	Private Sub cmdDetailNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDetailNeu.Click
		xrfrmDetail.ShowDialog()
		' The combo is refilled so that records added in the detail dialog become selectable.
		DbTableToCombo(tblDetail, cboDetail, Feldname(1), "Nr")
	End Sub

	Private Sub cmdLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoeschen.Click
		If grdDetail.Row = 0 Then
            HWS.X = DoMsg(31014, "", Nothing)
		Else
            grdDetail.Col = 0
			' Only the cells are blanked. On save, a row whose first cell is empty after trimming
			' is skipped.
			grdDetail.CtlText = ""
            grdDetail.Col = 1
			grdDetail.CtlText = ""
		End If
	End Sub

	Private Sub cmdNeu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click
		grdDetail.Rows = grdDetail.Rows + 1
		grdDetail.Row = grdDetail.Rows - 1
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' Saving runs before closing, so OK keeps the grid contents, while Abbrechen alone closes
		' without saving.
		cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())
		cmdAbbrechen_Click(cmdAbbrechen, New System.EventArgs())
	End Sub

	Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
        grdDetail.Row = 1
		VarToTblLink()
	End Sub

	Private Sub frmCrossDatei_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim Kon As Integer
		
		dsLink = xrDB.CreateDynaset(xrtblNameLink)
		tblLink = xrDB.OpenTable(xrtblNameLink)
		tblDetail = xrDB.OpenTable(xrtblNameDetail)
		dsDetail = xrDB.CreateDynaset(xrtblNameDetail)
		
		DbTableToCombo(tblDetail, cboDetail, Feldname(1), "Nr")
		grdDetail.Row = 0
        grdDetail.Col = 0
		For Kon = 1 To maxAnzFelder
            grdDetail.Col = Kon - 1
            grdDetail.set_ColWidth(Kon - 1, 2500)
			grdDetail.CtlText = Feldname(Kon)
		Next Kon
		
		' With no link records at all, an empty data row is added so entry can start. Otherwise
		' the existing links are loaded.
		If tblLink.RecordCount = 0 Then
			cmdNeu_Click(cmdNeu, New System.EventArgs())
			Exit Sub
		End If
		
		tblLinkToVar()
	End Sub

	Private Sub tblLinkToVar()
		Dim ZUBu As String
		Dim Kon
		Dim Such
		
		' Only link records belonging to main row 1 are read, in the order FindNext visits them.
		Such = xrtblNameMain & "_Zeile = 1"
		dsLink.FindFirst(Such)
		Do While dsLink.NoMatch = False
			tblDetail.FindFirst("Nr = " & dsLink.Fields(xrtblNameDetail & "_Nr").Value)
			' A link pointing to a missing detail record is reported and skipped, so it gets no
			' grid row.
			If tblDetail.NoMatch = True Then
				HWS.X = DoMsg(31011, "", Nothing)
				dsLink.FindNext(Such)
				Continue Do
			End If
			For Kon = 1 To maxAnzFelder
				If Kon = 1 Then
					ZUBu = tblDetail.Fields(Feldname(Kon)).Value
				Else
					' Fields are joined with tabs because AddItem spreads a tab-separated string
					' across the columns.
					ZUBu = ZUBu & ControlChars.Tab + tblDetail.Fields(Feldname(Kon)).Value
				End If
			Next 
			grdDetail.AddItem(ZUBu)
			dsLink.FindNext(Such)
		Loop 
	End Sub
	
	Private Sub VarToTblLink()
		Dim Kon
		Dim Zei As Short
		Dim Such
		
		' Zei runs from 2 to Rows, so grid rows 1 to Rows - 1 are read and the header is skipped.
		' With 3 grid rows, rows 1 and 2 are saved as link Zeile 1 and 2.
		For Zei = 2 To grdDetail.Rows
            grdDetail.Row = Zei - 1
			For Kon = 1 To maxAnzFelder
                grdDetail.Col = Kon - 1
				FeldInhalt(Kon) = grdDetail.CtlText
			Next Kon
			
			If Trim(FeldInhalt(1)) <> "" Then
				Such = ""
				For Kon = 1 To maxAnzFelder
					If FeldInhalt(Kon) <> "" Then
						If Such <> "" Then
							Such = Such & " AND "
						End If
						' Each non-empty cell adds a LIKE condition with single quotes doubled.
						' For a first field F1, cells "A'B" and "" give [F1] LIKE 'A''B'.
						Such = Such & "[" & Feldname(Kon) & "] LIKE '" & Replace(FeldInhalt(Kon), "'", "''") & "'"
					End If
				Next Kon
				
				' The first matching detail record is used. With no match, the row is reported and
				' not linked.
				dsDetail.FindFirst(Such)
				If dsDetail.NoMatch Then
                    HWS.X = DoMsg(31011, "", Nothing)
                    Continue For
				End If
				
				' An existing link for this grid row is overwritten; otherwise a new one is added,
				' so saving twice does not duplicate links.
				tblLink.FindFirst(xrtblNameMain & "_Zeile = 1 AND Zeile = " & (Zei - 1))
				If tblLink.NoMatch Then
					tblLink.AddNew()
				Else
					tblLink.Edit()
				End If
				
                tblLink.Fields(xrtblNameMain & "_Zeile").Value = 1
                tblLink.Fields("Zeile").Value = Zei - 1
                tblLink.Fields(xrtblNameDetail & "_Nr").Value = dsDetail.Fields("Nr").Value
				DbXUpdate(tblLink)
			End If
		Next Zei
	End Sub
End Class

Option Strict Off
Option Explicit On
Friend Class frmCheckInEntry
	Inherits System.Windows.Forms.Form
	
	Dim xNr%, xZeile%
	
	Private Sub frmCheckInEntry_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim myCheckIn As New DRANOVAN.frmCheckIn
        Dim xNr%, xZeile%
        Dim pKla%, pKlaMax%
        Dim rs As DAO.Recordset
        ' The starting class number comes from the private ini key "Nr"; pKlaMax keeps it so the
        ' next loop stops once Nr changes.
        pKla = PrivIniLesen("Nr", "", "")
        pKlaMax = pKla
        rs = DbXOpenRecordset(dbDRANOVAN, "Turnier_Klassen", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Klassen_Index", 0, Nothing)
        ' Finds the first indexed row of that class with a positive Zeile; if there is none, rs
        ' ends at EOF.
        Do Until rs.EOF
            If rs.Fields("Nr").Value = pKla And rs.Fields("Zeile").Value > 0 Then Exit Do
            rs.MoveNext()
        Loop
        ' Opens one minimized check-in form per row of this class, reading pKla from each next
        ' row.
        Do Until rs.EOF Or pKla <> pKlaMax
            DbTblToKon(rs, xZeile, "Zeile")
            glbCheckInWinState = 9999
            glbCheckInZeile = xZeile
            myCheckIn = New frmCheckIn
            myCheckIn.Show()
            myCheckIn.WindowState = System.Windows.Forms.FormWindowState.Minimized
            ' Waits, pumping window messages, until glbCheckInWinState becomes 1.
            Do Until glbCheckInWinState = 1
                System.Windows.Forms.Application.DoEvents()
            Loop
            rs.MoveNext()
            If Not rs.EOF Then
                DbTblToKon(rs, pKla, "Nr")
            End If
        Loop
        rs.Close()
        ' One more check-in form opens with Zeile 9999, even when no rows matched.
        glbCheckInWinState = 9999
        glbCheckInZeile = 9999
        myCheckIn = New frmCheckIn
        myCheckIn.Show()
        myCheckIn.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Do Until glbCheckInWinState = 1
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub
	
	Private Sub Form_Load()
		' Restores the saved window position.
		FensterPosLesen(Me, Nothing, Nothing)
	End Sub
	
	Private Sub Form_Unload(ByRef Cancel As Short)
		FensterPosSchreiben(Me, Nothing)
	End Sub
End Class

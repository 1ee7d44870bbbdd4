''' <summary>
''' Fills grdKlassen with one row per class line of the current tournament (Aktuell.Nr), reading the
''' Zeile values from Turnier_Klassen in ascending order and turning each into a label with
''' Allgemeines.TurnierklasseBezeichnung using "B". Column 0 is sized by converting the grid width
''' from pixels to twips (1440 per inch divided by DpiX), minus 100. Rows are added only as needed,
''' and data starts at row 1, so row 0 is left unchanged. With no matching records the loop never
''' runs. A mouse-down on the grid stores the current cell text in the shared field hText and prints
''' it to debug output.
''' </summary>
Friend Class frmAblaufErstellen
	Inherits System.Windows.Forms.Form

    Private Sub frmAblaufErstellen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim RsTCL As DAO.Recordset
        Dim hNr As Integer
        Dim hTCl As New cTurnierklassen
        hNr = Aktuell.Nr
        With Me.grdKlassen
            Using g As System.Drawing.Graphics = Me.CreateGraphics()
                .ColWidth(0) = CInt(grdKlassen.Width * 1440 / g.DpiX) - 100
            End Using
            Dim SQL As String = "SELECT Zeile FROM Turnier_Klassen WHERE Nr = " & Aktuell.Nr & " ORDER BY Zeile;"
            RsTCL = Utilities.DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
            If RsTCL.RecordCount > 0 Then
                RsTCL.MoveFirst()
            End If
            .Row = 0
            Do While Not RsTCL.EOF = True
                Dim hZeile As Integer
                Utilities.DbTblToKon(RsTCL, hZeile, "Zeile")
                If .Row + 1 >= .Rows Then
                    .Rows = .Rows + 1
                End If
                .Row = .Row + 1
                .Col = 0
                .CtlText = Allgemeines.TurnierklasseBezeichnung(hNr, hZeile, "B")
                RsTCL.MoveNext()
            Loop
            RsTCL.Close()
        End With

    End Sub

    Dim hText As String

	Private Sub grdKlassen_MouseDownEvent(ByVal eventSender As Object, ByVal eventArgs As AxMSGrid.GridEvents_MouseDownEvent) Handles grdKlassen.MouseDownEvent
        hText = Me.grdKlassen.CtlText
        Debug.Print(hText)
	End Sub
End Class

Option Strict Off
Option Explicit On

Partial Class frmDoppelstartsErmitteln

    ''' <summary>
    ''' Lists in Grid1 every couple (same Herr and Dame) entered in more than one class of
    ''' tournament xNr: one row per entry with start number, couple and class.
    ''' </summary>
    Private Sub DoppelstartsErmitteln(ByVal xNr As Integer)
        Dim qdDoppelstarts As Object
        Dim rs As DAO.Recordset
        Dim SQLStmt As String
        Dim hPaar, hZeile As Integer
        Dim hHerrVorname, hHerrZuname, hDameVorname, hDameZuname As String

        ' The EXISTS subquery keeps an entry only if another row of the same tournament has the
        ' same Herr and the same Dame but a different Zeile. The LEFT JOINs keep an entry even
        ' when a person number has no Einzelperson row. Sorting by Herr, Dame and Zeile puts all
        ' entries of one couple next to each other. Example: Herr 12 / Dame 34 entered in Zeile 2
        ' and Zeile 5 gives two rows.
        SQLStmt = "SELECT TT.Paar, TT.Zeile, EPHerr.Vorname AS HerrVorname, EPHerr.Zuname AS HerrZuname, EPDame.Vorname AS DameVorname, EPDame.Zuname AS DameZuname" & _
            " FROM (Turnier_Teilnehmer AS TT LEFT JOIN Einzelperson AS EPHerr ON TT.Herr = EPHerr.Nr)" & _
            " LEFT JOIN Einzelperson AS EPDame ON TT.Dame = EPDame.Nr" & _
            " WHERE TT.Nr = pNr AND (TT.Herr > 0 OR TT.Dame > 0)" & _
            " AND EXISTS (SELECT T2.Zeile FROM Turnier_Teilnehmer AS T2 WHERE T2.Nr = TT.Nr AND T2.Herr = TT.Herr AND T2.Dame = TT.Dame AND T2.Zeile <> TT.Zeile)" & _
            " ORDER BY EPHerr.Zuname, EPHerr.Vorname, TT.Herr, TT.Dame, TT.Zeile;"
        ' xNr is bound to pNr as a query parameter rather than pasted into the SQL text, and the
        ' result is read as a snapshot.
        qdDoppelstarts = dbDRANOVAN.CreateQueryDef("", SQLStmt)
        qdDoppelstarts.Parameters("pNr").Value = xNr
        rs = qdDoppelstarts.OpenRecordset(DAO.RecordsetTypeEnum.dbOpenSnapshot)

        With Grid1
            ' Rows = 1 clears earlier results and leaves only header row 0.
            .Cols = 3
            .Rows = 1
            .Row = 0
            .Col = 0 : .CtlText = "Startnr"
            .Col = 1 : .CtlText = "Paar"
            .Col = 2 : .CtlText = "Klasse"
            ' MoveFirst is called only when records exist. On an empty result the loop sees EOF at
            ' once and only the header remains.
            If rs.RecordCount > 0 Then rs.MoveFirst()
            Do While Not rs.EOF
                DbTblToKon(rs, hPaar, "Paar")
                DbTblToKon(rs, hZeile, "Zeile")
                DbTblToKon(rs, hHerrVorname, "HerrVorname")
                DbTblToKon(rs, hHerrZuname, "HerrZuname")
                DbTblToKon(rs, hDameVorname, "DameVorname")
                DbTblToKon(rs, hDameZuname, "DameZuname")
                ' Each record appends a row and makes it current, so the following CtlText
                ' assignments fill that row.
                .Rows = .Rows + 1
                .Row = .Rows - 1
                .Col = 0 : .CtlText = CStr(hPaar)
                .Col = 1 : .CtlText = NameErmitteln(1, "/", hHerrVorname, hHerrZuname, hDameVorname, hDameZuname)
                ' The class is looked up from xNr and the entry's own Zeile, which is what tells
                ' one couple's rows apart.
                .Col = 2 : .CtlText = TurnierklasseBezeichnung(xNr, hZeile, "B")
                rs.MoveNext()
            Loop
        End With
        ' Both the recordset and the temporary query definition are closed.
        DbXCloseRecordset(rs)
        qdDoppelstarts.Close()
    End Sub

End Class

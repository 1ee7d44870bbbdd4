' cmdStarten_Click reads two Nr values from txtNr, finds the highest Paar used under either, and
' for every Paar from 1 up to it that neither uses adds a Turnier_Teilnehmer row with Nr 17457 and
' Zeile 1; all rows with Nr 17457 are deleted again at the end. Loading the form calls
' FensterPosLesen, opens recordsets on Turnier_Klassen and Turnier_Teilnehmer and fills txtNr from
' PrivIniLesen; closing calls FensterPosSchreiben.
Option Strict Off
Option Explicit On

Imports DAO.DbEngine
Friend Class frmFreieStartnummern
    Inherits System.Windows.Forms.Form
    '-----------------------------------------
    '--- Freie Startnummern zusammenstellen --
    '-----------------------------------------
    Dim tblTurnierklassen As DAO.Recordset
    Dim dsTurnierteilnehmer As DAO.Recordset
    Dim rsTurnierklassen As DAO.Recordset
    Dim tblTurnierteilnehmer As DAO.Recordset
    '-----------------------------------------
    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub
    '-------------------------------------------------------------------------------
    Private Sub cmdBrowse_Click()
        Dim DB As String
        DB = "Turnier_Stammdaten"
        frmBrowseDaten.ExecBrowseDaten(DB, frmDefault, dbDRANOVAN, "Nr;Datum;Ort", "Ort", "Nr;Datum;Ort", "Ort", 0)
    End Sub
    '-------------------------------------------------------------------------------
    Public Sub cmdStarten_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStarten.Click

        Dim HoechstesPaar As Integer
        Dim i As Integer
        Dim x As Integer
        Dim MinPaar As Integer
        Dim MaxPaar As Integer
        Dim rsMaxPaar As DAO.Recordset
        Dim rsTeilnehmer As DAO.Recordset
        Dim strSql As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        ' MinPaar and MaxPaar hold Nr values, not Paar numbers: fields 1 and 2 of txtNr as
        ' returned by ExtractFldFromStr with "T". Val returns 0 for text without a leading number,
        ' so an absent field becomes Nr 0.
        MinPaar = Val(ExtractFldFromStr(txtNr.Text, 1, "T"))
        MaxPaar = Val(ExtractFldFromStr(txtNr.Text, 2, "T"))

        ' An aggregate query without GROUP BY returns exactly one row, so MoveFirst below finds a
        ' record even when no participant matches; MaxPaar is then Null.
        strSql = "SELECT max(Paar) AS MaxPaar FROM Turnier_Teilnehmer WHERE Nr = " & MinPaar & " OR Nr = " & MaxPaar & ";"
        rsMaxPaar = DbXOpenRecordset(dbDRANOVAN, strSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, Nothing)
        rsMaxPaar.MoveFirst()

        DbTblToKon(rsMaxPaar, HoechstesPaar, "MaxPaar")

        DbXCloseRecordset(rsMaxPaar)

        ' One dynaset is opened before the loop and takes every insert; it is closed only after
        ' the loop.
        rsTeilnehmer = DbXOpenRecordset(dbDRANOVAN, "Turnier_Teilnehmer", DAO.RecordsetTypeEnum.dbOpenDynaset, DBNull.Value, Nothing, 0, Nothing)

        ' Example: HoechstesPaar 6 with Paar 1, 2, 3, 5 and 6 present under either Nr adds one
        ' row, Paar 4. With HoechstesPaar 0 the loop does not run.
        For x = 1 To HoechstesPaar

            strSql = "SELECT Paar FROM Turnier_Teilnehmer WHERE Paar = " & x & " AND (Nr = " & MinPaar & " OR Nr = " & MaxPaar & ");"
            rsMaxPaar = DbXOpenRecordset(dbDRANOVAN, strSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, DBNull.Value, Nothing, 0, Nothing)

            ' No row under either Nr means x is unused in both tournaments.
            If rsMaxPaar.RecordCount = 0 Then
                DbXAddNew(rsTeilnehmer)
                DbKonToTbl(rsTeilnehmer, 17457, "Nr")
                DbKonToTbl(rsTeilnehmer, 1, "Zeile")
                DbKonToTbl(rsTeilnehmer, x, "Paar")
                DbXUpdate(rsTeilnehmer)
            End If
            ' Each per-x snapshot is closed here before the next pass reassigns rsMaxPaar.
            DbXCloseRecordset(rsMaxPaar)
        Next x

        DbXCloseRecordset(rsTeilnehmer)

        ' Removes every row with Nr 17457, including those the loop added, directly through
        ' dbDRANOVAN after rsTeilnehmer has been closed.
        strSql = "DELETE FROM Turnier_Teilnehmer WHERE Nr = 17457;"
        dbDRANOVAN.Execute(strSql)


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        'MEMORY-LEAK!!!

        Exit Sub
    End Sub
    '-------------------------------------------------------------------------------
    Private Sub frmFreieStartnummern_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        FensterPosLesen(Me, Nothing, Nothing)

        ' Table-type recordsets; Turnier_Teilnehmer is opened with the index name
        ' Turnier_Teilnehmer_Index.
        tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, "Turnier_Klassen", DAO.RecordsetTypeEnum.dbOpenTable, Me, "", 0, Nothing)
        tblTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, "Turnier_Teilnehmer", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Teilnehmer_Index", 0, Nothing)

        'Letzte ausgewählte Turnier-Nummer lesen
        txtNr.Text = PrivIniLesen("Nr", "", "")

        Dim strSql As String

        strSql = "SELECT DISTINCTROW Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr;"
        ' Replaces the table-type tblTurnierklassen opened above with a dynaset that LEFT JOINs
        ' Abkuerzung four times on the Alter, Klasse, Turnierart and Disziplin codes, so class
        ' rows without a matching abbreviation still appear, with Null in those columns.
        tblTurnierklassen = DbXOpenRecordset(dbDRANOVAN, strSql, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)

        txtNr.Text = PrivIniLesen("Nr", "", "")
    End Sub
    '------------------------------------------------------------------------------
    Private Sub frmFreieStartnummern_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        FensterPosSchreiben(Me, Nothing) '-> INI-File
    End Sub
End Class

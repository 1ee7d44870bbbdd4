' Menu and button handlers for the judges' devices and the current round of a tournament. The two
' SD-card handlers read row, round and judge from the cell selected in grdPDAStatus and, after two
' confirmations, upsert one round-level action row and one row per dance. They differ only in the
' action code: 99 to close, 2 to read back. The other handlers persist a stop flag, open dialogs
' and reload judge status. Reloading the current round arms Timer3 for rounds of kind "F", and the
' timer prints a list once places exist in turnier_teilnehmer.
Imports Microsoft.VisualBasic

Imports VB = Microsoft.VisualBasic

Imports ADODB

Imports System.Xml.XPath
Imports System.Data.OleDb

Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports System
Imports System.IO
Imports System.Threading
Imports System.Drawing.Printing

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Security.Permissions
Imports System.Runtime.InteropServices


Partial Friend Class frmDRANOVAN
    Inherits System.Windows.Forms.Form

#Region "SD-Karten abschliessen/zurücklesen"
    ''' <summary>
    ''' The judge comes from the column index of the selected cell, and row and round come from the
    ''' first cell of its grid row. Example: a cell in column 3 of a row whose first cell reads
    ''' "4/2" gives Zeile 4, Runde 2 and WRichter 3.
    ''' </summary>
    Private Sub mnuSDKarteAbschliessen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSDKarteAbschliessen.Click
        Dim wr As New cTurnierwertungsrichter
        Dim klasse As New cTurnierklassen
        Dim Zeile As Integer
        Dim Turnier As Long
        Dim ZeileX As Long
        Dim Spalte As Integer
        Dim RundeX As Long
        Dim StrX As String
        Dim NrX As Integer
        Dim WRX As Long
        Dim AntwortX As Long
        Dim TanzX As Integer
        Dim kmdX As String
        Dim HWKennungX As String
        Dim TaenzeX() As typeTaenze
        Dim AnzTaenzeX As Short

        ' Only the first selected cell counts, even when several are selected.
        Zeile = grdPDAStatus.SelectedCells(0).RowIndex
        Spalte = grdPDAStatus.SelectedCells(0).ColumnIndex
        StrX = grdPDAStatus.Item(0, Zeile).Value

        Turnier = Global_Renamed.Aktuell.Nr

        ' The first cell must hold "Zeile/Runde"; fields 1 and 2 around the slash become ZeileX
        ' and RundeX.
        ZeileX = Utilities.ExtractFldFromStr(StrX, 1, "/")
        RundeX = Utilities.ExtractFldFromStr(StrX, 2, "/")
        WRX = Spalte
        wr.Nr = Turnier
        wr.Zeile = ZeileX
        wr.BuchstabeNr = WRX
        ' Loads the judge record so that PDAHWKennung is available for the SQL below.
        wr.SeekNr()

        klasse.Nr = Turnier
        klasse.Zeile = ZeileX
        ' Loads the class record, whose AlterNr, KlasseNr, DisziplinNr and TurnierartNr select the
        ' dances of the round.
        klasse.SeekNr()

        AntwortX = MessageBox.Show("Soll wirklich Zeile " & ZeileX & " / Runde " & RundeX & " für Wertungsrichter " & Trim(WRX) & " abgeschlossen werden?", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Windows.Forms.MessageBoxDefaultButton.Button2)

        ' 6 is the value of DialogResult.Yes. Both prompts default to No (Button2), so pressing
        ' Enter twice writes nothing.
        If AntwortX = 6 Then
            AntwortX = MessageBox.Show("WIRKLICH??? Zeile " & ZeileX & " / Runde " & RundeX & " für Wertungsrichter " & Trim(WRX) & "", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Windows.Forms.MessageBoxDefaultButton.Button2)
            If AntwortX = 6 Then

                ' Doubles backslashes and single quotes so the hardware ID can sit inside a
                ' single-quoted MySQL string literal.
                HWKennungX = Replace(Replace(wr.PDAHWKennung, "\", "\\"), "'", "''")

                ' MySQL upsert on the key of the action table: an existing row keeps its key and
                ' only has aktion, HWKennung and WRZusatz overwritten. Repeating the command gives
                ' the same result.
                kmdX = "INSERT INTO Turnier_WR_Aktion " & _
                "SET " & _
                    "Nr = " & Turnier & ", " & _
                    "    Zeile = " & ZeileX & ", " & _
                    "    Runde = " & RundeX & ", " & _
                    "    WRichter = " & WRX & ", " & _
                    "    aktion = 99, " & _
                    "    HWKennung = '" & HWKennungX & "', " & _
                    "    WRZusatz = NULL " & _
                "ON DUPLICATE KEY UPDATE " & _
                    "    aktion = 99, " & _
                    "    HWKennung = '" & HWKennungX & "', " & _
                    "    WRZusatz = NULL;"
                DbXExecute(dbDRANOVAN, kmdX, 64, 0, Nothing)

                ' Writes one row per dance of the round. With no dances, only the round-level row
                ' above is written.
                Call TaenzeErmitteln(klasse.AlterNr, klasse.KlasseNr, klasse.DisziplinNr, klasse.TurnierartNr, TaenzeX, AnzTaenzeX, , , Turnier, ZeileX, RundeX)
                ' Tanz is stored as the loop position 1..AnzTaenzeX. The contents of TaenzeX are
                ' not used here, only the count.
                For TanzX = 1 To AnzTaenzeX
                    kmdX = "INSERT INTO Turnier_WR_Aktion_Tanz " & _
                    "SET " & _
                        "Nr = " & Turnier & ", " & _
                        "    Zeile = " & ZeileX & ", " & _
                        "    Runde = " & RundeX & ", " & _
                        "    Tanz = " & TanzX & ", " & _
                        "    WRichter = " & WRX & ", " & _
                        "    aktion = 99, " & _
                        "    HWKennung = '" & HWKennungX & "' " & _
                    "ON DUPLICATE KEY UPDATE " & _
                        "    aktion = 99, " & _
                        "    HWKennung = '" & HWKennungX & "';"
                    DbXExecute(dbDRANOVAN, kmdX, 64, 0, Nothing)
                Next TanzX

            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the close handler step for step. Only the action code differs (2 instead of 99), so
    ''' a change to one handler usually belongs in the other as well.
    ''' </summary>
    Private Sub mnuSDKarteZuruecklesen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSDKarteZuruecklesen.Click
        Dim wr As New cTurnierwertungsrichter
        Dim klasse As New cTurnierklassen
        Dim Zeile As Integer
        Dim Turnier As Long
        Dim ZeileX As Long
        Dim Spalte As Integer
        Dim RundeX As Long
        Dim StrX As String
        Dim NrX As Integer
        Dim WRX As Long
        Dim AntwortX As Long
        Dim TanzX As Integer
        Dim kmdX As String
        Dim HWKennungX As String
        Dim TaenzeX() As typeTaenze
        Dim AnzTaenzeX As Short

        Zeile = grdPDAStatus.SelectedCells(0).RowIndex
        Spalte = grdPDAStatus.SelectedCells(0).ColumnIndex
        StrX = grdPDAStatus.Item(0, Zeile).Value

        Turnier = Global_Renamed.Aktuell.Nr

        ZeileX = Utilities.ExtractFldFromStr(StrX, 1, "/")
        RundeX = Utilities.ExtractFldFromStr(StrX, 2, "/")
        WRX = Spalte
        wr.Nr = Turnier
        wr.Zeile = ZeileX
        wr.BuchstabeNr = WRX
        wr.SeekNr()

        klasse.Nr = Turnier
        klasse.Zeile = ZeileX
        klasse.SeekNr()

        AntwortX = MessageBox.Show("Soll wirklich Zeile " & ZeileX & " / Runde " & RundeX & " für Wertungsrichter " & Trim(WRX) & " zurückgelesen werden?", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Windows.Forms.MessageBoxDefaultButton.Button2)

        If AntwortX = 6 Then
            AntwortX = MessageBox.Show("WIRKLICH??? Zeile " & ZeileX & " / Runde " & RundeX & " für Wertungsrichter " & Trim(WRX) & "", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Windows.Forms.MessageBoxDefaultButton.Button2)
            If AntwortX = 6 Then

                ' Same escaping as when closing; the literal below depends on it.
                HWKennungX = Replace(Replace(wr.PDAHWKennung, "\", "\\"), "'", "''")

                ' Upsert of the round-level row with action 2. It clears WRZusatz the same way
                ' closing does.
                kmdX = "INSERT INTO Turnier_WR_Aktion " & _
                "SET " & _
                    "Nr = " & Turnier & ", " & _
                    "    Zeile = " & ZeileX & ", " & _
                    "    Runde = " & RundeX & ", " & _
                    "    WRichter = " & WRX & ", " & _
                    "    aktion = 2, " & _
                    "    HWKennung = '" & HWKennungX & "', " & _
                    "    WRZusatz = NULL " & _
                "ON DUPLICATE KEY UPDATE " & _
                    "    aktion = 2, " & _
                    "    HWKennung = '" & HWKennungX & "', " & _
                    "    WRZusatz = NULL;"
                DbXExecute(dbDRANOVAN, kmdX, 64, 0, Nothing)

                ' With zero dances the loop body never runs, so only the round-level row is
                ' written.
                Call TaenzeErmitteln(klasse.AlterNr, klasse.KlasseNr, klasse.DisziplinNr, klasse.TurnierartNr, TaenzeX, AnzTaenzeX, , , Turnier, ZeileX, RundeX)
                For TanzX = 1 To AnzTaenzeX
                    kmdX = "INSERT INTO Turnier_WR_Aktion_Tanz " & _
                    "SET " & _
                        "Nr = " & Turnier & ", " & _
                        "    Zeile = " & ZeileX & ", " & _
                        "    Runde = " & RundeX & ", " & _
                        "    Tanz = " & TanzX & ", " & _
                        "    WRichter = " & WRX & ", " & _
                        "    aktion = 2, " & _
                        "    HWKennung = '" & HWKennungX & "' " & _
                    "ON DUPLICATE KEY UPDATE " & _
                        "    aktion = 2, " & _
                        "    HWKennung = '" & HWKennungX & "';"
                    DbXExecute(dbDRANOVAN, kmdX, 64, 0, Nothing)
                Next TanzX

            End If
        End If

    End Sub
#End Region

#Region "Alle Schleifen stoppen (per Config)"
    ''' <summary>
    ''' Keeps glbStopAlleSchleifen equal to the checkbox and writes it to the private settings under
    ''' "StopAlleSchleifen". Every toggle therefore updates both the in-memory flag and the stored
    ''' value.
    ''' </summary>
    Private Sub chkStopAlleSchleifen_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStopAlleSchleifen.CheckedChanged

        If chkStopAlleSchleifen.Checked Then
            glbStopAlleSchleifen = True
        Else
            glbStopAlleSchleifen = False
        End If

        PrivIniSchreiben("StopAlleSchleifen", glbStopAlleSchleifen, "")


    End Sub

#End Region

#Region "Konfiguration (Config)"
    ''' <summary>
    ''' ShowDialog blocks until the dialog closes. Disposing the default instance afterwards means
    ''' the next click works on a newly created form.
    ''' </summary>
    Private Sub mnuKonfiguration_Click_2(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuKonfiguration.Click
        frmKonfiguration.ShowDialog()
        frmKonfiguration.Dispose()
    End Sub
#End Region

#Region "PDA austauschen"
    ''' <summary>
    ''' Three menu entries share this handler, so each of them opens the same device-exchange
    ''' dialog.
    ''' </summary>
    Private Sub PDAAustauschenToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PDAAustauschenToolStripMenuItem.Click, mnuFilesAnAllePDAs.Click, mnuFilesFuerAllePDAs.Click

        frmPDAtauschen.ShowDialog()
        frmPDAtauschen.Dispose()

    End Sub
#End Region

#Region "Wertungsrichter-Status neu aus DB lesen"
    Private Sub cmdStatusNeuLesenAusDb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStatusNeuLesenAusDb.Click
        WRStatusAusDbLesen()
    End Sub
#End Region

#Region "Aktuelle Turnier-Daten aus DB lesen; falls Rundenart = F: TeilnehmerListe ausdrucken"
    ''' <summary>
    ''' Reads the current round, writes it and shows it in the headline, all from
    ''' Global_Renamed.Aktuell. Then, for a round of kind "F", it starts a delayed print of the
    ''' list.
    ''' </summary>
    Private Sub cmdDefaultdatenLesen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefaultdatenLesen.Click

        Dim rs As New cTurnierrunden

        ' Runs before the write and headline calls, which pass the same Aktuell fields afterwards.
        RemoteAktuellDateiname("LESEN", Global_Renamed.Aktuell.Nr, Global_Renamed.Aktuell.Zeile, Global_Renamed.Aktuell.Runde)
        AktuelleRundeSchreiben(Global_Renamed.Aktuell.Nr, Global_Renamed.Aktuell.Zeile, Global_Renamed.Aktuell.Runde, Global_Renamed.Aktuell.Stream)
        AktuelleRundeInHeadline(Global_Renamed.Aktuell.Nr, Global_Renamed.Aktuell.Zeile, Global_Renamed.Aktuell.Runde)

        rs.Nr = Global_Renamed.Aktuell.Nr
        rs.Zeile = Global_Renamed.Aktuell.Zeile
        rs.Runde = Global_Renamed.Aktuell.Runde
        rs.SeekNr()

        ' Starts polling every 10000 ms (10 s). The timer stays on until Timer3_Tick finds a
        ' place. For other kinds of round the timer is left as it was.
        If rs.Rundenart = "F" Then
            Timer3.Interval = 10000
            Timer3.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Each tick asks for the smallest place in the current round. Nothing happens until that
    ''' minimum is above zero, so a round without places is simply checked again on the next tick.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer3.Tick


        Dim rs As DAO.Recordset
        Dim kmd As String
        Dim MinPlatz As Integer
        Dim Erg As Integer

        ' MIN ignores NULL places. The query filters on the same Nr, Zeile and Runde as
        ' Global_Renamed.Aktuell holds at tick time, not at arming time.
        kmd = "SELECT MIN(platz) AS minplatz " & _
        "FROM turnier_teilnehmer " & _
        "WHERE nr = " & Global_Renamed.Aktuell.Nr & "  AND " & _
            "zeile = " & Global_Renamed.Aktuell.Zeile & "  AND " & _
            "runde = " & Global_Renamed.Aktuell.Runde & ";"

        rs = DbXOpenRecordset(dbDRANOVAN, kmd, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
        ' No record sets MinPlatz to 0, which keeps the timer running.
        If rs.RecordCount > 0 Then
            DbTblToKon(rs, MinPlatz, "minplatz")
        Else
            MinPlatz = 0
        End If
        ' The recordset is closed before the print form opens, whether or not a record was found.
        DbXCloseRecordset(rs)

        If MinPlatz > 0 Then
            With New frmWertungDrucken
                .Show()
                ' Windows activates the window within Show; where activation comes later (Mono), its set-up runs here.
                .frmWertungDrucken_Activated(Nothing, EventArgs.Empty)

                .txtNr.Text = CStr(Global_Renamed.Aktuell.Nr)
                ' Zeile is used directly as the list index, so the items of cboZeile must be
                ' ordered so that index n is row n.
                .cboZeile.SelectedIndex = Global_Renamed.Aktuell.Zeile
                .txtRunde.Text = CStr(Global_Renamed.Aktuell.Runde)
                ' Picks the list to print by its position 17 in cboListen. Reordering that combo's
                ' items changes what gets printed.
                .cboListen.SelectedIndex = 17
                ' PerformClick starts the print on the open form as if the user had pressed Start.
                .cmdStart.PerformClick()

            End With
            ' The timer is switched off only after printing has been started, so one print happens
            ' per arming. Reading an "F" round again re-arms it.
            Timer3.Enabled = False

        End If

    End Sub
#End Region

End Class

Option Strict Off
Option Explicit On

Imports DRANOVAN.Global_Renamed
Imports System.Drawing.Printing
Imports System.IO
Imports System.IO.File
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility


Partial Friend Class frmDRANOVAN
    Inherits System.Windows.Forms.Form

    '############## AB HIER EVENTHANDLER ########################################

    Public Sub mnuAblauf_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAblauf.Click
        ' Dialogs opened with ShowDialog on a form's default instance block this handler until
        ' they close, and that instance keeps its field values for the next opening; the Show
        ' calls in this class open modeless windows and return at once.
        frmTurnierabfolge.ShowDialog()
    End Sub

    Public Sub mnuAblaufanzeige_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAblaufanzeige.Click
        ' Show on the default instance returns immediately, so the sequence display stays open
        ' beside the main form while other menus are used.
        frmAblaufanzeige.Show()
    End Sub

    Public Sub mnuAblaufGrafisch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAblaufGrafisch.Click
        frmAblaufGrafisch.Show()
    End Sub

    Public Sub mnuToolStartnummerAendern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolStartnummerAendern.Click
        ' A new instance is made on each click and disposed once the modal dialog returns, so no
        ' values from an earlier use carry over into the next one.
        Dim frm As New frmToolStartnummerAendern
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Public Sub mnuKlassenstart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuKlassenstart.Click
        Dim frm As New frmKlassenstart
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Public Sub mnuEinzelergebnisse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEinzelergebnisse.Click
        frmEinzelergebnisse.ShowDialog()
    End Sub

    Public Sub mnuErgebnisse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuErgebnisse.Click
        frmErgebnisse.ShowDialog()
    End Sub

    Public Sub frmTestformula_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles frmTestformula.Click
        frmKommunikation.Show()
    End Sub

    ' Deletes the heats and the heat allocation of the current round, as frmHeatErstellen does before a new one.
    Public Sub mnuHeatLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHeatLoeschen.Click
        Dim qd As DAO.QueryDef
        ' Answering No leaves both tables untouched; the round deleted is whichever Aktuell.Nr,
        ' Aktuell.Zeile and Aktuell.Runde name at the moment of the click.
        If MessageBox.Show("ACHTUNG!!! Soll die Rundeneinteilung von Turnier " & Aktuell.Nr & ", Klasse " & Aktuell.Zeile & ", Runde " & Aktuell.Runde & " wirklich gelöscht werden?", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then Exit Sub
        ' Both tables are cleared with the same three-column filter, so the heats and the
        ' allocation of one round are always removed together.
        For Each hTabelle As String In New String() {"Turnier_Heats", "Turnier_Rundeneinteilung"}
            ' An empty name makes a temporary QueryDef that is not stored in the database; pNr,
            ' pZeile and pRunde are unknown to Jet as columns, so they become parameters and the
            ' values are bound instead of being pasted into the SQL text.
            qd = dbDRANOVAN.CreateQueryDef("", "DELETE FROM " & hTabelle & " WHERE Nr = pNr AND Zeile = pZeile AND Runde = pRunde;")
            qd.Parameters("pNr").Value = Aktuell.Nr
            qd.Parameters("pZeile").Value = Aktuell.Zeile
            qd.Parameters("pRunde").Value = Aktuell.Runde
            ' All three parameters have to be set before Execute runs the DELETE.
            qd.Execute()
            ' Each pass creates and closes its own QueryDef, one per table.
            qd.Close()
        Next
    End Sub

    Public Sub mnuAblaufeingabe_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAblaufeingabe.Click
        frmAblaufeingabe.ShowDialog()
    End Sub

    Public Sub mnuAblaufErstellen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAblaufErstellen.Click
        frmAblaufErstellen.ShowDialog()
    End Sub

    Public Sub mnuAlter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAlter.Click
        ' The same abbreviation editor serves every list menu here; only the fourth, fifth and
        ' sixth arguments change between these items, the fifth being a ';'-separated pair that
        ' begins with "Abkürzung".
        frmAbkuerzung.AbkuerzungErfassen(DRANOVANDbName & "DRANOVAN.MDB", "", "", "Alter", "Abkürzung;Alter", "AK")
    End Sub

    Public Sub mnuArt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuArt.Click
        frmAbkuerzung.AbkuerzungErfassen(DRANOVANDbName & "DRANOVAN.MDB", "", "", "Turnierart", "Abkürzung;Turnierart", "A")
    End Sub

    Public Sub mnuArtAuswertung_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuArtAuswertung.Click
        frmAbkuerzung.AbkuerzungErfassen(DRANOVANDbName & "DRANOVAN.MDB", "", "", "Art der Auswertung", "Abkürzung;Auswertung", "AA")
    End Sub

    Public Sub mnuArtWertung_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuArtWertung.Click
        frmAbkuerzung.AbkuerzungErfassen(DRANOVANDbName & "DRANOVAN.MDB", "", "", "Art der Wertung", "Abkürzung;Wertung", "WA")
    End Sub

    Public Sub mnuAufstiegspunkte_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAufstiegspunkte.Click
        frmAufstiegspunkte.ShowDialog()
    End Sub

    Public Sub mnuBackup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBackup.Click
        frmBackup.ShowDialog()
    End Sub

    Public Sub mnuBeenden_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBeenden.Click
        Me.Close()
    End Sub

    Public Sub mnuBundesland_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBundesland.Click
        frmAbkuerzung.AbkuerzungErfassen(DRANOVANDbName & "DRANOVAN.MDB", "", "", "Bundesland", "Abkürzung;Bundesland", "BL")
    End Sub

    Public Sub mnuDatenbankZuruecksetzen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDatenbankZuruecksetzen.Click
        Datenbank_zuruecksetzen()
    End Sub

    Public Sub mnuDatenuebertragen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDatenuebertragen.Click
        frmExport.DatenUebertragen()
    End Sub

    Public Sub mnuDbOeffnen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDbOeffnen.Click
        ' The handle returned here replaces the global dbDRANOVAN, which the DELETE, UPDATE and
        ' recordset code in this class all go through.
        dbDRANOVAN = DbXOpenDatabase(DRANOVANDbName & "DRANOVAN.MDB", Nothing, "DRANOVAN", "")
    End Sub

    Public Sub mnuDbPruefen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDbPruefen.Click
        NeueDatenbankErstellen(DRANOVANDbName & "DRANOVAN.MDB", DBNull.Value, 11.15)
    End Sub

    Public Sub mnuDBRepair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDBRepair.Click
        DbXRepairDatabase(DRANOVANDbName & "DRANOVAN.MDB")
    End Sub

    Public Sub mnuDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDefault.Click
        frmDefault.ShowDialog()
    End Sub

    Public Sub mnuDiashow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDiashow.Click
        frmDiashow.Show()
    End Sub

    Public Sub mnuDisziplin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisziplin.Click
        frmAbkuerzung.AbkuerzungErfassen(DRANOVANDbName & "DRANOVAN.MDB", "", "", "Disziplinen", "Abkürzung;Disziplin", "D")
    End Sub

    Public Sub mnuDoppelstartsErmitteln_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDoppelstartsErmitteln.Click
        frmDoppelstartsErmitteln.ShowDialog()
    End Sub

    Public Sub mnuEinzelpersonen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEinzelpersonen.Click
        frmPersonen.ShowDialog()
    End Sub

    Public Sub mnuErgebnisFestschreiben_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuErgebnisFestschreiben.Click
        frmErgebnisFestschreiben.ShowDialog()
    End Sub

    Public Sub mnuExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExport.Click
        frmExport.ShowDialog()
    End Sub

    Public Sub mnuFreieStartnummern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFreieStartnummern.Click
        frmFreieStartnummern.ShowDialog()
    End Sub

    Public Sub mnuHeatanzeige_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHeatanzeige.Click
        frmHeatanzeige.Show()
    End Sub

    Public Sub mnuImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImport.Click
        frmImport.ShowDialog()
    End Sub

    Public Sub mnuInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuInfo.Click
        frmAbout.ShowDialog()
    End Sub

    Public Sub mnuKlasse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuKlasse.Click
        frmAbkuerzung.AbkuerzungErfassen(DRANOVANDbName & "DRANOVAN.MDB", "", "", "Klassen", "Abkürzung;Klasse", "K")
    End Sub

    Public Sub mnuKlubs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuKlubs.Click
        frmKlubs.ShowDialog()
    End Sub

    Public Sub mnuListenDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuListenDrucken.Click
        frmWertungDrucken.ShowDialog()
    End Sub

    Public Sub mnuNation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNation.Click
        frmAbkuerzung.AbkuerzungErfassen(DRANOVANDbName & "DRANOVAN.MDB", "", "", "Nation", "Abkürzung;Nation", "NA")
    End Sub

    Public Sub mnuPaareerzeugen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPaareerzeugen.Click
        frmTestPaareErzeugen.ShowDialog()
    End Sub

    Public Sub mnuPaareProKlasse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPaareProKlasse.Click
        frmPaareProKlasse.ShowDialog()
    End Sub

    Public Sub mnuPaareSortieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPaareSortieren.Click
        ' openNr and openZeile are set on the default instance before ShowDialog, so the dialog
        ' starts on Aktuell.Nr and Aktuell.Zeile rather than on values left from an earlier
        ' opening.
        frmPaareSortieren.openNr = Aktuell.Nr
        frmPaareSortieren.openZeile = Aktuell.Zeile
        frmPaareSortieren.ShowDialog()
    End Sub

    Public Sub mnuPunktelogik_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPunktelogik.Click
        frmPunkteLogik.ShowDialog()
    End Sub

    Public Sub mnuRundenart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRundenart.Click
        frmAbkuerzung.AbkuerzungErfassen(DRANOVANDbName & "DRANOVAN.MDB", "", "", "Rundenart", "Abkürzung;Rundenart", "RA")
    End Sub

    Public Sub mnuRundeRuecksetzen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRundeRuecksetzen.Click
        frmRundeSetzen.ShowDialog()
    End Sub

    Public Sub mnuSeriennummerErmitteln_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeriennummerErmitteln.Click
        frmSeriennummer.ShowDialog()
    End Sub

    Public Sub SDKartePrüfenToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SDKartePrüfenToolStripMenuItem.Click
        SDKartePruefen()
    End Sub

    Public Sub mnuSonderzustand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSonderzustand.Click
        frmAbkuerzung.AbkuerzungErfassen(DRANOVANDbName & "DRANOVAN.MDB", "", "", "Sonderzustände", "Abkürzung;Beschreibung", "SZ")
    End Sub

    Public Sub mnuSprachen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSprachen.Click
        frmAbkuerzung.AbkuerzungErfassen(DRANOVANDbName & "DRANOVAN.MDB", "", "", "Sprachen", "Abkürzung;Sprache", "SP")
    End Sub

    Public Sub mnuStartnummerAendern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuStartnummerAendern.Click
        frmChairman.ShowDialog()
    End Sub

    Public Sub mnuSysDbPruefen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSysDbPruefen.Click
        NeueSystemDatenbankErstellen()
    End Sub

    Public Sub mnuTaenze_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTaenze.Click
        frmAbkuerzung.AbkuerzungErfassen(DRANOVANDbName & "DRANOVAN.MDB", "", "", "Tänze", "Abkürzung;Tanz", "T")
    End Sub

    Public Sub mnuTaenzeKlasse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTaenzeKlasse.Click
        ' Disposing the default instance makes the next click create a fresh form.
        frmTaenze.ShowDialog()
        frmTaenze.Dispose()
    End Sub

    Public Sub mnuTestdatenLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTestdatenLoeschen.Click

        frmWertungLoeschen.ShowDialog()

    End Sub

    Public Sub mnuToolDatenKopieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolDatenKopieren.Click
        frmToolDatenKopieren.ShowDialog()
    End Sub

    Public Sub mnuToolZeitplanErrechnen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolZeitplanErrechnen.Click
        Call Zeitplan_errechnen()
    End Sub

    Private Sub mnuTreeTurniere_Click()

    End Sub

    Public Sub mnuTurnierAbwickeln_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTurnierAbwickeln.Click

        frmTreeTurniere.ShowDialog()

    End Sub

    Public Sub mnuTurniere_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTurniere.Click
        Try
            ' The Catch takes any exception that reaches this call and reports it through Err,
            ' which VB fills from the caught exception; the Finally block is empty.
            frmTurnierstammdaten.ShowDialog()
        Catch
            MessageBox.Show("[mnuTurniere_Click]: " & Err.Number & ": " & Err.Description)
        Finally
        End Try

    End Sub

    Private Sub mnuTurnierklassen_Click()


        frmTurnierklassen.ShowDialog()


    End Sub

    Public Sub mnuTurnierkalender_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTurnierkalender.Click
        frmTurnierkalender.ShowDialog()
    End Sub

    Public Sub mnuWRSortieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWRSortieren.Click
        frmWRSortieren.ShowDialog()
    End Sub

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick

        ZugriffVermerken()
        ' The free space is compared below directly with FileLen, which counts bytes.
        Dim backupfreespace As Long
        Dim bakupaddmessage As String
        Dim backupcycletime As Short
        Dim backuptargetdir As String
        Dim datasourcedir As String

        ' A cycle time of 0 (also the default) turns backups off.
        backupcycletime = Val(PrivIniLesen("MinutenDbBackup", "0", ""))
        ' "***" marks a missing ini entry.
        backuptargetdir = PrivIniLesen("BackupDir", "***", "")
        ' DataDir is read only for the same-path check below; a missing entry yields "***".
        datasourcedir = PrivIniLesen("DataDir", "***", "")

        'wenn Ini-Eintrag nicht vorhanden
        If backuptargetdir = "***" Then backuptargetdir = ExtractPfad(DRANOVANDbName)

        ' The free space is asked for every backup path, the data path included.
        backupfreespace = GetFreeDiskSpace(ExtractLaufwerk(backuptargetdir))
        ' A backup path equal to the data path gets a warning in the status text.
        If ExtractPfad(backuptargetdir) <> ExtractPfad(datasourcedir) Then
            bakupaddmessage = ""
        Else
            bakupaddmessage = " (ACHTUNG: Backup im Datenlaufwerk!)"
        End If


        ' GetFreeDiskSpace returns -1 for an unreadable or invalid drive.
        If backupcycletime > 0 And backupfreespace <> -1 Then

            ' A copy is made only if the database file fits into the free space.
            If FileLen(ExtractPfad(DRANOVANDbName) & "DRANOVAN.MDB") < backupfreespace Then

                'File OK, Backupzeitpunkt bestimmen:
                ' Whole minutes since the last backup; before the first one the count is capped at the Short range.
                hITimer = Math.Min(Int((Now - hLastBackup).TotalMinutes), Short.MaxValue)

                ' Example: with a cycle of 15 and the last backup 7 minutes ago the text reads
                ' "Backups alle 15 Minuten (7. Minute von 15)", followed by the drive warning when
                ' backup and data path match.
                txtBackup.Text = "Backups alle " & Trim(CStr(backupcycletime)) & " Minuten (" & CStr(hITimer) & ". Minute von " & CStr(backupcycletime) & ")" & bakupaddmessage

                ' Refresh repaints the box at once instead of waiting for the message loop.
                txtBackup.Refresh()

                ' With a cycle of 15 the copy happens on the first tick at which 15 whole minutes
                ' have passed; hLastBackup persists between ticks, so the interval counts from the
                ' end of the last successful copy.
                If hITimer >= backupcycletime Then
                    'Backup muss gemacht werden:
                    Dim backupfilename As String = "DRANOVAN_" & VB6.Format(VB.Now, "hhmmss") & ".MDB"
                    ' The source is DRANOVAN.MDB in the directory part of DRANOVANDbName; the file
                    ' name is appended straight to backuptargetdir, so that directory string has
                    ' to end in a path separator.
                    FileCopy_Renamed(ExtractPfad(DRANOVANDbName) & "DRANOVAN.MDB", backuptargetdir & backupfilename)
                    ' Resetting the count before the status update makes the text read "0.
                    ' Minute".
                    hITimer = 0

                    txtBackup.Text = "Backups alle " & Trim(CStr(backupcycletime)) & " Minuten (" & CStr(hITimer) & ". Minute von " & CStr(backupcycletime) & ")" & bakupaddmessage

                    ' Set only after FileCopy returns. A failed copy is retried on the next tick.
                    hLastBackup = Now
                End If
            Else
                'backuplaufwerk voll, alte backups löschen:
                Dim file As String = Dir(backuptargetdir & "DRANOVAN_*.MDB")
                Do While file <> "" And FileLen(ExtractPfad(DRANOVANDbName) & "DRANOVAN.MDB") >= backupfreespace
                    Kill(backuptargetdir & file)
                    file = Dir()
                    backupfreespace = GetFreeDiskSpace(ExtractLaufwerk(backuptargetdir))
                Loop


            End If

        ElseIf backupfreespace = -1 Then
            ' This is written only when the drive check failed; with a zero cycle time and a
            ' readable drive the text is left for the SD-thread check below.
            txtBackup.Text = "Backuplaufwerk ungültig oder nicht lesbar!!!!"
        End If

        'abfragen ob SD-Thread noch arbeitet und vollständig funktionsfähig ist
        Try
            ' trdSDKarten is Nothing until the thread is started, and the Catch absorbs that. The
            ' text here replaces the backup status on every tick.
            If trdSDKarten.IsAlive Then
                txtBackup.Text = "SD-Thread lebt"
            Else
                txtBackup.Text = "SD-Thread tot"
            End If
        Catch
            'nix
        End Try
    End Sub


    Function Tag_Evt_Daten(ByRef xDaten As String) As Object

    End Function

    Function Tag_Ewt_Daten(ByRef xDaten As String) As Object

    End Function

    ''' <summary>
    ''' Takes raw socket text, removes NUL characters and consumes tagged blocks from its front, one
    ''' &lt;ewt&gt; or &lt;evt&gt; block per Tag_Extract call, and returns the answer of the last
    ''' block handled.
    ''' </summary>
    Function DatenVerarbeiten(ByRef xSocketDaten As String) As String

        Dim xFeldfelder() As String
        Dim xZeile As String
        Dim xAntwort As String
        Dim dasObj As New cTurnierrunden
        Dim aStartlisteZeilen() As String
        ReDim aStartlisteZeilen(10)

        If xFunkDebug > 10 Then

        End If
        ' Debug.Print writes only in debug builds.
        Debug.Print("Daten gekommen -> " & xSocketDaten)
        ' Splitting on NUL and joining the pieces again strips all NUL characters.
        xFeldfelder = Split(xSocketDaten, vbNullChar)

        ' Example: "ab" & NUL & "cd" splits into "ab" and "cd" and is joined back to "abcd".
        xZeile = ""
        Dim i As Short
        For i = 0 To VB.UBound(xFeldfelder)
            xZeile = xZeile & xFeldfelder(i)
        Next i

        Debug.Print(xZeile)


        ' Empty input or a fully consumed line ends the loop; for empty socket data the loop body
        ' never runs and the result is an unassigned String.
        Do Until xZeile = ""
            ' The copy is compared after both checks; without it a line whose tags cannot be
            ' extracted would loop forever.
            Dim xVorher As String = xZeile

            ' InStr finds the closing tag anywhere, but Tag_Extract needs the opening tag at
            ' position 1: for "<evt>a</evt><ewt>b</ewt>" this <ewt> call shows Tag_Extract's
            ' message and returns the line unchanged, the <evt> call below leaves "<ewt>b</ewt>",
            ' and the next pass extracts that block.
            If InStr(xZeile, "</ewt>") > 0 Then
                ' xAntwort keeps only the answer of the last extracted tag.
                xZeile = Tag_Extract(xZeile, "<ewt>" & "", xAntwort)
            End If
            If InStr(xZeile, "</evt>") > 0 Then
                xZeile = Tag_Extract(xZeile, "<evt>" & "", xAntwort)
            End If
            ' A line that no tag shortens (text before a tag, or no closing tag) ends the loop.
            If xZeile = xVorher Then Exit Do

        Loop

        ' If no block was extracted, xAntwort was never assigned and Nothing is returned.
        DatenVerarbeiten = xAntwort

    End Function


    ''' <summary>
    ''' xZeile must begin with xEvent and contain the matching closing tag; the body between them
    ''' goes to the handler for that event, the handler's result lands in xAntwort, and the text
    ''' after the closing tag is returned for the caller's next pass.
    ''' </summary>
    Public Function Tag_Extract(ByRef xZeile As String, ByRef xEvent As String, ByRef xAntwort As String) As String
        Dim xAusgabe As String
        Dim xHilfe As String
        Dim xAbEnde As String
        Dim xLaenge2 As Integer
        Dim xAbPos As Integer

        ' The incoming line is put in front of the debug form's label text, newest first, only
        ' when Aktuell.Entwicklung exceeds 1.
        If Aktuell.Entwicklung > 1 Then
            glbDebugForm.lblMeldungen.Text = "[Tag_Extract] - " & xZeile & vbCrLf & glbDebugForm.lblMeldungen.Text
        End If

        ' The closing tag is built by inserting "/" after the first character, so "<evt>" becomes
        ' "</evt>".
        xAbEnde = VB.Left(xEvent, 1) & "/" & VB.Right(xEvent, Len(xEvent) - 1)

        ' The tag must start at position 1. Otherwise the line is returned unchanged.
        If VB.Left(xZeile, Len(xEvent)) <> xEvent Then
            'Fehler
            MsgBox("Fehler, Tag " & xEvent & " war nicht ganz links")
            Tag_Extract = xZeile
        Else
            ' xLaenge2 is the first position after the opening tag, 6 for "<evt>".
            xLaenge2 = Len(xEvent) + 1
            ' InStr takes the first closing tag, so with repeated blocks each call cuts out only
            ' the first one. DatenVerarbeiten calls here only when the closing tag is present;
            ' with xAbPos 0 the length passed to Mid below would be negative and Mid would reject
            ' it.
            xAbPos = InStr(xZeile, xAbEnde)
            ' Example "<evt>abc</evt>": xLaenge2 = 6 and xAbPos = 9, so the length is 9 - 6 = 3
            ' and the body is "abc". This only works because the closing tag is one character
            ' longer than the opening tag.
            xHilfe = Mid(xZeile, xLaenge2, xAbPos - Len(xAbEnde))

            '+ Eventauswertung

            Select Case xEvent
                ' Only these two tags have handlers; the Case text must match xEvent exactly,
                ' angle brackets included.
                Case "<evt>"
                    xAusgabe = Tag_Evt_Daten(xHilfe)
                Case "<ewt>"
                    xAusgabe = Tag_Ewt_Daten(xHilfe)
                Case Else
                    ' xAusgabe then stays unassigned, so xAntwort is set to Nothing below.
                    MsgBox("Unbekannter Event " & xEvent & " angekommen!")
            End Select

            '+ Restzeile gelöscht ohne Events

            Tag_Extract = Mid(xZeile, 1, xLaenge2 - (Len(xEvent) + 1)) & Mid(xZeile, xAbPos + Len(xAbEnde), Len(xZeile) - xAbPos + Len(xEvent))
            ' Tag_Extract returns whatever follows the closing tag. For "<evt>a</evt><ewt>b</ewt>"
            ' that is "<ewt>b</ewt>". Mid clips the oversized length.
            xAntwort = xAusgabe
            '- Restzeile gelöscht ohne Events

        End If

    End Function
    Private Sub RemoteanzeigeSteuernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoteanzeigeSteuernToolStripMenuItem.Click
        ' Modeless, so the control window stays up while the main form is used.
        frmAnzeigetafelSteuerung.Show()
    End Sub

    Private Sub AnzeigetafelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnzeigetafelToolStripMenuItem.Click
        frmAnzeigetafel.Show()
    End Sub

    ''' <summary>
    ''' Writes an entry fee into each participant row that qturnierteilnehmer returns for the
    ''' current tournament: every couple's names and class go to NenngeldErmitteln together with the
    ''' chosen basis, and the amount it returns is stored with one UPDATE per row.
    ''' </summary>
    Private Sub mnuStartgeldErrechnen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStartgeldErrechnen.Click
        Dim xModell As String
        Dim vDame_Vorname, vDame_Zuname As String
        Dim vHerr_Vorname, vHerr_Zuname As String
        Dim vNr, vZeile, vPaar As Long
        Dim vNennbetrag As Double
        Dim angemeldet As Long
        Dim rslstMeldungen As DAO.Recordset
        Dim strSql As String

        ' The CheckInMehrtaegig entry overrides the tournament used as the fee basis. Without it
        ' the current tournament number is used.
        xModell = PrivIniLesen("CheckInMehrtaegig", "", "")
        ' Example: with no ini entry and Aktuell.Nr 42, the basis shown in the question below is
        ' "42".
        If xModell = "" Then xModell = VB.Trim(Aktuell.Nr)

        angemeldet = MessageBox.Show("Basis für Nenngeldermittlung: " & xModell, "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' DialogResult.No and MsgBoxResult.No share the value 7, so this comparison holds.
        If angemeldet = MsgBoxResult.No Then
            MessageBox.Show("Startgeld errechnen abgebrochen", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The rows always come from Aktuell.Nr, even when the basis xModell names another
        ' tournament; the ORDER BY only fixes the order in which the rows are updated.
        strSql = "SELECT * FROM qturnierteilnehmer WHERE Nr = " & Aktuell.Nr & " ORDER BY einzelpersonherr_zuname, einzelpersonherr_vorname,          einzelpersondame_zuname, einzelpersondame_vorname;"

        ' A snapshot is a static copy, so the UPDATEs inside the loop do not change the rows being
        ' walked.
        rslstMeldungen = DbXOpenRecordset(dbDRANOVAN, strSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)

        Do Until rslstMeldungen.EOF

            ' Keeps the form responsive during a long recordset walk.
            System.Windows.Forms.Application.DoEvents()

            DbTblToKon(rslstMeldungen, vNr, "Nr")
            DbTblToKon(rslstMeldungen, vZeile, "Zeile")
            DbTblToKon(rslstMeldungen, vPaar, "Paar")

            DbTblToKon(rslstMeldungen, vHerr_Vorname, "EinzelpersonHerr_Vorname")
            DbTblToKon(rslstMeldungen, vHerr_Zuname, "EinzelpersonHerr_Zuname")
            DbTblToKon(rslstMeldungen, vDame_Vorname, "EinzelpersonDame_Vorname")
            DbTblToKon(rslstMeldungen, vDame_Zuname, "EinzelpersonDame_Zuname")

            ' Each couple's fee depends on xModell, both couples' names and the row's own Nr and
            ' Zeile; the 0 and "B" are passed unchanged for every row.
            vNennbetrag = NenngeldErmitteln(xModell, 0, vHerr_Zuname, vHerr_Vorname, vDame_Zuname, vDame_Vorname, vNr, vZeile, "B")

            ' One row per couple, keyed on nr, zeile and paar.
            strSql = "UPDATE Turnier_Teilnehmer SET nenngeld_betrag = " & Str(vNennbetrag) & _
            " WHERE nr = " & vNr & "" & _
                "   AND zeile = " & vZeile & "" & _
                "   AND paar = " & vPaar & ";"

            ' Str writes the amount with a period whatever the locale, plus a leading space for
            ' positive values, so 12.5 enters the SQL as " 12.5" and Jet reads a number, where a
            ' locale-dependent conversion could produce "12,5" on a German system.
            DbXExecute(dbDRANOVAN, strSql, 0, 0, Nothing)

            ' MoveNext is the only advance; without it the same row would be updated forever.
            rslstMeldungen.MoveNext()

        Loop

        DbXCloseRecordset(rslstMeldungen)

        MsgBox("Nenngeld wurde für Turnier " & Aktuell.Nr & " ermittelt!")

    End Sub

    Private Sub cmdStatusNeuLesen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStatusNeuLesen.Click
        ' The same one-shot scan that Timer2 starts when a new card appears, started here by hand;
        ' hVolumeLabelAlt is not changed by this button.
        SDKarteScannen("ONCE", False, 0)
    End Sub

    Private Sub mnuIni_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIni.Click
        frmIni.ShowDialog()
    End Sub

    Private Sub mnuStartnummernlisteBefuellen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStartnummernlisteBefuellen.Click
        frmStartnummernlisteBefuellen.ShowDialog()
    End Sub

    ''' <summary>
    ''' Bit 0 maps to "A". The lowest set bit wins: mask &amp;H14 gives "C". With mask 0 the loop
    ''' ends without Return and the default Char comes back.
    ''' </summary>
    Private Function DriveFromMask(ByVal unitmask As Integer) As Char

        ' i runs over the 26 letters A to Z, testing bits 0 to 25 of the mask.
        For i = 0 To 25
            ' 2 ^ i is a Double; under Option Strict Off it is converted for the bitwise And, and
            ' any nonzero result counts as True.
            If unitmask And 2 ^ i Then
                Return Chr(65 + i)
            End If
        Next i

    End Function

    ''' <summary>
    ''' Polls the card drive named by PDASDKarteLaufwerk on each tick and scans each newly inserted
    ''' card once, using hVolumeLabelAlt to tell a new card from one already read; a different card
    ''' with the same volume label counts as already read.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        ' The global stop flag halts card polling.
        If glbStopAlleSchleifen Then Exit Sub

        Dim strLaufwerk As String
        Dim di As DriveInfo

        ' If the entry is missing, the default is not a drive name, which the DriveInfo constructor
        ' would refuse, so there is no card to look for.
        strLaufwerk = PrivIniLesen("PDASDKarteLaufwerk", "***NICHTDEFINIERT***", "")
        If strLaufwerk = "***NICHTDEFINIERT***" Then Exit Sub
        di = New DriveInfo(strLaufwerk)

        ' IsReady is False while the drive holds no medium, which is the no-card case.
        If di.IsReady Then
            ' Same label as the last scanned card means it was already read.
            If di.VolumeLabel = hVolumeLabelAlt Then
                ' This message is repeated on every tick until the card is removed.
                txtSyncStatus.Text = "Bitte Karte entnehmen!"
                txtSyncStatus.Refresh()
            Else
                ' The timer is off while scanning, so no tick can start a second scan meanwhile.
                Timer2.Enabled = False
                Call SDKarteScannen("ONCE", False, 0)
                ' If SDKarteScannen throws, this line is not reached and polling stays off.
                Timer2.Enabled = True
                ' The label is stored after the scan, so the same card is not read again until it
                ' is removed.
                hVolumeLabelAlt = di.VolumeLabel
            End If
            Exit Sub
        Else
            ' With no card ready, the stored label is cleared so reinserting the same card is
            ' scanned again.
            hVolumeLabelAlt = ""
            txtSyncStatus.Text = ""
            txtSyncStatus.Refresh()
        End If

    End Sub

    Private Sub mnuSDKarteLadenEntladen_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PDAToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PDAToolStripMenuItem1.Click
        frmSDKarteTools.Show()
    End Sub

    Private Sub ErgebnisdruckPaareToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ErgebnisdruckPaareToolStripMenuItem.Click
        frmErgebnisEinzelpaarAusdrucken.Show()
    End Sub

    ''' <summary>
    ''' Marks one round of one class so that the scoring of the chosen judges is written to the card
    ''' again: the clicked row's first column gives class and round, the clicked column gives the
    ''' judge, and one Turnier_WR_Aktion row per judge is inserted or updated with aktion 1.
    ''' </summary>
    Private Sub mnuSDKarteRuecksetzen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSDKarteRuecksetzen.Click
        Dim antwort, i As Integer
        Dim vNr, vZeile, vRunde, vWertungsrichter, vWRCode, vDummy, dummy2 As Long
        Dim celldaten As String
        Dim vSQL As String

        Dim objWR As New cTurnierwertungsrichter
        Dim objTurnierklassen As New cTurnierklassen

        'Welche Zeile und welcher WR angeklickt:
        i = grdPDAStatus.SelectedCells(0).RowIndex
        ' The column index doubles as the judge number; column 0 is the label column and stands
        ' for all judges of the class.
        antwort = grdPDAStatus.SelectedCells(0).ColumnIndex
        celldaten = grdPDAStatus.Item(0, i).Value '1. Spalte ist immer Nummer / Zeile / Runde
        ' An empty first cell means the clicked row names no class and round, so nothing is
        ' written.
        If VB.IsNothing(celldaten) Then
            MsgBox("Zum Rücksetzen bitte in die gewünschte Zeile (1. oder 2.) klicken und dann Vorgang wiederholgen!")
            Exit Sub
        End If
        vNr = Aktuell.Nr
        ' Field 1 of the first column is read as Zeile and field 2 as Runde.
        vZeile = Utilities.ExtractFldFromStr(celldaten, 1, "/")
        vRunde = Utilities.ExtractFldFromStr(celldaten, 2, "/")
        vWertungsrichter = antwort


        objWR.Nr = vNr
        objWR.Zeile = vZeile

        objTurnierklassen.Nr = vNr
        objTurnierklassen.Zeile = vZeile
        ' AnzWR is read from objTurnierklassen after SeekNr on Nr and Zeile; it is needed only
        ' when column 0 was clicked.
        objTurnierklassen.SeekNr()

        ' den Code holen:
        If antwort = 0 Then
            vWRCode = 1
            vWertungsrichter = objTurnierklassen.AnzWR
        Else
            vWRCode = antwort
            vWertungsrichter = antwort
        End If

        If vWRCode = vWertungsrichter Then
            ' Two confirmations are asked, both defaulting to No, before any row is written.
            i = MessageBox.Show("Soll wirklich Zeile " & vZeile & " / Runde " & vRunde & " für Wertungsrichter " & Trim(vWRCode) & " beim nächsten Mal die Wertung auf die Karte geschrieben werden?", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        Else
            i = MessageBox.Show("Soll wirklich Zeile " & vZeile & " / Runde " & vRunde & " für Wertungsrichter " & Trim(vWRCode) & " bis " & Trim(vWertungsrichter) & " beim nächsten Mal die Wertung auf die Karte geschrieben werden?", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End If
        ' DialogResult.Yes and MsgBoxResult.Yes share the value 6.
        If i = MsgBoxResult.Yes Then
            If vWRCode = vWertungsrichter Then
                antwort = MessageBox.Show("WIRKLICH??? Zeile " & vZeile & " / Runde " & vRunde & " für Wertungsrichter " & Trim(vWRCode), "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            Else
                antwort = MessageBox.Show("WIRKLICH??? Zeile " & vZeile & " / Runde " & vRunde & " für Wertungsrichter " & Trim(vWRCode) & " bis " & Trim(vWertungsrichter), "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            End If
            If antwort = MsgBoxResult.Yes Then
                ' vDummy runs from vWRCode to vWertungsrichter inclusive; if AnzWR is 0 the range
                ' 1 to 0 is empty and no row is written.
                For vDummy = vWRCode To vWertungsrichter
                    objWR.BuchstabeNr = vDummy
                    ' BuchstabeNr together with Nr and Zeile selects the judge whose PDAHWKennung
                    ' goes into the row below.
                    objWR.SeekNr()

                    ' INSERT ... SET ... ON DUPLICATE KEY UPDATE is not Jet SQL, so it goes to the
                    ' server as pass-through. If a row already exists, aktion is set back to 1 and
                    ' WRZusatz is cleared. Apostrophes in the hardware ID are doubled.
                    vSQL = "INSERT INTO Turnier_WR_Aktion " & _
                                "SET Nr = " & vNr & ", " & _
                                    "    Zeile = " & vZeile & ", " & _
                                    "    Runde = " & vRunde & ", " & _
                                    "    WRichter = " & vDummy & ", " & _
                                    "    aktion = 1, " & _
                                    "    HWKennung = '" & Strings.Replace(objWR.PDAHWKennung, "'", "''") & "', " & _
                                    "    WRZusatz = NULL " & _
                            "ON DUPLICATE KEY UPDATE " & _
                                    "    aktion = 1, " & _
                                    "    HWKennung = '" & Strings.Replace(objWR.PDAHWKennung, "'", "''") & "', " & _
                                    "    WRZusatz = NULL;"
                    DbXExecute(dbDRANOVAN, vSQL, DAO.RecordsetOptionEnum.dbSQLPassThrough, 0, Nothing)

                Next vDummy

            End If
        End If


    End Sub


End Class

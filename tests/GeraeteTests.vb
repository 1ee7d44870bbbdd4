Imports System.IO
Imports System.Linq
Imports System.Reflection

''' <summary>Judges' devices and their commands, SD card,
''' net share, display boards with their remote control, and shows. Test data: tournaments 31700-31799.</summary>
Public Class GeraeteTests
    ''' <summary>
    ''' Tournament number for most tests. It lies inside the 31700-31799 range that TurnierAnlegen
    ''' clears on every call, so each test starts without rows left by an earlier run.
    ''' </summary>
    Private Const Nr As Integer = 31701
    ''' <summary>
    ''' Folder that TurnierAnlegen registers as the device SD card drive (PDASDKarteLaufwerk). Its
    ''' files are deleted on every setup, so no score or marker file from an earlier test is read.
    ''' </summary>
    Private Shared ReadOnly Karte As String = Programm.DatenOrdner & "sdkarte/"
    ''' <summary>
    ''' Folder registered as NetShareLaufwerk. TurnierAnlegen creates it but does not empty it, so
    ''' each test that depends on its contents deletes the files or subfolders it needs gone.
    ''' </summary>
    Private Shared ReadOnly NetShare As String = Programm.DatenOrdner & "netshare/"

    ''' <summary>A tournament with one class (row 1, two rounds), two judges with devices PDA-001/PDA-002.</summary>
    Private Shared Function TurnierAnlegen() As frmDRANOVAN
        ' The main form is started first and returned at the end. Its grid and menus are what the
        ' tests drive after the rows below are written.
        Dim haupt = Programm.Starten()
        ' Deletes across the whole test range, not only Nr, in every table the tests write. Rows
        ' from other test tournaments therefore cannot show up in the status grid or in counts.
        For Each t In {"turnier_stammdaten", "turnier_klassen", "turnier_runden", "turnier_abfolge", "turnier_wertungsrichter", "turnier_wr_aktion", "turnier_wr_aktion_tanz", "wertung", "turnier_teilnehmer"}
            Sql("DELETE FROM " & t & " WHERE nr BETWEEN 31700 AND 31799")
        Next
        ' Removes the abbreviation rows 31700-31799, including those WertungDbErzeugen adds later,
        ' so the fixed numbers below are inserted fresh on each run.
        Sql("DELETE FROM abkuerzung WHERE nr BETWEEN 31700 AND 31799")
        ' The class row and the rounds refer to these rows by number: alter 31701, klasse 31702,
        ' disziplin 31703, turnierart 31704, judges' language 31705 and scoring kind 31706.
        ' AblaufGrafisch's label text "ALLG/A-Klasse/STD" is built from the first three.
        Sql("INSERT INTO abkuerzung (nr, abk, text, texten, art) VALUES (31701, 'ALLG', 'Allgemein', 'Adult', 'GERAETETEST'), (31702, 'A', 'A-Klasse', 'A class', 'GERAETETEST'), " &
            "(31703, 'STD', 'Standard', 'Standard', 'GERAETETEST'), (31704, 'OP', 'Open', 'Open', 'GERAETETEST'), (31705, 'DE', 'Deutsch', 'German', 'GERAETETEST'), (31706, 'X', 'Kreuze', 'Marks', 'GERAETETEST')")
        Sql("INSERT INTO turnier_stammdaten (nr, bezeichnung, anz_wrichter, anzflaechen) VALUES (?, 'Gerätetest', 2, 1)", Nr)
        ' Class row 1 on floor 1, stream 1, with two judges, two rounds and two dances. Tests
        ' address it as "1/<round>" in the status grid.
        Sql("INSERT INTO turnier_klassen (nr, zeile, `alter`, klasse, disziplin, turnierart, flaeche, stream, anz_wrichter, anz_runden, anz_taenze, bezeichnung_lang) VALUES (?, 1, 31701, 31702, 31703, 31704, 1, 1, 2, 2, 2, 'Gerätetest-Klasse')", Nr)
        For r = 1 To 2
            ' Round 1 is kind "V" and round 2 is "F". Both give one mark and name abbreviation
            ' 31706 as scoring kind.
            Sql("INSERT INTO turnier_runden (nr, zeile, runde, art_runde, bez_runde, anz_vergebene_marks, art_wtg, art_auswtg) VALUES (?, 1, ?, ?, ?, 1, '31706', '31706')", Nr, r, If(r = 2, "F", "V"), "Runde " & r)
            ' Each round is scheduled in stream 1 with reihenfolge equal to its number and status
            ' 'W'. AblaufGrafisch tests later change the time and stream of these rows.
            Sql("INSERT INTO turnier_abfolge (nr, zeile, runde, stream, reihenfolge, status) VALUES (?, 1, ?, 1, ?, 'W')", Nr, r, r)
        Next
        For w = 1 To 2
            ' Judges get letters 1 and 2 with devices PDA-001 and PDA-002. Later queries find a
            ' judge by buchstabe, and the swap test expects judge 1's device to change here.
            Sql("INSERT INTO turnier_wertungsrichter (nr, zeile, flaeche, buchstabe, pda_hw_spezifisch, sprache_nr) VALUES (?, 0, 1, ?, ?, 31705)", Nr, w, "PDA-00" & w)
        Next
        ' The current position is set both in Aktuell and in the private ini, so code reading
        ' either source sees row 1, round 1, stream 1.
        Aktuell.Nr = Nr : Aktuell.Zeile = 1 : Aktuell.Runde = 1 : Aktuell.Stream = 1
        PrivIniSchreiben("Nr", CStr(Nr), "") : PrivIniSchreiben("Zeile", "1", "") : PrivIniSchreiben("Runde", "1", "") : PrivIniSchreiben("Stream", "1", "")
        ' FTP settings for device commands. The tests then read the written command files from
        ' /srv/dranovan-ftp/pda00N/DRANOVAN-CMD.txt.
        PrivIniSchreiben("PDAFTPAdresse", "ftp://127.0.0.", "")
        PrivIniSchreiben("PDAFTPUID", "pda", "")
        Directory.CreateDirectory(Karte)
        ' Empties the card folder so only files a test copies in are found by the scan.
        For Each d In Directory.GetFiles(Karte) : File.Delete(d) : Next
        PrivIniSchreiben("PDASDKarteLaufwerk", Karte, "")
        Directory.CreateDirectory(NetShare)
        PrivIniSchreiben("NetShareLaufwerk", NetShare, "")
        Return haupt
    End Function

    ''' <summary>Selects a cell of the status grid whose first column holds "Zeile/Runde".</summary>
    Private Shared Sub ZelleWaehlen(ByVal haupt As frmDRANOVAN, ByVal spalte As Integer, ByVal zeileRunde As String)
        ' The menu actions take row and round from the first column of the grid's row 0, so that
        ' text is written before selecting. Column 0 addresses all judges ("Wertungsrichter 1 bis
        ' 2"), and column N addresses judge N alone.
        haupt.grdPDAStatus(0, 0).Value = zeileRunde
        ' Only one cell stays selected, so an earlier selection cannot widen the action to more
        ' judges.
        haupt.grdPDAStatus.ClearSelection()
        haupt.grdPDAStatus(spalte, 0).Selected = True
    End Sub

    ''' <summary>Runs a private event handler of a form, as its (hidden) button would.</summary>
    Private Shared Sub Klick(ByVal f As Form, ByVal handler As String)
        ' Reflection finds the handler by name, even a private one, and calls it with a Nothing
        ' sender. A misspelt name makes GetMethod return Nothing, and the Invoke call then throws
        ' a NullReferenceException.
        f.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>Runs the action, answering VB InputBoxes with the given texts in turn and every message box with Yes.</summary>
    Private Shared Function MitEingaben(ByVal aktion As Action, ByVal ParamArray eingaben() As String) As List(Of String)
        ' Answers are consumed first in, first out, one per input dialog found.
        Dim offen As New Queue(Of String)(eingaben)
        ' The WinForms timer ticks on the UI thread every 100 ms. It can therefore reach a modal
        ' dialog while that dialog's message loop runs.
        Dim uhr As New Timer With {.Interval = 100}
        AddHandler uhr.Tick, Sub()
                                 ' Setting DialogResult closes a modal form, which changes
                                 ' Application.OpenForms. The loop therefore walks a copy.
                                 For Each f As Form In New ArrayList(Application.OpenForms)
                                     ' Only visible forms whose type is exactly Form are answered,
                                     ' so the program's own form classes are never touched.
                                     If f.GetType() IsNot GetType(Form) OrElse Not f.Visible Then Continue For
                                     Dim feld = f.Controls.OfType(Of TextBox)().FirstOrDefault()
                                     ' When no text box exists or the answers are used up, the
                                     ' form is left open as it is.
                                     If feld Is Nothing OrElse offen.Count = 0 Then Continue For
                                     ' The next answer goes into the first text box; for example,
                                     ' with "38", "2" the first dialog gets 38 and the second gets
                                     ' 2.
                                     feld.Text = offen.Dequeue()
                                     ' Setting DialogResult on a modal form closes it with OK, so
                                     ' the caller reads the typed text.
                                     f.DialogResult = DialogResult.OK
                                 Next
                             End Sub
        uhr.Start()
        Try
            ' The returned list holds the texts of every message box shown during the action, each
            ' answered as the Meldungen.Beantworten call directs.
            Return Meldungen.Beantworten(aktion)
        Finally
            ' Runs even when the action or an assertion throws, so the timer cannot keep answering
            ' dialogs in later tests.
            uhr.Stop()
            uhr.Dispose()
        End Try
    End Function

    ' ---- commands to the judges' devices over FTP ----

    <Fact>
    Public Sub PdaPaarHinzufuegenLaedtBefehlAufJedesGeraet()
        Dim haupt = TurnierAnlegen()
        For w = 1 To 2
            ' Old command files are removed so the assertions below read only what this click
            ' wrote.
            File.Delete("/srv/dranovan-ftp/pda00" & w & "/DRANOVAN-CMD.txt")
        Next
        ZelleWaehlen(haupt, 0, "1/1")
        ' Input 38 becomes the couple's start number and input 2 the heat. Both appear in the
        ' command "ADD-COUPLE=38;2" sent to each device.
        Dim texte = MitEingaben(Sub() haupt.mnuPDAPaarHinzufuegen.PerformClick(), "38", "2")
        ' On failure, the joined messages are shown to make the unexpected ones visible.
        Assert.True(texte.Count = 2, String.Join(" | ", texte))
        Assert.Contains("Wertungsrichter 1 bis 2 das Paar 38 im Heat 2", texte(0))
        For w = 1 To 2
            Assert.Equal("ADD-COUPLE=38;2", File.ReadAllText("/srv/dranovan-ftp/pda00" & w & "/DRANOVAN-CMD.txt").Trim())
        Next
    End Sub

    ''' <summary>
    ''' With column 0 selected, resetting the card writes one turnier_wr_aktion row per judge. Each
    ''' row keeps the device id taken from turnier_wertungsrichter.pda_hw_spezifisch.
    ''' </summary>
    <Fact>
    Public Sub SdKarteRuecksetzenFuerAlleBehaeltJedesGeraet()
        Dim haupt = TurnierAnlegen()
        ZelleWaehlen(haupt, 0, "1/1")
        Meldungen.Beantworten(Sub() haupt.mnuSDKarteRuecksetzen.PerformClick())
        Assert.Equal("PDA-001", CStr(Sql("SELECT hwkennung FROM turnier_wr_aktion WHERE nr = ? AND zeile = 1 AND runde = 1 AND wrichter = 1", Nr)))
        Assert.Equal("PDA-002", CStr(Sql("SELECT hwkennung FROM turnier_wr_aktion WHERE nr = ? AND zeile = 1 AND runde = 1 AND wrichter = 2", Nr)))
    End Sub

    ''' <summary>
    ''' Covers commands to a single judge's device: cancelling on a bad start number, deleting the
    ''' score database, a marks check, and refusing on No.
    ''' </summary>
    <Fact>
    Public Sub PdaBefehleWertungDbLoeschenMarksCheckUndAbbruch()
        Dim haupt = TurnierAnlegen()
        ' Column 1 is selected below, so only judge 1's device folder pda001 receives commands.
        Dim ziel = "/srv/dranovan-ftp/pda001/DRANOVAN-CMD.txt"
        File.Delete(ziel)
        ZelleWaehlen(haupt, 1, "1/1")
        ' an empty start number cancels before anything is sent
        Dim texte = MitEingaben(Sub() haupt.mnuPDAPaarHinzufuegen.PerformClick(), " ")
        Assert.Contains("Ungültige Startnummer eingegeben - Aktion abgebrochen!", texte)
        Assert.False(File.Exists(ziel))
        ' one judge (column 1): the short question, then the command for that device only
        texte = MitEingaben(Sub() haupt.mnuPDAWertungDbLoeschen.PerformClick())
        Assert.Contains("Sollen wirklich für Zeile 1 / Runde 1 für Wertungsrichter 1 die WertungDb gelöscht werden?", texte)
        Assert.Equal("DEL-WERTUNGDB=0", File.ReadAllText(ziel).Trim())
        ' The answer "1" appears unchanged after the equals sign of the command.
        texte = MitEingaben(Sub() haupt.mnuMarksPlatzCheck.PerformClick(), "1")
        Assert.Equal("MARKS-PLACE-CHECK=1", File.ReadAllText(ziel).Trim())
        ' answering No to the first question sends nothing
        Meldungen.Beantworten(Sub() haupt.mnuPDABereinigen.PerformClick(), DialogResult.No)
        Assert.Equal("MARKS-PLACE-CHECK=1", File.ReadAllText(ziel).Trim())
    End Sub

    ' ---- per-judge action codes of the status grid ----

    <Fact>
    Public Sub AktionsCodesDerStatuszeile()
        Dim haupt = TurnierAnlegen()
        ' round 2 is danced in three dances, one more than the class has judges
        Sql("UPDATE turnier_runden SET taenze_in_runde = '31701;31702;31703', art_runde = '31706' WHERE nr = ? AND runde = 2", Nr)
        ' Column 0 of row "1/2" addresses both judges of round 2.
        ZelleWaehlen(haupt, 0, "1/2")
        Meldungen.Beantworten(Sub() haupt.mnuSDKarteRuecksetzen.PerformClick())
        ' Resetting gives each of the two judges action 1.
        Assert.Equal(2L, CLng(Sql("SELECT COUNT(*) FROM turnier_wr_aktion WHERE nr = ? AND zeile = 1 AND runde = 2 AND aktion = 1", Nr)))
        ' Column 2 narrows the next actions to judge 2.
        ZelleWaehlen(haupt, 2, "1/2")
        Meldungen.Beantworten(Sub() haupt.mnuSDKarteZuruecklesen.PerformClick())
        ' Reading back sets judge 2 to action 2 and keeps device PDA-002. It also writes one dance
        ' row per dance of the round (1,2,3).
        Assert.Equal(2, CInt(Sql("SELECT aktion FROM turnier_wr_aktion WHERE nr = ? AND zeile = 1 AND runde = 2 AND wrichter = 2", Nr)))
        Assert.Equal("PDA-002", CStr(Sql("SELECT hwkennung FROM turnier_wr_aktion WHERE nr = ? AND zeile = 1 AND runde = 2 AND wrichter = 2", Nr)))
        Assert.Equal("1,2,3", CStr(Sql("SELECT GROUP_CONCAT(tanz ORDER BY tanz) FROM turnier_wr_aktion_tanz WHERE nr = ? AND wrichter = 2 AND aktion = 2", Nr)))
        ' Closing moves judge 2 to action 99 and repeats the dance rows under action 99.
        Meldungen.Beantworten(Sub() haupt.mnuSDKarteAbschliessen.PerformClick())
        Assert.Equal(99, CInt(Sql("SELECT aktion FROM turnier_wr_aktion WHERE nr = ? AND zeile = 1 AND runde = 2 AND wrichter = 2", Nr)))
        Assert.Equal("1,2,3", CStr(Sql("SELECT GROUP_CONCAT(tanz ORDER BY tanz) FROM turnier_wr_aktion_tanz WHERE nr = ? AND wrichter = 2 AND aktion = 99", Nr)))
        ' answering No leaves the judge closed
        Meldungen.Beantworten(Sub() haupt.mnuSDKarteRuecksetzen.PerformClick(), DialogResult.No)
        Assert.Equal(99, CInt(Sql("SELECT aktion FROM turnier_wr_aktion WHERE nr = ? AND zeile = 1 AND runde = 2 AND wrichter = 2", Nr)))
    End Sub

    ' ---- judges' status from the database, rescan, stopping the background loops ----

    <Fact>
    Public Sub StatusAusDbZeigtAkkuUndTanz()
        Dim haupt = TurnierAnlegen()
        ' Judge 1 has dance 2 finished, battery '45' and memory '12 MB'. Judge 2 has dance 1,
        ' battery '5' and no memory text.
        Sql("INSERT INTO turnier_wr_aktion (nr, zeile, runde, wrichter, tanzabgeschlossen, hwkennung, ipadresse, akkustatus, mem, aktion) VALUES (?, 1, 1, 1, 2, 'PDA-001', 'pda1', '45', '12 MB', 1), (?, 1, 1, 2, 1, 'PDA-002', 'pda2', '5', '', 1)", Nr, Nr)
        ' Calls the hidden button's handler directly.
        Klick(haupt, "cmdStatusNeuLesenAusDb_Click")
        ' Column N is judge N. The cell shows the finished dance, and its tooltip shows the memory
        ' text.
        Assert.Equal("2", CStr(haupt.grdPDAStatus(1, 4).Value))
        Assert.Equal("12 MB", haupt.grdPDAStatus(1, 4).ToolTipText)
        ' The battery row is coloured by value: 45 gives LightYellow and 5 gives Red.
        Assert.Equal(Drawing.Color.LightYellow, haupt.grdPDAStatus(1, 5).Style.BackColor)
        Assert.Equal(Drawing.Color.Red, haupt.grdPDAStatus(2, 5).Style.BackColor)
        ' The tooltip joins device id and IP address with " / ".
        Assert.Equal("PDA-001 / pda1", haupt.grdPDAStatus(1, 2).ToolTipText)
    End Sub

    <Fact>
    Public Sub StatusNeuLesenFaerbtNachAktionUndHaeltBeiStopp()
        Dim haupt = TurnierAnlegen()
        ' Status rows: judge 1 has action 1 in round 1 and action 2 in round 2; judge 2 has action
        ' 99 in round 1 and no row in round 2.
        Sql("INSERT INTO turnier_wr_aktion (nr, zeile, runde, wrichter, aktion) VALUES (?, 1, 1, 1, 1), (?, 1, 1, 2, 99), (?, 1, 2, 1, 2)", Nr, Nr, Nr)
        ' Ticking the box also stores StopAlleSchleifen=True in the private ini.
        haupt.chkStopAlleSchleifen.Checked = True
        Assert.Equal("True", PrivIniLesen("StopAlleSchleifen", "", ""))
        ' While loops are stopped, the card scan only reports and does nothing.
        Dim texte = Meldungen.Beantworten(Sub() PDA.SDKarteScannen("ONCE", False, 0))
        Assert.Contains("ACHTUNG: Hintergrundausführung gestoppt, daher wurde SDKarteScannen nicht durchgeführt!", texte)
        haupt.chkStopAlleSchleifen.Checked = False
        ' Unticking clears the global flag as well.
        Assert.False(glbStopAlleSchleifen)
        ' The handler is expected to reset this flag after rebuilding the grid.
        glbPDAStatusNeuLesen = True
        texte = Meldungen.Beantworten(Sub() Klick(haupt, "cmdStatusNeuLesen_Click"))
        Assert.Empty(texte)
        Assert.False(glbPDAStatusNeuLesen)
        ' Grid rows follow "row/round" in order: "1/1" then "1/2".
        Assert.Equal("1/1", CStr(haupt.grdPDAStatus(0, 0).Value))
        Assert.Equal("1/2", CStr(haupt.grdPDAStatus(0, 1).Value))
        ' Colours by action, traced from the rows above: 1 is Blue, 99 is White, 2 is Lime, and a
        ' missing row is LightBlue.
        Assert.Equal(Drawing.Color.Blue, haupt.grdPDAStatus(1, 0).Style.BackColor)
        Assert.Equal(Drawing.Color.White, haupt.grdPDAStatus(2, 0).Style.BackColor)
        Assert.Equal(Drawing.Color.Lime, haupt.grdPDAStatus(1, 1).Style.BackColor)
        Assert.Equal(Drawing.Color.LightBlue, haupt.grdPDAStatus(2, 1).Style.BackColor)
    End Sub

    ' ---- swap a device, distribute files ----

    <Fact>
    Public Sub PdaTauschenUndDateienVerteilen()
        Dim haupt = TurnierAnlegen()
        ' PDA-001 appears in two action rows and in judge 1's record. Swapping it therefore
        ' replaces 3 records, the count asserted later.
        Sql("INSERT INTO turnier_wr_aktion (nr, zeile, runde, wrichter, hwkennung, aktion) VALUES (?, 1, 1, 1, 'PDA-001', 1), (?, 1, 2, 1, 'PDA-001', 2)", Nr, Nr)
        ' Device folders from earlier runs are removed, so PDA-011 really has no folder.
        For Each d In Directory.GetDirectories(NetShare) : Directory.Delete(d, True) : Next
        ' Folders for three devices and three numbered targets. The numbers 003 and 004 lie inside
        ' the range 3 to 4 used later, and 012 lies outside it.
        For Each d In {"PDA-001", "PDA-002", "PDA-009", "DRANOVAN003", "DRANOVAN004", "DRANOVAN012"} : Directory.CreateDirectory(NetShare & d) : Next
        ' Both devices hold a score file. After the swap, PDA-001's file is expected to move to
        ' PDA-009, and PDA-002's file to stay.
        File.WriteAllText(NetShare & "PDA-001/DRANOVAN_WertungDb_neu.txt", "wertung")
        File.WriteAllText(NetShare & "PDA-002/DRANOVAN_WertungDb_neu.txt", "wertung")
        ' the program's paths use backslashes (MONO_IOMAP maps them)
        Dim quelle = Programm.DatenOrdner.Replace("/", "\") & "neu.apk"
        File.WriteAllText(quelle, "apk")
        ' Removed so the final assertion sees only this test's upload.
        File.Delete("/srv/dranovan-ftp/pda003/neu.apk")
        Dim texte = Meldungen.Beantworten(
            Sub() ImDialog(Of frmPDAtauschen)(Sub() haupt.PDAAustauschenToolStripMenuItem.PerformClick(),
                Sub(f)
                    Assert.Contains("PDA-001", f.cboPDAalt.Items.Cast(Of Object).Select(Function(o) o.ToString()))
                    ' a device already in use is refused
                    f.cboPDAalt.Text = "PDA-001" : f.cboPDAneu.Text = "PDA-002"
                    ' The first save is refused because PDA-002 is in use by judge 2; the message
                    ' is asserted after the dialog.
                    f.cmdSpeichern.PerformClick()
                    f.cboPDAneu.Text = "PDA-009"
                    ' With PDA-009 the swap succeeds.
                    f.cmdSpeichern.PerformClick()
                    Assert.Equal("3 Datensätze ersetzt.", f.stbMeldung.Text)
                    ' a new device without a folder on the share: the failed copy is told, the file stays
                    f.cboPDAalt.Text = "PDA-002" : f.cboPDAneu.Text = "PDA-011"
                    ' PDA-011 has no folder on the share. The copy fails with a message beginning
                    ' "Neue Datei", and PDA-002's score file stays.
                    f.cmdSpeichern.PerformClick()
                    f.txtDateiname.Text = quelle : f.txtPDANrVon.Text = "3" : f.txtPDANrBis.Text = "4"
                    ' Provides the file to numbers 3 to 4, so DRANOVAN003 and DRANOVAN004 get a
                    ' copy and DRANOVAN012 does not.
                    f.cmdFuerPDAbereitstellen.PerformClick()
                    f.txtPDANrBis.Text = "3"
                    ' Narrowed to number 3, the file is sent over FTP to folder pda003 only.
                    f.cmdAnPDAschicken.PerformClick()
                End Sub))
        Assert.Contains("PDA [PDA-002] wird derzeit gerade von einem Wertungsrichter verwendet. Ein Tausch ist daher nicht möglich!", texte)
        Assert.Contains(texte, Function(t) t.StartsWith("Neue Datei ") AndAlso t.Contains("PDA-011"))
        Assert.True(File.Exists(NetShare & "PDA-002/DRANOVAN_WertungDb_neu.txt"))
        Assert.Equal("PDA-009", CStr(Sql("SELECT pda_hw_spezifisch FROM turnier_wertungsrichter WHERE nr = ? AND buchstabe = 1", Nr)))
        ' No action row still names the old device.
        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM turnier_wr_aktion WHERE nr = ? AND hwkennung = 'PDA-001'", Nr)))
        Assert.True(File.Exists(NetShare & "PDA-009/DRANOVAN_WertungDb_neu.txt"))
        Assert.False(File.Exists(NetShare & "PDA-001/DRANOVAN_WertungDb_neu.txt"))
        Assert.True(File.Exists(NetShare & "DRANOVAN003/neu.apk"))
        Assert.True(File.Exists(NetShare & "DRANOVAN004/neu.apk"))
        Assert.False(File.Exists(NetShare & "DRANOVAN012/neu.apk"))
        Assert.Equal("apk", File.ReadAllText("/srv/dranovan-ftp/pda003/neu.apk"))
    End Sub

    ' ---- PDA tools window, plain-text scores ----

    <Fact>
    Public Sub WertungImportierenAusKlartext()
        TurnierAnlegen()
        ' Judge 2 stands at action 2 in round 1; the import is expected to move it to 99.
        Sql("INSERT INTO turnier_wr_aktion (nr, zeile, runde, wrichter, aktion) VALUES (?, 1, 1, 2, 2)", Nr)
        ' An existing row for couple 11 with place 0 lets the import update a row; couple 12 has
        ' no row yet.
        Sql("INSERT INTO wertung (nr, zeile, runde, wrichter, startnummer, platz_01) VALUES (?, 1, 1, 2, 11, 0)", Nr)
        ' The name follows the pattern the import window suggests, with the judge part left as a
        ' wildcard (see the assertion below).
        Dim datei = Karte & "_31701_001_001_02-w-klartext.txt"
        ' As the assertions show, "…-2-1:11:1" sets platz_01 of couple 11 to 1 and "…-2-2:12:1"
        ' sets platz_02 of couple 12 to 1. The exbackup line is skipped with the single message
        ' expected.
        File.WriteAllLines(datei, {"31701-1-1-2-1:11:1", "31701-1-1-2-2:12:1", "exbackup:31701-001-001-002-001:0011:1"})
        Dim f As New frmSDKarteTools
        f.Show()
        Dim texte = Meldungen.Beantworten(Sub()
                                              f.cmdWertungImportieren.PerformClick()
                                              ' Exactly one import window must be open, or Single
                                              ' throws.
                                              Dim imp = Application.OpenForms.OfType(Of frmWertungImportieren)().Single()
                                              Assert.Equal(Karte & "_31701_001_001_*-w-klartext.txt", imp.txtDateiname.Text)
                                              imp.txtDateiname.Text = datei
                                              imp.cmdStart.PerformClick()
                                              imp.Close()
                                          End Sub)
        f.Close()
        Assert.Equal({"Zeile gefunden, die bereits von einem Backup eingelesen wurde. Zeile wird übersprungen!"}, texte.ToArray())
        Assert.Equal(1.0, CDbl(Sql("SELECT platz_01 FROM wertung WHERE nr = ? AND wrichter = 2 AND startnummer = 11", Nr)))
        Assert.Equal(1.0, CDbl(Sql("SELECT platz_02 FROM wertung WHERE nr = ? AND wrichter = 2 AND startnummer = 12", Nr)))
        Assert.Equal(99, CInt(Sql("SELECT aktion FROM turnier_wr_aktion WHERE nr = ? AND wrichter = 2", Nr)))
    End Sub

    ' ---- display boards and shows ----

    <Fact>
    Public Sub RemoteanzeigeSteuertAnzeigetafel()
        Dim haupt = TurnierAnlegen()
        ' The remote and the local display file are the same, so the board reads exactly what the
        ' control window writes.
        Dim datei = Programm.DatenOrdner & "anzeige.ini"
        PrivIniSchreiben("RemoteAnzeigeDateiname", datei, "")
        PrivIniSchreiben("RemoteAnzeigeDateinameLokal", datei, "")
        ' Names a file this test never creates.
        PrivIniSchreiben("RemoteAktuellDateinameLokal", Programm.DatenOrdner & "keine-aktuell.ini", "")
        haupt.RemoteanzeigeSteuernToolStripMenuItem.PerformClick()
        Dim st = Application.OpenForms.OfType(Of frmAnzeigetafelSteuerung)().Single()
        st.cboFormular.Text = "frmAnzeigetafel001"
        ' The last line has no "=" and is left out of the written file.
        st.txtInhalt.Text = "TITLE1=Gerätetest-Klasse" & vbCrLf & "HTEXT1=Finale" & vbCrLf & "ohne Schlüssel"
        st.cmdAnzeigen.PerformClick()
        st.Close()
        ' The chosen form is written first as FORM=…, then the valid key lines in order.
        Assert.Equal({"FORM=frmAnzeigetafel001", "TITLE1=Gerätetest-Klasse", "HTEXT1=Finale"}, File.ReadAllLines(datei))
        ' No lock file remains after writing, so the board may read at once.
        Assert.False(File.Exists(Programm.DatenOrdner & "anzeige.lock"))
        haupt.AnzeigetafelToolStripMenuItem.PerformClick()
        Dim tafel = Application.OpenForms.OfType(Of frmAnzeigetafel)().Single()
        ' while the .lock file exists the board waits
        File.WriteAllText(Programm.DatenOrdner & "anzeige.lock", "")
        ' The board's timer handler is run once by reflection instead of waiting for its interval.
        tafel.GetType().GetMethod("timerAnzeigetafel_Tick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tafel, {Nothing, EventArgs.Empty})
        Assert.Empty(Application.OpenForms.OfType(Of frmAnzeigetafel001)())
        File.Delete(Programm.DatenOrdner & "anzeige.lock")
        ' Without the lock file, the tick opens layout 001 and fills it from the file.
        Dim texte = Meldungen.Beantworten(Sub() tafel.GetType().GetMethod("timerAnzeigetafel_Tick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tafel, {Nothing, EventArgs.Empty}))
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Dim b = Application.OpenForms.OfType(Of frmAnzeigetafel001)().Single()
        Assert.Equal("Gerätetest-Klasse", b.lblTitel1.Text)
        Assert.Equal("Finale", b.lblText1.Text)
        Assert.Equal(Drawing.Color.Black, b.gridAnzeige1.DefaultCellStyle.ForeColor)
        ' A frmAnzeigetafel003 is open as well, and the test closes it at the end.
        Assert.True(Application.OpenForms.OfType(Of frmAnzeigetafel003)().Single().Visible)
        tafel.Close() : b.Close() : Application.OpenForms.OfType(Of frmAnzeigetafel003)().Single().Close()
    End Sub

    ''' <summary>Blank placeholder images listed in table Grafik for the tournament's class.</summary>
    Private Shared Function BilderAnlegen(ByVal spalte As String) As String()
        ' Only grafik rows of the test range are removed, so other tournaments' images stay.
        Sql("DELETE FROM grafik WHERE turnier BETWEEN 31700 AND 31799")
        Dim namen As New List(Of String)
        For i = 1 To 2
            Dim n = Programm.DatenOrdner & "logo" & i & ".png"
            ' Image i is 40*i pixels wide (40 and 80), so a width of 80 identifies the second
            ' image. Using releases the bitmap after saving.
            Using bmp As New Drawing.Bitmap(40 * i, 30)
                bmp.Save(n, Drawing.Imaging.ImageFormat.Png)
            End Using
            ' The column name is joined into the SQL text and gets the image's order number 1 or
            ' 2. It is only called with "sponsoren" and "heats".
            Sql("INSERT INTO grafik (dateiname, turnier, klasse, " & spalte & ") VALUES (?, ?, 1, ?)", n, Nr, i)
            namen.Add(n)
        Next
        Return namen.ToArray()
    End Function

    <Fact>
    Public Sub DiashowWechseltSponsorenbilder()
        Dim haupt = TurnierAnlegen()
        BilderAnlegen("sponsoren")
        Dim texte = Meldungen.Beantworten(Sub() haupt.mnuDiashow.PerformClick())
        Assert.Empty(texte)
        Dim f = Application.OpenForms.OfType(Of frmDiashow)().Single()
        ' The second picture box shows the second image (80 px wide).
        Assert.Equal(80, f.imgLogos01(1).Image.Width)
        f.txtIntervall.Text = "1"
        f.cmdStart.PerformClick()
        Assert.True(f.Timer1.Enabled)
        ' One tick shows the second image and hides the first.
        f.GetType().GetMethod("Timer1_Tick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {Nothing, EventArgs.Empty})
        Assert.True(f.imgLogos01(1).Visible)
        Assert.False(f.imgLogos01(0).Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub AblaufanzeigeZeigtPaareDerRunde()
        Dim haupt = TurnierAnlegen()
        For i = 1 To 2
            ' Couples 11 and 12 are in round 1 in that order, both present.
            Sql("INSERT INTO turnier_teilnehmer (nr, zeile, paar, runde, reihenfolge, anwesend) VALUES (?, 1, ?, 1, ?, 1)", Nr, 10 + i, i)
        Next
        haupt.mnuAblaufanzeige.PerformClick()
        Dim f = Application.OpenForms.OfType(Of frmAblaufanzeige)().Single()
        Meldungen.Beantworten(Sub() f.cmdTeilnehmer.PerformClick())
        ' The couples are listed one per line as "number - …".
        Assert.StartsWith("11 - ", f.lblAnzeige.Text)
        Assert.Contains(vbCrLf & "12 - ", f.lblAnzeige.Text)
        f.Close()
    End Sub

    ''' <summary>"Ablauf grafisch": one label per scheduled round, its stream's column, its time and round.</summary>
    <Fact>
    Public Sub AblaufGrafischZeigtRundenJeStream()
        Dim haupt = TurnierAnlegen()
        Sql("UPDATE turnier_abfolge SET uhrzeit = '10:00:00' WHERE nr = ? AND runde = 1", Nr)
        ' Round 2 moves to stream 2 half an hour after round 1.
        Sql("UPDATE turnier_abfolge SET uhrzeit = '10:30:00', stream = 2 WHERE nr = ? AND runde = 2", Nr)
        Sql("UPDATE turnier_runden SET art_runde = '31706' WHERE nr = ?", Nr)
        Dim texte = Meldungen.Beantworten(Sub() haupt.mnuAblaufGrafisch.PerformClick())
        Dim f = Application.OpenForms.OfType(Of frmAblaufGrafisch)().Single()
        ' The window is closed even when an assertion fails, so Single in later tests finds one
        ' window.
        Try
            Assert.True(texte.Count = 0, String.Join(" | ", texte))
            ' Label index is stream*100 plus the round's place in that stream: stream 1 gives 100,
            ' 101 and so on, and stream 2 gives 200.
            Assert.Equal("10:00:00: ALLG/A-Klasse/STD / 1. R.", f.lblAblauf(100).Text)
            Assert.Equal("10:30:00: ALLG/A-Klasse/STD / 2. R.", f.lblAblauf(200).Text)
            ' the later round lower, the second stream one column to the right, both inside the window
            Assert.True(f.lblAblauf(200).Top > f.lblAblauf(100).Top)
            Assert.True(f.lblAblauf(200).Left > f.lblAblauf(100).Right, f.lblAblauf(100).Bounds.ToString())
            Assert.True(f.lblAblauf(200).Right < f.ClientSize.Width, f.lblAblauf(200).Bounds.ToString())
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>"Ablauf grafisch": a round 30 minutes after the first lies 15 steps of 20 twips (300 twips = 20 px) lower.</summary>
    <Fact>
    Public Sub AblaufGrafischSetztRundeNachMinuten()
        Dim haupt = TurnierAnlegen()
        ' Both rounds stay in stream 1, 30 minutes apart, so they get labels 100 and 101.
        Sql("UPDATE turnier_abfolge SET uhrzeit = IF(runde = 1, '10:00:00', '10:30:00') WHERE nr = ?", Nr)
        Sql("UPDATE turnier_runden SET art_runde = '31706' WHERE nr = ?", Nr)
        Meldungen.Beantworten(Sub() haupt.mnuAblaufGrafisch.PerformClick())
        Dim f = Application.OpenForms.OfType(Of frmAblaufGrafisch)().Single()
        Try
            Assert.Equal(20, f.lblAblauf(101).Top - f.lblAblauf(100).Top)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>Runs the board's timer once, as its interval would.</summary>
    Private Shared Function TafelTick(ByVal tafel As frmAnzeigetafel) As List(Of String)
        ' Same reflection call as in Klick but limited to non-public members. It returns the
        ' messages shown during the tick.
        Return Meldungen.Beantworten(Sub() tafel.GetType().GetMethod("timerAnzeigetafel_Tick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tafel, {Nothing, EventArgs.Empty}))
    End Function

    <Fact>
    Public Sub AnzeigetafelWechseltZwischenLayouts()
        Dim haupt = TurnierAnlegen()
        Dim datei = Programm.DatenOrdner & "anzeige.ini"
        PrivIniSchreiben("RemoteAnzeigeDateinameLokal", datei, "")
        PrivIniSchreiben("RemoteAktuellDateinameLokal", Programm.DatenOrdner & "keine-aktuell.ini", "")
        ' A lock file left over would make the board wait.
        File.Delete(Programm.DatenOrdner & "anzeige.lock")
        ' Layout 002 with a title and two entries. P02 is expected in grid row 1, column TEXT.
        File.WriteAllLines(datei, {"FORM=frmAnzeigetafel002", "TITLE1=Ergebnis", "P01=1. Paar 11", "P02=2. Paar 12"})
        haupt.AnzeigetafelToolStripMenuItem.PerformClick()
        Dim tafel = Application.OpenForms.OfType(Of frmAnzeigetafel)().Single()
        Dim texte = TafelTick(tafel)
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Dim b2 = Application.OpenForms.OfType(Of frmAnzeigetafel002)().Single()
        Assert.Equal("Ergebnis", b2.lblTitel1.Text)
        Assert.Equal("2. Paar 12", CStr(b2.gridAnzeige1.Item("TEXT", 1).Value))
        ' the text is drawn in black, not in an empty colour
        Assert.Equal(Drawing.Color.Black, b2.gridAnzeige1.Item("TEXT", 1).InheritedStyle.ForeColor)
        ' a new file naming layout 004 closes 002 and fills the three blocks of 004
        File.WriteAllLines(datei, {"FORM=frmAnzeigetafel004", "TITLE3=Runde 2", "CT3_1=Paar", "C3_1=11;12"})
        ' The write time moves a minute ahead, so it differs from the time the first tick saw.
        File.SetLastWriteTime(datei, Date.Now.AddMinutes(1))
        texte = TafelTick(tafel)
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        ' The new FORM line closes the old layout and opens 004.
        Assert.Empty(Application.OpenForms.OfType(Of frmAnzeigetafel002)())
        Dim b4 = Application.OpenForms.OfType(Of frmAnzeigetafel004)().Single()
        Assert.Equal("Runde 2", b4.lblTitel3.Text)
        ' CT3_1 fills header cell CT1 of grid 3. C3_1 "11;12" is split at ";", and the second
        ' value lands in column index 2 of row 0.
        Assert.Equal("Paar", CStr(b4.gridAnzeige3.Item("CT1", 0).Value))
        Assert.Equal("12", CStr(b4.gridAnzeige3.Item(2, 0).Value))
        Assert.Equal(Drawing.Color.Black, b4.gridAnzeige3.Item(2, 0).InheritedStyle.ForeColor)
        ' Closes the board, layout 004 and the frmAnzeigetafel003 window opened with it.
        tafel.Close() : b4.Close() : Application.OpenForms.OfType(Of frmAnzeigetafel003)().Single().Close()
    End Sub

    <Fact>
    Public Sub HeatanzeigeZeigtPaarUndLogosJeZeile()
        Dim haupt = TurnierAnlegen()
        ' Couples 11 and 12 are in round 1, in order 1 and 2.
        Sql("INSERT INTO turnier_teilnehmer (nr, zeile, paar, runde, reihenfolge) VALUES (?, 1, 11, 1, 1), (?, 1, 12, 1, 2)", Nr, Nr)
        BilderAnlegen("heats")
        ' logo 1 in the top row, logo 2 in the bottom row
        Sql("UPDATE grafik SET `heats-zeile` = IF(heats = 1, 1, 4) WHERE turnier = ?", Nr)
        Dim texte = Meldungen.Beantworten(Sub() haupt.mnuHeatanzeige.PerformClick())
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Dim f = Application.OpenForms.OfType(Of frmHeatanzeige)().Single()
        ' Xvfb has no window manager to maximize the form: give it the screen size as maximizing would
        f.Size = Screen.PrimaryScreen.Bounds.Size
        ' The first couple shows in lblText2.
        Assert.Equal("11", f.lblText2.Text)
        Assert.Equal(80, f.imgLogos01(1).Image.Width)
        ' Logo 1 (heats-zeile 1) sits above lblText1, and logo 2 (heats-zeile 4) sits below
        ' lblText2.
        Assert.True(f.imgLogos01(0).Top < f.lblText1.Top AndAlso f.imgLogos01(1).Top > f.lblText2.Top)
        f.Close()
    End Sub

    ' ---- reading a judge's scores from the SD card and from the net share ----

    ''' <summary>The score file's records hold the tournament number in four digits.</summary>
    Private Const KurzNr As Integer = 9750

    ''' <summary>The test tournament under a four-digit number with two couples and two dances; judge 1's
    ''' score file written by the program's own writer (as frmHeatErstellen calls it) with preset marks (couple 11 gets 1, 12 gets 2);
    ''' as a mark round ("M", two marks a dance, both couples on) when asked.</summary>
    Private Shared Function WertungDbErzeugen(Optional ByVal markrunde As Boolean = False) As String
        ' Setup as usual, then loops are re-enabled in both the checkbox (and so the ini) and the
        ' global flag, so the scans below are not refused.
        TurnierAnlegen().chkStopAlleSchleifen.Checked = False
        glbStopAlleSchleifen = False
        ' The test tournament's rows move from Nr to KurzNr, after deleting earlier KurzNr rows.
        ' KurzNr lies outside the range TurnierAnlegen clears.
        For Each t In {"turnier_stammdaten", "turnier_klassen", "turnier_runden", "turnier_abfolge", "turnier_wertungsrichter", "turnier_wr_aktion", "turnier_wr_aktion_tanz", "wertung", "turnier_teilnehmer"}
            Sql("DELETE FROM " & t & " WHERE nr = ?", KurzNr)
            Sql("UPDATE " & t & " SET nr = ? WHERE nr = ?", KurzNr, Nr)
        Next
        ' These abbreviations are removed again by TurnierAnlegen's delete of the 31700-31799
        ' range on the next call.
        Sql("INSERT INTO abkuerzung (nr, abk, text, texten, art) VALUES (31751, 'LW', 'Langsamer Walzer', 'Slow Waltz', 'GERAETETEST'), (31752, 'T', 'Tango', 'Tango', 'GERAETETEST'), " &
            "(31753, 'V', 'Vorrunde', 'First round', 'GERAETETEST'), (31754, 'F', 'Finale', 'Final', 'GERAETETEST'), (31755, 'M', 'Marks', 'Marks', 'GERAETETEST')")
        ' the round kind is an abbreviation number
        Sql("UPDATE turnier_runden SET taenze_in_runde = '31751;31752', art_runde = IF(runde = 2, '31754', '31753') WHERE nr = ?", KurzNr)
        ' Round 1 becomes a mark round giving 2 marks, with 2 couples going through.
        If markrunde Then Sql("UPDATE turnier_runden SET art_wtg = '31755', art_auswtg = '31755', anz_vergebene_marks = 2, paare_weiter = 2 WHERE nr = ? AND runde = 1", KurzNr)
        Sql("INSERT INTO turnier_teilnehmer (nr, zeile, paar, runde, reihenfolge) VALUES (?, 1, 11, 1, 1), (?, 1, 12, 1, 2)", KurzNr, KurzNr)
        ' The writer reads the current tournament, so both Aktuell and the ini are switched to
        ' KurzNr.
        Aktuell.Nr = KurzNr : PrivIniSchreiben("Nr", CStr(KurzNr), "")
        ' "J" only for the writing call, so the files carry the preset marks; afterwards it is set
        ' back to "N".
        Aktuell.PDAWertungenErzeugen = "J"
        ' Writes the score files into the data folder, one per judge. As the copy in
        ' NetShareWertetVollstaendigeRundeAus shows, the name is KurzNr, row 01, round 01,
        ' two-digit judge, then "DRANOVAN_WertungDB.txt".
        Dim texte = Meldungen.Beantworten(Sub() PDA.PDADateiErstellen(KurzNr, 1, 1, 1, 1, 99, 0, 0, New frmHeatErstellen))
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Aktuell.PDAWertungenErzeugen = "N"
        ' the judge has scored: the card is to be read back
        Sql("UPDATE turnier_wr_aktion SET aktion = 2 WHERE nr = ? AND wrichter = 1", KurzNr)
        ' Judge 1's file (row 01, round 01, judge 01).
        Return Programm.DatenOrdner & KurzNr & "010101DRANOVAN_WertungDB.txt"
    End Function

    <Fact>
    Public Sub SdKarteLiestWertungenEin()
        Dim datei = WertungDbErzeugen()
        ' the card timer with no card drive set up looks for no card
        PrivIniSchreiben("PDASDKarteLaufwerk", "***NICHTDEFINIERT***", "")
        ' Runs the main form's card timer once while no drive is defined.
        Klick(Programm.Starten(), "Timer2_Tick")
        PrivIniSchreiben("PDASDKarteLaufwerk", Karte, "")
        ' The score file is copied under the name it has on a card, with two more empty files
        ' beside it.
        File.Copy(datei, Karte & "DRANOVAN_WertungDB.txt", True)
        File.WriteAllText(Karte & "DRANOVAN-PDA.txt", "")
        File.WriteAllText(Karte & "WR0101.txt", "")
        Dim texte = Meldungen.Beantworten(Sub() PDA.SDKarteScannen("ONCE", False, 0))
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        ' Couple 11 gets 1 in dance 1 and couple 12 gets 2 in dance 2. Reading sets the judge to
        ' action 99.
        Assert.Equal(1.0, CDbl(Sql("SELECT platz_01 FROM wertung WHERE nr = ? AND wrichter = 1 AND startnummer = 11", KurzNr)))
        Assert.Equal(2.0, CDbl(Sql("SELECT platz_02 FROM wertung WHERE nr = ? AND wrichter = 1 AND startnummer = 12", KurzNr)))
        Assert.Equal(99, CInt(Sql("SELECT aktion FROM turnier_wr_aktion WHERE nr = ? AND wrichter = 1", KurzNr)))
    End Sub

    <Fact>
    Public Sub NetShareLiestWertungsdateiEin()
        Dim datei = WertungDbErzeugen()
        ' Only top-level files are removed; device subfolders left by the swap test stay.
        For Each d In Directory.GetFiles(NetShare) : File.Delete(d) : Next
        ' Zero-padded tournament, row, round and judge fields make the share file name.
        Dim name = NetShare & "Net_WDb_" & KurzNr & "_001_001_001_01"
        File.Copy(datei, name & ".txt")
        ' The scan is expected to delete this lock file after reading.
        File.WriteAllText(name & ".lock", "")
        Dim texte = Meldungen.Beantworten(Sub() PDA.NetShareScannen("ONCE", False, 0, 1))
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        ' Read from the share, couple 11 gets 1 in dance 2 and couple 12 gets 2 in dance 1.
        Assert.Equal(1.0, CDbl(Sql("SELECT platz_02 FROM wertung WHERE nr = ? AND wrichter = 1 AND startnummer = 11", KurzNr)))
        Assert.Equal(2.0, CDbl(Sql("SELECT platz_01 FROM wertung WHERE nr = ? AND wrichter = 1 AND startnummer = 12", KurzNr)))
        Assert.False(File.Exists(name & ".lock"))
    End Sub

    ''' <summary>A running mark round read from both judges' score files on the net share (judge 1's pass evaluates a
    ''' complete round): each mark is the sum of the dances (2), evaluated (both on to round 2) without "Nicht alle Wertungen vorhanden".</summary>
    <Fact>
    Public Sub NetShareWertetVollstaendigeRundeAus()
        WertungDbErzeugen(True)
        ' Both judges are waiting to be read back.
        Sql("UPDATE turnier_wr_aktion SET aktion = 2 WHERE nr = ?", KurzNr)
        ' Round 1's schedule is set to 'L'. After the evaluation it is expected back at 'W'.
        Sql("UPDATE turnier_abfolge SET status = 'L' WHERE nr = ? AND runde = 1", KurzNr)
        For Each d In Directory.GetFiles(NetShare) : File.Delete(d) : Next
        For wr = 1 To 2
            Dim name = NetShare & "Net_WDb_" & KurzNr & "_001_001_00" & wr & "_01"
            ' Each judge's file written by WertungDbErzeugen is copied under its share name, with
            ' a lock file beside it.
            File.Copy(Programm.DatenOrdner & KurzNr & "0101" & wr.ToString("00") & "DRANOVAN_WertungDB.txt", name & ".txt")
            File.WriteAllText(name & ".lock", "")
        Next
        ' The current round is written as row 1, round 1, stream 1 of KurzNr.
        AktuelleRundeSchreiben(KurzNr, 1S, 1S, 1S)
        Dim texte = Meldungen.Beantworten(Sub()
                                              PDA.NetShareScannen("ONCE", False, 0, 2)
                                              ' Scans run with last argument 2, then 1. Every
                                              ' question is answered No.
                                              PDA.NetShareScannen("ONCE", False, 0, 1)
                                          End Sub, DialogResult.No)
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        ' Each couple gets mark 2 (one per dance, two dances) from each judge, which makes four
        ' rows.
        Assert.Equal("11:2,11:2,12:2,12:2", CStr(Sql("SELECT GROUP_CONCAT(CONCAT(startnummer, ':', mark) ORDER BY startnummer) FROM wertung WHERE nr = ?", KurzNr)))
        ' Round 1 is back at 'W', and both couples' participant rows now carry round 2 ("2,2").
        Assert.Equal("W:2,2", CStr(Sql("SELECT CONCAT(status, ':', (SELECT GROUP_CONCAT(runde) FROM turnier_teilnehmer WHERE nr = ?)) FROM turnier_abfolge WHERE nr = ? AND runde = 1", KurzNr, KurzNr)))
    End Sub
End Class

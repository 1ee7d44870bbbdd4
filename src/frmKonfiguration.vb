''' <summary>
''' Shows the program's settings in one form: it fills them from PrivIniLesen when the form opens
''' and writes them back through PrivIniSchreiben when the save button is clicked. Load puts plain
''' values straight into text boxes. It fills each choice box with fixed "key - label" items and
''' then selects the stored key through Utilities.ComboFindKey; save reverses this by storing field
''' 1 of the box text taken by ExtractFldFromStr. The three h...Alt fields keep the Nr, Zeile and
''' Runde numbers as they stood at load, and save compares against them to decide whether
''' AktuelleRundeSchreiben runs. The four folder fields get the same existence check both when focus
''' leaves them and again on save, with fixed fallback folders created through CreatePath.
''' </summary>
Public Class frmKonfiguration
    ' --- Zum Speichern und Vergleichen der geänderten Runde ----------------------
    Private hNrAlt As Long
    ''' <summary>
    ''' Like hNrAlt, set only in frmKonfiguration_Load from Val of the text box, so a fraction is
    ''' rounded into the Long: "2.6" is kept as 3 while a later Val gives 2.6, which the save
    ''' handler counts as a change.
    ''' </summary>
    Private hZeileAlt As Long
    ''' <summary>
    ''' Never refreshed after a save, so saving twice in one session with the round still differing
    ''' from the load value calls AktuelleRundeSchreiben both times. Stream has no snapshot, so a
    ''' change to Stream alone never triggers that call.
    ''' </summary>
    Private hRundeAlt As Long

    ''' <summary>
    ''' Pairs with FensterPosLesen in Load: the window position is written on every close, whether
    ''' the form was left through cmdAbbrechen or by other means, and whether or not anything was
    ''' saved.
    ''' </summary>
    Private Sub frmKonfiguration_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Utilities.FensterPosSchreiben(Me, Nothing)
    End Sub


    ''' <summary>
    ''' Fills every field from the stored settings and then records the round snapshot;
    ''' cmdSpeichern_Click relies on hNrAlt, hZeileAlt and hRundeAlt having been set here before any
    ''' save.
    ''' </summary>
    Private Sub frmKonfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' --- Position des Fensters zurücksetzen ----------------------
        Utilities.FensterPosLesen(Me, Nothing, Nothing)

        ' --- Allgemeines ----------------------
        txtNr.Text = PrivIniLesen("Nr", "1", "")
        ' Each key read here is the same string that cmdSpeichern_Click later hands to
        ' PrivIniSchreiben; renaming a key in only one of the two places makes the value read and
        ' written under different names.
        txtZeile.Text = PrivIniLesen("Zeile", "1", "")
        txtRunde.Text = PrivIniLesen("Runde", "1", "")
        txtStream.Text = PrivIniLesen("Stream", "1", "")

        ' --- Keine Ahnung, was die machen tun ;-) ?? ----------------------
        txtTreeNrVon.Text = PrivIniLesen("TreeNrVon", "1", "")
        ' TreeNrVon and TreeNrBis are only shown here and written back as typed on save; this form
        ' gives them no check or further use.
        txtTreeNrBis.Text = PrivIniLesen("TreeNrBis", "99", "")


        ' --- Zur Feststellung, ob sich die Runde geändert hat -------------
        hNrAlt = Val(txtNr.Text)
        ' Taken after the text boxes are filled so the snapshot matches what the user sees; Val of
        ' an empty or non-numeric text gives 0, so such a setting is compared as 0 on save.
        hZeileAlt = Val(txtZeile.Text)
        hRundeAlt = Val(txtRunde.Text)

        ' --- Datenbank ----------------------
        txtDbAnbindungArt.Text = PrivIniLesen("DbAnbindungArt", "DIREKT", "")
        txtDbODBCServer.Text = PrivIniLesen("DbODBCServer", "localhost", "")
        txtDbODBCDriver.Text = PrivIniLesen("DbODBCDriver", "{MySQL ODBC 3.51 Driver}", "")
        txtDbODBCDatabase.Text = PrivIniLesen("DbODBCDatabase", "dranovan", "")
        txtDbODBCOption.Text = PrivIniLesen("DbODBCOption", "3", "")
        txtDbODBCUID.Text = PrivIniLesen("DbODBCUID", "dranovan", "")
        txtDbODBCPassword.Text = PrivIniLesen("DbODBCPassword", "dranovan", "")
        ' The control is named txtNennungDbOffset but its key is OffsetNennungsDb, both here and
        ' in the save handler; trace this setting by key, not by control name.
        txtNennungDbOffset.Text = PrivIniLesen("OffsetNennungsDb", "0", "")

        ' --- Verzeichnisse ----------------------
        txtDataDir.Text = PrivIniLesen("DataDir", "", "")
        ' The folder values are read with empty defaults, and an empty text never passes
        ' Directory.Exists, so an unset folder is replaced by its fallback when the field is left
        ' or on the first save.
        txtSysDir.Text = PrivIniLesen("SysDir", "", "")
        txtBackupDir.Text = PrivIniLesen("BackupDir", "", "")
        txtReportDir.Text = PrivIniLesen("ReportDir", "", "")

        ' --- Ablauf ------------------------------
        txtAutoAblaufSekunden.Text = PrivIniLesen("AutoAblaufSekunden", "10", "")
        ' The text before " - " in each item is its key. Load passes the stored key with 0 to
        ' Utilities.ComboFindKey to select the item, and save stores field 1 of the shown text. A
        ' new option therefore needs an item whose leading key is the value to be stored.
        cboAutoAblauf.Items.Add("0 - nein")
        cboAutoAblauf.Items.Add("1 - ja")
        Utilities.ComboFindKey(cboAutoAblauf, 0, PrivIniLesen("AutoAblauf", "0", ""))
        cboAutoAblaufNonStop.Items.Add("0 - AutoAblauf, jedoch mit Rückfrage vor jedem Schritt")
        cboAutoAblaufNonStop.Items.Add("1 - AutoAblauf ohne Rückfragen")
        Utilities.ComboFindKey(cboAutoAblaufNonStop, 0, PrivIniLesen("AutoAblaufNonStop", "0", ""))
        cboWRZettelnElektronisch.Items.Add("0 - Nein")
        cboWRZettelnElektronisch.Items.Add("1 - Ja")
        Utilities.ComboFindKey(cboWRZettelnElektronisch, 0, PrivIniLesen("WRZettelnElektronisch", "0", ""))
        ' Two plain text settings placed among the choice boxes; they are saved as typed, with no
        ' key extraction.
        txtCheckInMehrtaegig.Text = PrivIniLesen("CheckInMehrtaegig", "", "")
        txtVeranstaltungMehrtaegig.Text = PrivIniLesen("VeranstaltungMehrtaegig", "", "")
        cboCheckInAnwesend.Items.Add("0 - Check In setzt Check In-Kennzeichen")
        cboCheckInAnwesend.Items.Add("1 - Check In setzt Anwesenheitskennzeichen")
        Utilities.ComboFindKey(cboCheckInAnwesend, 0, PrivIniLesen("CheckInAnwesend", "0", ""))
        ' Keys in this box start at 1, not 0, and the default passed is "1", matching its first
        ' item.
        cboCheckInType.Items.Add("1 - Check In-Liste ganze Klasse")
        cboCheckInType.Items.Add("2 - Check In großes Fenster")
        Utilities.ComboFindKey(cboCheckInType, 0, PrivIniLesen("CheckInType", "1", ""))
        ' Yes/no boxes here use two key styles: 0/1 for AutoAblauf, AutoAblaufNonStop and
        ' WRZettelnElektronisch, and J/N for this box and the SD and network boxes below.
        ' Switching a box to the other style changes the stored value.
        cboNachnennungKlub.Items.Add("J - Ja")
        cboNachnennungKlub.Items.Add("N - Nein")
        Utilities.ComboFindKey(cboNachnennungKlub, 0, PrivIniLesen("NachnennungKlub", "J", ""))
        ' Only the first word of the chosen item is stored; the longer label exists only in this
        ' form.
        cboHTMLOutput.Items.Add("DRANOVAN - DRANOVAN-Ausgabe")
        cboHTMLOutput.Items.Add("IDSF - Ausgabe wie ProDance")
        Utilities.ComboFindKey(cboHTMLOutput, 0, PrivIniLesen("HTMLOutput", "DRANOVAN", ""))

        ' --- Logging ------------------------------
        txtFunkDebug.Text = PrivIniLesen("FunkDebug", "0", "")
        ' The logging values are free text boxes saved as typed; nothing here checks that they are
        ' numbers, despite the "0" defaults.
        txtFunkLog.Text = PrivIniLesen("FunkLog", "0", "")
        txtDebugLevel.Text = PrivIniLesen("DebugLevel", "0", "")
        txtEntwicklung.Text = PrivIniLesen("Entwicklung", "0", "")

        ' --- Anzeigetafeln ------------------------
        txtRemoteAnzeigeDateinameLokal.Text = PrivIniLesen("RemoteAnzeigeDateinameLokal", "C:\\Daten\\DRANOVAN\\dranovan_anzeige.ini", "")
        ' These paths are read and saved as typed and are not checked for existence, unlike the
        ' four folder fields above.
        txtRemoteAnzeigeDateiname.Text = PrivIniLesen("RemoteAnzeigeDateiname", "C:\\Daten\\DRANOVAN\\dranovan_anzeige.ini", "")
        txtRemoteAnzeigeDateinameGrafik.Text = PrivIniLesen("RemoteAnzeigeDateinameGrafik", "C:\\Daten\\DRANOVAN\\banner_2010.jpg", "")
        ' The interval stays text in this form and is passed to PrivIniSchreiben unconverted.
        txtRemoteAnzeigeInterval.Text = PrivIniLesen("RemoteAnzeigeInterval", "1", "")
        txtHeatanzeigeBgColor.Text = PrivIniLesen("HeatanzeigeBgColor", "black", "")
        txtHeatanzeigeFontColor.Text = PrivIniLesen("HeatanzeigeFontColor", "white", "")
        txtRemoteAktuellDateinameLokal.Text = PrivIniLesen("RemoteAktuellDateinameLokal", "C:\\Daten\\DRANOVAN\\dranovan_aktuell.ini", "")
        txtRemoteAktuellDateiname.Text = PrivIniLesen("RemoteAktuellDateiname", "C:\\Daten\\DRANOVAN\\dranovan_aktuell.ini", "")

        ' --- Diverses -----------------------------
        txtProDanceBasisDir.Text = PrivIniLesen("ProDanceBasisDir", "C:\\Daten\\ProDance\\", "")
        ' Both lists are semicolon-separated strings, stored and reloaded whole; this form neither
        ' splits nor validates them.
        txtStartnummernTasten1.Text = PrivIniLesen("StartnummernTasten1", "107;109;106;111;110;223;35;221", "")
        txtStartnummernTasten2.Text = PrivIniLesen("StartnummernTasten2", "187;189;0;0;46;219;191;0", "")

        ' --- PDA-Anbindung, SD-Karte usw ----------------------
        cboStartSDScan.Items.Add("J - Ja")
        cboStartSDScan.Items.Add("N - Nein")
        ' Each of the J/N boxes in this group is filled and selected the same way; only
        ' PDAWertungSofortErmitteln gets J as its default, the others N.
        Utilities.ComboFindKey(cboStartSDScan, 0, PrivIniLesen("StartSDScan", "N", ""))
        cboStartNetShareScan.Items.Add("J - Ja")
        cboStartNetShareScan.Items.Add("N - Nein")
        Utilities.ComboFindKey(cboStartNetShareScan, 0, PrivIniLesen("StartNetShareScan", "N", ""))
        cboStartSDWatch.Items.Add("J - Ja")
        cboStartSDWatch.Items.Add("N - Nein")
        Utilities.ComboFindKey(cboStartSDWatch, 0, PrivIniLesen("StartSDWatch", "N", ""))
        cboStartSDTimer2.Items.Add("J - Ja")
        cboStartSDTimer2.Items.Add("N - Nein")
        Utilities.ComboFindKey(cboStartSDTimer2, 0, PrivIniLesen("StartSDTimer2", "N", ""))
        cboPDAWertungSofortErmitteln.Items.Add("J - Ja")
        cboPDAWertungSofortErmitteln.Items.Add("N - Nein")
        Utilities.ComboFindKey(cboPDAWertungSofortErmitteln, 0, PrivIniLesen("PDAWertungSofortErmitteln", "J", ""))

    End Sub

    ''' <summary>
    ''' Order matters. The folder fields are corrected first so that the values written below are
    ''' the fallbacks, then every setting is written, and only at the end is the round compared and
    ''' AktuelleRundeSchreiben called. The form stays open afterwards; only cmdAbbrechen closes it.
    ''' </summary>
    Private Sub cmdSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpeichern.Click
        Dim hZeichenkette As String
        Dim hZeichenkette1 As String
        Dim hZeichenkette2 As String
        Dim hZeichenkette3 As String
        Dim hErg As Short
        Dim hNr As Integer
        Dim hZeile As Short
        Dim hRunde As Short
        Dim hStream As Short

        ' Set back to Default at the end of this method; if one of the Short or Integer
        ' conversions near the end throws, that line is not reached.
        Cursor.Current = Cursors.WaitCursor

        '---Daten-Verzeichnis prüfen--------------------------------------------
        txtDataDir.Text = Trim(txtDataDir.Text)
        ' Worked case: a field holding only spaces trims to "", which does not exist, so the My
        ' Documents fallback is put into the field before DataDir is written below.
        If Not System.IO.Directory.Exists(txtDataDir.Text) Then
            ' DataDir and SysDir share the same fallback folder, "DRANOVAN" under My Documents.
            txtDataDir.Text = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\DRANOVAN\"
            ' Dir$ on a path ending in a backslash returns the first file in that folder, or ""
            ' when the folder is missing or holds no files, so CreatePath is also called for an
            ' existing but empty fallback folder.
            If Dir$(txtDataDir.Text) = "" Then
                CreatePath(txtDataDir.Text)
            End If
        End If

        'report-Verzeichnis prüfen--------------------------------------------
        txtReportDir.Text = Trim(txtReportDir.Text)
        If Not System.IO.Directory.Exists(txtReportDir.Text) Then
            ' The report fallback is the running program's own folder, which holds the program's
            ' files, so Dir$ normally returns a name there and CreatePath is skipped.
            txtReportDir.Text = My.Application.Info.DirectoryPath & "\"
            If Dir$(txtReportDir.Text) = "" Then
                CreatePath(txtReportDir.Text)
            End If
        End If

        'Backup-Verzeichnis prüfen--------------------------------------------
        txtBackupDir.Text = Trim(txtBackupDir.Text)
        If Not System.IO.Directory.Exists(txtBackupDir.Text) Then
            ' Backup falls back to a "Backup" subfolder of the DRANOVAN data fallback.
            txtBackupDir.Text = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\DRANOVAN\Backup\"
            If Dir$(txtBackupDir.Text) = "" Then
                CreatePath(txtBackupDir.Text)
            End If
        End If

        'SysDir-Verzeichnis prüfen--------------------------------------------
        txtSysDir.Text = Trim(txtSysDir.Text)
        If Not System.IO.Directory.Exists(txtSysDir.Text) Then
            txtSysDir.Text = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\DRANOVAN\"
            If Dir$(txtSysDir.Text) = "" Then
                CreatePath(txtSysDir.Text)
            End If
        End If

        ' --- Allgemeines schreiben --------------------------------------------
        hZeichenkette = "Nr"
        ' Pattern used for most settings below: key, value and an empty third argument go into
        ' scratch variables, PrivIniSchreiben is called, and the value variable is copied back to
        ' the control, so any change the call makes to that argument shows in the form.
        hZeichenkette1 = txtNr.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtNr.Text = hZeichenkette1

        hZeichenkette = "Zeile"
        hZeichenkette1 = txtZeile.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtZeile.Text = hZeichenkette1

        hZeichenkette = "Runde"
        hZeichenkette1 = txtRunde.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtRunde.Text = hZeichenkette1

        hZeichenkette = "Stream"
        hZeichenkette1 = txtStream.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtStream.Text = hZeichenkette1

        hZeichenkette = "TreeNrVon"
        hZeichenkette1 = txtTreeNrVon.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtTreeNrVon.Text = hZeichenkette1

        hZeichenkette = "TreeNrBis"
        hZeichenkette1 = txtTreeNrBis.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtTreeNrBis.Text = hZeichenkette1

        ' --- Datenbank schreiben --------------------------------------------
        hZeichenkette = "DbAnbindungArt"
        hZeichenkette1 = txtDbAnbindungArt.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtDbAnbindungArt.Text = hZeichenkette1

        hZeichenkette = "DbODBCServer"
        hZeichenkette1 = txtDbODBCServer.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtDbODBCServer.Text = hZeichenkette1

        hZeichenkette = "DbODBCDriver"
        hZeichenkette1 = txtDbODBCDriver.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtDbODBCDriver.Text = hZeichenkette1

        hZeichenkette = "DbODBCDatabase"
        hZeichenkette1 = txtDbODBCDatabase.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtDbODBCDatabase.Text = hZeichenkette1

        hZeichenkette = "DbODBCOption"
        hZeichenkette1 = txtDbODBCOption.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtDbODBCOption.Text = hZeichenkette1

        hZeichenkette = "DbODBCUID"
        hZeichenkette1 = txtDbODBCUID.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtDbODBCUID.Text = hZeichenkette1

        hZeichenkette = "DbODBCPassword"
        hZeichenkette1 = txtDbODBCPassword.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtDbODBCPassword.Text = hZeichenkette1

        hZeichenkette = "OffsetNennungsDb"
        hZeichenkette1 = txtNennungDbOffset.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtNennungDbOffset.Text = hZeichenkette1

        ' --- Verzeichnisse schreiben --------------------------------------------
        hZeichenkette = "DataDir"
        ' These four use the texts already corrected by the folder checks above, so a folder that
        ' did not exist at save time is stored as its fallback, not as typed.
        hZeichenkette1 = txtDataDir.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtDataDir.Text = hZeichenkette1
        hZeichenkette = "SysDir"
        hZeichenkette1 = txtSysDir.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtSysDir.Text = hZeichenkette1
        hZeichenkette = "BackupDir"
        hZeichenkette1 = txtBackupDir.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtBackupDir.Text = hZeichenkette1
        hZeichenkette = "ReportDir"
        hZeichenkette1 = txtReportDir.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtReportDir.Text = hZeichenkette1

        ' --- Ablauf --------------------------------------------
        hZeichenkette = "AutoAblaufSekunden"
        hZeichenkette1 = txtAutoAblaufSekunden.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtAutoAblaufSekunden.Text = hZeichenkette1

        hZeichenkette = "AutoAblauf"
        ' What gets stored is field 1 of the box text, taken by ExtractFldFromStr and then
        ' trimmed, not the whole text. The items added in Load put the key first, as in "1 - ja",
        ' and that key is what ComboFindKey receives on the next load.
        hZeichenkette1 = cboAutoAblauf.Text
        hErg = 1
        hZeichenkette2 = "D"
        hZeichenkette3 = ExtractFldFromStr(hZeichenkette1, hErg, hZeichenkette2)
        ' The box text is set back from the variable passed to ExtractFldFromStr, so any change
        ' the call makes to that argument shows in the box.
        cboAutoAblauf.Text = hZeichenkette1
        hZeichenkette1 = Trim(hZeichenkette3)
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)

        hZeichenkette = "AutoAblaufNonStop"
        ' From here the roles of the two scratch strings are swapped compared with the AutoAblauf
        ' block: hZeichenkette2 carries the box text and hZeichenkette1 the field argument. The
        ' value finally written is still hZeichenkette1, set from the trimmed result.
        hZeichenkette2 = cboAutoAblaufNonStop.Text
        hErg = 1
        hZeichenkette1 = "D"
        hZeichenkette3 = ExtractFldFromStr(hZeichenkette2, hErg, hZeichenkette1)
        cboAutoAblaufNonStop.Text = hZeichenkette2
        hZeichenkette1 = Trim(hZeichenkette3)
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)

        hZeichenkette = "WRZettelnElektronisch"
        hZeichenkette2 = cboWRZettelnElektronisch.Text
        hErg = 1
        hZeichenkette1 = "D"
        hZeichenkette3 = ExtractFldFromStr(hZeichenkette2, hErg, hZeichenkette1)
        cboWRZettelnElektronisch.Text = hZeichenkette2
        hZeichenkette1 = Trim(hZeichenkette3)
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)

        ' Here hZeichenkette2 holds the key and hZeichenkette the empty third argument. The
        ' scratch names carry no fixed role, so read the argument positions of each call rather
        ' than the variable names.
        hZeichenkette2 = "CheckInMehrtaegig"
        hZeichenkette1 = txtCheckInMehrtaegig.Text
        hZeichenkette = ""
        PrivIniSchreiben(hZeichenkette2, hZeichenkette1, hZeichenkette)
        txtCheckInMehrtaegig.Text = hZeichenkette1

        hZeichenkette2 = "VeranstaltungMehrtaegig"
        hZeichenkette1 = txtVeranstaltungMehrtaegig.Text
        hZeichenkette = ""
        PrivIniSchreiben(hZeichenkette2, hZeichenkette1, hZeichenkette)
        txtVeranstaltungMehrtaegig.Text = hZeichenkette1

        hZeichenkette = "CheckInAnwesend"
        hZeichenkette2 = cboCheckInAnwesend.Text
        hErg = 1
        hZeichenkette1 = "D"
        hZeichenkette3 = ExtractFldFromStr(hZeichenkette2, hErg, hZeichenkette1)
        cboCheckInAnwesend.Text = hZeichenkette2
        hZeichenkette1 = Trim(hZeichenkette3)
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)

        hZeichenkette = "CheckInType"
        hZeichenkette2 = cboCheckInType.Text
        hErg = 1
        hZeichenkette1 = "D"
        hZeichenkette3 = ExtractFldFromStr(hZeichenkette2, hErg, hZeichenkette1)
        cboCheckInType.Text = hZeichenkette2
        hZeichenkette1 = Trim(hZeichenkette3)
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)

        hZeichenkette = "NachnennungKlub"
        hZeichenkette2 = cboNachnennungKlub.Text
        hErg = 1
        hZeichenkette1 = "D"
        hZeichenkette3 = ExtractFldFromStr(hZeichenkette2, hErg, hZeichenkette1)
        cboNachnennungKlub.Text = hZeichenkette2
        hZeichenkette1 = Trim(hZeichenkette3)
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)

        hZeichenkette = "HTMLOutput"
        hZeichenkette2 = cboHTMLOutput.Text
        hErg = 1
        hZeichenkette1 = "D"
        hZeichenkette3 = ExtractFldFromStr(hZeichenkette2, hErg, hZeichenkette1)
        cboHTMLOutput.Text = hZeichenkette2
        hZeichenkette1 = Trim(hZeichenkette3)
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)

        ' --- Logging schreiben --------------------------------------------
        hZeichenkette2 = "FunkDebug"
        hZeichenkette1 = txtFunkDebug.Text
        hZeichenkette = ""
        PrivIniSchreiben(hZeichenkette2, hZeichenkette1, hZeichenkette)
        txtFunkDebug.Text = hZeichenkette1

        hZeichenkette2 = "FunkLog"
        hZeichenkette1 = txtFunkLog.Text
        hZeichenkette = ""
        PrivIniSchreiben(hZeichenkette2, hZeichenkette1, hZeichenkette)
        txtFunkLog.Text = hZeichenkette1

        hZeichenkette2 = "DebugLevel"
        hZeichenkette1 = txtDebugLevel.Text
        hZeichenkette = ""
        PrivIniSchreiben(hZeichenkette2, hZeichenkette1, hZeichenkette)
        txtDebugLevel.Text = hZeichenkette1

        hZeichenkette2 = "Entwicklung"
        hZeichenkette1 = txtEntwicklung.Text
        hZeichenkette = ""
        PrivIniSchreiben(hZeichenkette2, hZeichenkette1, hZeichenkette)
        txtEntwicklung.Text = hZeichenkette1

        ' --- Anzeigetafeln schreiben --------------------------------------------
        hZeichenkette = "RemoteAnzeigeDateinameLokal"
        hZeichenkette1 = txtRemoteAnzeigeDateinameLokal.Text
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)
        txtRemoteAnzeigeDateinameLokal.Text = hZeichenkette1

        ' Unlike the Lokal field above, this field and the rest of this group are not updated from
        ' the variable after the write, so the form keeps showing exactly what was typed.
        hZeichenkette2 = "RemoteAnzeigeDateiname"
        hZeichenkette1 = txtRemoteAnzeigeDateiname.Text
        hZeichenkette = ""
        PrivIniSchreiben(hZeichenkette2, hZeichenkette1, hZeichenkette)

        hZeichenkette2 = "RemoteAnzeigeDateinameGrafik"
        hZeichenkette1 = txtRemoteAnzeigeDateinameGrafik.Text
        hZeichenkette = ""
        PrivIniSchreiben(hZeichenkette2, hZeichenkette1, hZeichenkette)

        hZeichenkette2 = "RemoteAnzeigeInterval"
        hZeichenkette1 = txtRemoteAnzeigeInterval.Text
        hZeichenkette = ""
        PrivIniSchreiben(hZeichenkette2, hZeichenkette1, hZeichenkette)

        hZeichenkette2 = "HeatanzeigeBgColor"
        hZeichenkette1 = txtHeatanzeigeBgColor.Text
        hZeichenkette = ""
        PrivIniSchreiben(hZeichenkette2, hZeichenkette1, hZeichenkette)

        hZeichenkette2 = "HeatanzeigeFontColor"
        hZeichenkette1 = txtHeatanzeigeFontColor.Text
        hZeichenkette = ""
        PrivIniSchreiben(hZeichenkette2, hZeichenkette1, hZeichenkette)

        hZeichenkette2 = "RemoteAktuellDateinameLokal"
        hZeichenkette1 = txtRemoteAktuellDateinameLokal.Text
        hZeichenkette = ""
        PrivIniSchreiben(hZeichenkette2, hZeichenkette1, hZeichenkette)

        hZeichenkette2 = "RemoteAktuellDateiname"
        hZeichenkette1 = txtRemoteAktuellDateiname.Text
        hZeichenkette = ""
        PrivIniSchreiben(hZeichenkette2, hZeichenkette1, hZeichenkette)

        ' --- Diverses schreiben --------------------------------------------
        PrivIniSchreiben("ProDanceBasisDir", txtProDanceBasisDir.Text, "")
        ' These three pass the control text straight to PrivIniSchreiben and copy nothing back to
        ' the form.
        PrivIniSchreiben("StartnummernTasten1", txtStartnummernTasten1.Text, "")
        PrivIniSchreiben("StartnummernTasten2", txtStartnummernTasten2.Text, "")

        ' --- PDA-Anbindung, SD-Karte usw ----------------------
        hZeichenkette = "StartSDScan"
        hZeichenkette2 = cboStartSDScan.Text
        hErg = 1
        hZeichenkette1 = "D"
        hZeichenkette3 = ExtractFldFromStr(hZeichenkette2, hErg, hZeichenkette1)
        cboStartSDScan.Text = hZeichenkette2
        hZeichenkette1 = Trim(hZeichenkette3)
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)

        hZeichenkette = "StartNetShareScan"
        hZeichenkette2 = cboStartNetShareScan.Text
        hErg = 1
        hZeichenkette1 = "D"
        hZeichenkette3 = ExtractFldFromStr(hZeichenkette2, hErg, hZeichenkette1)
        cboStartNetShareScan.Text = hZeichenkette2
        hZeichenkette1 = Trim(hZeichenkette3)
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)

        hZeichenkette = "PDAWertungSofortErmitteln"
        hZeichenkette2 = cboPDAWertungSofortErmitteln.Text
        hErg = 1
        hZeichenkette1 = "D"
        hZeichenkette3 = ExtractFldFromStr(hZeichenkette2, hErg, hZeichenkette1)
        cboPDAWertungSofortErmitteln.Text = hZeichenkette2
        hZeichenkette1 = Trim(hZeichenkette3)
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)


        hZeichenkette = "StartSDWatch"
        hZeichenkette2 = cboStartSDWatch.Text
        hErg = 1
        hZeichenkette1 = "D"
        hZeichenkette3 = ExtractFldFromStr(hZeichenkette2, hErg, hZeichenkette1)
        cboStartSDWatch.Text = hZeichenkette2
        hZeichenkette1 = Trim(hZeichenkette3)
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)

        hZeichenkette = "StartSDTimer2"
        hZeichenkette2 = cboStartSDTimer2.Text
        hErg = 1
        hZeichenkette1 = "D"
        hZeichenkette3 = ExtractFldFromStr(hZeichenkette2, hErg, hZeichenkette1)
        cboStartSDTimer2.Text = hZeichenkette2
        hZeichenkette1 = Trim(hZeichenkette3)
        hZeichenkette2 = ""
        PrivIniSchreiben(hZeichenkette, hZeichenkette1, hZeichenkette2)

        ' --- Aufruf der Aktuellen Runde speichern ---------------------------------------

        ' --- Wenn die Runde sich geändert hat, wird der Aufruf gespeichert ---------------------------------------
        If Val(txtNr.Text) <> hNrAlt Or Val(txtZeile.Text) <> hZeileAlt Or Val(txtRunde.Text) <> hRundeAlt Then
            ' The values are narrowed before the call: Nr must fit in Integer, and Zeile, Runde
            ' and Stream in Short (up to 32767), or the conversion throws. An empty or
            ' non-numeric field counts as 0.
            hNr = CInt(Val(txtNr.Text))
            hZeile = CShort(Val(txtZeile.Text))
            hRunde = CShort(Val(txtRunde.Text))
            ' Stream is converted and passed along but is not part of the comparison above, so a
            ' changed Stream alone is saved as a setting without this call.
            hStream = CShort(Val(txtStream.Text))

            ' Worked case: the form loaded with Nr 3, Zeile 1 and Runde 2, and the user sets Runde
            ' to 3. Then 3 <> 2 holds, and AktuelleRundeSchreiben(3, 1, 3, Stream) runs. A save
            ' with all three numbers unchanged skips it.
            AktuelleRundeSchreiben(hNr, hZeile, hRunde, hStream)
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Closes without writing anything. FormClosed still stores the window position, and settings
    ''' written by an earlier save click in this session stay written.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same check as on save: trims the text, falls back to DRANOVAN under My Documents and creates that
    ''' folder when needed. Keep this in step with the block in cmdSpeichern_Click.
    ''' </summary>
    Private Sub txtDataDir_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataDir.Leave
        txtDataDir.Text = Trim(txtDataDir.Text)
        If Not System.IO.Directory.Exists(txtDataDir.Text) Then
            txtDataDir.Text = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\DRANOVAN\"
            If Dir$(txtDataDir.Text) = "" Then
                CreatePath(txtDataDir.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as the ReportDir block in cmdSpeichern_Click, falling back to the program's
    ''' folder; keep the two in step. Leaving the field with a path that does not exist replaces the
    ''' text at once, before any save.
    ''' </summary>
    Private Sub txtReportDir_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportDir.Leave
        txtReportDir.Text = Trim(txtReportDir.Text)
        If Not System.IO.Directory.Exists(txtReportDir.Text) Then
            txtReportDir.Text = My.Application.Info.DirectoryPath & "\"
            If Dir$(txtReportDir.Text) = "" Then
                CreatePath(txtReportDir.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The backup fallback sits one level below the My Documents data fallback, and CreatePath gets
    ''' the full path including that Backup level.
    ''' </summary>
    Private Sub txtBackupDir_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBackupDir.Leave
        txtBackupDir.Text = Trim(txtBackupDir.Text)
        If Not System.IO.Directory.Exists(txtBackupDir.Text) Then
            txtBackupDir.Text = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\DRANOVAN\Backup\"
            If Dir$(txtBackupDir.Text) = "" Then
                CreatePath(txtBackupDir.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' SysDir uses the same fallback as DataDir, so leaving both fields with paths that do not
    ''' exist makes them point at one folder.
    ''' </summary>
    Private Sub txtSysDir_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSysDir.Leave
        txtSysDir.Text = Trim(txtSysDir.Text)
        If Not System.IO.Directory.Exists(txtSysDir.Text) Then
            txtSysDir.Text = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\DRANOVAN\"
            If Dir$(txtSysDir.Text) = "" Then
                CreatePath(txtSysDir.Text)
            End If
        End If
    End Sub
End Class

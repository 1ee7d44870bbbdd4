' Imports tournament data from files into the local database through two main handlers. The first
' handler prepares a master tournament record according to the chosen import kind. It then
' downloads a tournament list CSV for the entered number from an FTP server whose address and
' login come from the private INI file, and writes its TSD, TKL and FUNKT rows into the master
' record and class rows of the current tournament (Aktuell.Nr). The second handler reads a locally
' chosen schedule file and inserts or updates Turnier_Abfolge rows keyed by a foreign key, linking
' them to turnier_klassen rows through their fremdkey. Two small handlers only fill the file-name
' text boxes through an open dialog.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares the master record for the chosen import kind. It then loads
    ''' gartafen_turniere_&lt;TKNr&gt;.csv and takes over TSD master data, TKL classes and FUNKT
    ''' officials.
    ''' </summary>
    Private Sub cmdTurnierImportieren_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTurnierImportieren.Click, cmdImportTurnier.Click
        Dim sBs, sBs2 As String
        Dim lAlkl As Long
        Dim oKl As New cAbkuerzung
        Dim sAlkl As String
        Dim sAlklText As String
        Dim sKlasseAdr As String
        Dim lSksnr As Long
        Dim sDiszAdr As String
        Dim lDisz As Long
        Dim sDiszText As String
        Dim sKlasseText As String
        Dim oTL As New cTurnierklassen
        Dim oTS As New cTurnierstammdaten
        Dim iTS_Nr As Integer
        Dim lTurnierart As Long

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        stbMeldung.Text = ""

        ' The import kind is the item data of the selected combo entry, compared as trimmed text.
        ' The kinds differ only in how the master record is prepared. The download and parsing
        ' below run for every kind, including an unknown one after its message box.
        Select Case VB.Trim(VB6.GetItemData(cboGartaFenImportArt, cboGartaFenImportArt.SelectedIndex))
            Case "1"      'Turnierimport -> Bestätiung GartaFen für Mitgliedschaft der WRs (Publikumsturniere)
            Case "2"      'Vorschlagen neuer Turniernummern
                ' Nr is set to 0 before GetNaechsteTSDNr is called, and whatever Nr holds after
                ' Save becomes iTS_Nr. The name, date and support values are placeholders that TSD
                ' rows of the file can overwrite later.
                oTS.Nr = 0 'FELDER AUFSETZEN
                oTS.GetNaechsteTSDNr()
                oTS.AnzStreams = 1 '1 (E) oder 2 (E+W)
                oTS.AnzWRMax = 99
                oTS.Turnierleiter = "" 'an mehreren Turnieren festhalten
                oTS.Chairman = "" 'an mehreren Turnieren festhalten
                oTS.Support = "EDV-Support ..."
                oTS.Datum = "1.1.1901"
                oTS.Save()
                iTS_Nr = oTS.Nr
                Call AktuelleRundeSchreiben(iTS_Nr, 1, 1, 1) 'sonst können die Formulare nicht richtig geladen werden
            ' Kind 3 stores the master record under the entered number itself. CInt raises an
            ' exception if the text box is not numeric, before anything is downloaded.
            Case "3"      'Vollständiger Programmimport  -> Testumgebung (noch nicht fixiert aber Versionsstand jeweils aktuelle Produktivversion; OeTSVTKID)
                'Audiofiles werden nicht übertragen; Hyperlinks auf Audiofiles bleiben bestehen, werden aber - solange nicht Import ins Produktiv - nicht sichtbar sein.
                oTS.Nr = CInt(txtTKNr.Text)
                oTS.AnzStreams = 1 '1 (E) oder 2 (E+W)
                oTS.AnzWRMax = 99
                oTS.Turnierleiter = "" 'an mehreren Turnieren festhalten
                oTS.Chairman = "" 'an mehreren Turnieren festhalten
                oTS.Support = "EDV-Support ..."
                oTS.Datum = "1.1.1901"
                oTS.Save()
                iTS_Nr = CInt(txtTKNr.Text)
                Call AktuelleRundeSchreiben(iTS_Nr, 1, 1, 1) 'sonst können die Formulare nicht richtig geladen werden
            Case Else
                MsgBox("Unbekannte Importart = " & VB.Trim(VB6.GetItemData(cboGartaFenImportArt, cboGartaFenImportArt.SelectedIndex)))
        End Select


        'Daten laden
        Dim DestinationFTPpath As String = PrivIniLesen("StammdatenFTPAdresse", "ftp://stammdaten.example", "")
        Dim DestinationFilespath As String = "/download"

        Dim sVZ As String = PrivIniLesen("DataDir", "%AppPath", "")
        Dim oFTP As New DRANOVAN.FTPClient.FTPclient(DestinationFTPpath, PrivIniLesen("StammdatenFTPUID", "<FTP_USER>", ""), PrivIniLesen("StammdatenFTPPassword", "<FTP_PASSWORD>", ""), True)
        Dim sFileLokal As String
        Dim sFilePath As String
        Dim iFile As Integer
        Dim sRecord As String
        Dim lZeile As Long
        Dim sField1, sField2, sField_ As String
        Dim sFeld As String
        Dim sTurnierleiter As String
        '******************************
        'Turniere einlesen und parsen
        '******************************
        sFileLokal = sVZ & "gartafen_turniere_" & VB.Trim(txtTKNr.Text) & ".csv"
        ' Local and remote names both embed the trimmed tournament number, e.g. 4711 gives
        ' gartafen_turniere_4711.csv in the data directory. sFilePath only appears in the
        ' not-found message.
        sFilePath = DestinationFTPpath & "/gartafen_turniere_" & VB.Trim(txtTKNr.Text) & ".csv"


        ' sFileLokal always contains the fixed file name, so this block always runs.
        If sFileLokal <> "" Then
            'existieren lokale Turnierlisten; wenn ja, so löschen
            Debug.Print(sFileLokal)
            ' Any older local copy is deleted first, so the file parsed below is the one just
            ' downloaded.
            If Copy.FileExists(sFileLokal) Then FileDelete((sFileLokal))

            'nur erlaubt, wenn Turnierliste existiert
            If (oFTP.FtpFileExists("/gartafen_turniere_" & VB.Trim(txtTKNr.Text) & ".csv")) Then
                oFTP.Download(("/gartafen_turniere_" & VB.Trim(txtTKNr.Text) & ".csv"), sFileLokal, False)
                frmDRANOVAN.stbMeldung.Text = "Datei " & sFileLokal & " übertragen"
            Else
                frmDRANOVAN.stbMeldung.Text = "Remote-Datei " & sFilePath & " nicht gefunden!"
                ' Without the remote list the handler stops here, after the master record of kind
                ' 2 or 3 has already been saved.
                Exit Sub
            End If
            frmDRANOVAN.ssMeldung.Refresh()
        End If


        ' The first record is read and discarded as a header. lZeile numbers the class rows from 1
        ' in file order.
        iFile = SeqFileOpen(sFileLokal, "INPUT", "READ")
        sRecord = SeqFileNextRecord(iFile, "")
        lZeile = 1
        ' Each further record starts with a type field taken with separator code "T"; only TSD,
        ' TKL and FUNKT are handled and other types are skipped. TSD and FUNKT rows split their
        ' second field again with code "E" into key and value.
        Do Until EOF(iFile)
            sRecord = SeqFileNextRecord(iFile, "")
            sField_ = ExtractFldFromStr(sRecord, 1, "T")
            Select Case sField_
                Case "TSD"
                    sField1 = ExtractFldFromStr(sRecord, 2, "T")
                    sField2 = ExtractFldFromStr(sField1, 1, "E")
                    sFeld = ExtractFldFromStr(sField1, 2, "E")
                    ' TKNR tk-nr
                    ' VERANSTALTER veranstaltung
                    ' ORGANISATOR organisator
                    ' TURNIERBEZEICHNUNG turnierbeschreibung
                    ' LOKATION lokation
                    ' ORT ort
                    ' DATUM zeitraum  '11.03.2012
                    ' TURNIERART turnierart    '0, 1, 2

                    Select Case sField2
                        Case "TKNR"
                            ' In kind 3 the file's number is only compared with Aktuell.Nr. A
                            ' mismatch shows a warning but does not stop the import.
                            If VB6.GetItemData(Me.cboGartaFenImportArt, Me.cboGartaFenImportArt.SelectedIndex) = 3 Then
                                If (Val(sFeld) <> Aktuell.Nr) Then MsgBox("ACHTUNG: Aktuell.Nr <> der gewünschten Turniernummer!")
                            End If
                        Case "VERANSTALTER"
                            ' Each TSD key reloads the Aktuell.Nr master record, changes one field
                            ' and saves it again. The order of TSD rows therefore does not matter,
                            ' and unknown keys change nothing.
                            oTS.Nr = Aktuell.Nr
                            oTS.SeekNr()
                            oTS.Veranstalter = sFeld
                            oTS.Save()
                        Case "ORGANISATOR"
                            oTS.Nr = Aktuell.Nr
                            oTS.SeekNr()
                            oTS.Organisator = sFeld
                            oTS.Save()
                        Case "TURNIERBEZEICHNUNG"
                            oTS.Nr = Aktuell.Nr
                            oTS.SeekNr()
                            oTS.Bezeichnung = sFeld
                            oTS.Save()
                        Case "LOKATION"
                            oTS.Nr = Aktuell.Nr
                            oTS.SeekNr()
                            oTS.Veranstaltungsort = sFeld
                            oTS.Save()
                        Case "ORT"
                            oTS.Nr = Aktuell.Nr
                            oTS.SeekNr()
                            oTS.Ort = sFeld
                            oTS.Save()
                        Case "DATUM"
                            oTS.Nr = Aktuell.Nr
                            oTS.SeekNr()
                            oTS.Datum = sFeld
                            oTS.Save()
                        ' TURNIERART is recognised but does nothing; the tournament kind of each
                        ' class comes from the abbreviation BW below.
                        Case "TURNIERART"

                    End Select
                Case "TKL"
                    ' TKL fields 4 to 7 hold the age class code, its sub-code text, the class
                    ' abbreviation and the discipline abbreviation; fields 2 and 3 are not read.
                    sAlkl = ExtractFldFromStr(sRecord, 4, "T")   'ALKL 
                    sAlklText = ExtractFldFromStr(sRecord, 5, "T")
                    sKlasseAdr = ExtractFldFromStr(sRecord, 6, "T")  'KL
                    sDiszAdr = ExtractFldFromStr(sRecord, 7, "T")

                    ' Age class codes are normalised before lookup. SEN with 01, 02 or 03 becomes
                    ' SEN1, SEN2 or SEN3, so SEN/02 looks up SEN2, while SEN with any other text
                    ' stays SEN. ALG, SCH, JUN and JUG pass unchanged, and anything else is
                    ' replaced by ALG after a message.
                    Select Case sAlkl
                        Case "ALG"
                        Case "SEN"
                            Select Case sAlklText
                                Case "01"
                                    sAlkl = sAlkl & "1"
                                Case "02"
                                    sAlkl = sAlkl & "2"
                                Case "03"
                                    sAlkl = sAlkl & "3"
                            End Select
                        Case "SCH", "JUN", "JUG" 'existieren im Kopmmissionsorganisierten Tanzsport nicht
                        Case Else
                            MsgBox("Altersklasse " & sAlkl & " konnte nicht zugeordnet werden. Wurde als [ALG] in DRANOVAN gespeichert!")
                            sAlkl = "ALG"
                    End Select

                    ' One cAbkuerzung object is reused for four lookups by abbreviation and kind
                    ' (AK, K, D, A). Nr and Text are read right after each SeekAbk, before the
                    ' next lookup overwrites them, and sAlklText is replaced here by the looked-up
                    ' text.
                    With oKl
                        .Abk = sAlkl
                        .Art = "AK"
                        .SeekAbk()

                        lAlkl = .Nr
                        sAlklText = .Text

                        .Abk = sKlasseAdr
                        .Art = "K"
                        .SeekAbk()
                        lSksnr = .Nr
                        sKlasseText = .Text

                        .Abk = sDiszAdr
                        .Art = "D"
                        .SeekAbk()
                        lDisz = .Nr
                        sDiszText = .Text

                        ' The tournament kind of every class is the BW entry, whatever the file
                        ' says.
                        .Abk = "BW"
                        .Art = "A"
                        .SeekAbk()
                        lTurnierart = .Nr
                    End With


                    With oTL
                        .Nr = Aktuell.Nr
                        .Zeile = lZeile
                        ' The row is added with Nr and Zeile, then the keys are set again and
                        ' sought. This loads the new row back before its fields are filled and
                        ' saved.
                        .AddNew()
                        .Nr = Aktuell.Nr
                        .Zeile = lZeile
                        .SeekNr()
                        .AlterNr = lAlkl
                        .DisziplinNr = lDisz
                        .KlasseNr = lSksnr
                        .TurnierartNr = lTurnierart
                        ' The remaining fields get fixed defaults: heats of 4 to 7 couples, panel,
                        ' area and stream 1, no judges yet and no combined class.
                        .AnzPaareHeatMin = 4
                        .AnzPaareHeatMax = 7
                        .WRPanel = 1
                        .Flaeche = 1
                        .AnzWR = 0
                        .ZusammenMit = -1 'keine weitere klasse
                        .Stream = 1 '1 = E, 2 = W
                        .PunkteMethode = 4 'Standardwerte für die Punktemethode
                        .MinStartnummer = 1 'Standardwerte für die Minimale Startnummer
                        .PDAFunk = "N"
                        ' The long name joins the looked-up age class, discipline and class texts
                        ' with single spaces.
                        .BezeichnungLang = sAlklText & " " & sDiszText & " " & sKlasseText
                        .Save()

                    End With
                    ' lZeile grows only on TKL rows. Class rows therefore get consecutive numbers
                    ' 1, 2, 3 even when TSD or FUNKT rows lie between them.
                    lZeile = lZeile + 1
                Case "FUNKT"
                    sField1 = ExtractFldFromStr(sRecord, 2, "T")
                    sField2 = ExtractFldFromStr(sField1, 1, "E")
                    sFeld = ExtractFldFromStr(sField1, 2, "E")

                    Select Case sField2
                        ' Tournament leaders from all TL rows are collected as a comma list, e.g.
                        ' rows A and B give "A, B". sTurnierleiter starts as Nothing, which VB
                        ' compares equal to "".
                        Case "TL"
                            If sTurnierleiter = "" Then
                                sTurnierleiter = sFeld 'an mehreren Turnieren festhalten
                            Else
                                sTurnierleiter = sTurnierleiter & ", " & sFeld 'an mehreren Turnieren festhalten
                            End If
                        ' Only the first two BS rows are kept, as assessor 1 and 2; any further
                        ' ones are dropped.
                        Case "BS"
                            If sBs = "" Then
                                sBs = sFeld 'an mehreren Turnieren festhalten
                            Else
                                If sBs2 = "" Then
                                    sBs2 = sFeld 'an mehreren Turnieren festhalten
                                End If
                            End If
                        Case Else

                    End Select

            End Select


        Loop
        SeqFileClose(iFile)

        ' The officials and the external tournament number are written once, after the file is
        ' closed, into the Aktuell.Nr record. CInt raises an exception here if txtTKNr is not
        ' numeric.
        With oTS
            .Nr = Aktuell.Nr
            .SeekNr()
            .OETSVTKID = CInt(txtTKNr.Text)
            .Turnierleiter = sTurnierleiter 'an mehreren Turnieren festhalten
            .Beisitzer1 = sBs 'an mehreren Turnieren festhalten
            .Beisitzer2 = sBs2 'an mehreren Turnieren festhalten
            .Save()
        End With

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Reads the schedule file named in txtAblaufImportierenAOC row by row. The area letter picks
    ''' one of two column blocks that lie side by side. For each row with a numeric column 5 it
    ''' inserts or updates one Turnier_Abfolge row of the current tournament and fills in its
    ''' stream, class row, round, position and times.
    ''' </summary>
    Private Sub cmdAblaufImportierenAOC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAblaufImportierenAOC.Click
        'erstellt die Turnier_rundenTabelle (WRU) mit TL-Enry

        Dim sWRUDatei As String
        Dim sFlaecheEingabe As String
        Dim sFlaeche As String
        Dim iFlaeche As Long

        Dim iFileNr As Short
        Dim sRecord As String
        Dim sField As String
        Dim sFeld As String
        Dim sStream As String
        Dim sSQL As String
        Dim iZeile As Integer
        Dim iReihenfolge, iRunde, iStream As Long
        Dim sUhrzeit, Tmp As String
        Dim iColOffset As Integer
        Dim rsTL, rsWRU, rsTK As DAO.Recordset
        Dim sFremdschluessel As String
        Dim iStr As Integer
        Dim strVA As Object

        Dim objTKL As New cTurnierklassen
        Dim objWRU As New cTurnierrunden

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        stbMeldung.Text = ""

        sWRUDatei = txtAblaufImportierenAOC.Text
        sFlaecheEingabe = UCase(txtAblaufImportierenAOCFlaeche.Text)

        ' E reads from the first block, and W shifts every column by 17, e.g. the tournament
        ' number moves from column 6 to 23. An empty entry stops the handler, and any other letter
        ' falls through with offset 0, like E.
        Select Case sFlaecheEingabe
            Case "E"
                iColOffset = 0
            Case "W"
                iColOffset = 17
            Case "" 'zu unsicher
                MsgBox("Bitte Fläche angeben (B oder E)! B = li. Block im Excel, E = re. Block im Excel")
                Return
        End Select

        ' A missing file ends the handler before any database access.
        If Not (Copy.FileExists(sWRUDatei)) Then
            MsgBox("Die Datei " & sWRUDatei & " konnte nicht gefunden werden!")
            Return
        Else
            iFileNr = SeqFileOpen(sWRUDatei, "INPUT", "READ")
        End If

        ' The table recordset is opened once and reused for every add or edit; it is closed after
        ' the loop.
        rsWRU = DbXOpenRecordset(Global_Renamed.dbDRANOVAN, "Turnier_Abfolge", DAO.RecordsetTypeEnum.dbOpenTable, Me, Nothing, 0, Nothing) 'STAMMDATEN

        Do While Not EOF(iFileNr)
            sRecord = SeqFileNextRecord(iFileNr, " ")
            sField = ExtractFldFromStr(sRecord, 6 + iColOffset, "T") 'turniernummer
            sField = VB.Trim(sField)
            sFeld = ExtractFldFromStr(sRecord, 5 + iColOffset, "T") 'klasse
            sFeld = VB.Trim(sFeld)
            ' Rows whose column 5 is not a number or is zero are skipped. Val reads leading
            ' digits, so "2B" counts as 2.
            If (Val(sFeld) = 0) Then 'im File sind Titel, Namen etc. vorhanden
            Else
                ' The foreign key joins both columns, e.g. "17/2". Together with Aktuell.Nr it
                ' identifies a schedule row, so importing the same file again edits those rows
                ' instead of adding new ones.
                sFremdschluessel = VB.Trim(sField) & "/" & VB.Trim(sFeld)
                'Insert or Update (update liefert 0 sätze)
                sSQL = "SELECT * FROM turnier_abfolge WHERE fremdschluessel = '" & Replace(sFremdschluessel, "'", "''") & "'   AND nr = " & Global_Renamed.Aktuell.Nr & ";"
                rsTL = DbXOpenRecordset(Global_Renamed.dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
                ' The snapshot query only decides between add and edit. For an edit, FindFirst
                ' moves the table recordset to the matching row before DbXEdit.
                If (rsTL.RecordCount = 0) Then
                    DbXAddNew(rsWRU)
                Else
                    rsWRU.FindFirst("fremdschluessel = '" & Replace(sFremdschluessel, "'", "''") & "' AND nr = " & Global_Renamed.Aktuell.Nr)
                    DbXEdit(rsWRU)
                End If
                Call DbXCloseRecordset(rsTL)

                Call DbKonToTbl(rsWRU, sFremdschluessel, "fremdschluessel")
                sStream = VB.Trim(ExtractFldFromStr(sRecord, 15 + iColOffset, "T")) 'stream
                ' Stream letters E and W give 1 and 2. Any other value keeps iStream from the
                ' previous data row, or 0 on the first.
                Select Case sStream
                    Case "E"
                        iStream = 1
                    Case "W"
                        iStream = 2
                End Select
                Call DbKonToTbl(rsWRU, iStream, "Stream")
                iStr = Global_Renamed.Aktuell.Nr
                Call DbKonToTbl(rsWRU, iStr, "Nr")

                sFlaeche = VB.Trim(ExtractFldFromStr(sRecord, 14 + iColOffset, "T")) 'flaeche
                If (VB.Trim(sFlaeche) = "") Then
                    iFlaeche = 0
                Else
                    iFlaeche = Asc(sFlaeche) - Asc("A") + 1
                End If
                'hier bei der Abfolge auch die zeile speichern
                'hier anhand der klassefremdkey die Zeile speichern
                sSQL = "SELECT Zeile FROM turnier_klassen WHERE nr = " & Global_Renamed.Aktuell.Nr & "  AND fremdkey = '" & Replace(VB.Trim(sField), "'", "''") & "';"
                ' The class row is found by matching the tournament-number column against
                ' turnier_klassen.fremdkey of the current tournament. Without a match, Zeile and
                ' Runde both become 999, which also sends Runde through the maximum lookup below.
                rsTK = DbXOpenRecordset(Global_Renamed.dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
                If rsTK.RecordCount > 0 Then
                    Call DbTblToKon(rsTK, iZeile, "zeile")
                    iRunde = Val(sFeld) 'kein Wert wenn alle A/B/C
                Else
                    iZeile = 999
                    iRunde = 999
                End If
                'Reihenfolge
                sSQL = "SELECT max(Reihenfolge) AS max_reihenfolge FROM Turnier_Abfolge WHERE Nr = " & iStr & "  AND Stream = " & iStream & ";"
                ' The position is one past the highest Reihenfolge already stored for this
                ' tournament and stream, e.g. 7 gives 8. An updated row is given a new position
                ' the same way.
                rsTL = DbXOpenRecordset(Global_Renamed.dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
                If (rsTL.RecordCount = 0) Then
                    iReihenfolge = 1
                Else
                    Call DbTblToKon(rsTL, strVA, "max_reihenfolge")
                    iReihenfolge = Val(strVA) + 1

                End If
                Call DbXCloseRecordset(rsTL)
                Call DbKonToTbl(rsWRU, iReihenfolge, "Reihenfolge")

                ' Round values up to 9 from the file are stored as the round directly. Larger
                ' values, including 999 for an unmatched class, get one past the highest round
                ' already stored for the same tournament and class row, e.g. a maximum of 2 gives
                ' 3.
                If iRunde > 9 Then  'ALLE 1,2, 1A,1B etc.
                    'runde; 20080118
                    sSQL = "SELECT max(Runde) AS max_runde FROM Turnier_Abfolge WHERE Nr = " & iStr & "  AND Zeile = " & iZeile & ";"
                    rsTL = DbXOpenRecordset(Global_Renamed.dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
                    If (rsTL.RecordCount = 0) Then
                        iRunde = 1
                    Else
                        Call DbTblToKon(rsTL, iRunde, "max_runde")
                        iRunde = iRunde + 1

                    End If
                    Call DbXCloseRecordset(rsTL)
                Else
                    'es wird für die 1,2, 1A, 1B etc. EINE RUNDE ANGELEGT, 
                    'weil bei kuerzeren LF-TLN (z. B. bei der Kür) n. erfahr, die TLN im Call NICHT erscheinen, da sie eh schon physis.
                    'anwesend sind ...
                End If

                Call DbKonToTbl(rsWRU, iZeile, "Zeile")
                Call DbKonToTbl(rsWRU, iRunde, "Runde")
                sField = ExtractFldFromStr(sRecord, 1 + iColOffset, "T") 'zeit uhrzeit
                ' Seconds are appended to the start time, e.g. "14:30" becomes "14:30:00". An
                ' empty cell (":00") or a result longer than eight characters, such as a cell that
                ' already holds seconds, is replaced by 00:00:01.
                sUhrzeit = VB.Trim(sField) & ":00"
                If (sUhrzeit = ":00" Or Len(sUhrzeit) > 8 Or sUhrzeit = "") Then sUhrzeit = "00:00:01" 'Zeit begrenzen
                Call DbKonToTbl(rsWRU, sUhrzeit, "Uhrzeit")
                ' The end time from column 2 follows the same rule.
                sField = ExtractFldFromStr(sRecord, 2 + iColOffset, "T") 'zeit ende
                sUhrzeit = VB.Trim(sField) & ":00"
                If (sUhrzeit = ":00" Or Len(sUhrzeit) > 8 Or sUhrzeit = "") Then sUhrzeit = "00:00:01" 'Zeit begrenzen
                Call DbKonToTbl(rsWRU, sUhrzeit, "Uhrzeit_bis")
                ' Status, done flag, waiting flag and remark are reset on every import, also for
                ' updated rows. Tmp is a String, so under Option Strict Off it holds the text "0"
                ' for the two flags.
                Tmp = ""
                Call DbKonToTbl(rsWRU, Tmp, "Status")
                Tmp = 0
                Call DbKonToTbl(rsWRU, Tmp, "erledigt")
                Tmp = 0
                Call DbKonToTbl(rsWRU, Tmp, "wartet_auf_klasse")
                Tmp = "" 'SONST WERDEN KONST INS FLD ANMERKUNG geschrieben ...

                Call DbKonToTbl(rsWRU, Tmp, "anmerkung")

                ' DbXUpdate commits either the new row or the edited one.
                Call DbXUpdate(rsWRU)
            End If
        Loop

        ' The file and the table recordset are closed only after the last row.
        SeqFileClose(iFileNr)
        Call DbXCloseRecordset(rsWRU)

    End Sub

    ''' <summary>
    ''' The dialog starts from the current text box value. Filter index 2 (counted from 1)
    ''' preselects the CSV filter, and the chosen name is written back to the text box.
    ''' </summary>
    Private Sub cmdWRImportierenDateiname_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdWRImportierenDateiname.Click
        cdDateinameOpen.Filter = "Alle Dateien (*.*)|*.*|Comma Delimited(*.CSV)|*.CSV"
        cdDateinameOpen.FilterIndex = 2
        cdDateinameOpen.FileName = txtWRImportierenDateiname.Text
        cdDateinameOpen.ShowDialog()
        txtWRImportierenDateiname.Text = cdDateinameOpen.FileName

    End Sub
    ''' <summary>
    ''' This works like the other browse button, but for the schedule file that
    ''' cmdAblaufImportierenAOC_Click reads from txtAblaufImportierenAOC.
    ''' </summary>
    Private Sub cmdAblaufAOCImportierenDateiname_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAblaufAOCImportierenDateiname.Click
        cdDateinameOpen.Filter = "Alle Dateien (*.*)|*.*|Comma Delimited(*.CSV)|*.CSV"
        cdDateinameOpen.FilterIndex = 2
        cdDateinameOpen.FileName = txtAblaufImportierenAOC.Text
        cdDateinameOpen.ShowDialog()
        txtAblaufImportierenAOC.Text = cdDateinameOpen.FileName

    End Sub

End Class

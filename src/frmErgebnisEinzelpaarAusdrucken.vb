' Windows Form for printing dance-competition results for up to three classes, one per day of a
' multi-day event, each with its own class number box, row combo and start number box. Load fills
' each row combo for the class number stored under VeranstaltungMehrtaegig. cmdBewerbErmitteln
' looks up a couple's start number and selects its row. cmdDrucken either joins the cover sheet
' and result pages of a whole competition into one HTML file or produces the scores page for a
' single couple, and opens the result in an Internet Explorer window through OpenBrowser. The
' shared TTN and TKL objects keep their property values between clicks.
Imports System.IO
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Public Class frmErgebnisEinzelpaarAusdrucken

    ''' <summary>
    ''' Class lookup object; Nr and Zeile are set before SeekNr, and MaxRunde is read afterwards to
    ''' name the final-round files.
    ''' </summary>
    Dim TKL As New cTurnierklassen
    ''' <summary>
    ''' Participant lookup object shared by both button handlers, so values from one click remain
    ''' set until the next click overwrites them.
    ''' </summary>
    Dim TTN As New cTurnierteilnehmer
    Dim hHTMLOutput As String

    ''' <summary>
    ''' One handler serves all three print buttons; the button name decides which set of text boxes
    ''' and which combo are read.
    ''' </summary>
    Private Sub cmdDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrucken1.Click, _
                                                                                                     cmdDrucken2.Click, _
                                                                                                     cmdDrucken3.Click
        Dim hCMD As Button
        Dim hDateinamen(4) As String
        Dim hDateiname As String
        Dim hKlasseNr As Long
        Dim hZeile As Long
        Dim hStartNr As Long
        Dim hRundeAnzahl As Long

        hCMD = sender
        Select Case hCMD.Name
            Case "cmdDrucken1"
                hKlasseNr = Val(txtNr1.Text)
                ' Without a selected row there is no row number to build file names from, so
                ' printing stops silently.
                If cboZeile1.SelectedIndex < 0 Then Exit Sub
                ' The item data of each combo entry holds the Zeile value that DbTableToCombo
                ' stored, not the list position.
                hZeile = Val(CStr(VB6.GetItemData(cboZeile1, cboZeile1.SelectedIndex)))
                hStartNr = Val(txtStartnummer1.Text)
                TTN.Paar = Val(txtStartnummer1.Text)
                TTN.Nr = Val(txtNr1.Text)
            Case "cmdDrucken2"
                hKlasseNr = Val(txtNr2.Text)
                If cboZeile2.SelectedIndex < 0 Then Exit Sub
                hZeile = Val(CStr(VB6.GetItemData(cboZeile2, cboZeile2.SelectedIndex)))
                hStartNr = Val(txtStartnummer2.Text)
                TTN.Paar = Val(txtStartnummer2.Text)
                TTN.Nr = Val(txtNr2.Text)
            Case "cmdDrucken3"
                hKlasseNr = Val(txtNr3.Text)
                If cboZeile3.SelectedIndex < 0 Then Exit Sub
                hZeile = Val(CStr(VB6.GetItemData(cboZeile3, cboZeile3.SelectedIndex)))
                hStartNr = Val(txtStartnummer3.Text)
                TTN.Paar = Val(txtStartnummer3.Text)
                TTN.Nr = Val(txtNr3.Text)
            ' Any other sender leaves class, row and start number at 0.
            Case Else
                'Ignorieren
        End Select

        ' Prüfen, ob das Paar noch im Bewerb ist
        TTN.SeekNrStartnummerDirekt()
        ' An empty or non-numeric start number gives Val 0, so the check is skipped and printing
        ' continues without a couple.
        If TTN.PlatzVon = 0 And Val(TTN.Paar) <> 0 Then
            MessageBox.Show("Das Paar ist noch im Bewerb, Ergebnisdruck nicht möglich! Druck wird abgebrochen!")
            Exit Sub
        End If

        ' Turnierklassenobjekt zur Ermittlung der Anzahl am Tag durchsuchen
        TKL.Nr = hKlasseNr
        TKL.Zeile = hZeile
        TKL.SeekNr()
        hRundeAnzahl = TKL.MaxRunde

        ' Any checked whole-competition box applies to whichever button was pressed; for example,
        ' checking box 2 and pressing button 1 prints the whole competition for class box 1.
        If chkGanzerBewerb1.Checked Or chkGanzerBewerb2.Checked Or chkGanzerBewerb3.Checked Then

            hDateinamen(1) = frmWertungDrucken.HTML_Deckblatt(hKlasseNr, hZeile)
            ' A missing part only produces a message; the code still goes on and builds the
            ' combined file.
            If File.Exists(hDateinamen(1)) = True Then
            Else
                MsgBox("Kein Deckblatt verfügbar! - " & hDateinamen(1))
            End If

            ' The total-result file name uses the same 4-digit class and 2-digit row pattern as
            ' the files below, without a round suffix.
            hDateinamen(2) = PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_" & VB6.Format(hKlasseNr, "0000") & "_WG_" & VB6.Format(hZeile, "00") & ".HTM"
            If File.Exists(hDateinamen(2)) = True Then
            Else
                MsgBox("Noch kein Gesamtergebnis verfügbar! - " & hDateinamen(2))
            End If

            ' The round is added as two digits. With 4 rounds this gives "DRANOVAN_0012_WE_03_04.HTM".
            hDateinamen(3) = PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_" & VB6.Format(hKlasseNr, "0000") & "_WE_" & VB6.Format(hZeile, "00") & "_" & VB6.Format(hRundeAnzahl, "00") & ".HTM"
            If File.Exists(hDateinamen(3)) = True Then
            Else
                MsgBox("Noch kein Finalergebnis verfügbar! - " & hDateinamen(3))
            End If

            ' Same pattern as the final file, with WS in place of WE for the skating evaluation of
            ' the last round.
            hDateinamen(4) = PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_" & VB6.Format(hKlasseNr, "0000") & "_WS_" & VB6.Format(hZeile, "00") & "_" & VB6.Format(hRundeAnzahl, "00") & ".HTM"
            If File.Exists(hDateinamen(4)) = True Then
            Else
                MsgBox("Noch kein Finalergebnis / Skating verfügbar! - " & hDateinamen(4))
            End If

            ' Class 12, row 3 gives "DRANOVAN_0012_03_GESAMTERGEBNIS.HTM" in the data directory.
            hDateiname = PrivIniLesen("DataDir", "%AppPath", "") & "DRANOVAN_" & VB6.Format(hKlasseNr, "0000") & "_" & VB6.Format(hZeile, "00") & "_GESAMTERGEBNIS.HTM"

            ' The old combined file is deleted first, so the new output is built from scratch
            ' rather than added to a previous run.
            If FileExists(hDateiname) Then
                Kill(hDateiname)
            End If

            ' The page-break-before:always paragraph is passed together with the four part files;
            ' in HTML it makes printing start a new page where it appears.
            ConcatenateFiles(hDateiname, "<p style='page-break-before:always'>", hDateinamen(1), hDateinamen(2), hDateinamen(3), hDateinamen(4))

            OpenBrowser(hDateiname)
        Else

            ' Single-couple path: only the scores page for the given start number in this class
            ' and row is generated and shown.
            hDateinamen(1) = frmWertungDrucken.HTML_Wertungen_Alle_Paare(hKlasseNr, hZeile, hStartNr)

            OpenBrowser(hDateinamen(1))
        End If

    End Sub

    Private Sub frmErgebnisEinzelpaarAusdrucken_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Counterpart to FensterPosLesen in Load.
        Call FensterPosSchreiben(Me, Nothing)
    End Sub

    Private Sub ErgebnisEinzelpaarAusdrucken_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim hAltFontGroesse As Integer
        Dim hZeit As String

        Dim hTag1 As Long
        Dim hTag2 As Long
        Dim hTag3 As Long

        Dim Rst As DAO.Recordset
        Dim hSQL As String
        Dim Temp_Int As Integer
        Dim Index As Integer

        ' The command font is set to 16 only while FensterPosLesen runs, then restored to its
        ' previous size.
        hAltFontGroesse = HWS.FontCommand.Size
        HWS.FontCommand.Size = 16
        Call FensterPosLesen(Me, Nothing, Nothing)
        HWS.FontCommand.Size = hAltFontGroesse
        Me.hHTMLOutput = PrivIniLesen("HTMLOutput", "DRANOVAN", "")

        ' The setting holds up to three class numbers separated by "T"; for example "12T15T18"
        ' gives day 1 = 12, day 2 = 15, day 3 = 18. If it is empty, all three stay 0.
        hZeit = PrivIniLesen("VeranstaltungMehrtaegig", "", "")
        If hZeit <> "" Then
            hTag1 = Val(ExtractFldFromStr(hZeit, 1, "T"))
            hTag2 = Val(ExtractFldFromStr(hZeit, 2, "T"))
            hTag3 = Val(ExtractFldFromStr(hZeit, 3, "T"))
        End If

        txtNr1.Text = hTag1
        ' Lists the rows of the day-1 class; the class number is joined directly into the SQL
        ' text.
        hSQL = "SELECT Turnier_Klassen.Nr," & _
                            " Turnier_Klassen.Zeile," & _
                            " Turnier_Klassen.bezeichnung_lang_en," & _
                            " AbkAlter.Abk AS AbkAlterAbk," & _
                            " AbkKlasse.Text AS AbkKlasseText," & _
                            " AbkDisziplin.Abk AS AbkDisziplinAbk" & _
                            " FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr)" & _
                            " LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr)" & _
                            " LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr)" & _
                            " LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr" & _
                            " WHERE Turnier_Klassen.Nr = " & hTag1 & ";"
        Rst = DbXOpenRecordset(dbDRANOVAN, hSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
        ' Each entry shows Zeile and the English name, and Zeile is stored as item data, which
        ' cmdDrucken reads back later.
        Call DbTableToCombo(Rst, cboZeile1, "Zeile;bezeichnung_lang_en", "Zeile", "", "")
        ' Pre-selects the entry whose row number is 1; if there is no such entry, nothing is
        ' selected and printing for this day stops until the user picks a row.
        Temp_Int = 1
        Index = 0
        Do Until Index >= cboZeile1.Items.Count
            If VB6.GetItemData(cboZeile1, Index) = Temp_Int Then
                cboZeile1.SelectedIndex = Index
                Exit Do
            End If
            Index = Index + 1
        Loop
        ' Each recordset is closed before Rst is reused for the next day.
        Call DbXCloseRecordset(Rst)


        ' Same steps as day 1, for the second class number box and combo.
        txtNr2.Text = hTag2
        hSQL = "SELECT Turnier_Klassen.Nr," & _
                            " Turnier_Klassen.Zeile," & _
                            " Turnier_Klassen.bezeichnung_lang_en," & _
                            " AbkAlter.Abk AS AbkAlterAbk," & _
                            " AbkKlasse.Text AS AbkKlasseText," & _
                            " AbkDisziplin.Abk AS AbkDisziplinAbk" & _
                            " FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr)" & _
                            " LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr)" & _
                            " LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr)" & _
                            " LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr" & _
                            " WHERE Turnier_Klassen.Nr = " & hTag2 & ";"
        Rst = DbXOpenRecordset(dbDRANOVAN, hSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
        Call DbTableToCombo(Rst, cboZeile2, "Zeile;bezeichnung_lang_en", "Zeile", "", "")
        Temp_Int = 1
        Index = 0
        Do Until Index >= cboZeile2.Items.Count
            If VB6.GetItemData(cboZeile2, Index) = Temp_Int Then
                cboZeile2.SelectedIndex = Index
                Exit Do
            End If
            Index = Index + 1
        Loop
        Call DbXCloseRecordset(Rst)

        ' Same steps again for the third class number box and combo.
        txtNr3.Text = hTag3
        hSQL = "SELECT Turnier_Klassen.Nr," & _
                            " Turnier_Klassen.Zeile," & _
                            " Turnier_Klassen.bezeichnung_lang_en," & _
                            " AbkAlter.Abk AS AbkAlterAbk," & _
                            " AbkKlasse.Text AS AbkKlasseText," & _
                            " AbkDisziplin.Abk AS AbkDisziplinAbk" & _
                            " FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr)" & _
                            " LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr)" & _
                            " LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr)" & _
                            " LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr" & _
                            " WHERE Turnier_Klassen.Nr = " & hTag3 & ";"
        Rst = DbXOpenRecordset(dbDRANOVAN, hSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
        Call DbTableToCombo(Rst, cboZeile3, "Zeile;bezeichnung_lang_en", "Zeile", "", "")
        Temp_Int = 1
        Index = 0
        Do Until Index >= cboZeile3.Items.Count
            If VB6.GetItemData(cboZeile3, Index) = Temp_Int Then
                cboZeile3.SelectedIndex = Index
                Exit Do
            End If
            Index = Index + 1
        Loop
        Call DbXCloseRecordset(Rst)

    End Sub

    ''' <summary>
    ''' Finds which row of the entered class the start number belongs to and selects that row in the
    ''' matching combo.
    ''' </summary>
    Private Sub cmdBewerbErmitteln1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBewerbErmitteln1.Click, _
                                                                                                              cmdBewerbErmitteln2.Click, _
                                                                                                              cmdBewerbErmitteln3.Click

        Dim hCMD As Button
        Dim hIndex As Integer

        ' Zeile is reset first so that a failed lookup cannot leave a row from an earlier click,
        ' since TTN is shared.
        TTN.Zeile = 0

        hCMD = sender

        Select Case hCMD.Name
            Case "cmdBewerbErmitteln1"
                TTN.Paar = Val(txtStartnummer1.Text)
                TTN.Nr = Val(txtNr1.Text)
            Case "cmdBewerbErmitteln2"
                TTN.Paar = Val(txtStartnummer2.Text)
                TTN.Nr = Val(txtNr2.Text)
            Case "cmdBewerbErmitteln3"
                TTN.Paar = Val(txtStartnummer3.Text)
                TTN.Nr = Val(txtNr3.Text)
            Case Else
                'DoNothing
        End Select

        TTN.SeekNrStartnummerDirekt()

        ' This message is only a warning; the matching row is still selected afterwards.
        If TTN.PlatzVon = 0 Then
            MessageBox.Show("Das Paar ist noch im Bewerb, Ergebnisdruck nicht möglich!")
        End If

        ' A Zeile that is still 0 after the lookup means the start number was not found in this
        ' class.
        If TTN.Zeile <> 0 Then
            hCMD = sender
            Select Case hCMD.Name
                Case "cmdBewerbErmitteln1"
                    hIndex = 0
                    ' Selects the combo entry whose item data matches the found row; if no entry
                    ' matches, the current selection stays.
                    Do Until hIndex >= cboZeile1.Items.Count
                        If VB6.GetItemData(cboZeile1, hIndex) = TTN.Zeile Then
                            cboZeile1.SelectedIndex = hIndex
                            Exit Do
                        End If
                        hIndex = hIndex + 1
                    Loop
                Case "cmdBewerbErmitteln2"
                    hIndex = 0
                    Do Until hIndex >= cboZeile2.Items.Count
                        If VB6.GetItemData(cboZeile2, hIndex) = TTN.Zeile Then
                            cboZeile2.SelectedIndex = hIndex
                            Exit Do
                        End If
                        hIndex = hIndex + 1
                    Loop
                Case "cmdBewerbErmitteln3"
                    hIndex = 0
                    Do Until hIndex >= cboZeile3.Items.Count
                        If VB6.GetItemData(cboZeile3, hIndex) = TTN.Zeile Then
                            cboZeile3.SelectedIndex = hIndex
                            Exit Do
                        End If
                        hIndex = hIndex + 1
                    Loop
                Case Else
                    'DoNothing
            End Select
        Else
            MessageBox.Show("Startnummer an diesem Tag nicht gefunden!")
        End If

    End Sub

    ' ---------------------------------------------------------------------
    ' Neues WEB-Fenster aufmachen
    ' ---------------------------------------------------------------------
    Dim ie As SHDocVw.InternetExplorer
    ''' <summary>
    ''' Each call creates a new browser window and stores it in ie, replacing the previous
    ''' reference.
    ''' </summary>
    Public Sub OpenBrowser(ByVal xDateiname As String)

        'Activex-Control referenzieren
        ie = New SHDocVw.InternetExplorer
        ie.Navigate("file://" & xDateiname)

        'Ansicht des Browser-Fensters einstellen
        ie.AddressBar = False         'Adressleiste anzeigen / ausblenden
        ie.StatusBar = False          'Statusleiste anzeigen / ausblenden
        ie.MenuBar = False            'Menüleiste anzeigen / ausblenden
        ie.ToolBar = 1             'Symbole anzeigen / ausblenden (0=keine-Symbole / nonzero=alle-Symbole)
        ie.Visible = True             'Programm selbst sichtbar machen

        'Fenstergröße auf dem Bildschirm einstellen
        ie.Top = 0
        ' Places the window in the top-left corner of the screen at a fixed size of 1024 by 740.
        ie.Left = 0
        ie.Width = 1024
        ie.Height = 740

    End Sub

    Public Sub ie_OnClick()
        ' Releases the form's reference to the most recently opened browser window.
        ie = Nothing
    End Sub

    Private Sub cmdBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBeenden.Click
        Me.Close()
    End Sub

End Class

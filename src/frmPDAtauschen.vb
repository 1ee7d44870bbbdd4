' Swaps one scoring handheld for another within the current tournament and distributes files to
' handhelds. Loading fills the old-device list with every device name used by the judges of
' tournament Aktuell.Nr. Saving refuses a replacement device that is already in use. It then
' rewrites the device name in the judge and action tables and moves the device's pending
' scoring-database file into the new device's folder on the network share. Two further buttons
' take the file chosen through the file dialog and, for the device numbers entered in the form,
' either copy it into each numbered device folder on the share or upload it to each device by FTP.
' The share path comes from the private INI setting NetShareLaufwerk.
Imports System.IO
Public Class frmPDAtauschen

    Private Sub PDAtauschen_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Stores the window position on close, pairing with the read in Load so the form reopens
        ' where it was left.
        Utilities.FensterPosSchreiben(Me, Nothing)
    End Sub
    '========================================================================
    '=== Date       : 28.09.2006
    '=== Lastchange : 27.08.2007
    '========================================================================
    Private Sub PDAtauschen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sSQL As String, rstPDAs As DAO.Recordset
        ' Restores the saved window position before the list is filled.
        Utilities.FensterPosLesen(Me, Nothing, Nothing)
        ' Merges both device columns into one list of distinct names for the current tournament;
        ' UNION drops a name that appears in both columns, and NULL entries are left out so no
        ' blank choice is offered.
        sSQL = "(SELECT nr, pda_hw_spezifisch AS pda FROM turnier_wertungsrichter " _
             & "WHERE nr = " & Aktuell.Nr & " " _
             & "AND pda_hw_spezifisch IS NOT NULL " _
             & "GROUP BY nr, pda_hw_spezifisch " _
             & "ORDER BY pda_hw_spezifisch) " _
             & "UNION " _
             & "(SELECT nr, pda_hw_generisch AS pda FROM turnier_wertungsrichter " _
             & "WHERE nr = " & Aktuell.Nr & " " _
             & "AND pda_hw_generisch IS NOT NULL " _
             & "GROUP BY nr, pda_hw_generisch " _
             & "ORDER BY pda_hw_generisch) ;"
        rstPDAs = DbXOpenRecordset(dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 64, Nothing)
        ' Fills the old-device combo from the pda column, with nr as the value column and "[alle]"
        ' passed as an extra entry.
        Utilities.DbTableToCombo(rstPDAs, cboPDAalt, "pda", "nr", "[alle]", "")

    End Sub


    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click

        Close()

    End Sub


    Private Sub cmdSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpeichern.Click

        Dim sSQL As String, iAnzPDAsNeu As Integer, sWertungDbNeu_alt As String, sWertungDbNeu_neu As String
        Dim lAnzSatzRplta As Long, lAnzSatzRpltb As Long
        Dim rstAnzPDAsAktiv As DAO.Recordset

        ' The device name is appended directly to the share setting, so the setting must end in a
        ' path separator; for example, a share of S:\ and device DRANOVAN012 give
        ' S:\DRANOVAN012\DRANOVAN_WertungDb_neu.txt.
        sWertungDbNeu_alt = PrivIniLesen("NetShareLaufwerk", "***NICHTDEFINIERT***", "") & cboPDAalt.Text + "\" + "DRANOVAN_WertungDb_neu.txt"
        sWertungDbNeu_neu = PrivIniLesen("NetShareLaufwerk", "***NICHTDEFINIERT***", "") & cboPDAneu.Text + "\" + "DRANOVAN_WertungDb_neu.txt"




        '#### der neue PDA darf noch nicht in der Tabelle 'turnier_wertungsrichter' verwendet werden !!

        sSQL = "SELECT COUNT(*) AS anzpdas FROM turnier_wertungsrichter " _
             & "WHERE (pda_hw_spezifisch = '" & Replace(cboPDAneu.Text, "'", "''") & "'" _
             & "     OR pda_hw_generisch = '" & Replace(cboPDAneu.Text, "'", "''") & "')" _
             & "   AND nr = " & Aktuell.Nr & ";"
        rstAnzPDAsAktiv = DbXOpenRecordset(dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
        ' The count query returns one row; the zero fallback covers only an empty snapshot.
        If rstAnzPDAsAktiv.RecordCount > 0 Then
            Call DbTblToKon(rstAnzPDAsAktiv, iAnzPDAsNeu, "anzpdas")
        Else
            iAnzPDAsNeu = 0
        End If
        DbXCloseRecordset(rstAnzPDAsAktiv)
        ' On rejection nothing is written and the counter stays 0, so the status line reads "0
        ' Datensätze ersetzt."
        If iAnzPDAsNeu > 0 Then

            MessageBox.Show("PDA [" & cboPDAneu.Text & "] wird derzeit gerade von einem Wertungsrichter verwendet. " & _
                            "Ein Tausch ist daher nicht möglich!", _
                             "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else

            '#### Tablle 'turnier_wertungsrichter' aktualisieren

            sSQL = "UPDATE turnier_wertungsrichter SET pda_hw_generisch = '" & Replace(cboPDAneu.Text, "'", "''") & "' " _
                 & "WHERE pda_hw_generisch = '" & Replace(cboPDAalt.Text, "'", "''") & "'" _
                 & "   AND nr = " & Aktuell.Nr & ";"
            ' Each DbXExecute reports its affected rows through the count argument. The first run
            ' sets the total and later runs are added through lAnzSatzRpltb; for example, 2
            ' generic, 1 specific and 3 action rows show 6.
            DbXExecute(dbDRANOVAN, sSQL, 64, lAnzSatzRplta, Nothing)

            sSQL = "UPDATE turnier_wertungsrichter SET pda_hw_spezifisch = '" & Replace(cboPDAneu.Text, "'", "''") & "' " _
                 & "WHERE pda_hw_spezifisch = '" & Replace(cboPDAalt.Text, "'", "''") & "'" _
                 & "   AND nr = " & Aktuell.Nr & ";"
            DbXExecute(dbDRANOVAN, sSQL, 64, lAnzSatzRpltb, Nothing)
            lAnzSatzRplta = lAnzSatzRplta + lAnzSatzRpltb


            '#### Tablle 'turnier_wr_aktion' aktualisieren

            sSQL = "UPDATE turnier_wr_aktion SET HWKennung = '" & Replace(cboPDAneu.Text, "'", "''") & "' " _
                 & "WHERE HWKennung = '" & Replace(cboPDAalt.Text, "'", "''") & "'" _
                 & "   AND nr = " & Aktuell.Nr & "" _
                 & "   AND aktion = 1;"
            DbXExecute(dbDRANOVAN, sSQL, 64, lAnzSatzRpltb, Nothing)
            lAnzSatzRplta = lAnzSatzRplta + lAnzSatzRpltb


            '#### Datei 'DRANOVAN_WertungDB_neu.txt' kopieren und umbenennen, wenn die neue Datei noch nicht existiert

            If FileExists(sWertungDbNeu_alt) Then
                If FileExists(sWertungDbNeu_neu) Then
                    MessageBox.Show("Datei " & sWertungDbNeu_neu & " existiert bereits! Kopieren von " & sWertungDbNeu_alt & " wurde abgebrochen!", _
                                     "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' A failed copy (no folder for the new device) is told below by the missing file.
                    On Error Resume Next
                    FileCopy(sWertungDbNeu_alt, sWertungDbNeu_neu)
                    On Error GoTo 0
                    If FileExists(sWertungDbNeu_neu) Then
                        ' The old file is deleted only once the copy is confirmed, so at every
                        ' point the file exists in at least one folder.
                        FileDelete(sWertungDbNeu_alt)
                        ' Type 2 action rows are renamed only together with the moved file, which
                        ' keeps them in step with where the file now lies.
                        sSQL = "UPDATE turnier_wr_aktion SET HWKennung = '" & Replace(cboPDAneu.Text, "'", "''") & "' " _
                             & "WHERE HWKennung = '" & Replace(cboPDAalt.Text, "'", "''") & "'" _
                             & "   AND nr = " & Aktuell.Nr & "" _
                             & "   AND aktion = 2;"
                        DbXExecute(dbDRANOVAN, sSQL, 64, lAnzSatzRpltb, Nothing)
                        lAnzSatzRplta = lAnzSatzRplta + lAnzSatzRpltb
                    Else
                        MessageBox.Show("Neue Datei " & sWertungDbNeu_neu & " konnte nicht angelegt werden! Löschen der alten Datei wurde abgebrochen!", _
                                         "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If

        End If
        ' Trim turns the Long total into text for the status bar, and the refresh shows it at
        ' once.
        stbMeldung.Text = Trim(lAnzSatzRplta) & " Datensätze ersetzt."
        ssMeldung.Refresh()

    End Sub

    Private Sub frmPDAtauschen_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
    End Sub

    Private Sub cmdDateiSelekt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDateiSelekt.Click

        Dim sEinlesePfad As String
        ' The file name is preset to the share path with *.* so the dialog opens in the share.
        sEinlesePfad = PrivIniLesen("NetShareLaufwerk", "***NICHTDEFINIERT***", "") & "*.*"
        ofDateiname.Filter = "Alle Dateien (*.*)|*.*" + sEinlesePfad
        ofDateiname.FilterIndex = 2
        ofDateiname.FileName = sEinlesePfad
        ofDateiname.ShowDialog()
        ' Whatever FileName holds after the dialog closes becomes the source for both distribution
        ' buttons.
        txtDateiname.Text = ofDateiname.FileName

    End Sub


    Private Sub cmdFuerPDAbereitstellen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFuerPDAbereitstellen.Click

        Dim sDatei As String, sDir As String, sDirAlt As String, sPDADir As String
        Dim sDateiName2 As String, sDateiName As String, sDateiName1 As String, sFT As String
        Dim iFt As Integer, x As Integer


        ' A blank source name stops the method before any folder is scanned.
        If Trim(txtDateiname.Text) = "" Then
            MessageBox.Show("Name Quelldatei ist leer -> Abbruch!", _
                             "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        sDir = PrivIniLesen("NetShareLaufwerk", "***NICHTDEFINIERT***", "")
        sPDADir = ""
        sDirAlt = ""
        sDatei = txtDateiname.Text
        sDateiName = Utilities.ExtractFileNameWithExt(sDatei)
        ' Changes the process-wide current directory to the share; the paths built below are the
        ' full paths returned by GetDirectories.
        Directory.SetCurrentDirectory(sDir)


        x = 0
        ' Only folders directly inside the share are examined.
        Dim myDirs() As String = Directory.GetDirectories(sDir, "*.*", SearchOption.TopDirectoryOnly)
        For x = 0 To myDirs.GetLength(0) - 1
            ' A device folder ends in "DRANOVAN" plus a three-digit number, e.g. "DRANOVAN012" gives 12.
            sDateiName1 = Microsoft.VisualBasic.Right(myDirs(x), 11)
            ' Folders whose last 11 characters do not start with DRANOVAN are ignored; Val reads
            ' the leading digits of the suffix and gives 0 when there are none.
            If Microsoft.VisualBasic.Left(sDateiName1, 8) = "DRANOVAN" Then
                iFt = Val(Microsoft.VisualBasic.Right(sDateiName1, 3))
                ' Both bounds are inclusive, and Val turns empty or non-numeric bound text into 0;
                ' for example, 3 to 5 selects DRANOVAN003, 004 and 005.
                If iFt >= Val(txtPDANrVon.Text) And iFt <= (Val(txtPDANrBis.Text)) Then
                    sDateiName2 = myDirs(x) + "\" + sDateiName
                    ' The copy keeps the source's file name; an error in FileCopy is not caught
                    ' here and ends the loop.
                    FileCopy(sDatei, sDateiName2)
                End If
            End If
        Next x

    End Sub

    Private Sub cmdAnPDAschicken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnPDAschicken.Click

        Dim sDatei As String, sDir As String, sDirAlt As String, sPDADir As String
        Dim sDateiName2 As String, sDateiName As String, sDateiName1 As String, sFT As String
        Dim iFt As Integer, x As Integer, URI As String
        Dim FtpClientNode As DRANOVAN.FTPClient.FTPclient
        Dim uploadedFile As String, cmdFile2 As String, cmdFile1 As String


        If Trim(txtDateiname.Text) = "" Then
            MessageBox.Show("Name Quelldatei ist leer -> Abbruch!", _
                             "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        sDir = PrivIniLesen("NetShareLaufwerk", "***NICHTDEFINIERT***", "")
        sPDADir = ""
        sDirAlt = ""
        sDatei = txtDateiname.Text
        sDateiName = Utilities.ExtractFileNameWithExt(sDatei)
        Directory.SetCurrentDirectory(sDir)


        x = 0
        Dim myDirs() As String = Directory.GetDirectories(sDir, "*.*", SearchOption.TopDirectoryOnly)
        For x = 0 To myDirs.GetLength(0) - 1
            sDateiName1 = Microsoft.VisualBasic.Right(myDirs(x), 11)
            If Microsoft.VisualBasic.Left(sDateiName1, 8) = "DRANOVAN" Then
                ' Int needs a numeric suffix; a non-numeric one raises an error at this line,
                ' which sits outside the Try below, and that ends the loop.
                iFt = Int(Microsoft.VisualBasic.Right(sDateiName1, 3))
                If iFt >= Val(txtPDANrVon.Text) And iFt <= (Val(txtPDANrBis.Text)) Then
                    Try
                        ' The device number becomes the last address octet plus 150, so folder
                        ' DRANOVAN012 gives 12 and octet 162; port 2021 is fixed.
                        URI = PrivIniLesen("PDAFTPAdresse", "ftp://192.168.5.", "") & Trim(iFt + 150) & ":2021"
                        ' The account name and password come from the INI settings PDAFTPUID and
                        ' PDAFTPPassword.
                        FtpClientNode = New DRANOVAN.FTPClient.FTPclient(URI, PrivIniLesen("PDAFTPUID", "<ftp-user>", ""), PrivIniLesen("PDAFTPPassword", "<ftp-password>", ""), False)

                        ' Debug.Print writes only in builds with DEBUG defined.
                        Debug.Print(FtpClientNode.CurrentDirectory())


                        uploadedFile = sDateiName
                        ' The file is stored on the device under its local file name.
                        FtpClientNode.Upload(sDatei, uploadedFile)
                    Catch
                        MsgBox("Schreibe " & myDirs(x) & " - fehlgeschlagen")
                    Finally
                    End Try
                End If
            End If
        Next x

    End Sub
End Class

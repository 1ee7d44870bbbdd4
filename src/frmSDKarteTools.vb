' A tools form for SD-card tasks on the current number (Aktuell.Nr). Loading saves the main form's
' Timer2 state, switches that timer off and fills the row, round, judge and set lists. Closing
' saves the window position and restores the saved timer state. The buttons do four things: they
' run two test batch files against the configured drive, force-read a scoring file through
' WertungDbLesen, pick that file, or open the import form.
Imports Microsoft.VisualBasic
Public Class frmSDKarteTools
    Dim TSD As New cTurnierstammdaten
    Dim TKL As New cTurnierklassen
    ''' <summary>
    ''' Holds Timer2's enabled state from load so FormClosed can put it back rather than simply
    ''' switching it on.
    ''' </summary>
    Dim hTimer2Enabled As Boolean

    Private Sub cmdSDKartePruefen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSDKartePruefen.Click
        Dim hDatabasePath As String
        Dim hShellString As String
        Dim hReturnValue As Long
        Dim hBatchFileName As String
        hDatabasePath = Utilities.PrivIniLesen("DataDir", "", "")
        hBatchFileName = Utilities.PrivIniLesen("PDASDKarteLaufwerk", "", "")
        ' Adds a backslash only when the last character is not one, so C:\Daten becomes C:\Daten\
        ' while C:\Daten\ stays as it is.
        If Trim(hDatabasePath.Substring(hDatabasePath.Length - 1, 1)) <> "\" Then
            hDatabasePath = hDatabasePath & "\"
        End If
        hShellString = hDatabasePath & "SD-Karten-Basis-Files\Karten-Test\sd-test-1.bat " & hBatchFileName
        ' With Wait set to True and a timeout of -1, Shell blocks until each batch file ends, so
        ' sd-test-2 starts only after sd-test-1 has finished.
        hReturnValue = Shell(hShellString, AppWinStyle.NormalFocus, True, -1)
        hShellString = hDatabasePath & "SD-Karten-Basis-Files\Karten-Test\sd-test-2.bat " & hBatchFileName
        hReturnValue = Shell(hShellString, AppWinStyle.NormalFocus, True, -1)
        ' Only the second command and its return value reach the log.
        LogfileSchreiben("SDC", "Pruefen", hShellString, hReturnValue.ToString, Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
    End Sub

    Private Sub SDKarteTools_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FensterPosSchreiben(Me, Nothing)
        glbDRANOVANForm.Timer2.Enabled = hTimer2Enabled
    End Sub

    Private Sub SDKarteTools_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i, ii As Integer

        FensterPosLesen(Me, Nothing, Nothing)
        ' This must be read before the next line disables the timer, or the close handler would
        ' restore False.
        hTimer2Enabled = glbDRANOVANForm.Timer2.Enabled
        glbDRANOVANForm.Timer2.Enabled = False
        txtNr.Text = Str(Aktuell.Nr)
        TSD.Nr = Aktuell.Nr
        TSD.SeekNr()
        For i = 1 To TSD.MaxZeile
            ' Rows are shown as three digits, so row 7 appears as "007". List index 0 is row 1,
            ' and cboZeile_SelectedIndexChanged depends on that when it adds 1.
            cboZeile.Items.Add(i.ToString("000"))
            TKL.Nr = Aktuell.Nr
            TKL.Zeile = i
            TKL.SeekNr()
            ' Only the rounds of the first row are listed here; selecting a row refills the list
            ' with the rounds of that row.
            If i = 1 Then
                For ii = 1 To TKL.MaxRunde
                    cboRunde.Items.Add(ii.ToString("00"))
                Next ii
            End If
        Next i
        ' Moving from no selection to index 0 raises cboZeile_SelectedIndexChanged, which refills
        ' the rounds for row 1.
        cboZeile.SelectedIndex = 0
        cboRunde.SelectedIndex = 0
        If TSD.AnzWRMax > 0 Then
            For i = 1 To TSD.AnzWRMax
                ' Chr(i + 64) gives A for 1, so judge 3 is listed as "C - 03".
                cboWertungsrichter.Items.Add(Chr(i + 64) & " - " & i.ToString("00"))
            Next i
            cboWertungsrichter.SelectedIndex = 0
        End If
        cboSet.Items.Add("A")
        cboSet.Items.Add("B")
        cboSet.SelectedIndex = 0
        ' The drive setting and the fixed file name are joined without adding a separator.
        txtDateiname.Text = PrivIniLesen("PDASDKarteLaufwerk", "", "") & "DRANOVAN_WertungDB.txt"
    End Sub

    Private Sub cboZeile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboZeile.SelectedIndexChanged
        Dim ii As Integer
        cboRunde.Items.Clear()
        TKL.Nr = Aktuell.Nr
        ' The index plus 1 gives the row number, matching the order in which Load filled the list.
        TKL.Zeile = cboZeile.SelectedIndex + 1
        TKL.SeekNr()
        For ii = 1 To TKL.MaxRunde
            cboRunde.Items.Add(ii.ToString("00"))
        Next ii
        ' A row with no rounds leaves the list empty with nothing selected.
        If cboRunde.Items.Count > 0 Then cboRunde.SelectedIndex = 0
    End Sub

    Private Sub cmdWertungImportieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWertungImportieren.Click
        frmWertungImportieren.Show()
    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmdAktuell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAktuell.Click
        Dim hNr, hRunde As Long
        Dim hZeile As String
        ' Nothing here uses any values this call returns in hNr, hRunde or hZeile.
        SDKarteWRDatenErmitteln(hNr, hRunde, hZeile)
    End Sub

    Private Sub cmdSDKarteForcedEinlesen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSDKarteForcedEinlesen.Click
        Dim hNr, hRunde, hZeile As Long
        ' A FileExists result of -1 counts as found. Any other value stops before the read.
        If FileExists(txtDateiname.Text) <> -1 Then
            MessageBox.Show("Datei " & txtDateiname.Text & " nicht gefunden! Forced Einlesen wurde abgebrochen!")
            Return
        End If
        ' The number, row and round come from the form's fields as text. The hNr, hZeile and
        ' hRunde that come back go into the confirmation message.
        WertungDbLesen(txtNr.Text, cboZeile.Text, cboRunde.Text, hNr, hZeile, hRunde, 1, txtDateiname.Text, 99, 0, 1, "888.888.888.888", "n/a", "n/a")
        MessageBox.Show("Wertung von Nr = " & Trim(CStr(hNr)) & " / Zeile = " & Trim(CStr(hZeile)) & " / Runde = " & Trim(CStr(hRunde)) & " wurde eingelesen.")
    End Sub

    Private Sub cmdDateiAuswaehlen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDateiAuswaehlen.Click
        ofdDateiname.Filter = "Alle Dateien (*.*)|*.*"
        ofdDateiname.FilterIndex = 2
        ofdDateiname.FileName = txtDateiname.Text
        ofdDateiname.ShowDialog()
        ofdDateiname.Dispose()
        ' If the dialog is cancelled, FileName keeps the name taken from the text box, so the text
        ' stays unchanged.
        txtDateiname.Text = ofdDateiname.FileName
    End Sub
End Class

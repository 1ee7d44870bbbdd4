''' <summary>
''' Builds the check-in entry window: one button per tournament class that has a floor assigned,
''' plus five fixed buttons for alphabetical, all classes, all couples, no couples and WDSF
''' check-in. The load handler lays the buttons out in a ten-row grid and records each button's
''' class row in hKlassen under the same index. The click handler looks that row up to choose which
''' form to open. The remaining buttons open modal dialogs, and the window position is read on load
''' and saved on close.
''' </summary>
Friend Class frmCheckInEntryNeu
    Inherits System.Windows.Forms.Form

    Dim xNr As Integer         ' Turniernummer
    Dim xZeile As Integer       ' Turnierklasse-Nummer
    ''' <summary>
    ''' Holds the Nr and Zeile behind each cmdKlasse button, at the button's own index; the five
    ''' fixed buttons hold sentinel Zeile values 9999 down to 9995.
    ''' </summary>
    Dim hKlassen() As typeAktuell
    Dim hSpaltenbreite As Integer = 120

    Private Sub cmdAllesZeigen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAllesZeigen.Click
    End Sub

    Private Sub cmdKlasse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKlasse.Click
        ' The index of the pressed control-array button is also its slot in hKlassen.
        Dim Index As Short = cmdKlasse.GetIndex(eventSender)
        Dim f As New frmCheckIn
        Dim hfrmWDSFSuche As New frmWDSFCheckInSuche

        ' 9995 marks the WDSF button and opens the WDSF search window without touching the
        ' check-in globals.
        If hKlassen(Index).Zeile = 9995 Then
            hfrmWDSFSuche = New frmWDSFCheckInSuche
            hfrmWDSFSuche.Show()
        Else
            ' The globals are set before the form is shown. glbCheckInZeile carries either a real
            ' class row or one of the sentinels 9999 to 9996.
            glbCheckInWinState = 9999
            glbCheckInZeile = hKlassen(Index).Zeile
            f = New frmCheckIn
            f.Show()
        End If

    End Sub

    Private Sub cmdNachnennungen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNachnennungen.Click
        ' Opens as a modal dialog, so this window waits until it closes.
        frmNennungen.ShowDialog()

    End Sub

    Private Sub cmdPaareKopieren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPaareKopieren.Click
        frmTeilnehmerKopieren.ShowDialog()
    End Sub

    Private Sub frmCheckInEntryNeu_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim xMaxX As Long     ' maximale diffX-Lage der Klassekombobox
        Dim hStr1 As String
        Dim SpaltenAnzahl As Short
        Dim hNrKlasse, xNr, hZeileKlasse, FlaecheID As Integer
        Dim ind As Short
        Dim RetVal As Boolean

        ' Restores the saved window position; FormClosed writes it back through
        ' FensterPosSchreiben.
        Call FensterPosLesen(Me, Nothing, Nothing)

        Dim AktuellesTurnier As New cTurnierstammdaten
        Dim Klassen As New cTurnierklassen 'Turnierklassen
        Dim rData As DAO.Recordset

        Dim Runden As New cTurnierrunden

        Dim hfrmeCheckIn As New frmCheckIn

        ' Turniersprachverwaltung
        AktuellesTurnier.Nr = Aktuell.Nr
        AktuellesTurnier.Proc_AufgerufenVon = Me.Name
        ' Loads the current tournament so its SpracheAbk can pick the button and label texts; "DE"
        ' keeps the designer texts.
        AktuellesTurnier.SeekNr()

        hStr1 = AktuellesTurnier.SpracheAbk
        Select Case hStr1
            Case "DE"
            Case "EN"
                cmdNachnennungen.Text = "Late Entry"
                lblInfo.Text = "(*) Class has yet started"
        End Select

        ' Buttons fill a column of ten top to bottom, then continue in the next column.
        SpaltenAnzahl = 10

        ' The class query uses the tournament number stored under the private INI key "Nr".
        hNrKlasse = PrivIniLesen("Nr", "", "")
        xNr = hNrKlasse

        hStr1 = "SELECT * FROM Turnier_Klassen " & "WHERE Nr = " & hNrKlasse & " ORDER BY Nr, Zeile;"

        rData = DbXOpenRecordset(dbDRANOVAN, hStr1, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
        ind = 0

        While rData.EOF = False
            Call DbTblToKon(rData, hNrKlasse, "Nr")
            Call DbTblToKon(rData, hZeileKlasse, "Zeile")
            Call DbTblToKon(rData, FlaecheID, "Flaeche")

            ' A class without a floor gets no button and does not advance ind, so button indices
            ' and hKlassen stay contiguous.
            If (FlaecheID <> 0) Then
                ' Wenn Flaechen gebucht worden sind,
                ' Buttons passend in das Raster hinzufügen

                If ind > 0 Then
                    cmdKlasse.Load(ind)
                    ' Column is Int(ind / 10) and row is the remainder. For ind = 13 that gives
                    ' column 1 and row 3, so Left = 1 × width and Top = 3 × height.
                    cmdKlasse(ind).Left = Int(ind / SpaltenAnzahl) * cmdKlasse(0).Width
                    cmdKlasse(ind).Top = (ind - (Int(ind / SpaltenAnzahl) * SpaltenAnzahl)) * cmdKlasse(0).Height
                    ' xMaxX = größte X-Lage ermitteln
                    If cmdKlasse(ind).Top > xMaxX Then xMaxX = cmdKlasse(ind).Top
                    cmdKlasse(ind).Visible = True
                Else
                    cmdKlasse(0).Left = 0
                    cmdKlasse(0).Top = 0
                End If
                ' Only real class buttons get this width; the fixed buttons below never set it.
                cmdKlasse(ind).Width = hSpaltenbreite
                cmdKlasse(ind).Text = TurnierklasseBezeichnung(hNrKlasse, hZeileKlasse, "A")
                ' Wenn Klasse gestartet ist
                Runden.Nr = hNrKlasse
                Runden.Zeile = hZeileKlasse
                ' A class counts as started once its round 1 has a non-empty Ablaufstatus, and its
                ' button then gets the " (*)" marker that lblInfo explains.
                Runden.Runde = 1
                Runden.SeekNrDirekt()
                If Runden.Ablaufstatus <> "" Then
                    cmdKlasse(ind).Text = cmdKlasse(ind).Text & " (*)"
                End If

                ' Grows hKlassen one slot at a time so it always has exactly as many entries as
                ' there are buttons.
                ReDim Preserve hKlassen(ind)
                hKlassen(ind).Nr = hNrKlasse
                hKlassen(ind).Zeile = hZeileKlasse

                ind = ind + 1
            End If

            rData.MoveNext()
        End While
        rData.Close()
        ' With no class on a floor, two messages are shown and none of the fixed buttons or
        ' bottom-row layout is created.
        If ind = 0 Then
            RetVal = DoMsg(31098, "", Nothing)      ' 31098 = 'Es sind keine Turnierklassen für die Check-In-Abwicklung aktiv.'

            RetVal = DoMsg(31079, "Laden [Check-In-Formular]", Nothing)
        Else
            ' für alphabetische Bearbeitung
            cmdKlasse.Load(ind)
            ' The fixed buttons continue the same grid right after the last class button.
            cmdKlasse(ind).Left = Int(ind / SpaltenAnzahl) * cmdKlasse(0).Width
            cmdKlasse(ind).Top = (ind - (Int(ind / SpaltenAnzahl) * SpaltenAnzahl)) * cmdKlasse(0).Height
            ' xMaxX = größte X-Lage ermitteln
            If cmdKlasse(ind).Top > xMaxX Then xMaxX = cmdKlasse(ind).Top
            cmdKlasse(ind).Visible = True
            cmdKlasse(ind).Text = "alphabetisch"

            ReDim Preserve hKlassen(ind)
            hKlassen(ind).Nr = hNrKlasse
            ' Sentinel row values let the click handler tell the fixed buttons apart from real
            ' class rows.
            hKlassen(ind).Zeile = 9999
            ind = ind + 1

            ' für alle Klassen komplett
            cmdKlasse.Load(ind)
            cmdKlasse(ind).Left = Int(ind / SpaltenAnzahl) * cmdKlasse(0).Width
            cmdKlasse(ind).Top = (ind - (Int(ind / SpaltenAnzahl) * SpaltenAnzahl)) * cmdKlasse(0).Height
            ' xMaxX = größte X-Lage ermitteln
            If cmdKlasse(ind).Top > xMaxX Then xMaxX = cmdKlasse(ind).Top
            cmdKlasse(ind).Visible = True
            cmdKlasse(ind).Text = "alle Klassen"
            ReDim Preserve hKlassen(ind)
            hKlassen(ind).Nr = hNrKlasse
            hKlassen(ind).Zeile = 9998
            ind = ind + 1

            ' für alle Paare alle Klassen komplett
            cmdKlasse.Load(ind)
            cmdKlasse(ind).Left = Int(ind / SpaltenAnzahl) * cmdKlasse(0).Width
            cmdKlasse(ind).Top = (ind - (Int(ind / SpaltenAnzahl) * SpaltenAnzahl)) * cmdKlasse(0).Height
            ' xMaxX = größte X-Lage ermitteln
            If cmdKlasse(ind).Top > xMaxX Then xMaxX = cmdKlasse(ind).Top
            cmdKlasse(ind).Visible = True
            cmdKlasse(ind).Text = "alle Paare o. Kl."
            ReDim Preserve hKlassen(ind)
            hKlassen(ind).Nr = hNrKlasse
            hKlassen(ind).Zeile = 9997
            ind = ind + 1

            ' für alle Paare ohne Klasse komplett
            cmdKlasse.Load(ind)
            cmdKlasse(ind).Left = Int(ind / SpaltenAnzahl) * cmdKlasse(0).Width
            cmdKlasse(ind).Top = (ind - (Int(ind / SpaltenAnzahl) * SpaltenAnzahl)) * cmdKlasse(0).Height
            ' xMaxX = größte X-Lage ermitteln
            If cmdKlasse(ind).Top > xMaxX Then xMaxX = cmdKlasse(ind).Top
            cmdKlasse(ind).Visible = True
            cmdKlasse(ind).Text = "keine Paare"
            ReDim Preserve hKlassen(ind)
            hKlassen(ind).Nr = hNrKlasse
            hKlassen(ind).Zeile = 9996
            ind = ind + 1

            ' WDSF-Check In
            cmdKlasse.Load(ind)
            cmdKlasse(ind).Left = Int(ind / SpaltenAnzahl) * cmdKlasse(0).Width
            cmdKlasse(ind).Top = (ind - (Int(ind / SpaltenAnzahl) * SpaltenAnzahl)) * cmdKlasse(0).Height
            ' xMaxX = größte X-Lage ermitteln
            If cmdKlasse(ind).Top > xMaxX Then xMaxX = cmdKlasse(ind).Top
            cmdKlasse(ind).Visible = True
            cmdKlasse(ind).Text = "WDSF-Check In"
            ReDim Preserve hKlassen(ind)
            hKlassen(ind).Nr = hNrKlasse
            ' ind is not advanced after the WDSF button, so cmdKlasse(ind) below still refers to
            ' this last button.
            hKlassen(ind).Zeile = 9995

            ' Ende Check In
            cmdCheckInAbschliessen.Top = xMaxX + cmdKlasse(ind).Height + 10
            cmdCheckInAbschliessen.Left = 10

            cmdStartnummern.Top = xMaxX + cmdKlasse(ind).Height + 10
            ' The bottom buttons are chained left to right, each 10 to the right of the previous
            ' one's right edge.
            cmdStartnummern.Left = cmdCheckInAbschliessen.Left + cmdCheckInAbschliessen.Width + 10

            cmdPaareKopieren.Top = xMaxX + cmdKlasse(ind).Height + 10
            cmdPaareKopieren.Left = cmdStartnummern.Left + cmdStartnummern.Width + 10
        End If
    End Sub

    Private Sub frmCheckInEntryNeu_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saves the window position for the next FensterPosLesen on load.
        Call FensterPosSchreiben(Me, Nothing)
    End Sub

    Private Sub cmdStartnummern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartnummern.Click
        frmStartnummernlisteBefuellen.ShowDialog()
    End Sub

    Private Sub cmdCheckInAbschliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheckInAbschliessen.Click
        ' Opens as a modal dialog; closing check-in is handled entirely in that form.
        frmCheckInAbschliessen.ShowDialog()
    End Sub
End Class

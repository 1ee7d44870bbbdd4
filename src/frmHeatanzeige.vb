' Shows one tournament participant at a time on a display form: four stacked, centered labels hold
' club and region, pair number, name or formation, and team, with logos placed in up to four rows
' above and below the text. Load reads colors from the INI file, loads the logos for the current
' tournament and class, and derives sizes and a font scale factor from which logo rows are empty.
' It then opens the participant recordset and fills the labels from the first record. PageUp and
' PageDown step through that recordset and repeat the same fill. Resize lays out text and logos
' from the fields that Load sets, so those fields must be filled before Resize runs.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmHeatanzeige
	Inherits System.Windows.Forms.Form

    Private IsInitializing As Boolean
    Private rsTurnierteilnehmer As DAO.Recordset      'Tabelle Turnier-Teilnehmer
    Private rsGrafik As DAO.Recordset                 'Tabelle Grafiken
    ''' <summary>
    ''' Index of the last loaded logo, which is the logo count minus one. It stays at -1 when no
    ''' logo was loaded, and Resize then skips all logo layout.
    ''' </summary>
    Private hAnzLogosGes As Short = -1                'Anzahl der Logos ges
    Private hLogoMaxHoehe As Short                    'maximale Höhe eines Logos
    Private hLogoMaxBreite As Short                   'maximale Breite eines Logos
    Private hAbstandVomRand As Short                  'Abstand der oberen Logos vom Formularrand
    ''' <summary>
    ''' Row number (1 to 4) for each logo, indexed in parallel with imgLogos01. The error handler in
    ''' Load grows it as new picture boxes are created.
    ''' </summary>
    Private hLogoHeatsZeile() As Short                'Heatszeile die das Logo belegt
    ''' <summary>
    ''' Set to 1 for every row number that holds at least one logo. Load reads it to choose
    ''' hFontfaktor, and Resize reads it to drop the text when row 2 is empty.
    ''' </summary>
    Private hLogoGefundenInZeile(4) As Integer        'Logo in Zeile gefunden, 1 > gefunden
    ''' <summary>
    ''' Stays 0 when row 4 has a logo. Otherwise it is 1, 2 or 3 times hLogoMaxHoehe / Me.Height,
    ''' which is about 1/7, 2/7 or 3/7, so freed logo rows enlarge the text.
    ''' </summary>
    Private hFontfaktor As Double = 0                 'Fontgröße und Veränderungsfaktor bei angezeigten Logos
    ''' <summary>
    ''' The fields from here on are scratch values read from the current participant record to build
    ''' the label texts.
    ''' </summary>
    Private hKlubart As String
    Private hKlubname As String
    Private hAbkKlasse As String
    Private hDameVorname As String
    Private hDameZuname As String
    Private hHerrVorname As String
    Private hHerrZuname As String

    Private Sub frmHeatanzeige_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' KeyData carries the modifier keys above bit 16, so integer division by &H10000 shifts
        ' them down. For example, Keys.Shift (&H10000) gives 1.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim objTurnierteilnehmer As New cTurnierteilnehmer
        Dim objTurnierstammdaten As New cTurnierstammdaten
        Select Case KeyCode
            Case 27 'Esc
                ' Esc closes the display.
                Me.Close()
                Me.Dispose()
            Case 33 'Bild hoch
                ' After stepping before the first record, BOF is true and the cursor is put back
                ' on the first record without changing the labels. PageDown does the same with
                ' MoveLast at EOF.
                rsTurnierteilnehmer.MovePrevious()
                If Not rsTurnierteilnehmer.BOF Then
                    ' The same fill sequence appears in PageDown and in Load, so any change to it
                    ' must be made in all three places.
                    DbTblToKon(rsTurnierteilnehmer, hKlubart, "Klubart")
                    DbTblToKon(rsTurnierteilnehmer, hKlubname, "Klub")
                    lblText1.Text = Trim(hKlubart & " " & hKlubname)
                    DbTblToCtl(rsTurnierteilnehmer, lblText2.Text, "Paar")
                    DbTblToCtl(rsTurnierteilnehmer, lblText3.Text, "Formationsname")
                    DbTblToCtl(rsTurnierteilnehmer, lblText4.Text, "Teamname")
                    ' A team name of "." or "-" is shown as empty.
                    If lblText4.Text = "." Or lblText4.Text = "-" Then
                        lblText4.Text = ""
                    End If
                    DbTblToKon(rsTurnierteilnehmer, hAbkKlasse, "KlassenArt")
                    DbTblToKon(rsTurnierteilnehmer, hHerrVorname, "EinzelpersonHerr_Vorname")
                    DbTblToKon(rsTurnierteilnehmer, hHerrZuname, "EinzelpersonHerr_Zuname")
                    DbTblToKon(rsTurnierteilnehmer, hDameVorname, "EinzelpersonDame_Vorname")
                    DbTblToKon(rsTurnierteilnehmer, hDameZuname, "EinzelpersonDame_Zuname")
                    ' For the class short name KUER, lblText3 shows both partners as "Vorname
                    ' Zuname - Vorname Zuname", and the team line is cleared.
                    If hAbkKlasse = "KUER" Then
                        lblText3.Text = hHerrVorname & " " & hHerrZuname & " - " & hDameVorname & " " & hDameZuname
                        lblText4.Text = ""
                    End If
                    ' The tournament master data supplies the language. The participant is looked
                    ' up by tournament, class and the pair number parsed back out of lblText2. Val
                    ' yields 0 for a non-numeric text.
                    objTurnierstammdaten.Nr = Aktuell.Nr
                    objTurnierstammdaten.SeekNr()
                    objTurnierteilnehmer.Nr = Aktuell.Nr
                    objTurnierteilnehmer.Zeile = Aktuell.Zeile
                    objTurnierteilnehmer.Paar = Val(lblText2.Text)
                    objTurnierteilnehmer.SeekNr()
                    ' EN uses the English region name, and every other language uses Bundesland.
                    ' The region is shown alone when the club text is blank; otherwise it is
                    ' appended as "club / region".
                    Select Case objTurnierstammdaten.SpracheAbk
                        Case "DE"
                            If Trim(lblText1.Text) = "" Then
                                lblText1.Text = objTurnierteilnehmer.Bundesland
                            Else
                                lblText1.Text = lblText1.Text & " / " & objTurnierteilnehmer.Bundesland
                            End If
                        Case "EN"
                            If Trim(lblText1.Text) = "" Then
                                lblText1.Text = objTurnierteilnehmer.BundeslandEN
                            Else
                                lblText1.Text = lblText1.Text & " / " & objTurnierteilnehmer.BundeslandEN
                            End If
                        Case Else
                            If Trim(lblText1.Text) = "" Then
                                lblText1.Text = objTurnierteilnehmer.Bundesland
                            Else
                                lblText1.Text = lblText1.Text & " / " & objTurnierteilnehmer.Bundesland
                            End If
                    End Select
                    ' Refresh repaints the labels immediately instead of waiting for the message
                    ' loop.
                    lblText1.Refresh()
                    lblText2.Refresh()
                    lblText3.Refresh()
                    lblText4.Refresh()
                Else
                    rsTurnierteilnehmer.MoveFirst()
                End If
            Case 34 'Bild runter
                rsTurnierteilnehmer.MoveNext()
                ' Past the last record, EOF is true and the cursor returns to the last record, so
                ' the display stays on the final participant.
                If Not rsTurnierteilnehmer.EOF Then
                    DbTblToKon(rsTurnierteilnehmer, hKlubart, "Klubart")
                    DbTblToKon(rsTurnierteilnehmer, hKlubname, "Klub")
                    lblText1.Text = Trim(hKlubart & " " & hKlubname)
                    DbTblToCtl(rsTurnierteilnehmer, lblText2.Text, "Paar")
                    DbTblToCtl(rsTurnierteilnehmer, lblText3.Text, "Formationsname")
                    DbTblToCtl(rsTurnierteilnehmer, lblText4.Text, "Teamname")
                    If lblText4.Text = "." Or lblText4.Text = "-" Then
                        lblText4.Text = ""
                    End If
                    DbTblToKon(rsTurnierteilnehmer, hAbkKlasse, "KlassenArt")
                    DbTblToKon(rsTurnierteilnehmer, hHerrVorname, "EinzelpersonHerr_Vorname")
                    DbTblToKon(rsTurnierteilnehmer, hHerrZuname, "EinzelpersonHerr_Zuname")
                    DbTblToKon(rsTurnierteilnehmer, hDameVorname, "EinzelpersonDame_Vorname")
                    DbTblToKon(rsTurnierteilnehmer, hDameZuname, "EinzelpersonDame_Zuname")
                    If hAbkKlasse = "KUER" Then
                        lblText3.Text = hHerrVorname & " " & hHerrZuname & " - " & hDameVorname & " " & hDameZuname
                        lblText4.Text = ""
                    End If
                    objTurnierstammdaten.Nr = Aktuell.Nr
                    objTurnierstammdaten.SeekNr()
                    objTurnierteilnehmer.Nr = Aktuell.Nr
                    objTurnierteilnehmer.Zeile = Aktuell.Zeile
                    objTurnierteilnehmer.Paar = Val(lblText2.Text)
                    objTurnierteilnehmer.SeekNr()
                    Select Case objTurnierstammdaten.SpracheAbk
                        Case "DE"
                            If Trim(lblText1.Text) = "" Then
                                lblText1.Text = objTurnierteilnehmer.Bundesland
                            Else
                                lblText1.Text = lblText1.Text & " / " & objTurnierteilnehmer.Bundesland
                            End If
                        Case "EN"
                            If Trim(lblText1.Text) = "" Then
                                lblText1.Text = objTurnierteilnehmer.BundeslandEN
                            Else
                                lblText1.Text = lblText1.Text & " / " & objTurnierteilnehmer.BundeslandEN
                            End If
                        Case Else
                            If Trim(lblText1.Text) = "" Then
                                lblText1.Text = objTurnierteilnehmer.Bundesland
                            Else
                                lblText1.Text = lblText1.Text & " / " & objTurnierteilnehmer.Bundesland
                            End If
                    End Select
                    lblText1.Refresh()
                    lblText2.Refresh()
                    lblText3.Refresh()
                    lblText4.Refresh()
                Else
                    rsTurnierteilnehmer.MoveLast()
                End If
            ' End and Home are recognised but do nothing.
            Case 35 'Ende
            Case 36 'Pos1
        End Select
    End Sub
	
	Private Sub frmHeatanzeige_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim hDateinameLogo As String
        Dim hHintergrundfarbe, hFontfarbe As String
        Dim hHintergrundabstandTitel As Short
        Dim hFontanpassungWert As Short
        Dim i As Short
        Dim strSQL As String
        Dim objTurnierteilnehmer As New cTurnierteilnehmer
        Dim objTurnierstammdaten As New cTurnierstammdaten

        ' Farben aus INI einlesen
        hHintergrundfarbe = PrivIniLesen("HeatanzeigeBgColor", "white", "")
        hFontfarbe = PrivIniLesen("HeatanzeigeFontColor", "black", "")
        ' Farben setzen
        Me.BackColor = System.Drawing.Color.FromName(hHintergrundfarbe)
        lblText1.BackColor = System.Drawing.Color.FromName(hHintergrundfarbe)
        lblText2.BackColor = System.Drawing.Color.FromName(hHintergrundfarbe)
        lblText3.BackColor = System.Drawing.Color.FromName(hHintergrundfarbe)
        lblText4.BackColor = System.Drawing.Color.FromName(hHintergrundfarbe)
        lblText1.ForeColor = System.Drawing.Color.FromName(hFontfarbe)
        lblText2.ForeColor = System.Drawing.Color.FromName(hFontfarbe)
        lblText3.ForeColor = System.Drawing.Color.FromName(hFontfarbe)
        lblText4.ForeColor = System.Drawing.Color.FromName(hFontfarbe)

        ' Logos vortesten und anzeigen
        strSQL = "SELECT * " & _
                 "FROM Grafik " & _
                 "WHERE Turnier = " & Aktuell.Nr & " " & _
                 "AND Klasse = " & Aktuell.Zeile & " " & _
                 "  AND Heats > 0 " & _
                 "ORDER BY Turnier, Klasse, Heats;"
        rsGrafik = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, System.DBNull.Value, Nothing, 0, Nothing)
        ' From here to the end of Load, every error jumps to IMG_Error. That handler also creates
        ' missing picture boxes on demand.
        On Error GoTo IMG_Error
        ' Starts the row array with indices 0 and 1. Higher indices are added by the error-340
        ' branch before they are written.
        ReDim Preserve hLogoHeatsZeile(1)
        ' On an empty recordset, the error from MoveFirst falls through to Resume Next. EOF is
        ' true, so the loop is skipped and hAnzLogosGes ends at -1.
        rsGrafik.MoveFirst()
        i = 0
        Do While Not rsGrafik.EOF
            DbTblToKon(rsGrafik, hDateinameLogo, "Dateiname")
            ' When imgLogos01(i) does not exist yet, this line raises error 340. The handler loads
            ' the element, and Resume then repeats this line.
            imgLogos01(i).Image = System.Drawing.Image.FromFile(hDateinameLogo)
            imgLogos01(i).SizeMode = PictureBoxSizeMode.AutoSize
            DbTblToKon(rsGrafik, hLogoHeatsZeile(i), "Heats-Zeile")
            ' Marks the logo's row as occupied; the row number is used directly as the index.
            hLogoGefundenInZeile(hLogoHeatsZeile(i)) = 1
            i = i + 1
            rsGrafik.MoveNext()
        Loop
        ' Stores the last index, not the count. For example, three logos give 2.
        hAnzLogosGes = i - 1
        ' Sizes are taken from the form's size before it is maximized at the end of Load. For
        ' example, Height 700 and Width 900 give 100, 150 and 47 (700/15 rounded on assignment to
        ' Short).
        hLogoMaxHoehe = Me.Height / 7
        hLogoMaxBreite = Me.Width / 6
        hAbstandVomRand = Me.Height / 15
        ' The three checks are cumulative, and a later true condition overwrites the earlier
        ' factor. Empty rows 4 and 3 give 2 × 100 / 700 ≈ 0.286.
        If hLogoGefundenInZeile(4) = 0 Then hFontfaktor = 1 * hLogoMaxHoehe / Me.Height
        If hLogoGefundenInZeile(4) = 0 And hLogoGefundenInZeile(3) = 0 Then hFontfaktor = 2 * hLogoMaxHoehe / Me.Height
        If hLogoGefundenInZeile(4) = 0 And hLogoGefundenInZeile(3) = 0 And hLogoGefundenInZeile(2) = 0 Then hFontfaktor = 3 * hLogoMaxHoehe / Me.Height
        lblText1.Left = 0
        lblText1.Width = Me.Width
        lblText2.Left = 0
        lblText2.Width = Me.Width
        lblText3.Left = 0
        lblText3.Width = Me.Width
        lblText4.Left = 0
        lblText4.Width = Me.Width
        ' The span runs from the top of lblText1 to the bottom of lblText4. Adding 95% of the
        ' distance from lblText1 to half that span above the bottom edge moves all four labels
        ' down together and keeps their spacing.
        hHintergrundabstandTitel = lblText4.Top - lblText1.Top + lblText4.Height
        hFontanpassungWert = (Me.Height - hHintergrundabstandTitel / 2 - lblText1.Top) * 0.95
        lblText1.Top = lblText1.Top + hFontanpassungWert
        lblText2.Top = lblText2.Top + hFontanpassungWert
        lblText3.Top = lblText3.Top + hFontanpassungWert
        lblText4.Top = lblText4.Top + hFontanpassungWert
        ' Heights grow by the same factor as the fonts below, so enlarged text is not clipped.
        lblText1.Height = lblText1.Height * (1 + hFontfaktor)
        lblText2.Height = lblText2.Height * (1 + hFontfaktor)
        lblText3.Height = lblText3.Height * (1 + hFontfaktor)
        lblText4.Height = lblText4.Height * (1 + hFontfaktor)
        ' Keeps lblText3 from overlapping the enlarged lblText2.
        If lblText3.Top < lblText2.Top + lblText2.Height Then lblText3.Top = lblText2.Top + lblText2.Height

        'Texte vorgeben
        strSQL = "SELECT DISTINCTROW Turnier_Teilnehmer.Paar, AbkuerzungDisziplin.Text AS DisziplinText, " & _
                 "PersonKlubname.Zuname AS Klub, EinzelpersonHerr.Zuname AS Formationsname, " & _
                 "EinzelpersonHerr.Vorname AS Teamname, Turnier_Teilnehmer.Platz, " & _
                 "Turnier_Teilnehmer.PlatzBis, Turnier_Teilnehmer.Runde, Turnier_Teilnehmer.Reihenfolge,  " & _
                 "PersonKlubname.Vorname AS Klubart, Turnier_Klassen.klassenbezeichnung_kurz AS KlassenArt,  " & _
                 "EinzelpersonHerr.Vorname AS EinzelpersonHerr_Vorname, EinzelpersonHerr.Zuname AS EinzelpersonHerr_Zuname,  " & _
                 "EinzelpersonDame.Vorname AS EinzelpersonDame_Vorname, EinzelpersonDame.Zuname AS EinzelpersonDame_Zuname " & _
                 "FROM (((((Turnier_Teilnehmer " & _
                 "INNER JOIN Turnier_Klassen ON " & _
                 "(Turnier_Teilnehmer.Zeile = Turnier_Klassen.Zeile) AND (Turnier_Teilnehmer.Nr = Turnier_Klassen.Nr)) " & _
                 "LEFT JOIN Abkuerzung AS AbkuerzungDisziplin ON Turnier_Klassen.Disziplin = AbkuerzungDisziplin.Nr) " & _
                 "LEFT JOIN Person AS PersonKlubname ON Turnier_Teilnehmer.Club = PersonKlubname.Nr) " & _
                 "LEFT JOIN Einzelperson AS EinzelpersonHerr ON Turnier_Teilnehmer.Herr = EinzelpersonHerr.Nr) " & _
                 "LEFT JOIN Einzelperson AS EinzelpersonDame ON Turnier_Teilnehmer.Dame = EinzelpersonDame.Nr) " & _
                 "INNER JOIN Turnier_Runden ON (Turnier_Teilnehmer.Runde = Turnier_Runden.Runde) " & _
                 "AND (Turnier_Teilnehmer.Zeile = Turnier_Runden.Zeile) AND (Turnier_Teilnehmer.Nr = Turnier_Runden.Nr) " & _
                 "WHERE ((Turnier_Teilnehmer.Nr = " & Aktuell.Nr & ") " & _
                 "AND (Turnier_Teilnehmer.Zeile = " & Aktuell.Zeile & ") " & _
                 "AND (Turnier_Teilnehmer.Runde >= " & Aktuell.Runde & ")) " & _
                 "ORDER BY Reihenfolge, Paar;"
        rsTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, System.DBNull.Value, Nothing, 0, Nothing)
        ' IMG_Error is still active here, so an error on an empty result resumes at the next
        ' statement.
        rsTurnierteilnehmer.MoveFirst()
        DbTblToKon(rsTurnierteilnehmer, hKlubart, "Klubart")
        DbTblToKon(rsTurnierteilnehmer, hKlubname, "Klub")
        lblText1.Text = Trim(hKlubart & " " & hKlubname)
        DbTblToCtl(rsTurnierteilnehmer, lblText2.Text, "Paar")
        DbTblToCtl(rsTurnierteilnehmer, lblText3.Text, "Formationsname")
        DbTblToCtl(rsTurnierteilnehmer, lblText4.Text, "Teamname")
        If lblText4.Text = "." Or lblText4.Text = "-" Then
            lblText4.Text = ""
        End If
        DbTblToKon(rsTurnierteilnehmer, hAbkKlasse, "KlassenArt")
        DbTblToKon(rsTurnierteilnehmer, hHerrVorname, "EinzelpersonHerr_Vorname")
        DbTblToKon(rsTurnierteilnehmer, hHerrZuname, "EinzelpersonHerr_Zuname")
        DbTblToKon(rsTurnierteilnehmer, hDameVorname, "EinzelpersonDame_Vorname")
        DbTblToKon(rsTurnierteilnehmer, hDameZuname, "EinzelpersonDame_Zuname")
        If hAbkKlasse = "KUER" Then
            lblText3.Text = hHerrVorname & " " & hHerrZuname & " - " & hDameVorname & " " & hDameZuname
            lblText4.Text = ""
        End If

        objTurnierstammdaten.Nr = Aktuell.Nr
        objTurnierstammdaten.SeekNr()
        objTurnierteilnehmer.Nr = Aktuell.Nr
        objTurnierteilnehmer.Zeile = Aktuell.Zeile
        objTurnierteilnehmer.Paar = Val(lblText2.Text)
        objTurnierteilnehmer.SeekNr()
        Select Case objTurnierstammdaten.SpracheAbk
            Case "DE"
                If Trim(lblText1.Text) = "" Then
                    lblText1.Text = objTurnierteilnehmer.Bundesland
                Else
                    lblText1.Text = lblText1.Text & " / " & objTurnierteilnehmer.Bundesland
                End If
            Case "EN"
                If Trim(lblText1.Text) = "" Then
                    lblText1.Text = objTurnierteilnehmer.BundeslandEN
                Else
                    lblText1.Text = lblText1.Text & " / " & objTurnierteilnehmer.BundeslandEN
                End If
            Case Else
                If Trim(lblText1.Text) = "" Then
                    lblText1.Text = objTurnierteilnehmer.Bundesland
                Else
                    lblText1.Text = lblText1.Text & " / " & objTurnierteilnehmer.Bundesland
                End If
        End Select
        ' All four labels use Arial, centered and bold, except lblText4 which is not bold. Base
        ' sizes 20, 130, 30 and 30 are scaled by 1 + hFontfaktor; for example, the pair number at
        ' factor 2/7 becomes about 167 points.
        lblText1.Font = VB6.FontChangeName(lblText1.Font, "Arial")
        lblText1.TextAlign = ContentAlignment.TopCenter
        lblText1.Font = VB6.FontChangeSize(lblText1.Font, 20 * (1 + hFontfaktor))
        lblText1.Font = VB6.FontChangeBold(lblText1.Font, True)
        lblText2.Font = VB6.FontChangeName(lblText2.Font, "Arial")
        lblText2.TextAlign = ContentAlignment.TopCenter
        lblText2.Font = VB6.FontChangeSize(lblText2.Font, 130 * (1 + hFontfaktor))
        lblText2.Font = VB6.FontChangeBold(lblText2.Font, True)
        lblText3.Font = VB6.FontChangeName(lblText3.Font, "Arial")
        lblText3.TextAlign = ContentAlignment.TopCenter
        lblText3.Font = VB6.FontChangeSize(lblText3.Font, 30 * (1 + hFontfaktor))
        lblText3.Font = VB6.FontChangeBold(lblText3.Font, True)
        lblText4.Font = VB6.FontChangeName(lblText4.Font, "Arial")
        lblText4.TextAlign = ContentAlignment.TopCenter
        lblText4.Font = VB6.FontChangeSize(lblText4.Font, 30 * (1 + hFontfaktor))
        lblText4.Font = VB6.FontChangeBold(lblText4.Font, False)
        lblText1.Refresh()
        lblText2.Refresh()
        lblText3.Refresh()
        lblText4.Refresh()

        ' Maximizing raises Resize, which uses hLogoMaxHoehe, hAbstandVomRand, hFontfaktor and the
        ' logo arrays. That is why this line must come after they are set.
        Me.WindowState = FormWindowState.Maximized

        Exit Sub

IMG_Error:
        Select Case Err.Number
            Case 340
                ' Error 340 means the control-array element is missing. It is created, the row
                ' array grows to index i while keeping earlier values, the box is made visible,
                ' and Resume retries the failing statement.
                imgLogos01.Load(i)
                ReDim Preserve hLogoHeatsZeile(i)
                imgLogos01(i).Visible = True
                Resume
            Case 481
                ' Error 481 is an unusable picture file. Its path is shown and loading continues
                ' with the next statement.
                MsgBox(hDateinameLogo)
                Resume Next
        End Select
        ' Any other error is ignored and execution continues after the failing statement.
        Resume Next
    End Sub

    Private Sub frmHeatanzeige_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        ' Per-row arrays are indexed by row number 1 to 4, and index 0 is left unused.
        Dim hLogoSumBreiteHeat(4), hLogoAnzHeat(4), hAbstand(4) As Integer
        Dim hLogoPos(4), hHintergrundabstandTitel, hFontanpassungWert As Short
        Dim hLogoParamBreite, hLogoParamHoehe, i As Integer
        Dim h, x As Short

        ' Resize does nothing while IsInitializing is True.
        If IsInitializing Then Exit Sub

        lblText1.Left = 0
        lblText1.Width = Me.Width
        lblText2.Left = 0
        lblText2.Width = Me.Width
        lblText3.Left = 0
        lblText3.Width = Me.Width
        lblText4.Left = 0
        lblText4.Width = Me.Width
        ' Position der Texte auf Höhe
        hHintergrundabstandTitel = lblText4.Top - lblText1.Top + lblText4.Height
        hFontanpassungWert = (Me.Height - hHintergrundabstandTitel / 2 - lblText1.Top) * 0.95
        hLogoPos(1) = 2 * hAbstandVomRand + 2 * hLogoMaxHoehe + hLogoMaxHoehe / 10
        hLogoPos(2) = hLogoPos(1) + lblText1.Height
        hLogoPos(4) = Me.Height - 2 * hLogoMaxHoehe - 2 * hAbstandVomRand - lblText4.Height
        hLogoPos(3) = hLogoPos(4) - lblText3.Height
        ' Höhe des Textbereiches zwischen Logos
        hHintergrundabstandTitel = hLogoPos(4) - hLogoPos(1)
        'Zeile ohne Einträge ausblenden
        If hLogoGefundenInZeile(2) = 0 Then
            hLogoPos(1) = hLogoPos(1) - hLogoMaxHoehe
            hLogoPos(2) = hLogoPos(2) - hLogoMaxHoehe
            hLogoPos(3) = hLogoPos(3) - hLogoMaxHoehe
            hLogoPos(4) = hLogoPos(4) - hLogoMaxHoehe
        End If

        ' Text geometrisch anzeigen
        lblText1.Top = hLogoPos(1) * (1 + (1 - ((hLogoPos(4) - hLogoPos(1)) / hHintergrundabstandTitel)) * hFontfaktor)
        lblText2.Top = hLogoPos(2) * (1 + (1 - ((hLogoPos(4) - hLogoPos(2)) / hHintergrundabstandTitel)) * hFontfaktor)
        lblText3.Top = hLogoPos(3) * (1 + (1 - ((hLogoPos(4) - hLogoPos(3)) / hHintergrundabstandTitel)) * hFontfaktor)
        lblText4.Top = hLogoPos(4) * (1 + (1 - ((hLogoPos(4) - hLogoPos(4)) / hHintergrundabstandTitel)) * hFontfaktor)
        ' Logos anzeigen
        If hAnzLogosGes > -1 Then
            For i = 0 To hAnzLogosGes
                ' Position der Logos
                Select Case hLogoHeatsZeile(i) - 1
                    Case 0
                        h = hAbstandVomRand
                    Case 1
                        h = 2 * hAbstandVomRand + hLogoMaxHoehe
                    Case 2
                        h = Me.Height - 2 * hLogoMaxHoehe - 2 * hAbstandVomRand
                    Case 3
                        h = Me.Height - hLogoMaxHoehe - hAbstandVomRand
                End Select
                imgLogos01(i).Top = h

                ' Höhe und Breite des Logos anpassen
                hLogoParamHoehe = imgLogos01(i).Height
                hLogoParamBreite = imgLogos01(i).Width
                If hLogoParamHoehe > hLogoMaxHoehe Then
                    hLogoParamBreite = Int(hLogoParamBreite * (hLogoMaxHoehe / hLogoParamHoehe))
                    hLogoParamHoehe = hLogoMaxHoehe
                    imgLogos01(i).SizeMode = PictureBoxSizeMode.StretchImage
                    imgLogos01(i).Height = hLogoParamHoehe
                    imgLogos01(i).Width = hLogoParamBreite
                Else
                    imgLogos01(i).SizeMode = PictureBoxSizeMode.StretchImage
                End If
                ' Summe der Logobreite
                hLogoSumBreiteHeat(hLogoHeatsZeile(i)) = hLogoSumBreiteHeat(hLogoHeatsZeile(i)) + imgLogos01(i).Width
                hLogoAnzHeat(hLogoHeatsZeile(i)) = hLogoAnzHeat(hLogoHeatsZeile(i)) + 1
            Next

            ' Abstand der Logos je Heatszeile
            For i = 1 To 4
                ' Splits the free width into count + 1 equal gaps, so the margins at both edges
                ' match the gaps between logos. For example, Width 900 with logos 150 and 200 wide
                ' gives (900 - 350) / 3 = 183.
                hAbstand(i) = Int((Me.Width - hLogoSumBreiteHeat(i)) / (hLogoAnzHeat(i) + 1))
            Next
            ' Horizontale Position des Logos
            x = 0
            For i = 0 To hAnzLogosGes
                ' x restarts at the row's gap whenever the row changes from the previous logo.
                ' Otherwise it advances by the previous logo's width plus one gap, so the second
                ' logo in the example sits at 183 + 150 + 183 = 516.
                If i = 0 Then
                    x = hAbstand(hLogoHeatsZeile(i))
                Else
                    If hLogoHeatsZeile(i) <> hLogoHeatsZeile(i - 1) Then
                        x = hAbstand(hLogoHeatsZeile(i))
                    Else
                        x = x + imgLogos01(i - 1).Width + hAbstand(hLogoHeatsZeile(i))
                    End If
                End If
                imgLogos01(i).Left = x
            Next
        End If
        ' Same overlap guard as in Load, but it leaves an extra tenth of lblText2's height between
        ' the lines.
        If lblText3.Top < lblText2.Top + lblText2.Height Then lblText3.Top = lblText2.Top + lblText2.Height * 1.1
    End Sub

    Private Sub lblText4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblText4.Click
        ' Clicking toggles the team line. The fill code never touches Visible, so a hidden line
        ' stays hidden for the following participants.
        If lblText4.Visible Then lblText4.Visible = False Else lblText4.Visible = True
    End Sub
End Class

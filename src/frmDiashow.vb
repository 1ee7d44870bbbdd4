' Shows the sponsor logos of the current tournament class one at a time as a centred, scaled
' slideshow. Load reads the matching Grafik rows into the imgLogos01 array and shows only the
' first logo. Start sets the timer interval from the entered seconds. Each Tick hides the current
' logo, moves iLogo on cyclically up to hAnzLogosGes, and scales and centres the next one with the
' maxima that Resize last stored. Escape stops the timer and closes the form.
Option Strict Off
Option Explicit On

Imports DAO

Friend Class frmDiashow
    Inherits System.Windows.Forms.Form

    Dim IsInitializing As Boolean

    Private rsTurnierteilnehmer As Recordset
    Private rsGrafik As Recordset
    ''' <summary>
    ''' hAnzLogosGes holds the index of the last loaded logo, not a count; the two maxima are 90
    ''' percent of the form size, set in Resize.
    ''' </summary>
    Private hAnzLogosGes As Short, hLogoMaxHoehe As Short, hLogoMaxBreite As Short
    ''' <summary>
    ''' Index of the logo on screen, shared by Resize and Tick.
    ''' </summary>
    Private iLogo As Short

    Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click
        Dim dSek As Double
        ' Rejects non-numeric input and intervals that round to under one millisecond; 0.0004 s
        ' rounds to 0 and is refused, while 2.5 s gives 2500 ms.
        If Not Double.TryParse(txtIntervall.Text, dSek) OrElse Not (Math.Round(dSek * 1000) >= 1) Then Exit Sub
        Timer1.Interval = dSek * 1000
        txtIntervall.Visible = False
        lblIntervall.Visible = False
        cmdStart.Visible = False
        Timer1.Enabled = True
        Me.BackColor = System.Drawing.Color.White
    End Sub

    Private Sub frmDiashow_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim ShiftKey As Short = eventArgs.KeyData \ &H10000
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Escape
                Timer1.Enabled = False
                Me.Close()
        End Select
    End Sub

    Private Sub frmDiashow_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim s As String
        Dim I As Short
        Dim Dateiname As String
        Dim sSort As String

        Call FensterPosLesen(Me)

        ' Only rows with Sponsoren > 0 are used, and ordering by Sponsoren fixes the slideshow
        ' order.
        sSort = "SELECT * FROM Grafik WHERE Turnier = " & Aktuell.Nr & " AND Klasse = " & Aktuell.Zeile & "   AND Sponsoren > 0 ORDER BY Turnier, Klasse, Sponsoren;"
        rsGrafik = DbXOpenRecordset(dbDRANOVAN, sSort, RecordsetTypeEnum.dbOpenSnapshot)

        On Error GoTo DoError

        rsGrafik.MoveFirst()
        I = 0
        ' Each found file goes into the control with the same index I, so only index 0 starts
        ' visible.
        Do While Not rsGrafik.EOF
            DbTblToKon(rsGrafik, Dateiname, "Dateiname")
            s = CStr(Dateiname)
            imgLogos01(I).Image = Image.FromFile(s)

            If I > 0 Then
                imgLogos01(I).Visible = False
            Else
                imgLogos01(I).Visible = True
            End If
            I = I + 1
' Resume target for a missing file: the row is skipped without increasing I, so the next found
' file takes that slot.
YY1:
            rsGrafik.MoveNext()
        Loop

        ' Three loaded files leave I = 3, so the last index is 2.
        hAnzLogosGes = I - 1
        iLogo = 0
        Exit Sub

DoError:
        Select Case Err.Number
            Case 53     'keine Datei vorhanden
                Resume YY1
            Case 340    ' die Geometrie ist noch nicht initialisiert !?!?
                Me.imgLogos01.Load(I)
                imgLogos01(I).Visible = True
                Resume
            Case 481    'Ungültige Bildinformation
                MsgBox(s)
                ' The message shows the file path, and loading continues with the next statement.
                Resume Next
            Case Else
                MsgBox(s)
                Resume Next
        End Select

    End Sub

    Private Sub frmDiashow_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim iLeft As Short
        Dim iLogoBreiteOrig As Integer, iLogoBreite As Integer, iLogoHoeheOrig As Integer, iLogoHoehe As Integer, iTop As Short

        If IsInitializing Then Exit Sub
        hLogoMaxHoehe = CShort(Me.Height * 0.9)
        hLogoMaxBreite = CShort(Me.Width * 0.9)

        iLogoHoeheOrig = imgLogos01(iLogo).Height
        iLogoBreiteOrig = imgLogos01(iLogo).Width
        ' Scales to the full allowed height with the aspect ratio kept, then shrinks if too wide:
        ' a 400x100 logo with maxima 900 wide and 450 high gives width 1800, which is reduced to
        ' 900x225.
        iLogoBreite = Int(iLogoBreiteOrig * (hLogoMaxHoehe / iLogoHoeheOrig))
        iLogoHoehe = hLogoMaxHoehe
        If iLogoBreite > hLogoMaxBreite Then
            iLogoHoehe = Int(iLogoHoehe * (hLogoMaxBreite / iLogoBreite))
            iLogoBreite = hLogoMaxBreite
        End If
        imgLogos01(iLogo).SizeMode = PictureBoxSizeMode.StretchImage
        imgLogos01(iLogo).Height = iLogoHoehe
        imgLogos01(iLogo).Width = iLogoBreite
        ' Centres the logo in the form.
        iTop = Int((Me.Height - imgLogos01(iLogo).Height) / 2)
        iLeft = Int((Me.Width - imgLogos01(iLogo).Width) / 2)
        imgLogos01(iLogo).Left = iLeft
        imgLogos01(iLogo).Top = iTop

    End Sub

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        Dim iLeft As Short
        Dim iLogoBreiteOrig As Integer, iLogoBreite As Integer, iLogoHoeheOrig As Integer, iLogoHoehe As Integer, iTop As Short

        ' Hides the outgoing logo, then advances; after the last index the count wraps to 0.
        imgLogos01(iLogo).Visible = False

        iLogo = iLogo + 1
        If iLogo > hAnzLogosGes Then
            iLogo = 0
        End If
        imgLogos01(iLogo).Visible = False

        ' Same scaling as Resize, using the maxima Resize stored.
        iLogoHoeheOrig = imgLogos01(iLogo).Height
        iLogoBreiteOrig = imgLogos01(iLogo).Width
        iLogoBreite = Int(iLogoBreiteOrig * (hLogoMaxHoehe / iLogoHoeheOrig))
        iLogoHoehe = hLogoMaxHoehe
        If iLogoBreite > hLogoMaxBreite Then
            iLogoHoehe = Int(iLogoHoehe * (hLogoMaxBreite / iLogoBreite))
            iLogoBreite = hLogoMaxBreite
        End If
        imgLogos01(iLogo).SizeMode = PictureBoxSizeMode.StretchImage
        imgLogos01(iLogo).Height = iLogoHoehe
        imgLogos01(iLogo).Width = iLogoBreite
        iTop = Int((Me.Height - imgLogos01(iLogo).Height) / 2)
        iLeft = Int((Me.Width - imgLogos01(iLogo).Width) / 2)
        imgLogos01(iLogo).Left = iLeft
        imgLogos01(iLogo).Top = iTop

        ' Shown only after it has been sized and positioned.
        imgLogos01(iLogo).Visible = True
    End Sub

End Class

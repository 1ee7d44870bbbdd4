''' <summary>
''' Shows a full-screen, borderless board whose title, picture and up to ten text lines are read
''' once, at load time, from a keyed text file named in the private settings. The Load handler first
''' styles the form and grid and records the file's last write time. It then reads each record,
''' splits it into a key and content, and routes the content to the title label, a grid row or the
''' picture box. Placement depends on record order, because the title is positioned from the
''' picture's bottom and the grid from the title's bottom. Escape closes the board, and the Disposed
''' handler releases the loaded picture.
''' </summary>
Public Class frmAnzeigetafel002
    Private hRemoteAnzeigeDateiname As String
    ''' <summary>
    ''' Last write time of the display file, captured once in Load.
    ''' </summary>
    Private hRADnDatumZuletzt As DateTime
    ''' <summary>
    ''' Handle from SeqFileOpen; it is only valid between the open and the Finally close in Load.
    ''' </summary>
    Private hDateiHandle As Integer
    ''' <summary>
    ''' Key and content of the most recently read record; each record overwrites both.
    ''' </summary>
    Private hKey As String
    Private hInhalt As String
    Private hFormular As String
    '
    Private Sub frmAnzeigetafel002_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim keycode As Int16 = e.KeyCode
        ' KeyData carries the modifier flags above bit 16, so this division shifts them down:
        ' Shift (&H10000) gives 1, Control gives 2 and Alt gives 4.
        Dim shift As Int16 = e.KeyData \ &H10000
        Select Case (keycode)

            Case (vbKeyEscape) 'Escape-Taste
                Me.Close()

            ' The paging keys are matched but perform no action.
            Case (vbKeyPageUp)

            Case (vbKeyPageDown)

            Case (vbKeyEnd)

            Case (vbKeyHome)

        End Select
    End Sub

    Private Sub frmAnzeigetafel002_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '
        Dim cZeilen As Integer = 12
        Dim hiBackColor As System.Drawing.Color = System.Drawing.Color.LightBlue
        Dim i As Integer
        Dim htext As String
        '
        Me.SuspendLayout()   'um Flackern zu minimieren
        '
        '
        ' Form-Eigenschaften
        Dim hFZS As Double = FontCommand.Size
        ' The size is forced to 18 only for the FensterPosLesen call and then restored, so other
        ' users of FontCommand keep their size.
        FontCommand.Size = 18
        FensterPosLesen(Me, Nothing, Nothing)    'Anzeigeparamter: Bildschirmverteilung
        FontCommand.Size = hFZS
        Me.BackColor = hiBackColor
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.WindowState = FormWindowState.Maximized
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        '
        ' Grid - AnzeigeErfassung:
        Me.gridAnzeige1.Width = CInt(Me.Width * 0.95)
        Me.gridAnzeige1.RowHeadersVisible = False
        Me.gridAnzeige1.ColumnHeadersVisible = False
        Me.gridAnzeige1.ScrollBars = Windows.Forms.ScrollBars.None
        Me.gridAnzeige1.BackgroundColor = hiBackColor
        Me.gridAnzeige1.BorderStyle = Windows.Forms.BorderStyle.None
        Me.gridAnzeige1.CellBorderStyle = Windows.Forms.DataGridViewCellBorderStyle.None
        ''
        Me.lblTitel1.Text = ""
        Me.lblTitel1.BackColor = hiBackColor
        ''
        Dim hCellStyle As Windows.Forms.DataGridViewCellStyle
        hCellStyle = New Windows.Forms.DataGridViewCellStyle
        With hCellStyle
            .Font = New System.Drawing.Font(FontCommand.name, 24)
            .Alignment = Windows.Forms.DataGridViewContentAlignment.BottomRight
            .SelectionBackColor = hiBackColor
            .BackColor = hiBackColor
            .ForeColor = System.Drawing.Color.Black
        End With
        Me.gridAnzeige1.DefaultCellStyle = hCellStyle
        ''
        '
        ' TextBox fuer Anzeige
        Dim hSpalteNeu As Windows.Forms.DataGridViewTextBoxColumn
        hSpalteNeu = New Windows.Forms.DataGridViewTextBoxColumn()
        hSpalteNeu.Name = "TEXT"
        gridAnzeige1.Columns.Add(hSpalteNeu)
        ' The visible column is 10 px narrower than the grid, e.g. a 1824 px grid gives 1814; the
        ' hidden column is 1 px wide.
        GridHeaderSetup(gridAnzeige1, 0, "", "LEFT", gridAnzeige1.Width - 10, hiBackColor)
        '
        ' hidden-Field
        hSpalteNeu = New Windows.Forms.DataGridViewTextBoxColumn()
        hSpalteNeu.Name = "HIDDEN"
        gridAnzeige1.Columns.Add(hSpalteNeu)
        GridHeaderSetup(gridAnzeige1, 1, "", "LEFT", 1, hiBackColor)
        ''
        Me.hRemoteAnzeigeDateiname = PrivIniLesen("RemoteAnzeigeDateinameLokal", "", "")
        Me.hRADnDatumZuletzt = My.Computer.FileSystem.GetFileInfo(hRemoteAnzeigeDateiname).LastWriteTime
        ''
        gridAnzeige1.Rows.Add(10)
        For i = 0 To 9
            gridAnzeige1.Rows(i).Height = 60
        Next
        '
        Me.hDateiHandle = SeqFileOpen(hRemoteAnzeigeDateiname, "INPUT", "READ")
        ' The Finally block closes the handle even if reading or parsing a record throws.
        Try
        While Not EOF(hDateiHandle)
            htext = SeqFileNextRecord(hDateiHandle, "")
            ' Field 1 of each record is the key and field 2 is the content.
            Me.hKey = ExtractFldFromStr(htext, 1, "E")
            Me.hInhalt = ExtractFldFromStr(htext, 2, "E")
            Select Case (Me.hKey)
                ' FORM and unknown keys are read but ignored.
                Case "FORM"
                Case "TITLE1"
                    Me.lblTitel1.Text = Me.hInhalt
                    ' The title sits 20 px below the picture's bottom at this moment; a GRAFIK01
                    ' record read later moves the picture without repositioning the title.
                    Me.lblTitel1.Top = pbGrafik1.Top + pbGrafik1.Height + 20
                Case "P01"
                    Me.gridAnzeige1.Item("TEXT", 0).Value = Me.hInhalt
                    ' Only P01 positions the grid, 15 px below the title.
                    Me.gridAnzeige1.Top = Me.lblTitel1.Top + Me.lblTitel1.Height + 15
                Case "P02"
                    Me.gridAnzeige1.Item("TEXT", 1).Value = Me.hInhalt
                Case "P03"
                    Me.gridAnzeige1.Item("TEXT", 2).Value = Me.hInhalt
                Case "P04"
                    Me.gridAnzeige1.Item("TEXT", 3).Value = Me.hInhalt
                Case "P05"
                    Me.gridAnzeige1.Item("TEXT", 4).Value = Me.hInhalt
                Case "P06"
                    Me.gridAnzeige1.Item("TEXT", 5).Value = Me.hInhalt
                Case "P07"
                    Me.gridAnzeige1.Item("TEXT", 6).Value = Me.hInhalt
                Case "P08"
                    Me.gridAnzeige1.Item("TEXT", 7).Value = Me.hInhalt
                Case "P09"
                    Me.gridAnzeige1.Item("TEXT", 8).Value = Me.hInhalt
                Case "P10"
                    Me.gridAnzeige1.Item("TEXT", 9).Value = Me.hInhalt
                Case "GRAFIK01"
                    If My.Computer.FileSystem.FileExists(hInhalt) Then
                        ' The previous image is disposed first, so that a second GRAFIK01 record
                        ' does not keep the first image file held.
                        If Me.pbGrafik1.Image IsNot Nothing Then Me.pbGrafik1.Image.Dispose()
                        Me.pbGrafik1.Image = System.Drawing.Image.FromFile(Me.hInhalt)
                        ' The picture box takes the image's pixel size and is pinned 20 px from
                        ' the top.
                        Me.pbGrafik1.Height = Me.pbGrafik1.Image.Height
                        Me.pbGrafik1.Width = Me.pbGrafik1.Image.Width
                        Me.pbGrafik1.Top = 20
                    End If
                Case Else
            End Select
        End While
        Finally
            SeqFileClose(hDateiHandle)
        End Try
        ' Auf Spalte 2 positionieren:
        Me.gridAnzeige1.CurrentCell = Me.gridAnzeige1.Item(1, 0)
        '
        Me.ResumeLayout()   'um Flackern zu minimieren
    End Sub

    ''' <summary>
    ''' The image from FromFile keeps its file in use until it is disposed here.
    ''' </summary>
    Private Sub frmAnzeigetafel002_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        ' The board is switched by Dispose, not Close, so the picture is released here.
        If Me.pbGrafik1.Image IsNot Nothing Then Me.pbGrafik1.Image.Dispose()
    End Sub
End Class

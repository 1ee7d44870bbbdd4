' A full-screen, borderless, light-blue display board whose Load handler builds three grids with
' their caption labels, then fills labels, grid cells and a picture from a key/value text file
' whose path comes from the private ini setting "RemoteAnzeigeDateinameLokal", and finally places
' every control. The order inside Load matters: first come the grid columns and rows, then the
' file-reading loop that writes into them, then the placement code. That code needs the picture
' size and the label widths, which are known only once the file has been read. The fields carry
' the file name, its write time, the open handle and the record being parsed. Pressing Escape
' closes the board, and Disposed releases the loaded picture.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Public Class frmAnzeigetafel004

    '----------------------------------------------------------------------------------------
    '---                                                                                  ---
    '--- weitere Info's siehe Form "Anzeigetafel003" (nehme immer die als Vorlage)        ---
    '---                                                                                  ---
    '----------------------------------------------------------------------------------------

    Dim hRemoteAnzeigeDateiname As String
    ''' <summary>
    ''' Last write time of the display file, taken in Load just before the file is opened.
    ''' </summary>
    Dim hRADnDatumZuletzt As Date
    ''' <summary>
    ''' Handle returned by Utilities.SeqFileOpen; it is only meaningful while bDateiOffen is True in
    ''' Load, and the Finally block closes it.
    ''' </summary>
    Dim hDateiHandle As Integer
    ''' <summary>
    ''' Field 1 of the record being parsed, which selects the target control in the Select Case of
    ''' Load.
    ''' </summary>
    Dim hKey As String
    ''' <summary>
    ''' Field 2 of the same record, holding the text, the semicolon list or the image path written
    ''' to the target.
    ''' </summary>
    Dim hInhalt As String
    Dim hFormular As String

    Private Sub frmAnzeigetafel004_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = CShort(e.KeyCode)
        Dim Shift As Short = CShort(e.KeyData \ &H10000)
        ' Only the Escape key is handled; every other key passes through without effect.
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Escape '  Close form
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Builds and fills the whole board in a single pass. Any error while reading the file stops
    ''' the reading, but the layout steps after the Try still run, so the board appears with
    ''' whatever values were read before the error.
    ''' </summary>
    Private Sub frmAnzeigetafel004_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Counts the visible data columns C01 to C14. It is also the divisor in the column-width
        ' formula, the upper bound of the field loops, and the column index (14) used for
        ' CurrentCell.
        Const sGridWidthOfCell = 14
        Dim sFormTextSize As Integer = 20
        Me.SuspendLayout()
        '
        Dim lBackColor As System.Drawing.Color = Color.LightBlue
        ' The shared font size is switched to the board size only around FensterPosLesen and then
        ' restored, so that call sees size 20 while other users of HWS.FontCommand keep their own
        ' size.
        Dim sStorageTxtSize As Double = HWS.FontCommand.Size
        HWS.FontCommand.Size = sFormTextSize
        Utilities.FensterPosLesen(Me, Nothing, Nothing)
        HWS.FontCommand.Size = sStorageTxtSize
        '
        pbGrafik1.Width = Width - (0.1 * Width)
        Me.BackColor = lBackColor
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        ' Maximized together with no border gives a full-screen board; Escape in KeyDown is the
        ' shown way to close it.
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        '
        ' Anzeige 1
        '
        Dim style1 As New DataGridViewCellStyle()    ' DataGridView1 cellstyle
        With style1
            .Font = New Font(HWS.FontCommand.name, sFormTextSize)
            .Alignment = DataGridViewContentAlignment.MiddleRight
            ' Selection colours equal the normal colours, so the current cell shows no highlight.
            .SelectionBackColor = lBackColor
            .BackColor = lBackColor
            .ForeColor = Color.Black
        End With
        gridAnzeige1.DefaultCellStyle = style1
        ' Option Strict Off lets the Double product be assigned to the Integer width, which rounds
        ' it.
        gridAnzeige1.Width = Me.Width * 0.98
        '
        Dim sColTitleWidth = 130
        ' The width left after the title column and two cell widths is split evenly over the 14
        ' data columns. Example: a grid width of 1004 gives Int((1004 - 130 - 28) / 14) =
        ' Int(60.43) = 60.
        Dim sColWidth As Integer = Int((gridAnzeige1.Width - sColTitleWidth - (sGridWidthOfCell * 2)) / sGridWidthOfCell)
        Dim lGridNO, lX, lY As Integer
        '
        Dim colCT1 As New DataGridViewTextBoxColumn()
        colCT1.Name = "CT1"
        gridAnzeige1.Columns.Add(colCT1)
        ' The column index passed to GridHeaderSetup must match the position at which the column
        ' was just added: here the title column "CT1" sits at index 0.
        Call Utilities.GridHeaderSetup(gridAnzeige1, 0, "", "LEFT", sColTitleWidth, lBackColor)
        '
        Dim colC01 As New DataGridViewTextBoxColumn()
        colC01.Name = "C01"
        gridAnzeige1.Columns.Add(colC01)
        ' Data columns C01 to C14 take indexes 1 to 14, and the parser writes field n of a
        ' semicolon list to column index n.
        Call Utilities.GridHeaderSetup(gridAnzeige1, 1, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC02 As New DataGridViewTextBoxColumn()
        colC02.Name = "C02"
        gridAnzeige1.Columns.Add(colC02)
        Call Utilities.GridHeaderSetup(gridAnzeige1, 2, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC03 As New DataGridViewTextBoxColumn()
        colC03.Name = "C03"
        gridAnzeige1.Columns.Add(colC03)
        Call Utilities.GridHeaderSetup(gridAnzeige1, 3, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC04 As New DataGridViewTextBoxColumn()
        colC04.Name = "C04"
        gridAnzeige1.Columns.Add(colC04)
        Call Utilities.GridHeaderSetup(gridAnzeige1, 4, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC05 As New DataGridViewTextBoxColumn()
        colC05.Name = "C05"
        gridAnzeige1.Columns.Add(colC05)
        Call Utilities.GridHeaderSetup(gridAnzeige1, 5, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC06 As New DataGridViewTextBoxColumn()
        colC06.Name = "C06"
        gridAnzeige1.Columns.Add(colC06)
        Call Utilities.GridHeaderSetup(gridAnzeige1, 6, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC07 As New DataGridViewTextBoxColumn()
        colC07.Name = "C07"
        gridAnzeige1.Columns.Add(colC07)
        Call Utilities.GridHeaderSetup(gridAnzeige1, 7, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC08 As New DataGridViewTextBoxColumn()
        colC08.Name = "C08"
        gridAnzeige1.Columns.Add(colC08)
        Call Utilities.GridHeaderSetup(gridAnzeige1, 8, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC09 As New DataGridViewTextBoxColumn()
        colC09.Name = "C09"
        gridAnzeige1.Columns.Add(colC09)
        Call Utilities.GridHeaderSetup(gridAnzeige1, 9, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC10 As New DataGridViewTextBoxColumn()
        colC10.Name = "C10"
        gridAnzeige1.Columns.Add(colC10)
        Call Utilities.GridHeaderSetup(gridAnzeige1, 10, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC11 As New DataGridViewTextBoxColumn()
        colC11.Name = "C11"
        gridAnzeige1.Columns.Add(colC11)
        Call Utilities.GridHeaderSetup(gridAnzeige1, 11, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC12 As New DataGridViewTextBoxColumn()
        colC12.Name = "C12"
        gridAnzeige1.Columns.Add(colC12)
        Call Utilities.GridHeaderSetup(gridAnzeige1, 12, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC13 As New DataGridViewTextBoxColumn()
        colC13.Name = "C13"
        gridAnzeige1.Columns.Add(colC13)
        Call Utilities.GridHeaderSetup(gridAnzeige1, 13, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC14 As New DataGridViewTextBoxColumn()
        colC14.Name = "C14"
        gridAnzeige1.Columns.Add(colC14)
        Call Utilities.GridHeaderSetup(gridAnzeige1, 14, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC15 As New DataGridViewTextBoxColumn()
        colC15.Name = "C15"
        ' C15 is hidden and set to width 0. The field loops stop at index 14, so the parser never
        ' writes to it.
        colC15.Visible = False
        gridAnzeige1.Columns.Add(colC15)
        Call Utilities.GridHeaderSetup(gridAnzeige1, 15, "", "LEFT", 0, lBackColor)

        gridAnzeige1.RowHeadersVisible = False
        gridAnzeige1.ColumnHeadersVisible = False
        ' Two rows of 40 pixels each. The fixed grid height of 102 leaves a little room beyond the
        ' 80 pixels of the rows.
        gridAnzeige1.Rows.Add(2)
        For lGridNO = 0 To 1
            gridAnzeige1.Rows(lGridNO).Height = 40
        Next
        gridAnzeige1.Height = 102
        '
        gridAnzeige1.BackgroundColor = lBackColor
        gridAnzeige1.BorderStyle = BorderStyle.None
        gridAnzeige1.CellBorderStyle = DataGridViewCellBorderStyle.None
        '
        lblText1.Text = ""
        lblText1.BackColor = lBackColor
        lblTime1.Text = ""
        lblTime1.BackColor = lBackColor
        lblTime1.AutoSize = True
        lblTitel1.Text = ""
        lblTitel1.BackColor = lBackColor
        '
        gridAnzeige1.CurrentCell = gridAnzeige1(sGridWidthOfCell, 1)
        '
        ' Anzeige 2
        '
        lblText2.Text = ""
        lblText2.BackColor = lBackColor
        '
        Dim style2 As New DataGridViewCellStyle()    ' DataGridView2 cellstyle
        With style2
            .Font = New Font(HWS.FontCommand.name, sFormTextSize)
            .Alignment = DataGridViewContentAlignment.MiddleRight
            .SelectionBackColor = lBackColor
            .BackColor = lBackColor
            .ForeColor = Color.Black
        End With
        gridAnzeige2.DefaultCellStyle = style2
        gridAnzeige2.Width = Me.Width * 0.98
        '
        sColTitleWidth = 130
        ' The same width formula as for grid 1, with grid 2's own width.
        sColWidth = Int((gridAnzeige2.Width - sColTitleWidth - (sGridWidthOfCell * 2)) / sGridWidthOfCell)
        '
        Dim colCT1_2 As New DataGridViewTextBoxColumn()
        colCT1_2.Name = "CT1"
        gridAnzeige2.Columns.Add(colCT1_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 0, "", "LEFT", sColTitleWidth, lBackColor)
        '
        Dim colC01_2 As New DataGridViewTextBoxColumn()
        colC01_2.Name = "C01"
        gridAnzeige2.Columns.Add(colC01_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 1, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC02_2 As New DataGridViewTextBoxColumn()
        colC02_2.Name = "C02"
        gridAnzeige2.Columns.Add(colC02_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 2, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC03_2 As New DataGridViewTextBoxColumn()
        colC03_2.Name = "C03"
        gridAnzeige2.Columns.Add(colC03_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 3, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC04_2 As New DataGridViewTextBoxColumn()
        colC04_2.Name = "C04"
        gridAnzeige2.Columns.Add(colC04_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 4, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC05_2 As New DataGridViewTextBoxColumn()
        colC05_2.Name = "C05"
        gridAnzeige2.Columns.Add(colC05_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 5, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC06_2 As New DataGridViewTextBoxColumn()
        colC06_2.Name = "C06"
        gridAnzeige2.Columns.Add(colC06_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 6, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC07_2 As New DataGridViewTextBoxColumn()
        colC07_2.Name = "C07"
        gridAnzeige2.Columns.Add(colC07_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 7, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC08_2 As New DataGridViewTextBoxColumn()
        colC08_2.Name = "C08"
        gridAnzeige2.Columns.Add(colC08_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 8, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC09_2 As New DataGridViewTextBoxColumn()
        colC09_2.Name = "C09"
        gridAnzeige2.Columns.Add(colC09_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 9, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC10_2 As New DataGridViewTextBoxColumn()
        colC10_2.Name = "C10"
        gridAnzeige2.Columns.Add(colC10_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 10, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC11_2 As New DataGridViewTextBoxColumn()
        colC11_2.Name = "C11"
        gridAnzeige2.Columns.Add(colC11_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 11, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC12_2 As New DataGridViewTextBoxColumn()
        colC12_2.Name = "C12"
        gridAnzeige2.Columns.Add(colC12_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 12, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC13_2 As New DataGridViewTextBoxColumn()
        colC13_2.Name = "C13"
        gridAnzeige2.Columns.Add(colC13_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 13, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC14_2 As New DataGridViewTextBoxColumn()
        colC14_2.Name = "C14"
        gridAnzeige2.Columns.Add(colC14_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 14, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC15_2 As New DataGridViewTextBoxColumn()
        colC15_2.Name = "C15"
        colC15_2.Visible = False
        gridAnzeige2.Columns.Add(colC15_2)
        Call Utilities.GridHeaderSetup(gridAnzeige2, 15, "", "LEFT", 0, lBackColor)

        gridAnzeige2.RowHeadersVisible = False
        gridAnzeige2.ColumnHeadersVisible = False
        ' Grid 2 also has two rows of 40 pixels but a taller control height of 123.
        gridAnzeige2.Rows.Add(2)
        For lGridNO = 0 To 1
            gridAnzeige2.Rows(lGridNO).Height = 40
        Next
        gridAnzeige2.Height = 123
        '
        gridAnzeige2.BackgroundColor = lBackColor
        gridAnzeige2.BorderStyle = BorderStyle.None
        gridAnzeige2.CellBorderStyle = DataGridViewCellBorderStyle.None
        '
        gridAnzeige2.CurrentCell = gridAnzeige2(sGridWidthOfCell, 1)
        '
        ' Anzeige 3
        '
        lblText3.Text = ""
        lblText3.BackColor = lBackColor
        lblTime3.Text = ""
        lblTime3.BackColor = lBackColor
        lblTime3.AutoSize = True
        lblTitel3.Text = ""
        lblTitel3.BackColor = lBackColor
        '
        Dim style3 As New DataGridViewCellStyle()    ' DataGridView3 cellstyle
        With style3
            .Font = New Font(HWS.FontCommand.name, sFormTextSize)
            .Alignment = DataGridViewContentAlignment.MiddleRight
            .SelectionBackColor = lBackColor
            .BackColor = lBackColor
            .ForeColor = Color.Black
        End With
        gridAnzeige3.DefaultCellStyle = style3
        gridAnzeige3.Width = Me.Width * 0.98
        '
        sColTitleWidth = 130
        sColWidth = Int((gridAnzeige3.Width - sColTitleWidth - (sGridWidthOfCell * 2)) / sGridWidthOfCell)
        '
        Dim colCT1_3 As New DataGridViewTextBoxColumn()
        colCT1_3.Name = "CT1"
        gridAnzeige3.Columns.Add(colCT1_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 0, "", "LEFT", sColTitleWidth, lBackColor)
        '
        Dim colC01_3 As New DataGridViewTextBoxColumn()
        colC01_3.Name = "C01"
        gridAnzeige3.Columns.Add(colC01_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 1, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC02_3 As New DataGridViewTextBoxColumn()
        colC02_3.Name = "C02"
        gridAnzeige3.Columns.Add(colC02_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 2, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC03_3 As New DataGridViewTextBoxColumn()
        colC03_3.Name = "C03"
        gridAnzeige3.Columns.Add(colC03_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 3, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC04_3 As New DataGridViewTextBoxColumn()
        colC04_3.Name = "C04"
        gridAnzeige3.Columns.Add(colC04_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 4, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC05_3 As New DataGridViewTextBoxColumn()
        colC05_3.Name = "C05"
        gridAnzeige3.Columns.Add(colC05_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 5, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC06_3 As New DataGridViewTextBoxColumn()
        colC06_3.Name = "C06"
        gridAnzeige3.Columns.Add(colC06_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 6, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC07_3 As New DataGridViewTextBoxColumn()
        colC07_3.Name = "C07"
        gridAnzeige3.Columns.Add(colC07_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 7, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC08_3 As New DataGridViewTextBoxColumn()
        colC08_3.Name = "C08"
        gridAnzeige3.Columns.Add(colC08_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 8, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC09_3 As New DataGridViewTextBoxColumn()
        colC09_3.Name = "C09"
        gridAnzeige3.Columns.Add(colC09_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 9, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC10_3 As New DataGridViewTextBoxColumn()
        colC10_3.Name = "C10"
        gridAnzeige3.Columns.Add(colC10_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 10, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC11_3 As New DataGridViewTextBoxColumn()
        colC11_3.Name = "C11"
        gridAnzeige3.Columns.Add(colC11_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 11, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC12_3 As New DataGridViewTextBoxColumn()
        colC12_3.Name = "C12"
        gridAnzeige3.Columns.Add(colC12_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 12, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC13_3 As New DataGridViewTextBoxColumn()
        colC13_3.Name = "C13"
        gridAnzeige3.Columns.Add(colC13_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 13, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC14_3 As New DataGridViewTextBoxColumn()
        colC14_3.Name = "C14"
        gridAnzeige3.Columns.Add(colC14_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 14, "", "LEFT", sColWidth, lBackColor)
        '
        Dim colC15_3 As New DataGridViewTextBoxColumn()
        colC15_3.Name = "C15"
        colC15_3.Visible = False
        gridAnzeige3.Columns.Add(colC15_3)
        Call Utilities.GridHeaderSetup(gridAnzeige3, 15, "", "LEFT", 0, lBackColor)

        gridAnzeige3.RowHeadersVisible = False
        gridAnzeige3.ColumnHeadersVisible = False
        ' Grid 3 has four rows, which is why its CT3_3, CT3_4 and C3_3, C3_4 records need no row
        ' guard.
        gridAnzeige3.Rows.Add(4)
        For lGridNO = 0 To 3
            gridAnzeige3.Rows(lGridNO).Height = 40
        Next
        gridAnzeige3.Height = 205
        '
        gridAnzeige3.BackgroundColor = lBackColor
        gridAnzeige3.BorderStyle = BorderStyle.None
        gridAnzeige3.CellBorderStyle = DataGridViewCellBorderStyle.None
        '
        gridAnzeige3.CurrentCell = gridAnzeige3(sGridWidthOfCell, 3)
        '
        ' Display-Text Lesen
        '
        hRemoteAnzeigeDateiname = Utilities.PrivIniLesen("RemoteAnzeigeDateinameLokal", "", "")
        ' Set only after a successful open, so the Finally block never closes a handle that was
        ' not obtained.
        Dim bDateiOffen As Boolean = False
        Try
            ' These two calls sit inside the Try, so a failure to find or open the file is caught
            ' by the Catch below.
            hRADnDatumZuletzt = My.Computer.FileSystem.GetFileInfo(hRemoteAnzeigeDateiname).LastWriteTime
            hDateiHandle = Utilities.SeqFileOpen(hRemoteAnzeigeDateiname, "INPUT", "READ")
            bDateiOffen = True
            ' One record per iteration until end of file; each record is split into a key and a
            ' content field.
            Do While Not EOF(hDateiHandle)
                Dim hZeile As String = Utilities.SeqFileNextRecord(hDateiHandle, "")
                hKey = Utilities.ExtractFldFromStr(hZeile, 1, "E")    ' unbedingt "E" (Escaping) !!!
                hInhalt = Utilities.ExtractFldFromStr(hZeile, 2, "E") ' unbedingt "E" (Escaping) !!!
                Select Case hKey  ' Zuordnen der Objekt-Werte aus der Datei
                    ' A FORM record is accepted but has no effect on this board.
                    Case "FORM"
                    ' The label keys replace the label text directly; if a key appears twice, the
                    ' later record wins.
                    Case "HTEXT1"
                        lblText1.Text = hInhalt
                    Case "TIME1"
                        lblTime1.Text = hInhalt
                    Case "TITLE1"
                        lblTitel1.Text = hInhalt
                    Case "HTEXT2"
                        lblText2.Text = hInhalt
                    Case "HTEXT3"
                        lblText3.Text = hInhalt
                    Case "TIME3"
                        lblTime3.Text = hInhalt
                    Case "TITLE3"
                        lblTitel3.Text = hInhalt
                    Case "CT1_1"
                        gridAnzeige1("CT1", 0).Value = hInhalt
                    Case "CT1_2"
                        gridAnzeige1("CT1", 1).Value = hInhalt
                    Case "CT1_3"
                        ' Grid 1 was given only two rows, so the third and fourth title rows are
                        ' written only when the grid has that many rows.
                        If gridAnzeige1.RowCount > 2 Then gridAnzeige1("CT1", 2).Value = hInhalt
                    Case "CT1_4"
                        If gridAnzeige1.RowCount > 3 Then gridAnzeige1("CT1", 3).Value = hInhalt
                    ' The row number is the fourth character of the key, for example "C1_2" gives
                    ' Mid = "2", so lGridNO = 2 and row index 1.
                    Case "C1_1", "C1_2", "C1_3", "C1_4"
                        lGridNO = Val(Mid(hKey, 4, 1))
                        ' A content field with no semicolon is a single value. It always goes to
                        ' C01 of row 0, whatever the row digit in the key.
                        If InStr(hInhalt, ";") = 0 Then
                            gridAnzeige1("C01", 0).Value = hInhalt
                            ' C01 is widened to 200 pixels and columns 2 to 14 are shrunk to width
                            ' 0, so the single value has room and the empty data columns vanish.
                            ' These widths stay in place for the records that follow.
                            gridAnzeige1.Columns("C01").Width = 200
                            For lY = 2 To sGridWidthOfCell
                                gridAnzeige1.Columns(lY).Width = 0
                            Next
                        Else
                            ' Otherwise field lY of the semicolon list goes to column lY of the
                            ' keyed row, for up to 14 fields.
                            For lY = 1 To sGridWidthOfCell
                                Dim Wert As String
                                Wert = Utilities.ExtractFldFromStr(hInhalt, lY, ";")
                                ' A field equal to the three-backslash marker is skipped and
                                ' leaves the cell unchanged, as does a row number beyond the grid.
                                ' Example: "5;\\\;7" on "C1_2" sets C01 = 5 and C03 = 7 in row 1
                                ' and keeps C02.
                                If Wert = "\\\" OrElse lGridNO > gridAnzeige1.RowCount Then
                                Else
                                    ' Right alignment is set per cell as each value is written.
                                    gridAnzeige1(lY, lGridNO - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                                    gridAnzeige1(lY, lGridNO - 1).Value = Wert
                                End If
                            Next
                        End If
                    Case "CT2_1"
                        gridAnzeige2("CT1", 0).Value = hInhalt
                    Case "CT2_2"
                        gridAnzeige2("CT1", 1).Value = hInhalt
                    Case "CT2_3"
                        If gridAnzeige2.RowCount > 2 Then gridAnzeige2("CT1", 2).Value = hInhalt
                    Case "CT2_4"
                        If gridAnzeige2.RowCount > 3 Then gridAnzeige2("CT1", 3).Value = hInhalt
                    Case "C2_1", "C2_2", "C2_3", "C2_4"
                        lGridNO = Val(Mid(hKey, 4, 1))
                        If InStr(hInhalt, ";") = 0 Then
                            gridAnzeige2("C01", 0).Value = hInhalt
                            gridAnzeige2.Columns("C01").Width = 200
                            For lY = 2 To sGridWidthOfCell
                                gridAnzeige2.Columns(lY).Width = 0
                            Next
                        Else
                            For lY = 1 To sGridWidthOfCell
                                Dim Wert As String
                                Wert = Utilities.ExtractFldFromStr(hInhalt, lY, ";")
                                If Wert = "\\\" OrElse lGridNO > gridAnzeige2.RowCount Then
                                Else
                                    gridAnzeige2(lY, lGridNO - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                                    gridAnzeige2(lY, lGridNO - 1).Value = Wert
                                End If
                            Next
                        End If
                    ' All four title rows of grid 3 are written without a check, because the grid
                    ' was given four rows.
                    Case "CT3_1"
                        gridAnzeige3("CT1", 0).Value = hInhalt
                    Case "CT3_2"
                        gridAnzeige3("CT1", 1).Value = hInhalt
                    Case "CT3_3"
                        gridAnzeige3("CT1", 2).Value = hInhalt
                    Case "CT3_4"
                        gridAnzeige3("CT1", 3).Value = hInhalt
                    ' Same parsing as grid 1, except for a wider single-value column and no
                    ' row-count check on the keyed row.
                    Case "C3_1", "C3_2", "C3_3", "C3_4"
                        lGridNO = Val(Mid(hKey, 4, 1))
                        If InStr(hInhalt, ";") = 0 Then
                            gridAnzeige3("C01", 0).Value = hInhalt
                            ' In the single-value case grid 3 widens C01 to 800 pixels, against
                            ' 200 pixels for grids 1 and 2.
                            gridAnzeige3.Columns("C01").Width = 800
                            For lY = 2 To sGridWidthOfCell
                                gridAnzeige3.Columns(lY).Width = 0
                            Next
                        Else
                            For lY = 1 To sGridWidthOfCell
                                Dim Wert As String
                                Wert = Utilities.ExtractFldFromStr(hInhalt, lY, ";")
                                If Wert = "\\\" Then
                                Else
                                    gridAnzeige3(lY, lGridNO - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                                    gridAnzeige3(lY, lGridNO - 1).Value = Wert
                                End If
                            Next
                        End If
                    ' GRAFIK01 names an image file; the record is ignored when that file does not
                    ' exist.
                    Case "GRAFIK01"
                        If My.Computer.FileSystem.FileExists(hInhalt) Then
                            ' An image from an earlier GRAFIK01 record is disposed before it is
                            ' replaced, because Image.FromFile keeps its file open until the image
                            ' is disposed.
                            If pbGrafik1.Image IsNot Nothing Then pbGrafik1.Image.Dispose()
                            pbGrafik1.Image = Image.FromFile(hInhalt)
                            ' The picture box takes the image's own size, and the vertical layout
                            ' below starts from this height.
                            pbGrafik1.Height = pbGrafik1.Image.Height
                            pbGrafik1.Width = pbGrafik1.Image.Width
                        End If
                    ' Any unknown key is silently ignored.
                    Case Else
                End Select
            Loop
        Catch
            ' Nichts tun
        Finally
            ' Closes the file whether reading finished, failed midway or stopped in the Catch.
            If bDateiOffen Then Utilities.SeqFileClose(hDateiHandle)
        End Try
        '
        '
        lblTitel1.Left = lblTime1.Left + lblTime1.Width + 10
        gridAnzeige1.ReadOnly = True
        '
        pbGrafik1.Top = 20
        '
        lblTime1.Top = pbGrafik1.Top + pbGrafik1.Height + 20
        lblTitel1.Top = lblTime1.Top
        lblText1.Top = lblTime1.Top + (sFormTextSize * 1.7)
        gridAnzeige1.Top = lblText1.Top + (sFormTextSize * 1.7)
        '
        lblText2.Top = gridAnzeige1.Top + gridAnzeige1.Height + 20
        gridAnzeige2.Top = lblText2.Top + (sFormTextSize * 1.7)
        '
        lblTime3.Top = pbGrafik1.Top + pbGrafik1.Height + ((768 - pbGrafik1.Height - 10) * 0.55) + 20
        lblTitel3.Top = lblTime3.Top
        ' The title is right-aligned 20 pixels from x = 1024, and the time sits 10 pixels to its
        ' left, so both rely on widths set by the loaded text.
        lblTitel3.Left = 1024 - lblTitel3.Width - 20
        lblTime3.Left = lblTitel3.Left - lblTime3.Width - 10
        lblText3.Top = lblTime3.Top + (sFormTextSize * 1.7)
        ' The text label is right-aligned like the title, and the grid follows 34 pixels below it.
        lblText3.Left = 1024 - lblText3.Width - 20
        gridAnzeige3.Top = lblText3.Top + (sFormTextSize * 1.7)
        '
        Me.ResumeLayout()
        '
    End Sub

    Private Sub frmAnzeigetafel004_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        ' The board is switched by Dispose, not Close, so the picture is released here.
        If pbGrafik1.Image IsNot Nothing Then pbGrafik1.Image.Dispose()
    End Sub
End Class

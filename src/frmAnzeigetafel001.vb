' A full-screen, borderless display board. It shows a picture with two identical blocks below it,
' each made of a text label, a time label, a title label and a four-row grid. At load it builds
' both grids and reads a text file of key/value records, whose path comes from a setting. Each
' record's key decides whether its value goes to a label, a grid cell or the picture. The controls
' are positioned only after the file is read, because their tops depend on the picture's final
' height. Escape closes the board, and the Disposed handler frees the picture.
Option Explicit On

Imports System
Imports System.IO
Imports System.Drawing.Image
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports VB = Microsoft.VisualBasic

Public Class frmAnzeigetafel001

    ''' <summary>
    ''' Path read from the setting RemoteAnzeigeDateinameLokal at load. It is used both to open the
    ''' record file and to read that file's last write time.
    ''' </summary>
    Private hRemoteAnzeigeDateiname As String
    ''' <summary>
    ''' Set from the record file's last write time just before its records are read. This class only
    ''' writes it.
    ''' </summary>
    Private hRADnDatumZuletzt As Date     '14.05.12
    ''' <summary>
    ''' Handle returned by SeqFileOpen. It is passed to the sequential-file helpers through the
    ''' local i, and the Finally block in Load closes it.
    ''' </summary>
    Private hDateiHandle As Integer             'File-Handle
    Private hKey As String
    Private hInhalt As String
    Private hFormular As String

    ''' <summary>
    ''' The order matters: layout is suspended, then both grids are built, then the file is read,
    ''' and only then are tops computed. The picture's height is known only after a GRAFIK01 record
    ''' has been handled.
    ''' </summary>
    Private Sub frmAnzeigetafel001_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer
        Dim ix As Integer
        Dim colWidth As Integer
        Dim headercolwidht As Integer
        Dim FormBackColor As Color
        ' There are 14 visible data columns. The same number is the upper bound of every
        ' data-column loop and the column index of the start cell.
        Dim GridSpalten As Integer = 14
        Dim convertedSize As Double
        Dim fsize As Integer = 20

        Me.SuspendLayout()

        FormBackColor = Color.LightBlue
        ' The font size is saved, FensterPosLesen runs while FontCommand.Size is 20, and the saved
        ' size is then restored. The grid fonts later take their size from fsize, not from
        ' FontCommand.Size.
        convertedSize = FontCommand.Size
        FontCommand.Size = fsize
        FensterPosLesen(Me)
        FontCommand.Size = convertedSize

        ' The picture starts at 90 % of the form width. A GRAFIK01 record that loads an image
        ' replaces this with the image's own width.
        Me.pbGrafik1.Width = Me.Width - 0.1 * Me.Width

        Me.BackColor = FormBackColor
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.WindowState = FormWindowState.Maximized
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        '******************************************
        '* gridAnzeige1
        '******************************************
        Dim colBmHandle1 As New DataGridViewCellStyle
        ' SelectionBackColor equals BackColor, so the current cell is not highlighted and looks
        ' like every other cell.
        With colBmHandle1
            .Font = New Font(FontCommand.name, fsize)
            .Alignment = DataGridViewContentAlignment.MiddleRight
            .SelectionBackColor = FormBackColor
            .BackColor = FormBackColor
            .ForeColor = Color.Black
        End With
        gridAnzeige1.DefaultCellStyle = colBmHandle1

        gridAnzeige1.Width = Me.Width * 0.98
        ' The first column has a fixed width of 130. colWidth splits what remains evenly over the
        ' 14 data columns, leaving 2 px per column. For example, a grid 1000 px wide gives
        ' Int((1000 - 130 - 28) / 14) = Int(60.14) = 60.
        headercolwidht = 130

        ' --- Spalten definieren
        colWidth = Int((gridAnzeige1.Width - headercolwidht - GridSpalten * 2) / GridSpalten)
        ' Sixteen columns are added: index 0 (CT1) holds row captions, 1 to 14 (C01 to C14) hold
        ' data, and 15 (C15) is hidden. GridHeaderSetup is called right after each Add, so the
        ' index it receives is always the column just added.
        Dim DVariable As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable.Name = "CT1"
        gridAnzeige1.Columns.Add(DVariable)

        GridHeaderSetup(gridAnzeige1, 0, "", "LEFT", headercolwidht, FormBackColor)
        Dim DVariable0 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable0.Name = "C01"
        gridAnzeige1.Columns.Add(DVariable0)
        GridHeaderSetup(gridAnzeige1, 1, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable1 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable1.Name = "C02"
        gridAnzeige1.Columns.Add(DVariable1)
        GridHeaderSetup(gridAnzeige1, 2, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable2 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable2.Name = "C03"
        gridAnzeige1.Columns.Add(DVariable2)
        GridHeaderSetup(gridAnzeige1, 3, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable3 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable3.Name = "C04"
        gridAnzeige1.Columns.Add(DVariable3)
        GridHeaderSetup(gridAnzeige1, 4, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable4 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable4.Name = "C05"
        gridAnzeige1.Columns.Add(DVariable4)
        GridHeaderSetup(gridAnzeige1, 5, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable5 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable5.Name = "C06"
        gridAnzeige1.Columns.Add(DVariable5)
        GridHeaderSetup(gridAnzeige1, 6, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable6 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable6.Name = "C07"
        gridAnzeige1.Columns.Add(DVariable6)
        GridHeaderSetup(gridAnzeige1, 7, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable7 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable7.Name = "C08"
        gridAnzeige1.Columns.Add(DVariable7)
        GridHeaderSetup(gridAnzeige1, 8, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable8 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable8.Name = "C09"
        gridAnzeige1.Columns.Add(DVariable8)
        GridHeaderSetup(gridAnzeige1, 9, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable9 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable9.Name = "C10"
        gridAnzeige1.Columns.Add(DVariable9)
        GridHeaderSetup(gridAnzeige1, 10, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable10 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable10.Name = "C11"
        gridAnzeige1.Columns.Add(DVariable10)
        GridHeaderSetup(gridAnzeige1, 11, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable11 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable11.Name = "C12"
        gridAnzeige1.Columns.Add(DVariable11)
        GridHeaderSetup(gridAnzeige1, 12, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable12 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable12.Name = "C13"
        gridAnzeige1.Columns.Add(DVariable12)
        GridHeaderSetup(gridAnzeige1, 13, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable13 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable13.Name = "C14"
        gridAnzeige1.Columns.Add(DVariable13)
        GridHeaderSetup(gridAnzeige1, 14, "", "LEFT", colWidth, FormBackColor)

        ' C15 is hidden and has width 0. No record case writes to it, because the data loops stop
        ' at column 14.
        Dim DVariable14 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable14.Name = "C15"
        DVariable14.Visible = False
        gridAnzeige1.Columns.Add(DVariable14)
        GridHeaderSetup(gridAnzeige1, 15, "", "LEFT", 0, FormBackColor)


        gridAnzeige1.RowHeadersVisible = False
        gridAnzeige1.ColumnHeadersVisible = False
        '*********
        gridAnzeige1.Rows.Add(4)
        ' Four rows of 40 px take 160 px, and the grid is given 205 px of height. The reading loop
        ' addresses only rows 0 to 3.
        For i = 0 To 3
            gridAnzeige1.Rows(i).Height = 40 'rowheigth
        Next
        gridAnzeige1.Height = 205 'gridHeight
        gridAnzeige1.BackgroundColor = FormBackColor
        gridAnzeige1.BorderStyle = BorderStyle.None
        gridAnzeige1.CellBorderStyle = DataGridViewCellBorderStyle.None

        ' Labels start empty, so a key missing from the file leaves its label blank. After this,
        ' row 0, column 14 becomes the current cell.
        lblText1.Text = ""
        lblText1.BackColor = FormBackColor
        lblTime1.Text = ""
        lblTime1.BackColor = FormBackColor
        lblTime1.AutoSize = True
        lblTitel1.Text = ""
        lblTitel1.BackColor = FormBackColor
        '------------------------- Start-Zeile
        gridAnzeige1.CurrentCell = gridAnzeige1.Item(GridSpalten, 0)

        '******************************************
        '* gridAnzeige2
        '******************************************
        lblText2.Text = ""
        ' The second block is set up exactly like the first, with the same colours, widths and row
        ' heights.
        lblText2.BackColor = FormBackColor
        lblTime2.Text = ""
        lblTime2.BackColor = FormBackColor
        lblTime2.AutoSize = True
        lblTitel2.Text = ""
        lblTitel2.BackColor = FormBackColor

        Dim colBmHandle2 As New DataGridViewCellStyle
        With colBmHandle2
            .Font = New Font(FontCommand.name, fsize)
            .Alignment = DataGridViewContentAlignment.MiddleRight
            .SelectionBackColor = FormBackColor
            .BackColor = FormBackColor
            .ForeColor = Color.Black
        End With
        gridAnzeige2.DefaultCellStyle = colBmHandle2

        ' Same width rule as the first grid, so both grids get the same colWidth.
        gridAnzeige2.Width = Me.Width * 0.98
        headercolwidht = 130


        ' --- Spalten definieren
        colWidth = Int((gridAnzeige2.Width - headercolwidht - GridSpalten * 2) / GridSpalten)
        Dim DVariable19 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable19.Name = "CT1"
        gridAnzeige2.Columns.Add(DVariable19)
        GridHeaderSetup(gridAnzeige2, 0, "", "LEFT", headercolwidht, FormBackColor)
        Dim DVariable20 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable20.Name = "C01"
        gridAnzeige2.Columns.Add(DVariable20)
        GridHeaderSetup(gridAnzeige2, 1, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable21 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable21.Name = "C02"
        gridAnzeige2.Columns.Add(DVariable21)
        GridHeaderSetup(gridAnzeige2, 2, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable22 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable22.Name = "C03"
        gridAnzeige2.Columns.Add(DVariable22)
        GridHeaderSetup(gridAnzeige2, 3, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable23 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable23.Name = "C04"
        gridAnzeige2.Columns.Add(DVariable23)
        GridHeaderSetup(gridAnzeige2, 4, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable24 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable24.Name = "C05"
        gridAnzeige2.Columns.Add(DVariable24)
        GridHeaderSetup(gridAnzeige2, 5, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable25 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable25.Name = "C06"
        gridAnzeige2.Columns.Add(DVariable25)
        GridHeaderSetup(gridAnzeige2, 6, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable26 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable26.Name = "C07"
        gridAnzeige2.Columns.Add(DVariable26)
        GridHeaderSetup(gridAnzeige2, 7, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable27 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable27.Name = "C08"
        gridAnzeige2.Columns.Add(DVariable27)
        GridHeaderSetup(gridAnzeige2, 8, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable28 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable28.Name = "C09"
        gridAnzeige2.Columns.Add(DVariable28)
        GridHeaderSetup(gridAnzeige2, 9, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable29 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable29.Name = "C10"
        gridAnzeige2.Columns.Add(DVariable29)
        GridHeaderSetup(gridAnzeige2, 10, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable30 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable30.Name = "C11"
        gridAnzeige2.Columns.Add(DVariable30)
        GridHeaderSetup(gridAnzeige2, 11, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable31 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable31.Name = "C12"
        gridAnzeige2.Columns.Add(DVariable31)
        GridHeaderSetup(gridAnzeige2, 12, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable32 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable32.Name = "C13"
        gridAnzeige2.Columns.Add(DVariable32)
        GridHeaderSetup(gridAnzeige2, 13, "", "LEFT", colWidth, FormBackColor)
        Dim DVariable33 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable33.Name = "C14"
        gridAnzeige2.Columns.Add(DVariable33)
        GridHeaderSetup(gridAnzeige2, 14, "", "LEFT", colWidth, FormBackColor)

        Dim DVariable34 As New System.Windows.Forms.DataGridViewTextBoxColumn
        DVariable34.Name = "C15"
        DVariable34.Visible = False
        gridAnzeige2.Columns.Add(DVariable34)
        GridHeaderSetup(gridAnzeige2, 15, "", "LEFT", 0, FormBackColor)


        gridAnzeige2.RowHeadersVisible = False
        gridAnzeige2.ColumnHeadersVisible = False
        '*********
        gridAnzeige2.Rows.Add(4)
        For i = 0 To 3
            gridAnzeige2.Rows(i).Height = 40 'rowheigth
        Next
        gridAnzeige2.Height = 205 'gridHeight
        gridAnzeige2.BackgroundColor = FormBackColor
        gridAnzeige2.BorderStyle = BorderStyle.None
        gridAnzeige2.CellBorderStyle = DataGridViewCellBorderStyle.None

        '------------------------- Start-Zeile
        gridAnzeige2.CurrentCell = gridAnzeige2.Item(GridSpalten, 0)

        ' If this setting gives an empty string, GetFileInfo throws. It sits inside the Try, so
        ' the Catch below shows the error and Load goes on.
        hRemoteAnzeigeDateiname = PrivIniLesen("RemoteAnzeigeDateinameLokal", "", "")
        ' The file is opened before the Try. The Finally below closes the handle whether the loop
        ' ends at EOF or through an exception.
        hDateiHandle = SeqFileOpen(hRemoteAnzeigeDateiname, "INPUT", "READ")


        ' --- Datei lesen
        Try
            hRADnDatumZuletzt = My.Computer.FileSystem.GetFileInfo(hRemoteAnzeigeDateiname).LastWriteTime
            ' Each pass reads one record and routes it by its key. The loop ends at end of file.
            Do While Not (EOF(hDateiHandle))
                ' The handle goes to SeqFileNextRecord through i, and whatever i holds afterwards
                ' is written back to the field. Reusing i as the column counter further down is
                ' harmless, because i is reset from the handle at the start of every pass.
                i = hDateiHandle
                hInhalt = SeqFileNextRecord(i, "")
                hDateiHandle = i

                ' The key must be taken from the raw record before hInhalt is overwritten with
                ' field 2. Both fields come from ExtractFldFromStr with the "E" argument.
                hKey = ExtractFldFromStr(hInhalt, 1, "E")
                hInhalt = ExtractFldFromStr(hInhalt, 2, "E")
                ' FORM and any unlisted key are read and ignored, so unknown records never stop
                ' the loop.
                Select Case hKey
                    Case "FORM"
                    Case "HTEXT1"
                        lblText1.Text = hInhalt
                    Case "TIME1"
                        lblTime1.Text = hInhalt
                    Case "TITLE1"
                        lblTitel1.Text = hInhalt
                    Case "HTEXT2"
                        lblText2.Text = hInhalt
                    Case "TIME2"
                        lblTime2.Text = hInhalt
                    Case "TITLE2"
                        lblTitel2.Text = hInhalt

                        'gridAnzeige1
                    Case "CT1_1"
                        ' CT1_1 to CT1_4 fill the caption column of rows 0 to 3.
                        gridAnzeige1.Item("CT1", 0).Value = hInhalt
                    Case "CT1_2"
                        gridAnzeige1.Item("CT1", 1).Value = hInhalt
                    Case "CT1_3"
                        gridAnzeige1.Item("CT1", 2).Value = hInhalt
                    Case "CT1_4"
                        gridAnzeige1.Item("CT1", 3).Value = hInhalt
                    Case "C1_1", "C1_2", "C1_3", "C1_4"
                        'Seit 1
                        ix = Val(Mid(hKey, 4, 1))
                        ' A value with no semicolon is treated as one single value. It always goes
                        ' to C01 of row 0, whatever the key's row number, C01 is widened to 200
                        ' px, and columns 2 to 14 are hidden.
                        If InStr(hInhalt, ";") = 0 Then
                            gridAnzeige1.Item("C01", 0).Value = hInhalt
                            gridAnzeige1.Columns.Item("C01").Width = 200
                            ' Nothing in the loop sets Visible back to True, so columns hidden
                            ' here stay hidden for later C1_n records as well.
                            For i = 2 To GridSpalten
                                gridAnzeige1.Columns.Item(i).Visible = False
                            Next
                        Else
                            For i = 1 To GridSpalten
                                Dim teilstring = ExtractFldFromStr(hInhalt, i, ";")
                                ' A field equal to the three-backslash marker leaves that cell as
                                ' it was. For example, "5;\\\;7" sets column 1 to 5, leaves column
                                ' 2 unchanged and sets column 3 to 7.
                                If teilstring <> "\\\" Then
                                    gridAnzeige1.Item(i, ix - 1).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
                                    gridAnzeige1.Item(i, ix - 1).Value = teilstring
                                End If
                            Next
                        End If


                        'gridAnzeige2
                    Case "CT2_1"
                        gridAnzeige2.Item("CT1", 0).Value = hInhalt
                    Case "CT2_2"
                        gridAnzeige2.Item("CT1", 1).Value = hInhalt
                    Case "CT2_3"
                        gridAnzeige2.Item("CT1", 2).Value = hInhalt
                    Case "CT2_4"
                        gridAnzeige2.Item("CT1", 3).Value = hInhalt
                    Case "C2_1", "C2_2", "C2_3", "C2_4"
                        'Seite 2
                        ix = Val(Mid(hKey, 4, 1))
                        If InStr(hInhalt, ";") = 0 Then
                            gridAnzeige2.Item("C01", 0).Value = hInhalt
                            gridAnzeige2.Columns.Item("C01").Width = 200
                            For i = 2 To GridSpalten
                                gridAnzeige2.Columns.Item(i).Visible = False
                            Next
                        Else
                            For i = 1 To GridSpalten
                                Dim teilstring = ExtractFldFromStr(hInhalt, i, ";")
                                If teilstring <> "\\\" Then
                                    gridAnzeige2.Item(i, ix - 1).Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
                                    gridAnzeige2.Item(i, ix - 1).Value = teilstring
                                End If
                            Next


                        End If
                    Case "GRAFIK01"
                        ' A path that does not exist is skipped, so the previous picture and size
                        ' are kept. The old image is disposed before it is replaced. An image from
                        ' Image.FromFile keeps its file open until it is disposed.
                        If My.Computer.FileSystem.FileExists(hInhalt) Then
                            If pbGrafik1.Image IsNot Nothing Then pbGrafik1.Image.Dispose()
                            pbGrafik1.Image = System.Drawing.Image.FromFile(hInhalt)
                            ' The box takes the image's exact size. That height then drives every
                            ' top computed after the loop.
                            pbGrafik1.Height = pbGrafik1.Image.Height
                            pbGrafik1.Width = pbGrafik1.Image.Width
                        End If
                    Case Else
                End Select

            Loop
        Catch ex As Exception
            ' Any exception ends the loop after a message box. Values from records read before the
            ' error stay on the board.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            ' The handle is closed through the same local-copy pattern used for reading.
            i = hDateiHandle
            SeqFileClose(i)
            hDateiHandle = i
        End Try
        '==============================================================================================
        lblTitel1.Left = lblTime1.Left + lblTime1.Width + 10
        lblTitel2.Left = lblTime2.Left + lblTime2.Width + 10
        gridAnzeige1.ReadOnly = True

        ' The first block is stacked under the picture using steps of fsize * 1.7 = 34 px. For a
        ' 100 px picture: lblText1 at 140, lblTime1 and lblTitel1 at 174, and gridAnzeige1 at 208,
        ' ending at 413.
        pbGrafik1.Top = 20
        lblText1.Top = pbGrafik1.Top + pbGrafik1.Height + 20
        lblTime1.Top = lblText1.Top + fsize * 1.7
        lblTitel1.Top = lblTime1.Top
        gridAnzeige1.Top = lblTime1.Top + fsize * 1.7

        ' The second block starts halfway into what remains of the constant 768 below the picture,
        ' minus 20. For a 100 px picture: 20 + 100 + (768 - 100 - 10) / 2 - 20 = 429, just below
        ' the first grid's end at 413. lblTime2 is then at 463 and gridAnzeige2 at 497.
        lblText2.Top = pbGrafik1.Top + pbGrafik1.Height + (768 - pbGrafik1.Height - 10) / 2 - 20
        lblTime2.Top = lblText2.Top + fsize * 1.7
        lblTitel2.Top = lblTime2.Top
        gridAnzeige2.Top = lblTime2.Top + fsize * 1.7

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Only Escape does anything here: it closes the board. PageUp, PageDown, End and Home are
    ''' matched but trigger no action.
    ''' </summary>
    Private Sub frmAnzeigetafel001_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Escape
                Me.Close()
            Case System.Windows.Forms.Keys.PageUp
            Case System.Windows.Forms.Keys.PageDown
            Case System.Windows.Forms.Keys.End
            Case System.Windows.Forms.Keys.Home
        End Select

    End Sub

    ''' <summary>
    ''' Disposing the image here releases the graphic file that Image.FromFile kept open while it
    ''' was on display.
    ''' </summary>
    Private Sub frmAnzeigetafel001_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        ' The board is switched by Dispose, not Close, so the picture is released here.
        If pbGrafik1.Image IsNot Nothing Then pbGrafik1.Image.Dispose()
    End Sub

End Class

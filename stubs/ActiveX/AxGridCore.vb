' Stand-in support for the ActiveX grids MSFlexGrid (AxMSFlexGridLib.AxMSFlexGrid) and MSGrid (AxMSGrid.AxGrid):
' the cell grid both stand-ins are built on. It is a UserControl hosting a DataGridView that shows the cells, so the
' grids expose no DataGridView members (GridHeaderSetup tells the grid kinds apart by error 438 on `.Columns`).
' Widths and heights are in twips, as the ActiveX grids take them. The design-time Rows/Cols lived in the OcxState,
' which is not to be had here, so setting Row, Col or a column width beyond the grid grows it.
Imports System.ComponentModel

Namespace AxGridCore

    <ToolboxItem(False)>
    Public MustInherit Class CellGridBase
        Inherits UserControl
        Implements ISupportInitialize

        ''' <summary>
        ''' This is fixed at 15 here, whereas the ActiveX grids convert with the screen's actual
        ''' twips per pixel, which is 15 only at 96 DPI. On other settings, widths, heights and
        ''' mouse positions in twips therefore differ from theirs.
        ''' </summary>
        Private Const TwipsPerPixel As Integer = 15
        Private Shared ReadOnly FixedBackColor As Color = SystemColors.Control

        Private mView As DataGridView
        Private mRow As Integer
        Private mCol As Integer
        Private mFixedRows As Integer
        Private mFixedCols As Integer
        Private mTopRow As Integer
        Private ReadOnly mColWidths As New Dictionary(Of Integer, Integer)
        Private ReadOnly mRowHeights As New Dictionary(Of Integer, Integer)
        Private mOcxState As AxHost.State

        Protected Sub New()
            mView = New DataGridView()
            With mView
                .Dock = DockStyle.Fill
                .ReadOnly = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .AllowUserToOrderColumns = False
                .RowHeadersVisible = False
                .ColumnHeadersVisible = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.CellSelect
                .EditMode = DataGridViewEditMode.EditProgrammatically
                .RowTemplate.MinimumHeight = 2
            End With
            Controls.Add(mView)
            AddHandler mView.MouseDown, AddressOf View_MouseDown
            AddHandler mView.CellClick, AddressOf View_CellClick
            AddHandler mView.CellDoubleClick, AddressOf View_CellDoubleClick
            AddHandler mView.KeyUp, AddressOf View_KeyUp
            BackColor = SystemColors.Window
            Cols = 2
            Rows = 2
            FixedRows = 1
            FixedCols = 1
            mRow = 1
            mCol = 1
        End Sub

        ''' <summary>The designer's stored control state. Accepted (Nothing too) and not read.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property OcxState As AxHost.State
            Get
                Return mOcxState
            End Get
            Set(value As AxHost.State)
                mOcxState = value
            End Set
        End Property

        ''' <summary>
        ''' This is empty here, whereas AxHost uses BeginInit/EndInit to hold back creating the
        ''' ActiveX control until initialization has ended.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected ReadOnly Property Ready As Boolean
            Get
                Return mView IsNot Nothing
            End Get
        End Property

#Region "Shape"
        Public Property Rows As Integer
            Get
                Return mView.RowCount
            End Get
            Set(value As Integer)
                If value < 0 Then Err.Raise(30009, "Grid", "Invalid Row value")
                Dim old As Integer = mView.RowCount
                If value = old Then Return
                If value < old Then
                    For Each k In mRowHeights.Keys.Where(Function(r) r >= value).ToList()
                        mRowHeights.Remove(k)
                    Next
                End If
                mView.RowCount = value
                For r As Integer = old To Math.Min(value, mFixedRows) - 1
                    StyleRow(r)
                Next
                If mRow >= value Then mRow = Math.Max(0, value - 1)
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return mView.ColumnCount
            End Get
            Set(value As Integer)
                If value < 0 Then Err.Raise(30010, "Grid", "Invalid Col value")
                Dim old As Integer = mView.ColumnCount
                If value = old Then Return
                If value < old Then
                    For Each k In mColWidths.Keys.Where(Function(c) c >= value).ToList()
                        mColWidths.Remove(k)
                    Next
                End If
                Dim keepRows As Integer = mView.RowCount
                mView.ColumnCount = value
                ' A grid without columns loses its rows; they come back with the first column.
                If value > 0 AndAlso mView.RowCount < keepRows Then mView.RowCount = keepRows
                For c As Integer = old To value - 1
                    Dim col As DataGridViewColumn = mView.Columns(c)
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                    col.MinimumWidth = 2
                    StyleCol(c)
                Next
                For r As Integer = 0 To Math.Min(mView.RowCount, mFixedRows) - 1
                    StyleRow(r)
                Next
                If mCol >= value Then mCol = Math.Max(0, value - 1)
            End Set
        End Property

        Public Property FixedRows As Integer
            Get
                Return mFixedRows
            End Get
            Set(value As Integer)
                If value < 0 Then Err.Raise(30009, "Grid", "Invalid Row value")
                Dim old As Integer = mFixedRows
                mFixedRows = value
                If value > mView.RowCount Then Rows = value
                For r As Integer = 0 To Math.Min(Math.Max(old, value), mView.RowCount) - 1
                    StyleRow(r)
                Next
            End Set
        End Property

        Public Property FixedCols As Integer
            Get
                Return mFixedCols
            End Get
            Set(value As Integer)
                If value < 0 Then Err.Raise(30010, "Grid", "Invalid Col value")
                Dim old As Integer = mFixedCols
                mFixedCols = value
                If value > mView.ColumnCount Then Cols = value
                For c As Integer = 0 To Math.Min(Math.Max(old, value), mView.ColumnCount) - 1
                    StyleCol(c)
                Next
            End Set
        End Property

        Private Sub StyleRow(r As Integer)
            Dim row As DataGridViewRow = mView.Rows(r)
            row.DefaultCellStyle.BackColor = If(r < mFixedRows, FixedBackColor, Color.Empty)
            row.Frozen = r < mFixedRows
        End Sub

        Private Sub StyleCol(c As Integer)
            Dim col As DataGridViewColumn = mView.Columns(c)
            col.DefaultCellStyle.BackColor = If(c < mFixedCols, FixedBackColor, Color.Empty)
            col.Frozen = c < mFixedCols
        End Sub
#End Region

#Region "Current cell"
        Public Property Row As Integer
            Get
                Return mRow
            End Get
            Set(value As Integer)
                If value < 0 Then Err.Raise(30009, "Grid", "Invalid Row value")
                If value >= Rows Then Rows = value + 1
                mRow = value
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return mCol
            End Get
            Set(value As Integer)
                If value < 0 Then Err.Raise(30010, "Grid", "Invalid Col value")
                If value >= Cols Then Cols = value + 1
                mCol = value
            End Set
        End Property

        Private Function CurrentCell() As DataGridViewCell
            If mRow >= mView.RowCount Then Err.Raise(30009, "Grid", "Invalid Row value")
            If mCol >= mView.ColumnCount Then Err.Raise(30010, "Grid", "Invalid Col value")
            Return mView.Rows(mRow).Cells(mCol)
        End Function

        ''' <summary>Text of the cell at Row/Col.</summary>
        Protected Property CellText As String
            Get
                Dim v As Object = CurrentCell().Value
                Return If(v Is Nothing, "", CStr(v))
            End Get
            Set(value As String)
                CurrentCell().Value = value
            End Set
        End Property

        Protected Property CellBackColorValue As Color
            Get
                Dim c As Color = CurrentCell().InheritedStyle.BackColor
                Return c
            End Get
            Set(value As Color)
                CurrentCell().Style.BackColor = value
            End Set
        End Property

        Protected Property CellAlignmentValue As Short
            Get
                Return ToFlexAlignment(CurrentCell().Style.Alignment)
            End Get
            Set(value As Short)
                CurrentCell().Style.Alignment = ToContentAlignment(value)
            End Set
        End Property

        ''' <summary>Alignment of a whole column (flexAlign values).</summary>
        Protected Property ColumnAlignment(index As Integer) As Short
            Get
                CheckCol(index)
                Return ToFlexAlignment(mView.Columns(index).DefaultCellStyle.Alignment)
            End Get
            Set(value As Short)
                If index >= Cols Then Cols = index + 1
                CheckCol(index)
                mView.Columns(index).DefaultCellStyle.Alignment = ToContentAlignment(value)
            End Set
        End Property

        Private Shared Function ToContentAlignment(flex As Short) As DataGridViewContentAlignment
            Select Case flex
                Case 0 : Return DataGridViewContentAlignment.TopLeft
                Case 1 : Return DataGridViewContentAlignment.MiddleLeft
                Case 2 : Return DataGridViewContentAlignment.BottomLeft
                Case 3 : Return DataGridViewContentAlignment.TopCenter
                Case 4 : Return DataGridViewContentAlignment.MiddleCenter
                Case 5 : Return DataGridViewContentAlignment.BottomCenter
                Case 6 : Return DataGridViewContentAlignment.TopRight
                Case 7 : Return DataGridViewContentAlignment.MiddleRight
                Case 8 : Return DataGridViewContentAlignment.BottomRight
                Case Else : Return DataGridViewContentAlignment.NotSet
            End Select
        End Function

        Private Shared Function ToFlexAlignment(a As DataGridViewContentAlignment) As Short
            Select Case a
                Case DataGridViewContentAlignment.TopLeft : Return 0
                Case DataGridViewContentAlignment.MiddleLeft : Return 1
                Case DataGridViewContentAlignment.BottomLeft : Return 2
                Case DataGridViewContentAlignment.TopCenter : Return 3
                Case DataGridViewContentAlignment.MiddleCenter : Return 4
                Case DataGridViewContentAlignment.BottomCenter : Return 5
                Case DataGridViewContentAlignment.TopRight : Return 6
                Case DataGridViewContentAlignment.MiddleRight : Return 7
                Case DataGridViewContentAlignment.BottomRight : Return 8
                Case Else : Return 9
            End Select
        End Function
#End Region

#Region "Sizes (twips)"
        Private Sub CheckCol(index As Integer)
            If index < 0 OrElse index >= mView.ColumnCount Then Err.Raise(30010, "Grid", "Invalid Col value")
        End Sub

        Private Sub CheckRow(index As Integer)
            If index < 0 OrElse index >= mView.RowCount Then Err.Raise(30009, "Grid", "Invalid Row value")
        End Sub

        Public Function get_ColWidth(index As Integer) As Integer
            CheckCol(index)
            Dim w As Integer
            If mColWidths.TryGetValue(index, w) Then Return w
            Return mView.Columns(index).Width * TwipsPerPixel
        End Function

        Public Sub set_ColWidth(index As Integer, value As Integer)
            If index = -1 Then
                For c As Integer = 0 To Cols - 1
                    set_ColWidth(c, value)
                Next
                Return
            End If
            If index >= Cols Then Cols = index + 1
            CheckCol(index)
            Dim col As DataGridViewColumn = mView.Columns(index)
            If value < 0 Then
                mColWidths.Remove(index)
                col.Visible = True
                col.Width = 100
                Return
            End If
            mColWidths(index) = value
            Dim px As Integer = CInt(Math.Round(value / TwipsPerPixel))
            If px <= 0 Then
                col.Visible = False
            Else
                col.Width = Math.Max(px, col.MinimumWidth)
                col.Visible = True
            End If
        End Sub

        Public Function get_RowHeight(index As Integer) As Integer
            CheckRow(index)
            Dim h As Integer
            If mRowHeights.TryGetValue(index, h) Then Return h
            Return mView.Rows(index).Height * TwipsPerPixel
        End Function

        Public Sub set_RowHeight(index As Integer, value As Integer)
            If index = -1 Then
                For r As Integer = 0 To Rows - 1
                    set_RowHeight(r, value)
                Next
                Return
            End If
            CheckRow(index)
            Dim row As DataGridViewRow = mView.Rows(index)
            If value < 0 Then
                mRowHeights.Remove(index)
                row.Height = mView.RowTemplate.Height
                row.Visible = True
                Return
            End If
            mRowHeights(index) = value
            Dim px As Integer = CInt(Math.Round(value / TwipsPerPixel))
            If px <= 0 Then
                ' The grid's own current cell cannot sit in a hidden row.
                If mView.CurrentCell IsNot Nothing AndAlso mView.CurrentCell.RowIndex = index Then mView.CurrentCell = Nothing
                row.Visible = False
            Else
                row.Height = Math.Max(px, row.MinimumHeight)
                row.Visible = True
            End If
        End Sub
#End Region

#Region "Contents"
        ''' <summary>Clears the text and formatting of every cell; Rows and Cols stay.</summary>
        Public Sub Clear()
            For Each row As DataGridViewRow In mView.Rows
                For Each cell As DataGridViewCell In row.Cells
                    cell.Value = Nothing
                    cell.Style = Nothing
                Next
            Next
        End Sub

        ''' <summary>Adds a row whose cells take the tab-separated parts of item, at the end or at index.</summary>
        Public Sub AddItem(item As String, Optional index As Object = Nothing)
            Dim r As Integer
            If index Is Nothing OrElse TypeOf index Is System.Reflection.Missing Then
                r = mView.RowCount
                mView.RowCount = r + 1
            Else
                r = CInt(index)
                If r < 0 OrElse r > mView.RowCount Then Err.Raise(30009, "Grid", "Invalid Row value")
                mView.Rows.Insert(r, 1)
                ShiftSizes(mRowHeights, r)
            End If
            Dim parts() As String = Split(If(item, ""), vbTab)
            For c As Integer = 0 To Math.Min(parts.Length, mView.ColumnCount) - 1
                mView.Rows(r).Cells(c).Value = parts(c)
            Next
            If r < mFixedRows Then StyleRow(r)
        End Sub

        Private Shared Sub ShiftSizes(sizes As Dictionary(Of Integer, Integer), from As Integer)
            For Each k In sizes.Keys.Where(Function(i) i >= from).OrderByDescending(Function(i) i).ToList()
                sizes(k + 1) = sizes(k)
                sizes.Remove(k)
            Next
        End Sub

        ''' <summary>
        ''' Sorts the non-fixed rows by the current column, whole rows moving together. Settings as the ActiveX
        ''' grids number them: 1/2 generic, 3/4 numeric, 5/6 text ignoring case, 7/8 text (ascending/descending).
        ''' </summary>
        Protected Sub SortRows(setting As Short)
            ' Settings outside 1 to 8 are silently ignored here, including 9. For setting 9, the
            ' ActiveX grids raise a Compare event for each pair of rows and let the program decide
            ' the order.
            If setting < 1 OrElse setting > 8 Then Return
            ' All non-fixed rows are sorted here, with only the current column as the key. The
            ' ActiveX grids sort the selected rows, Row to RowSel, keyed on columns Col to ColSel.
            Dim first As Integer = mFixedRows
            Dim count As Integer = mView.RowCount - first
            If count < 2 OrElse mCol >= mView.ColumnCount Then Return
            Dim ncols As Integer = mView.ColumnCount
            Dim values(count - 1)() As Object
            Dim styles(count - 1)() As DataGridViewCellStyle
            For i As Integer = 0 To count - 1
                Dim row As DataGridViewRow = mView.Rows(first + i)
                ReDim values(i)(ncols - 1)
                ReDim styles(i)(ncols - 1)
                For c As Integer = 0 To ncols - 1
                    values(i)(c) = row.Cells(c).Value
                    styles(i)(c) = If(row.Cells(c).HasStyle, row.Cells(c).Style, Nothing)
                Next
            Next
            Dim key As Integer = mCol
            Dim order As List(Of Integer) = Enumerable.Range(0, count).ToList()
            Dim descending As Boolean = (setting Mod 2 = 0)
            Dim cmp As Comparison(Of Integer) =
                Function(a As Integer, b As Integer)
                    Dim r As Integer = CompareCells(setting, values(a)(key), values(b)(key))
                    If descending Then r = -r
                    If r = 0 Then r = a.CompareTo(b)
                    Return r
                End Function
            order.Sort(cmp)
            For i As Integer = 0 To count - 1
                Dim row As DataGridViewRow = mView.Rows(first + i)
                For c As Integer = 0 To ncols - 1
                    row.Cells(c).Value = values(order(i))(c)
                    row.Cells(c).Style = styles(order(i))(c)
                Next
            Next
        End Sub

        Private Shared Function CompareCells(setting As Short, x As Object, y As Object) As Integer
            Dim a As String = If(x Is Nothing, "", CStr(x))
            Dim b As String = If(y Is Nothing, "", CStr(y))
            Select Case setting
                Case 1, 2
                    If IsNumeric(a) AndAlso IsNumeric(b) Then Return CDbl(a).CompareTo(CDbl(b))
                    Return String.Compare(a, b, StringComparison.CurrentCultureIgnoreCase)
                Case 3, 4
                    Return Val(a).CompareTo(Val(b))
                Case 5, 6
                    Return String.Compare(a, b, StringComparison.CurrentCultureIgnoreCase)
                Case Else
                    Return String.CompareOrdinal(a, b)
            End Select
        End Function
#End Region

#Region "View"
        ''' <summary>The top non-fixed row shown.</summary>
        Public Property TopRow As Integer
            Get
                Dim i As Integer = -1
                If mView.IsHandleCreated Then i = mView.FirstDisplayedScrollingRowIndex
                Return If(i >= 0, i, Math.Max(mTopRow, mFixedRows))
            End Get
            Set(value As Integer)
                CheckRow(value)
                mTopRow = value
                If value >= mFixedRows AndAlso mView.Rows(value).Visible Then
                    Try
                        mView.FirstDisplayedScrollingRowIndex = value
                    Catch ex As InvalidOperationException
                        ' Not laid out yet: the grid is not shown.
                    End Try
                End If
            End Set
        End Property

        Protected Property ViewScrollBars As ScrollBars
            Get
                Return mView.ScrollBars
            End Get
            Set(value As ScrollBars)
                mView.ScrollBars = value
            End Set
        End Property

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            If mView Is Nothing Then Return
            mView.BackgroundColor = BackColor
            mView.DefaultCellStyle.BackColor = BackColor
        End Sub
#End Region

#Region "Mouse and keys"
        Protected Overridable Sub OnGridMouseDown(button As Short, shift As Short, x As Single, y As Single)
        End Sub

        Protected Overridable Sub OnGridClick()
        End Sub

        Protected Overridable Sub OnGridDoubleClick()
        End Sub

        Private Sub View_MouseDown(sender As Object, e As MouseEventArgs)
            Dim hit As DataGridView.HitTestInfo = mView.HitTest(e.X, e.Y)
            ' A press on a movable cell makes it the current cell; fixed cells leave Row/Col as they are.
            If hit.Type = DataGridViewHitTestType.Cell AndAlso hit.RowIndex >= mFixedRows AndAlso hit.ColumnIndex >= mFixedCols Then
                mRow = hit.RowIndex
                mCol = hit.ColumnIndex
            End If
            Dim button As Short
            Select Case e.Button
                Case MouseButtons.Left : button = 1
                Case MouseButtons.Right : button = 2
                Case MouseButtons.Middle : button = 4
            End Select
            Dim shift As Short = 0
            If (ModifierKeys And Keys.Shift) = Keys.Shift Then shift = shift Or 1S
            If (ModifierKeys And Keys.Control) = Keys.Control Then shift = shift Or 2S
            If (ModifierKeys And Keys.Alt) = Keys.Alt Then shift = shift Or 4S
            OnGridMouseDown(button, shift, e.X * TwipsPerPixel, e.Y * TwipsPerPixel)
        End Sub

        Private Sub View_CellClick(sender As Object, e As DataGridViewCellEventArgs)
            OnGridClick()
        End Sub

        Private Sub View_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
            OnGridDoubleClick()
        End Sub

        Private Sub View_KeyUp(sender As Object, e As KeyEventArgs)
            ' Moving with the keys moves Row/Col along.
            Dim cur As DataGridViewCell = mView.CurrentCell
            If cur IsNot Nothing AndAlso cur.RowIndex >= mFixedRows AndAlso cur.ColumnIndex >= mFixedCols Then
                mRow = cur.RowIndex
                mCol = cur.ColumnIndex
            End If
        End Sub
#End Region

    End Class

End Namespace

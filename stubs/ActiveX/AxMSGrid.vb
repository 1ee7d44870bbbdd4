' Stand-in for the ActiveX control Microsoft Grid (MSGrid, GRID32.OCX) as wrapped by AxMSGrid: a grid that shows
' cells, driven through Row/Col and the current cell's CtlText/_Text. Cell work is in AxGridCore.CellGridBase;
' ColWidth/RowHeight take twips.
Namespace AxMSGrid

    Public Class AxGrid
        Inherits AxGridCore.CellGridBase

        Public Event ClickEvent As EventHandler
        Public Event MouseDownEvent(sender As Object, e As GridEvents_MouseDownEvent)

        ''' <summary>The current cell's text (Row/Col).</summary>
        Public Property CtlText As String
            Get
                Return CellText
            End Get
            Set(value As String)
                CellText = value
            End Set
        End Property

        ''' <summary>The current cell's text (Row/Col), the grid's default member.</summary>
        Public Property _Text As String
            Get
                Return CellText
            End Get
            Set(value As String)
                CellText = value
            End Set
        End Property

        ''' <summary>Width of a column in twips (0 hides it).</summary>
        Public Shadows Property ColWidth(index As Integer) As Integer
            Get
                Return get_ColWidth(index)
            End Get
            Set(value As Integer)
                set_ColWidth(index, value)
            End Set
        End Property

        ''' <summary>Height of a row in twips (0 hides it).</summary>
        Public Shadows Property RowHeight(index As Integer) As Integer
            Get
                Return get_RowHeight(index)
            End Get
            Set(value As Integer)
                set_RowHeight(index, value)
            End Set
        End Property

        ''' <summary>0 none, 1 horizontal, 2 vertical, 3 both.</summary>
        Public Property ScrollBars As Short
            Get
                Return CShort(ViewScrollBars)
            End Get
            Set(value As Short)
                ViewScrollBars = CType(value, System.Windows.Forms.ScrollBars)
            End Set
        End Property

        Protected Overrides Sub OnGridClick()
            RaiseEvent ClickEvent(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnGridMouseDown(button As Short, shift As Short, x As Single, y As Single)
            RaiseEvent MouseDownEvent(Me, New GridEvents_MouseDownEvent(button, shift, x, y))
        End Sub

    End Class

    ''' <summary>Arguments of the grid's MouseDown: button, shift state and position (twips).</summary>
    Public Class GridEvents_MouseDownEvent
        Inherits EventArgs
        Public button As Short
        Public shift As Short
        Public x As Single
        Public y As Single

        Public Sub New(button As Short, shift As Short, x As Single, y As Single)
            Me.button = button
            Me.shift = shift
            Me.x = x
            Me.y = y
        End Sub
    End Class

End Namespace

' Stand-in for the ActiveX control Microsoft FlexGrid (MSFlexGrid, MSFLXGRD.OCX) as wrapped by AxMSFlexGridLib /
' MSFlexGridLib: a grid that shows cells, driven through Row/Col and the current cell's Text. Cell work is in
' AxGridCore.CellGridBase; ColWidth/RowHeight take twips.
Imports System.ComponentModel

Namespace AxMSFlexGridLib

    Public Class AxMSFlexGrid
        Inherits AxGridCore.CellGridBase

        Private mSort As Short

        Public Event ClickEvent As EventHandler
        Public Event DblClick As EventHandler

        ''' <summary>The current cell's text (Row/Col), as the grid's Text is.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Overrides Property Text As String
            Get
                If Not Ready Then Return MyBase.Text
                Return CellText
            End Get
            Set(value As String)
                If Not Ready Then
                    MyBase.Text = value
                    Return
                End If
                CellText = value
            End Set
        End Property

        Public Property CellAlignment As Short
            Get
                Return CellAlignmentValue
            End Get
            Set(value As Short)
                CellAlignmentValue = value
            End Set
        End Property

        Public Property CellBackColor As Color
            Get
                Return CellBackColorValue
            End Get
            Set(value As Color)
                CellBackColorValue = value
            End Set
        End Property

        ''' <summary>Alignment of a column (flexAlign values); set late-bound by GridHeaderSetup.</summary>
        Public Property ColAlignment(index As Integer) As Short
            Get
                Return ColumnAlignment(index)
            End Get
            Set(value As Short)
                ColumnAlignment(index) = value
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

        Public Property FontSize As Single
            Get
                Return Font.SizeInPoints
            End Get
            Set(value As Single)
                Font = New Font(Font.FontFamily, value, Font.Style)
            End Set
        End Property

        Public Property ScrollBars As MSFlexGridLib.ScrollBarsSettings
            Get
                Return CType(ViewScrollBars, MSFlexGridLib.ScrollBarsSettings)
            End Get
            Set(value As MSFlexGridLib.ScrollBarsSettings)
                ViewScrollBars = CType(value, System.Windows.Forms.ScrollBars)
            End Set
        End Property

        ''' <summary>Setting it sorts the non-fixed rows by the current column (7 = text ascending).</summary>
        Public Property Sort As Short
            Get
                Return mSort
            End Get
            Set(value As Short)
                mSort = value
                SortRows(value)
            End Set
        End Property

        Protected Overrides Sub OnGridClick()
            RaiseEvent ClickEvent(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnGridDoubleClick()
            RaiseEvent DblClick(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace

Namespace MSFlexGridLib

    Public Enum AlignmentSettings
        flexAlignLeftTop = 0
        flexAlignLeftCenter = 1
        flexAlignLeftBottom = 2
        flexAlignCenterTop = 3
        flexAlignCenterCenter = 4
        flexAlignCenterBottom = 5
        flexAlignRightTop = 6
        flexAlignRightCenter = 7
        flexAlignRightBottom = 8
        flexAlignGeneral = 9
    End Enum

    Public Enum ScrollBarsSettings
        flexScrollBarNone = 0
        flexScrollBarHorizontal = 1
        flexScrollBarVertical = 2
        flexScrollBarBoth = 3
    End Enum

End Namespace

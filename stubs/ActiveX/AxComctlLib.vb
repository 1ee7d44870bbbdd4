' Stand-in for the ActiveX StatusBar of the Microsoft Windows Common Controls (COMCTL32.OCX) as wrapped by
' AxComctlLib / ComctlLib: a status strip whose Panels(1) shows the text set through Text or _ObjectDefault.
' Also the TreeView MouseUp event arguments that one unwired handler names.
Imports System.ComponentModel

Namespace AxComctlLib

    Public Class AxStatusBar
        Inherits StatusStrip
        Implements ISupportInitialize

        Private ReadOnly mPanels As ComctlLib.Panels
        Private mOcxState As AxHost.State

        Public Sub New()
            SizingGrip = False
            mPanels = New ComctlLib.Panels(Me)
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

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Panels As ComctlLib.Panels
            Get
                Return mPanels
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    ''' <summary>Arguments of the TreeView's MouseUp: button, shift state and position.</summary>
    Public Class ITreeViewEvents_MouseUpEvent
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

Namespace ComctlLib

    ''' <summary>The status bar's panels, numbered from 1. A new bar has one panel, as the control starts with.</summary>
    Public Class Panels
        Private ReadOnly mItems As New List(Of Panel)

        Friend Sub New(owner As StatusStrip)
            Dim label As New ToolStripStatusLabel() With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
            owner.Items.Add(label)
            mItems.Add(New Panel(label))
        End Sub

        Default Public ReadOnly Property Item(index As Object) As Panel
            Get
                Dim i As Integer = CInt(index)
                If i < 1 OrElse i > mItems.Count Then Err.Raise(35600, "StatusBar", "Index out of bounds")
                Return mItems(i - 1)
            End Get
        End Property
    End Class

    Public Class Panel
        Private ReadOnly mLabel As ToolStripStatusLabel

        Friend Sub New(label As ToolStripStatusLabel)
            mLabel = label
        End Sub

        Public Property Text As String
            Get
                Return mLabel.Text
            End Get
            Set(value As String)
                mLabel.Text = value
            End Set
        End Property

        ''' <summary>The panel's default member: its Text.</summary>
        Public Property _ObjectDefault As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property
    End Class

End Namespace

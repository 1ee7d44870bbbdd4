' Stand-in for the ActiveX control Microsoft Data Bound Grid (DBGrid, DBGRID32.OCX) as wrapped by AxMSDBGrid: a grid
' control placed by the designer and sized by its form. Its data control is gone from the form, so it shows no rows.
Imports System.ComponentModel

Namespace AxMSDBGrid

    Public Class AxDBGrid
        Inherits DataGridView

        Private mOcxState As AxHost.State

        Public Sub New()
            [ReadOnly] = True
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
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

    End Class

End Namespace

' Stand-in for the ActiveX control Microsoft Internet Transfer Control (Inet, MSINET.OCX) as wrapped by
' AxInetCtlsObjects: the main form places one; nothing calls it. Like the control, it is invisible at run time.
Imports System.ComponentModel

Namespace AxInetCtlsObjects

    Public Class AxInet
        Inherits Control
        Implements ISupportInitialize

        Private mOcxState As AxHost.State

        Public Sub New()
            Visible = False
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

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace

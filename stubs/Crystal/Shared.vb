' Stands in for CrystalDecisions.Shared (Crystal Reports for .NET), not to be had here.
' Only the types and members the program uses (notes/external-api.md section 4): the alignment
' values FeldFormatieren sets, the logon info frmCRViewer hands to subreport tables, and the two
' types the generated Cached report classes name.
Namespace CrystalDecisions.Shared

    Public Enum Alignment
        DefaultAlign = 0
        LeftAlign = 1
        HorizontalCenterAlign = 2
        RightAlign = 3
        Justified = 4
    End Enum

    ' Named only in the ToolboxBitmap attributes of the Cached report classes.
    Public Class ExportOptions
    End Class

    ' Parameter type of ICachedReport.GetCustomizedCacheKey.
    Public Class RequestContext
    End Class

    Public Class ConnectionInfo
        Public Property ServerName As String = ""
        Public Property DatabaseName As String = ""
        Public Property UserID As String = ""
        Public Property Password As String = ""
    End Class

    Public Class TableLogOnInfo
        Private ReadOnly mConnectionInfo As New ConnectionInfo

        Public ReadOnly Property ConnectionInfo As ConnectionInfo
            Get
                Return mConnectionInfo
            End Get
        End Property
    End Class

End Namespace

' Stands in for the ADODB library (Microsoft ActiveX Data Objects), a COM library not to be had here.
' The program only declares one field of type ADODB.Connection (Global_Renamed.cnDRANOVAN) and never
' uses it, so the type is declared and nothing more (see notes/external-api.md section 2).
Namespace ADODB

    Public Class Connection
    End Class

End Namespace

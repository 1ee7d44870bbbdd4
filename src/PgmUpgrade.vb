' Passes the caller's version to DBNEU.NeueDatenbankErstellen, with the fixed name "CHECK" and
' DBNull as the other two arguments.
Option Strict Off
Option Explicit On

Module PgmUpgrade

    Public Sub ProgrammUpgrade(ByRef Version As Single)
        Dim Rechnername As String = "CHECK"
        DBNEU.NeueDatenbankErstellen(Rechnername, System.DBNull.Value, Version)

    End Sub

End Module

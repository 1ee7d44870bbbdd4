Option Strict Off
Option Explicit On

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Module SQL_Utilities
    '
    ' PROGRAMMNAME: SQL_Utilities
    ' ï..AUFGABE  : SQL_Utilities enthält Funktionen, welche jeweils
    '               teilweise benötigt werden, um SQL_Befehle aufbauen zu können.
    ' ï..FUNKTION(EN):
    '    ï..LineToSQLStatement: Nimmt bis zu 10 Elemente einer Zeile und 
    '       baut diese in einen sql-Befehlsblock ein.
    '

    Function LineToSQLStatement(ByRef Zeile As String, ByRef Feld As String, ByRef LPref As String, ByRef LSuff As String) As String
        'Takes string separated into many valid substrings, and makes 
        'a Like statement out of it to retrieve data from SQL-Table '

        'Erstellt einen Like-SQL-Befehl anhand einer Liste von bis zu 10 Werten (alternative Werte)
        'Für eine Spalte in der SQL-Tabelle.
        '             Zeile = the original string (list of values)
        '             Feld = Spalte der SQL-Tabelle
        '             LPref = String, der dem Like-Parameter voran gestellt wird (z.B. % für Namen..)
        '             LSuff = String, der dem Like-Parameter angehängt wird
        '                return the new string!

        Dim SQLStmt As String
        Dim astrValue As String ' Part of Zeile, one element of it
        Dim intToken As Short 'Substring Nr in Array
        Dim aiValue(10) As String ' Max 10 parameters allowed, because that should be more than enough(?) 

        intToken = 0 'Element in aiValue Array

        'Teile extrahieren und sofort parsen.
        Do
            ' The array is grown ahead of intToken, so more than ten values are accepted.
            If UBound(aiValue) <= intToken Then
                ReDim Preserve aiValue(intToken + 1)
            End If
            intToken = intToken + 1
            ' The loop ends when "\\\" comes back. That last entry is built but left out, because
            ' the join stops at intToken - 1.
            astrValue = ExtractFldFromStr(Zeile, intToken, "TC") 'Extract part of str (here: part between specified token as one part.

            ' Single quotes in a value are doubled, while Feld, LPref and LSuff go in unchanged.
            ' Example: Feld "Name", LPref "%", value O'Neil and LSuff "%" give [Name] LIKE
            ' '%O''Neil%'.
            aiValue(intToken) = "[" & Feld & "] LIKE '" & LPref & Replace(astrValue, "'", "''") & LSuff & "'"
        Loop Until astrValue = "\\\" 'aiValue = "[Name_AnteNach] LIKE '%AnteNachName%'"

        'Get the Parameter definition

        For j As Short = 1 To intToken - 1
            If j > 1 Then
                SQLStmt = SQLStmt & " OR " & aiValue(j)
            Else
                SQLStmt = aiValue(j)
            End If
        Next j

        ' If the first value is already "\\\", SQLStmt is never assigned and Nothing is returned.
        LineToSQLStatement = SQLStmt

    End Function

End Module

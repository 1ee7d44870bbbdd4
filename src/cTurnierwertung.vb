' Loads and saves a single row of the Wertung table, identified by the five key fields Nr, Zeile,
' Runde, WRNr and Startnummer. Callers must set these public key fields before calling
' SeekNrDirekt or Save. SeekNrDirekt reads the row into the public fields. Save writes the same
' fields back, adding a new row when none exists. Tanz chooses which Platz_NN column is used, and
' Proc_Status reports the outcome to the caller.
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Public Class cTurnierwertung
    'Datenbankfelder
    Public Nr As Long
    Public Zeile As Integer
    Public Runde As Integer
    Public WRNr As Integer
    Public Startnummer As Integer
    Public Tanz As Long
    Public Art As String
    Public Wertung As Double
    Public Tanz_Str As String
    Public Mark As Double
    Public TanzAbk As String
    ''' <summary>
    ''' SeekNrDirekt sets 1 when no row is found. Save sets -9999 at its start, 2 when it adds a row
    ''' and 0 after updating.
    ''' </summary>
    Public Proc_Status As Integer ';-111 = NewNr
    Public Proc_AufgerufenVon As String
    Public Name As String = "cTurnierwertungen"

    Dim rsWertung As DAO.Recordset
    Dim rc As Long

    Public Sub New()
        Dim strPerformance As String = "TWT-New - " & Proc_AufgerufenVon
        Call LogPerformanceWrite(strPerformance, 0)
    End Sub
    ''' <summary>
    ''' Errors 91 and 3420 are ignored. Any other error shows its number and then asks through
    ''' DoMsg: retry resumes with the next statement, and anything else ends the program.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        Dim strPerformance As String = "TWT-Terminate - " & Proc_AufgerufenVon
        Call LogPerformanceWrite(strPerformance, 0)

        On Error GoTo ErrorHandler
        Exit Sub
ErrorHandler:
        Select Case Err.Number
            Case 91   'Do nothing
                Resume Next
            Case 3420  'Do nothing
                Resume Next
            Case Else
                VB.MsgBox(CStr(Err.Number) & " - " & Err.Description)
                rc = DoMsg(31081)
                If rc = vbRetry Then
                    Resume Next
                Else
                    End
                End If
        End Select
    End Sub

    Public Sub SeekNrDirekt()
        ' Any failing step below is skipped, so fields that are not read keep their previous
        ' values.
        On Error Resume Next
        Dim I As Integer
        Dim strsql As String
        Dim strFeld As String
        Dim strStr As String


        strsql = "SELECT * FROM Wertung " & _
                 "WHERE Nr = " & Nr & _
                 "  AND Zeile = " & Zeile & _
                 "  AND Runde = " & Runde & _
                 "  AND WRichter = " & WRNr & _
                 "  AND Startnummer = " & Startnummer & _
                 ";"
        rsWertung = DbXOpenRecordset(dbDRANOVAN, strsql, DAO.RecordsetTypeEnum.dbOpenSnapshot, "WTG-SeekNrDirekt")
        ' When no row is found, Art becomes "*" and the other fields stay unchanged.
        If rsWertung.RecordCount = 0 Then
            Proc_Status = 1
            Art = "*"
            Exit Sub
        Else

            ' A nonzero Tanz selects the column by its two-digit number, so Tanz 3 reads Platz_03.
            ' Tanz 0 sets Wertung to 999 instead.
            If Tanz Then
                Call DbTblToKon(rsWertung, Wertung, "Platz_" & VB6.Format(Tanz, "00"))
            Else
                Wertung = 999
            End If

            Call DbTblToKon(rsWertung, Mark, "Mark")
            Call DbTblToKon(rsWertung, Tanz_Str, "tanz_str")
            If Trim(Tanz_Str) <> "" Then
                If Tanz Then
                    ' ExtractFldFromStr is called with Tanz as the field position and ";" as the
                    ' separator.
                    TanzAbk = ExtractFldFromStr(Tanz_Str, Tanz, ";")
                Else
                    TanzAbk = ""
                End If

            End If

            Call DbTblToKon(rsWertung, Art, "Art")

            Call DbXCloseRecordset(rsWertung)
        End If

    End Sub

    Public Sub Save()
        On Error GoTo ErrorHandler

        Dim strsql As String
        Dim lngNr As Long

        Dim newNr As Integer
        Dim ZeileNr As Integer
        Dim rundeNr, wrichterNr, StartnummerNr As Integer

        ' This value is replaced by 2 when no matching row exists.
        Proc_Status = -9999

        newNr = CInt(Nr)
        ZeileNr = CInt(Zeile)
        rundeNr = CInt(Runde)
        wrichterNr = CInt(WRNr)
        StartnummerNr = CInt(Startnummer)

        strsql = "SELECT * FROM Wertung " & _
                 "WHERE Nr = " & Nr & _
                 "  AND Zeile = " & Zeile & _
                 "  AND Runde = " & Runde & _
                 "  AND WRichter = " & WRNr & _
                 "  AND Startnummer = " & Startnummer & _
                 ";"

        ' A dynaset is opened here, with the index Skating_Index, so the row can be edited or
        ' appended.
        rsWertung = DbXOpenRecordset(dbDRANOVAN, strsql, DAO.RecordsetTypeEnum.dbOpenDynaset, "WTG-Save", "Skating_Index")
        If rsWertung.RecordCount = 0 Then Proc_Status = 2

        ' Status 2 appends a new row with all key fields. Otherwise the existing row is
        ' overwritten in place.
        If Proc_Status = 2 Then
            Call DbXAddNew(rsWertung)
        Else
            Call DbXEdit(rsWertung)
        End If

        Call DbKonToTbl(rsWertung, Nr, "Nr")
        Call DbKonToTbl(rsWertung, Zeile, "Zeile")
        Call DbKonToTbl(rsWertung, Runde, "Runde")
        Call DbKonToTbl(rsWertung, WRNr, "WRichter")
        Call DbKonToTbl(rsWertung, Startnummer, "Startnummer")
        Call DbKonToTbl(rsWertung, Art, "Art")
        ' This writes the same Platz_NN column that SeekNrDirekt reads, so Tanz 0 writes Platz_00.
        Call DbKonToTbl(rsWertung, Wertung, "Platz_" & VB6.Format(Tanz, "00"))
        Call DbKonToTbl(rsWertung, Tanz_Str, "Tanz_str")
        Call DbKonToTbl(rsWertung, Mark, "Mark")
        lngNr = DbXUpdate(rsWertung)

        Proc_Status = 0
        Call DbXCloseRecordset(rsWertung)
        Exit Sub
ErrorHandler:
        ' Error 1 leaves the sub silently. Other errors are shown, and Resume Next then continues
        ' with the following statement.
        Select Case Err.Number
            Case 1
                Exit Sub
            Case Else
                VB.MsgBox("[Turnierwertung-Save]: " & CStr(Err.Number) & ": " & Err.Description)
                Resume Next
        End Select
    End Sub

End Class

' Opens DAO databases and recordsets in one of two ways, chosen by Aktuell.DbAnbindungArt:
' "DIREKT" opens a database file, and "ODBC" opens a connection string. It records each handle it
' gets in the global arrays glbDatenbanken and glbTabellen. DbXOpenDatabase creates a missing
' file, opens it and keeps an open count per name. DbXOpenRecordset opens a table or SQL text on
' such a database and, when performance logging is on, records the handle together with its window
' name. Both methods switch On Error handlers as they go. Failures while opening a recordset go to
' DatenbankFehler, whose returned action decides whether to retry, skip, return or end the
' program.
Partial Module Utilities
    ''' <summary>
    ''' The optional parameters are ByRef, so the defaults set below are written back into the
    ''' caller's variables. The result is the opened DAO.Database, or Nothing when no handle was
    ''' obtained.
    ''' </summary>
    Function DbXOpenDatabase(ByRef xName As String, Optional ByRef xFenster As Object = Nothing, Optional ByRef xODBCName As String = "DRANOVAN", Optional ByRef xODBCString As String = "") As Object
        Dim myDB As DAO.Database

        On Error GoTo DBOpen_Err

        If IsNothing(xFenster) Then
            xFenster = "***unbekannt***"
        End If

        If IsNothing(xODBCString) Then
            xODBCString = Aktuell.DbODBCString
        ElseIf xODBCString = "" Then
            xODBCString = Aktuell.DbODBCString
        End If

        ' This first pass only prepares: it creates a missing file, or it stops early when no
        ' MySQL ODBC driver is registered. The second pass does the opening.
        Select Case Aktuell.DbAnbindungArt
            Case "DIREKT"
                ' Dir returns "" when nothing matches xName, so NeueDatenbankErstellen runs before
                ' OpenDatabase would fail on the missing file.
                If Dir(xName) = "" Then
                    If Dir(ExtractPfad(xName), FileAttribute.Directory) = "" Then
                    End If
                    Call NeueDatenbankErstellen(xName, DBNull.Value, 0)
                End If
            Case "ODBC"
                ' Both registry lookups are evaluated, and the function returns Nothing only when
                ' neither driver name is present.
                If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ODBC\ODBCINST.INI\ODBC Drivers\", "MySQL ODBC 3.51 Driver", Nothing) Is Nothing And My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ODBC\ODBCINST.INI\ODBC Drivers\", "MySQL ODBC 5.1 Driver", Nothing) Is Nothing Then
                    MessageBox.Show("Kein MySQL-ODBC-Treiber {MySQL ODBC 3.51 oder 5.1 Driver} installiert!")
                    myDB = Nothing
                    Exit Function
                End If
            Case Else
                MessageBox.Show("[DbXOpenDatabase] Unbekannte DbAnbindungsart: " & Aktuell.DbAnbindungArt)
        End Select

        ' For an unknown connection type, both passes only show a message, myDB stays Nothing, and
        ' the check below returns without bookkeeping.
        Select Case Aktuell.DbAnbindungArt
            Case "DIREKT"
                myDB = DAODBEngine_definst.OpenDatabase(xName, False, False)
                If glbDebugLevel > 15 Then MsgBox("Datenbank " & xName & " ist geöffnet")
                DbXOpenDatabase = myDB
            Case "ODBC"
                ' ODBC opens by xODBCName with the connection string as the connect argument;
                ' xName is used here only for the debug message and as the bookkeeping key.
                myDB = DAODBEngine_definst.OpenDatabase(xODBCName, DAO.DriverPromptEnum.dbDriverCompleteRequired, False, xODBCString)
                If glbDebugLevel > 15 Then MsgBox("Datenbank " & xName & " ist geöffnet")
                DbXOpenDatabase = myDB
            Case Else
                MessageBox.Show("Unbekannte DbAnbindungArt")
        End Select

        If myDB Is Nothing Then Exit Function

        ' Every entry whose name equals xName gets its count raised. For example, opening the same
        ' path a second time turns AnzOffen 1 into 2, and the stored Handle stays the first one.
        gefunden = 0
        For i = 1 To UBound(glbDatenbanken)
            If glbDatenbanken(i).name = xName Then
                gefunden = True
                glbDatenbanken(i).AnzOffen = glbDatenbanken(i).AnzOffen + 1
            End If
        Next

        If gefunden = 0 Then
            ' Index 0 is never used, because the loop starts at 1. An empty last slot is reused,
            ' such as slot 1 right after ReDim glbDatenbanken(1); otherwise the array grows by
            ' one.
            If glbDatenbanken(UBound(glbDatenbanken)).name <> "" Then
                ReDim Preserve glbDatenbanken(UBound(glbDatenbanken) + 1)
            End If
            glbDatenbanken(UBound(glbDatenbanken)).name = xName
            glbDatenbanken(UBound(glbDatenbanken)).AnzOffen = 1
            glbDatenbanken(UBound(glbDatenbanken)).Handle = myDB
        End If

        Exit Function
DBOpen_Err:
        ' Error 9 allocates the array and retries the same statement. After 3045 the handler falls
        ' through to End Function. Other errors resume after the failing line, so a failed
        ' OpenDatabase leaves myDB Nothing and returns Nothing.
        Select Case Err.Number
            Case 9              'Array ist (noch) zu klein
                ReDim glbDatenbanken(1)
                Resume
            Case 3045 ' Datenbank wird verwendet!
                MsgBox("Datenbank wird verwendet!")
            Case 3151           'ODBC- oder Microsoft JET-Datenbanktreiber kann Verbindung zum Server nicht herstellen
                MsgBox(Err.Description & vbNewLine & "Bitte prüfen Sie, ob MySQL installiert wurde und gestartet ist!")
                Resume Next
            Case Else
                MsgBox(ErrorToString())
                Resume Next
        End Select
    End Function

    Function DbXOpenTableDefs(ByRef xDb As DAO.Database, ByRef xName As String) As Object
    End Function

    ''' <summary>
    ''' xName may be a table name or SQL text. The result is the recordset, or Nothing when opening
    ''' is skipped or abandoned.
    ''' </summary>
    Function DbXOpenRecordset(ByRef xDb As DAO.Database, ByRef xName As String, Optional ByRef TypeOfRecordset As Object = Nothing, Optional ByRef LetzterParameter As Object = Nothing, Optional ByRef xIndex As Object = Nothing, Optional ByRef xOptions As Integer = Nothing, Optional ByVal xResult As Object = Nothing) As Object
        ' Type and window of the recordset; callers may name them TypeOfRecordset:= and LetzterParameter:=.
        Dim xType As Object = TypeOfRecordset
        Dim xFenster As Object = LetzterParameter
        Dim myRst As DAO.Recordset
        Dim Wdh As Short
        Dim Fenster As String
        Dim gefunden As Short
        Dim ReadOnly_ As Boolean
        Dim IndexName As String

        On Error GoTo DBOpenRS_Err

        ' xResult is only inspected: a non-empty Name produces a message and a log line.
        If IsNothing(xResult) Then
        Else
            If xResult.Name = "" Then
            Else
                MessageBox.Show("xResult war nicht NOTHING!", "DRANOVAN")
                Call LogPerformanceWrite("ORS03-" & xName & " - (" & Fenster & ") / xResult.Name = " & xResult.Name, 0)
            End If
        End If

        ' Without a database, a Yes to DoMsg 31090 ends the whole process with End; any other
        ' answer returns Nothing.
        If IsNothing(xDb) Then
            Call DoMsg(31089)
            If DoMsg(31090) = MsgBoxResult.Yes Then
                Call DoMsg(31079, "DRANOVAN")
                End
            Else
                Exit Function
            End If
        End If

        ' Fenster is a label for logs. Nothing gives "***NOTHING***", DBNull gives "", a String is
        ' used as it is, and any other object supplies its Name property through late binding.
        If IsNothing(xFenster) Then
            Fenster = "***NOTHING***"
        Else
            If xFenster.GetType.Name = "DBNull" Then
                Fenster = ""
            ElseIf xFenster.GetType.Name = "String" Then
                Fenster = xFenster
            Else
                Fenster = xFenster.Name
            End If
        End If

        Call LogPerformanceWrite("ORS00-" & xName & " (" & Fenster & ")", 0)


        ' The prefix test is case-sensitive: "SELECT * FROM x" sets ReadOnly_ True, but "select *
        ' from x" does not.
        If Left(xName, 6) = "SELECT" Or Left(xName, 6) = "UPDATE" Then
            ReadOnly_ = True
        Else
            ReadOnly_ = False
        End If

        Wdh = 0
        If IsNothing(xIndex) Then
            IndexName = ""
        Else
            IndexName = xIndex
        End If


        ' The default is dbOpenTable. Both DIREKT and ODBC replace it with dbOpenDynaset, so a
        ' table-type open and the Index assignment happen only in the Case Else branch.
        If IsNothing(xType) Then
            xType = DAO.RecordsetTypeEnum.dbOpenTable
        End If

        ' From here on, failures to open go to DBOpenRecordset_Err and its retry logic.
        On Error GoTo DBOpenRecordset_Err

        Select Case Aktuell.DbAnbindungArt
            Case "DIREKT"
                If ReadOnly_ Then
                    If xType = DAO.RecordsetTypeEnum.dbOpenTable Then
                        xType = DAO.RecordsetTypeEnum.dbOpenDynaset
                    End If
                Else
                    If xType = DAO.RecordsetTypeEnum.dbOpenTable Then
                        xType = DAO.RecordsetTypeEnum.dbOpenDynaset
                    End If
                End If
                myRst = xDb.OpenRecordset(xName, xType)
            Case "ODBC"
                Select Case xType
                    Case DAO.RecordsetTypeEnum.dbOpenTable
                        If ReadOnly_ Then
                            ' xOptions reaches OpenRecordset only on the ODBC and fallback paths;
                            ' DIREKT opens without options.
                            myRst = xDb.OpenRecordset(xName, DAO.RecordsetTypeEnum.dbOpenDynaset, xOptions)
                        Else
                            myRst = xDb.OpenRecordset(xName, DAO.RecordsetTypeEnum.dbOpenDynaset, xOptions)
                        End If
                    Case Else
                        If ReadOnly_ Then
                            myRst = xDb.OpenRecordset(xName, xType, xOptions)
                        Else
                            myRst = xDb.OpenRecordset(xName, xType, xOptions)
                        End If
                End Select
            Case Else
                myRst = xDb.OpenRecordset(xName, xType, xOptions)
                If IndexName <> "" Then myRst.Index = IndexName
        End Select

        DbXOpenRecordset = myRst
        If glbDebugLevel > 10 Then MsgBox("Tabelle " & xName & " ist geöffnet")

        gefunden = 0
        ' Errors in the bookkeeping below are logged; error 9 allocates glbTabellen(1) and retries
        ' the statement.
        On Error GoTo DBOpen_Err

        ' Entries are matched by handle identity (Is), not by name, so a new recordset on the same
        ' table gets its own entry.
        If Aktuell.LogPerformance > 0 Then
            For i = 1 To UBound(glbTabellen)
                If glbTabellen(i).Handle Is myRst Then
                    gefunden = True
                    glbTabellen(i).AnzOffen = glbTabellen(i).AnzOffen + 1
                    glbTabellen(i).Fenster = Fenster
                End If
            Next

            If gefunden = 0 Then
                If glbTabellen(UBound(glbTabellen)).name <> "" Then
                    ReDim Preserve glbTabellen(UBound(glbTabellen) + 1)
                End If
                glbTabellen(UBound(glbTabellen)).name = xName
                glbTabellen(UBound(glbTabellen)).AnzOffen = 1
                glbTabellen(UBound(glbTabellen)).Fenster = Fenster
                glbTabellen(UBound(glbTabellen)).Handle = myRst
            End If
        End If

        Exit Function
        '=====================================================================
DBOpen_Err:
        Call LogPerformanceWrite("ORS01-" & xName & " - " & Err.Number & " (" & Fenster & ") - Line: " & Err.Erl, 0)
        Select Case Err.Number
            Case 9
                ReDim glbTabellen(1)
                Call LogPerformanceWrite("ORS01-" & xName & " - " & Err.Number & " (" & Fenster & ")", 0)
                Resume
            Case Else
                Resume Next
        End Select

' This handler covers the checks before the open: errors 91 and 3420 continue silently, and any
' other error shows a message and then continues.
DBOpenRS_Err:
        Select Case Err.Number
            Case 91, 3420
                Resume Next
            Case Else
                MessageBox.Show("Anderer Fehler aufgetreten", "DRANOVAN")
                Resume Next
        End Select
DBOpenRecordset_Err:
        Call LogPerformanceWrite("ORS02-" & xName & " - " & Err.Number & ": " & Err.Description & " (" & Fenster & ")  / Anz.Versuche: " & Trim(CStr(Wdh)) & "Zeile: " & Err.Erl, 0)
        Wdh = Wdh + 1
        ' Action selects the resume mode: 0 retries the statement, 1 skips it, 2 returns, 3 ends
        ' the program, and other values reach Case Else.
        Action = DatenbankFehler(Err.Number, myRst, xDb, xName, xType, xFenster, xIndex)
        ' Wdh counts every failure. After more than 10 of them a No answer (7) can turn a retry
        ' (Action 0) into an exit, with a database check started first. Yes to the question
        ' "Programm beenden?" then ends the program.
        If Wdh > 10 Then
            If DoMsg(31051, "Mehr als 10 Versuche in [DbXOpenRecordset] " & Fenster, "") = 7 And Action = 0 Then
                Action = 2
                frmDRANOVAN.mnuDbPruefen.PerformClick()
                If DoMsg(31090, "", "") = 6 Then Action = 3
            End If
        End If
        Select Case Action
            Case 0
                Resume
            Case 1
                Resume Next
            Case 2
                Exit Function
            Case 3
                MsgBox("Programm wird beendet")
                End
            Case Else
                ' Wdh already counts the current failure, so failures one through four retry and
                ' the fifth and later ones skip the statement, which can leave the returned
                ' recordset Nothing.
                If Err.Number > 0 Then
                    Call DoMsg(31092, "[DbXOpenRecordset] " & Err.Number.ToString & " - " & Fenster, "")
                    If Wdh > 4 Then Resume Next
                    Resume
                End If
                Resume
        End Select
    End Function


End Module

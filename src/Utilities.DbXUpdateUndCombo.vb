' Wraps DAO database calls and adds small helpers for combo boxes, grids and string conversion.
' The execute, add-new and update wrappers run their call under On Error; in the handler, Resume
' re-runs the failing statement while a local counter records the attempts. After more than ten
' failures they ask the user whether to keep trying, and they return False instead of raising.
' Lookups go through DbXOpenRecordset and the DbTbl helpers. Database repair runs in a fixed
' order: repair, compact into a new file, then swap the files.
Option Strict Off
Option Explicit On

Imports System.Data
Imports Microsoft.VisualBasic.Compatibility

Partial Module Utilities
  ''' <summary>
  ''' Returns True unless the handler sets False. On success xAnzDatensaetze receives
  ''' RecordsAffected. On failure it keeps whatever the caller passed in.
  ''' </summary>
  Function DbXExecute(ByRef xDb As DAO.Database, ByRef xSQLStmt As String, Optional ByRef xOptions As Integer = 0, Optional ByRef xAnzDatensaetze As Long = 0, Optional ByVal xFenster As Object = Nothing) As Boolean

    On Error GoTo DBXEXEC_ERR
    ' xOptions is ByRef, so this override to 0 in direct-connection mode also changes the caller's
    ' variable.
    If Aktuell.DbAnbindungArt = "DIREKT" Then xOptions = 0
    Dim objektName As String
    Dim errNumber As Long
    Dim errDescription As String
    Dim lockRetries As Integer

    If IsNothing(xFenster) Then
      objektName = "***NOTHING***"
    ElseIf xFenster.GetType().Name = "DBNull" Then
      objektName = ""
    ElseIf xFenster.GetType().Name = "String" Then
      objektName = xFenster
    Else
      objektName = xFenster.Name
    End If

    DbXExecute = True

    ' The counter is reset only here, before the Execute line. Resume jumps back to the Execute
    ' line, not to this one, so the count carries over across retries.
    lockRetries = 0 '01.12.2014
    xDb.Execute(xSQLStmt, xOptions)
    xAnzDatensaetze = xDb.RecordsAffected()

DBXEXEC_EXIT:
    Exit Function

DBXEXEC_ERR:
    errNumber = Err.Number
    errDescription = Err.Description
    ' A log line is written for every error, including each silent retry, with the count as it
    ' stood before this error.
    WriteLogDatei("[DbXExecute]LockRetries = " & lockRetries.ToString)

    Select Case errNumber
      Case 3260
        lockRetries = lockRetries + 1  '01.12.2014
        ' The first ten failures retry at once without a message. The eleventh shows two messages.
        ' A Yes answer to the second resets the count and allows another ten silent retries.
        If lockRetries > 10 Then '14.11.2007
          HWS.Antwort = DoMsg(+31067, xSQLStmt & " - " & ErrorToString)
          HWS.Antwort = DoMsg(+31051)
          If HWS.Antwort = MsgBoxResult.Yes Then '14.11.2007
            lockRetries = 0
            Resume
          End If
          ' This restores the cursor for the caller; this function never sets a wait cursor
          ' itself.
          System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
          DbXExecute = False
          Exit Function
        Else
          Resume
        End If
      Case 3218
        lockRetries = lockRetries + 1  ' 01.12.2014
        If lockRetries > 10 Then '14.11.2007
          HWS.Antwort = DoMsg(+31067, xSQLStmt & " - " & ErrorToString)
          HWS.Antwort = DoMsg(+31051)
          If HWS.Antwort = MsgBoxResult.Yes Then '14.11.2007
            lockRetries = 0
            Resume
          End If
          System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
          DbXExecute = False
          Exit Function
        Else
          Resume
        End If
      ' Any other error number is not retried. It is reported with the SQL text, and Resume
      ' DBXEXEC_EXIT leaves the function with False.
      Case Else
        DbXExecute = False
        MsgBox("[DbXExecute]: " & errNumber & ": " & errDescription & " - SQL:[" & xSQLStmt & "]")
        Resume DBXEXEC_EXIT

    End Select

  End Function
  Function DbXAddNew(ByRef xRecordset As DAO.Recordset) As Boolean
    On Error GoTo DBXADDNEW_ERR
    Dim lockRetries As Integer '08.03.04
    ' The wait cursor stays on while the silent retries loop, and is reset on success or when the
    ' user declines further retries.
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    DbXAddNew = True
    lockRetries = 0 '08.03.04
    xRecordset.AddNew()
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    Exit Function
DBXADDNEW_ERR:
    Select Case Err.Number
      Case 3260
        lockRetries = lockRetries + 1 '08.03.04
        If lockRetries > 10 Then '08.03.04
          HWS.Antwort = DoMsg(+31053, xRecordset.Name)
          HWS.Antwort = DoMsg(+31051)
          If HWS.Antwort = MsgBoxResult.Yes Then '08.03.04
            lockRetries = 0
            Resume
          End If
          System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
          DbXAddNew = False
          Exit Function
        Else
          Resume
        End If
      Case 3218
        lockRetries = lockRetries + 1 '08.03.04
        If lockRetries > 10 Then '08.03.04
          HWS.Antwort = DoMsg(+31052, "3218/DbXAddNew - " & xRecordset.Name)
          HWS.Antwort = DoMsg(+31051)
          If HWS.Antwort = MsgBoxResult.Yes Then '08.03.04
            lockRetries = 0
            Resume
          End If
          System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
          DbXAddNew = False
          Exit Function
        Else
          Resume
        End If
      ' This branch has no Resume, so the function returns False as soon as the message is closed.
      Case Else
        DbXAddNew = False
        MsgBox("Fehler in DbXAddNew: " & Err.Number & " / " & Err.Description)

    End Select

  End Function

  ''' <summary>
  ''' Returns the largest stored value of xFeld in table xRecordset plus one, read from the
  ''' dbDRANOVAN database. For example, a maximum of 41 gives 42.
  ''' </summary>
  Function DbXGetNextID(ByVal xRecordset As String, ByVal xFeld As String) As Long
    Dim rs As DAO.Recordset
    Dim SQL As String
    Dim nextID As Long

    ' The table and field names are inserted verbatim, so callers must pass valid identifiers, not
    ' user input.
    SQL = "SELECT MAX(" & xFeld & ") AS maxID FROM " & xRecordset & ";"  '28.01.03
    rs = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, System.DBNull.Value, "", 0, Nothing)
    DbTblToCtl(rs, nextID, "maxID")
    DbXCloseRecordset(rs)
    ' nextID starts at 0 as a Long, and DbTblToCtl fills it from the maxID column before this
    ' increment.
    nextID = nextID + 1

    DbXGetNextID = nextID

  End Function

  ''' <summary>
  ''' Uses the same retry and prompt scheme as DbXExecute, applied to Recordset.Update. Returns
  ''' False only if the user declines or the error is not one of the two retried numbers.
  ''' </summary>
  Function DbXUpdate(ByRef xRecordset As DAO.Recordset) As Boolean

    On Error GoTo DBXUPDATE_ERR
    Dim lockRetries As Integer '08.03.04
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    DbXUpdate = True
    lockRetries = 0 '08.03.04
    xRecordset.Update()

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    Exit Function
DBXUPDATE_ERR:
    Select Case Err.Number
      Case 3260
        lockRetries = lockRetries + 1 '08.03.04
        If lockRetries > 10 Then '08.03.04
          HWS.Antwort = DoMsg(+31048, xRecordset.Name)
          HWS.Antwort = DoMsg(+31051)
          If HWS.Antwort = MsgBoxResult.Yes Then '08.03.04
            lockRetries = 0
            Resume
          End If
          System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
          DbXUpdate = False
          Exit Function
        Else
          Resume
        End If
      Case 3218
        lockRetries = lockRetries + 1 '08.03.04
        If lockRetries > 10 Then '08.03.04
          HWS.Antwort = DoMsg(+31052, "3218/DbXUpdate - " & xRecordset.Name)
          HWS.Antwort = DoMsg(+31051)
          If HWS.Antwort = MsgBoxResult.Yes Then '08.03.04
            lockRetries = 0
            Resume
          End If
          System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
          DbXUpdate = False
          Exit Function
        Else
          Resume
        End If
      Case Else
        DbXUpdate = False
        MessageBox.Show("[DbXUpdate]: " & Err.Number & ": " & Err.Description & " ***" & xRecordset.Name & "***")
    End Select

  End Function

  ''' <summary>
  ''' The file order is fixed. Repair in place, compact into the .NEW name, rename the original to
  ''' .BCK, rename .NEW to the original name, then delete .BCK. Each stage switches to its own
  ''' handler so a failure can be undone at the right point.
  ''' </summary>
  Sub DbXRepairDatabase(ByRef xDateinameAlt As String)
    Dim backup As String
    Dim dateiNameNeu As String
        On Error GoTo DbXRepairDatabase_Err
        dateiNameNeu = Utilities.FileNewExtension(xDateinameAlt, "NEW")
        ' A leftover .NEW file stops the run before anything is changed, because the compaction
        ' would otherwise target an existing file.
        If Dir(dateiNameNeu) <> "" Then
            MsgBox("Neue Datei hat bereits existiert (" & dateiNameNeu & ")")
            Exit Sub
        End If

        backup = Utilities.FileNewExtension(xDateinameAlt, "BCK")
        ' An old backup is deleted so the later rename to the .BCK name can succeed.
        If Dir(backup) <> "" Then Kill(backup)

        DAODBEngine_definst.RepairDatabase(xDateinameAlt)
        DAODBEngine_definst.CompactDatabase(xDateinameAlt, dateiNameNeu)
        On Error GoTo DbXRepairDatabase_Ren
        Rename(xDateinameAlt, backup)  ' xdateinamealt=backup
        On Error GoTo DbXRepairDatabase_Ren1
        Rename(dateiNameNeu, xDateinameAlt)  'dateinamenneu=xdateinamealt
        On Error GoTo DbXRepairDatabase_Kill
        Kill(backup)


        Exit Sub



DbXRepairDatabase_Err:
        MsgBox(ErrorToString())
        Exit Sub

' The original file has not been renamed yet, so only the compacted copy is removed.
DbXRepairDatabase_Ren:    'backup klappt nicht
        Kill(dateiNameNeu)
        Exit Sub

' Error handling is switched off here. If the original name is present the swap went through.
' Otherwise the backup is renamed back so the database keeps its original name.
DbXRepairDatabase_Ren1:
        On Error GoTo 0
        If Dir(xDateinameAlt) <> "" Then Exit Sub  ' xDateinameAlt ist da, also: alles klar.
        Rename(backup, xDateinameAlt)
        Exit Sub

DbXRepairDatabase_Kill:
        MsgBox("Fehler beim Löschen der Backup-Datei")
        Exit Sub

    End Sub

    ''' <summary>
    ''' The mode is set by Art. "ABK" and "TEXT" look up by the numeric Nr; "NR" looks up by
    ''' abbreviation and returns the number. The result is always a String boxed as Object.
    ''' </summary>
    Function AbkErmitteln(ByVal tblAbk As DAO.Recordset, ByRef Nr As Object, Optional ByRef Art As String = "ABK", Optional ByRef Sprache As String = "", Optional ByRef AbkArt As String = "") As Object

    Dim ergebnis As String
    If IsNothing(Sprache) Then Sprache = "DE"
    Select Case Art
      Case "ABK", "TEXT"
        ' Nr is concatenated unquoted, so in these modes it must be numeric.
        tblAbk.FindFirst("Nr = " & Nr)
      Case "NR"
        If AbkArt = "" Then
          ' Single quotes are doubled so that an abbreviation such as O'K stays inside the string
          ' literal. AbkArt additionally narrows the match to one Art value.
          tblAbk.FindFirst("[Abk] = '" & Replace(Trim(Nr), "'", "''") & "'")
        Else
          tblAbk.FindFirst("[Abk] = '" & Replace(Trim(Nr), "'", "''") & "' AND Art = '" & Replace(Trim(AbkArt), "'", "''") & "'")
        End If
      Case Else
        HWS.X = DoMsg(+31031, "Proc AbkErmitteln")
    End Select

    If tblAbk.NoMatch Then

      ' An Nr of -1 is the one silent miss; it returns an empty string. Any other miss shows a
      ' message and returns the unassigned string.
      If IsNumeric(Nr) AndAlso Nr = -1 Then
        ergebnis = ""
      Else
        HWS.X = DoMsg(+31010, "[Abk ermitteln] " & Art & "=" & Nr)
      End If
    Else
      Select Case Art
        Case "ABK"
          DbTblToKon(tblAbk, ergebnis, "Abk")
        Case "TEXT"
          ' Only "EN" selects TextEN; every other language code falls back to the German Text
          ' column.
          Select Case Sprache
            Case "DE"
              DbTblToKon(tblAbk, ergebnis, "Text")
            Case "EN"
              DbTblToKon(tblAbk, ergebnis, "TextEN")
            Case Else
              DbTblToKon(tblAbk, ergebnis, "Text")
          End Select
        Case "NR"
          DbTblToKon(tblAbk, ergebnis, "Nr")
        Case Else
          HWS.X = DoMsg(+31031, "Proc AbkErmitteln")

      End Select
    End If
    AbkErmitteln = ergebnis
  End Function

  ''' <summary>
  ''' The target is cleared first, then rebuilt item by item with each source item's text and its
  ''' ItemData value.
  ''' </summary>
  Public Sub ComboCopy(ByRef xQuelle As System.Windows.Forms.ComboBox, ByRef xZiel As System.Windows.Forms.ComboBox)

    xZiel.Items.Clear()
    For i = 0 To xQuelle.Items.Count - 1
      xZiel.Items.Add(New Compatibility.VB6.ListBoxItem(Compatibility.VB6.Support.GetItemString(xQuelle, i), Compatibility.VB6.Support.GetItemData(xQuelle, i)))
    Next i
  End Sub

  ''' <summary>
  ''' Moves the grid's current cell row by row down column xCol. When a match is found the cell
  ''' stays on that row, because the loop exits after the increment.
  ''' </summary>
  Function GridFindText(ByRef xGrid As Object, ByVal xFindtext As String, ByVal xCol As Long) As Integer
    Dim gefunden As Boolean
    Dim row As Long
    row = 0
    gefunden = False
    While (row < xGrid.rows) And (Not gefunden)
      xGrid.col = xCol
      xGrid.row = row
      If xGrid.text = xFindtext Then gefunden = True
      row = row + 1
    End While

    ' CInt of a Boolean gives -1 for found and 0 for not found.
    GridFindText = CInt(gefunden)

  End Function

  ''' <summary>
  ''' Every item whose start matches xFindText sets SelectedIndex, so the last matching item stays
  ''' selected. An empty xFindText matches every item, which selects the last entry.
  ''' </summary>
  Sub ComboFindKey(ByRef xCombo As System.Windows.Forms.ComboBox, ByRef xKeyAscii As Short, ByRef xFindText As String)
    i = 0
    Do While i < xCombo.Items.Count
      If Left(xCombo.Items.Item(CInt(i)).ToString, Len(xFindText)) = xFindText Then xCombo.SelectedIndex = CInt(i)
      i = i + 1
    Loop

  End Sub

  Sub ComboFindText(ByRef xCombo As System.Windows.Forms.ComboBox, ByRef xKeyAscii As Short, ByRef xFindText As String)

    ' - Findet Eintrag einer ComboBox beim Eintippen von Zeichen

    On Error GoTo ComboFindText_Err

    ' The key is accumulated into the caller's ByRef search text. Key 0 leaves the text unchanged,
    ' 8 removes the last character, and any other key code is appended as a character.
    Select Case xKeyAscii
      Case 0
      Case 8  ' Backspace
        ' On an empty search text Left gets a length of -1 and raises an error. The handler's
        ' Resume Next then continues with the text unchanged.
        xFindText = Left(xFindText, Len(xFindText) - 1)
      Case Else
        xFindText = xFindText & Chr(xKeyAscii)
    End Select

    gefunden = xCombo.FindStringExact((xFindText))
    ' On an exact match, which FindStringExact tests without regard to case, the caret is put
    ' after the typed text. Otherwise the part of the box text after the typed length is selected.
    If Not gefunden = -1 Then
      xCombo.Text = xFindText
      xCombo.Select(Len(xFindText), 0)  'Cursor ans Ende
    Else
      xCombo.Select(Len(xFindText), Len(xCombo.Text) - Len((xFindText)))
    End If

    ' Zeroing the ByRef key code tells the calling key handler that the keystroke has been
    ' consumed.
    xKeyAscii = 0
    Exit Sub

ComboFindText_Err:
    Resume Next

  End Sub

  ''' <summary>
  ''' Returns 0 when the combo's text exactly matches an item, ignoring case, and -1 when it does
  ''' not.
  ''' </summary>
  Function ComboLostFocus(ByRef xCombo As System.Windows.Forms.ComboBox, ByRef xMeldung As String) As Short
    Dim gefunden As Int32
    gefunden = xCombo.FindStringExact(xCombo.Text)
    If gefunden > -1 Then
      Return 0
    Else
      Return -1 ' arbeiten mit Short-Werten
    End If
  End Function

  ''' <summary>
  ''' Each replacement turns one character into two. For example, "Größe" becomes "Groesse".
  ''' </summary>
  Function Convert8BitTo7Bit(ByVal xZeile As String) As String
    Dim Zeile As String
    Zeile = xZeile
    Zeile = ReplaceString(Zeile, "ä", "ae", 0)
    Zeile = ReplaceString(Zeile, "ö", "oe", 0)
    Zeile = ReplaceString(Zeile, "ü", "ue", 0)
    Zeile = ReplaceString(Zeile, "Ä", "Ae", 0)
    Zeile = ReplaceString(Zeile, "Ö", "Oe", 0)
    Zeile = ReplaceString(Zeile, "Ü", "Ue", 0)
    Zeile = ReplaceString(Zeile, "ß", "ss", 0)

    Convert8BitTo7Bit = Zeile
  End Function


  ''' <summary>
  ''' The argument is ByRef and is changed in place, so the caller's string is converted as well as
  ''' returned.
  ''' </summary>
  Function ConvertANSItoASCII(ByRef zeileASCII As String) As String

    Do
      pos = InStr(1, zeileASCII, Chr(228))
      ' The Mid$ statement overwrites a single character, so the length and later positions stay
      ' the same. Each loop repeats until InStr finds no more of its character code.
      If pos > 0 Then Mid$(zeileASCII, pos) = Chr(132)
    Loop While pos <> 0

    Do
      pos = InStr(1, zeileASCII, Chr(246))
      If pos > 0 Then Mid$(zeileASCII, pos) = Chr(148)
    Loop While pos <> 0

    Do
      pos = InStr(1, zeileASCII, Chr(252))
      If pos > 0 Then Mid$(zeileASCII, pos) = Chr(129)
    Loop While pos <> 0

    Do
      pos = InStr(1, zeileASCII, Chr(196))
      If pos > 0 Then Mid$(zeileASCII, pos) = Chr(142)
    Loop While pos <> 0

    Do
      pos = InStr(1, zeileASCII, Chr(214))
      If pos > 0 Then Mid$(zeileASCII, pos) = Chr(153)
    Loop While pos <> 0

    Do
      pos = InStr(1, zeileASCII, Chr(220))
      If pos > 0 Then Mid$(zeileASCII, pos) = Chr(154)
    Loop While pos <> 0

    Do
      pos = InStr(1, zeileASCII, Chr(223))
      If pos > 0 Then Mid$(zeileASCII, pos) = Chr(225)
    Loop While pos <> 0

    ConvertANSItoASCII = zeileASCII

  End Function

  ''' <summary>
  ''' This works on a copy, so unlike ConvertANSItoASCII the caller's string is left unchanged.
  ''' </summary>
  Function ConvertANSItoHTML(ByRef ZeileANSI As String) As String
    Dim zeileHTML As String

    zeileHTML = ZeileANSI

    Do
      pos = InStr(1, zeileHTML, Chr(228))
      ' The search restarts at position 1 on each pass. The entities contain no replaced
      ' character, so each loop ends once all are gone. "Ma" & Chr(223) becomes "Ma&szlig;".
      If pos > 0 Then zeileHTML = Left$(zeileHTML, pos - 1) & "&auml;" & Right$(zeileHTML, Len(zeileHTML) - pos)
    Loop While pos <> 0

    Do
      pos = InStr(1, zeileHTML, Chr(246))
      If pos > 0 Then zeileHTML = Left$(zeileHTML, pos - 1) & "&ouml;" & Right$(zeileHTML, Len(zeileHTML) - pos)
    Loop While pos <> 0

    Do
      pos = InStr(1, zeileHTML, Chr(252))
      If pos > 0 Then zeileHTML = Left$(zeileHTML, pos - 1) & "&uuml;" & Right$(zeileHTML, Len(zeileHTML) - pos)
    Loop While pos <> 0

    Do
      pos = InStr(1, zeileHTML, Chr(196))
      If pos > 0 Then zeileHTML = Left$(zeileHTML, pos - 1) & "&Auml;" & Right$(zeileHTML, Len(zeileHTML) - pos)
    Loop While pos <> 0

    Do
      pos = InStr(1, zeileHTML, Chr(214))
      If pos > 0 Then zeileHTML = Left$(zeileHTML, pos - 1) & "&Ouml;" & Right$(zeileHTML, Len(zeileHTML) - pos)
    Loop While pos <> 0

    Do
      pos = InStr(1, zeileHTML, Chr(220))
      If pos > 0 Then zeileHTML = Left$(zeileHTML, pos - 1) & "&Uuml;" & Right$(zeileHTML, Len(zeileHTML) - pos)
    Loop While pos <> 0

    Do
      pos = InStr(1, zeileHTML, Chr(223))
      If pos > 0 Then zeileHTML = Left$(zeileHTML, pos - 1) & "&szlig;" & Right$(zeileHTML, Len(zeileHTML) - pos)
    Loop While pos <> 0

    ConvertANSItoHTML = zeileHTML

  End Function


End Module

' Holds general helpers. Path helpers split a Windows file name at its last backslash, last colon
' or final dot. ExtractFldFromStr and ExtractZeile pull the n-th separator-delimited field or CRLF
' line out of a string and return the marker "\\\" when it does not exist. Other helpers test
' whether a directory exists and look up open forms by name, and the two print routines only check
' their alignment and style arguments. The position counters start and ende are not local to the
' functions that use them, so ExtractFldFromStr, ExtractZeile, ExtractLaufwerk and ExtractPfad
' overwrite one another's values and nothing carries over between calls.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Security.AccessControl
Partial Module Utilities

    ''' <summary>
    ''' Only the alignment is checked. Any value other than the three known ones is passed to DoMsg
    ''' with number 31031, and the result is stored in HWS.X.
    ''' </summary>
    Public Sub DruckenFeld(ByRef Feld As Object, ByRef Ausrichtung As String, ByRef Stil As String, ByRef Weite As Short)
        Select Case Ausrichtung
            Case "LINKS"
            Case "RECHTS"
            Case "MITTE"
            Case Else
                HWS.X = DoMsg(31031, "DruckenFeld / " & Ausrichtung, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' Alignment and style are each checked against three known values, and anything else shows a
    ''' message box. A recognised value triggers no further action.
    ''' </summary>
    Public Sub DruckenZeile(ByRef Zeile As String, ByRef Ausrichtung As String, ByRef Stil As String, ByRef Abstand As Single, ByRef LiRand As Short)

        Select Case Ausrichtung
            Case "MITTE"
            Case "RECHTS"
            Case "LINKS"
            Case Else
                MsgBox("unbekannte Text-Ausrichtung")
        End Select

        Select Case Stil
            Case "NORMAL"
            Case "KURSIV"
            Case "FETT"
            Case Else
                MsgBox("unbekannter Text-Stil")
        End Select

        If Abstand <> -1 Then

        End If
    End Sub

    ''' <summary>
    ''' GetAttr raises an error for a path that does not exist, and the handler turns that into
    ''' False. The result is a boxed Boolean, not a typed Boolean.
    ''' </summary>
    Public Function ExistDir(ByRef Pfad As String) As Object
        On Error GoTo hell

        If GetAttr(Pfad) And vbDirectory Then
            Dim SuchDir As String
            SuchDir = Dir(Pfad, vbDirectory)
            ExistDir = SuchDir <> ""
        Else
            ExistDir = False
        End If
ende:
        Exit Function
hell:
        ExistDir = False
        Resume ende
    End Function

    ''' <summary>
    ''' Returns the name between the last backslash and the extension. The dot is searched only in
    ''' the last five characters, so "C:\daten\bericht.txt" (length 20) searches from 16, finds the
    ''' dot at 17 and returns Mid(…, 10, 7) = "bericht". A dot earlier than that stays part of the
    ''' name.
    ''' </summary>
    Public Function ExtractFileName(ByRef Dateiname As String) As String
        Dim posrückwärtsstrich, punkt As Short
        ' Each pass moves past the next backslash, so the loop ends at the last one, or at 0 when
        ' there is none.
        Do While InStr(posrückwärtsstrich + 1, Dateiname, "\") > 0
            posrückwärtsstrich = InStr(posrückwärtsstrich + 1, Dateiname, "\")
        Loop
        punkt = InStr(Math.Max(1, Len(Dateiname) - 4), Dateiname, ".")
        If punkt = 0 Then
            punkt = Len(Dateiname) + 1
        End If
        ExtractFileName = Mid(Dateiname, posrückwärtsstrich + 1, (punkt - posrückwärtsstrich) - 1)
    End Function

    Public Function ExtractFileNameWithExt(ByVal Dateiname As String) As String
        Dim posrückwärtsstrich As Short


        Do While InStr(posrückwärtsstrich + 1, Dateiname, "\") > 0
            posrückwärtsstrich = InStr(posrückwärtsstrich + 1, Dateiname, "\")
        Loop

        ' Passing the full length as the count simply takes everything after the last backslash.
        ExtractFileNameWithExt = Mid(Dateiname, posrückwärtsstrich + 1, Len(Dateiname))
    End Function

    ''' <summary>
    ''' gewFeld is 1-based. A negative value counts from the end, with -1 meaning the last field.
    ''' </summary>
    Public Function ExtractFldFromStr(ByRef Vollzeile As String, ByRef gewFeld As Short, ByRef Trennzeichen As String) As String
        Dim TZ2 As String
        Dim TZ As Object
        TZ2 = ""
        Select Case Trennzeichen
            Case "S"
                TZ = "/"
            Case "T"
                TZ = ";"
            Case "E"
                TZ = "="
            Case "D"
                TZ = "-"
            Case "C"
                TZ = ","

            Case "TC"
                TZ = ","
                TZ2 = ";"

            Case "X"
                TZ = Chr(9)
            Case "P"
                TZ = "("
                TZ2 = ")"

            Case "B"
                TZ = " "
            Case "A"
                TZ = "&"
            Case "O"
                TZ = ":"
            Case "CRLF"
                TZ = Chr(13) & Chr(10)
            Case "U"
                TZ = "_"
            ' An unknown code is used literally as the separator, so multi-character separators
            ' work as well.
            Case Else
                TZ = Trennzeichen
        End Select
        Dim AnzTZ As Integer
        AnzTZ = gewFeld
        Dim i As Integer
        If gewFeld < 0 Then
            Dim Anz As Object
            Anz = 0
            ' Counts separator occurrences, plus single TZ2 characters, to get the field count.
            ' For "a;b;c" with "T" and -1 this gives Anz = 3 and AnzTZ = 3 + 1 - 1 = 3.
            For i = 1 To Len(Vollzeile)
                If Mid(Vollzeile, i, Len(TZ)) = TZ Then
                    Anz = Anz + 1
                ElseIf Mid(Vollzeile, i, 1) = TZ2 Then
                    Anz = Anz + 1
                End If
            Next
            Anz = Anz + 1
            AnzTZ = Anz + 1 + gewFeld
        End If
        If AnzTZ <= 0 Then
            ExtractFldFromStr = "\\\"
            Exit Function

        End If
        ende = 0
        Feld = 0
        lenTZ = Len(TZ)
        e1 = InStr(ende + 1, Vollzeile, TZ)
        If TZ2 <> "" Then
            e2 = InStr(ende + 1, Vollzeile, TZ2)

        Else
            e2 = 0
        End If
        ' Each pass advances one field and keeps the earlier of the two separators as its end. For
        ' "a;b;c" and field 2, the fields end at 2 and then 4, so Mid(…, 3, 1) returns "b".
        Do While (e1 > 0 Or e2 > 0) And Feld < AnzTZ
            Feld = Feld + 1
            If ende = 0 Then
                start = 1
            Else
                start = ende + lenTZ
            End If

            ende = InStr(start, Vollzeile, TZ)
            If TZ2 <> "" Then
                ende2 = InStr(start, Vollzeile, TZ2)
                If (ende2 < ende Or ende = 0) And ende2 > 0 Then
                    ende = ende2
                End If
            End If
            e1 = InStr(ende + 1, Vollzeile, TZ)
            If TZ2 <> "" Then
                e2 = InStr(ende + 1, Vollzeile, TZ2)

            Else
                e2 = 0
            End If
        Loop
        ' When the loop ran out of separators one field short, the requested field is the tail
        ' after the last separator. For field 3 of "a;b;c" that is "c". A trailing separator
        ' leaves an empty tail, which yields "\\\".
        If Feld < AnzTZ Then
            If Feld = AnzTZ - 1 And Len(Vollzeile) - ende > 0 Then
                If Right(Vollzeile, lenTZ) = TZ Then
                    ExtractFldFromStr = Right(Vollzeile, Len(Vollzeile) - ende - (lenTZ - 1))
                Else
                    ExtractFldFromStr = Right(Vollzeile, Len(Vollzeile) - ende - (lenTZ - 1))
                End If
            Else
                ExtractFldFromStr = "\\\"
            End If
        Else
            ExtractFldFromStr = Mid(Vollzeile, start, ende - start)
        End If
    End Function


    Public Function ExtractFormName(ByRef xForm As System.Windows.Forms.Form) As String
        ' The "frm" prefix test matches how FensterGeladen strips three leading characters when
        ' comparing names.
        If Left(xForm.Name, 3) = "frm" Then
            ExtractFormName = Right(xForm.Name, Len(xForm.Name) - 3)
        Else
            ExtractFormName = xForm.Name
        End If
    End Function

    ''' <summary>
    ''' Returns everything up to and including the last colon, or "" if there is no colon.
    ''' </summary>
    Public Function ExtractLaufwerk(ByRef Dateiname As String) As String
        start = 0
        Do While InStr(start + 1, Dateiname, ":") > 0
            start = InStr(start + 1, Dateiname, ":")
        Loop
        ExtractLaufwerk = VB.Left(Dateiname, start)
    End Function

    ''' <summary>
    ''' Returns the directory part including its trailing backslash, e.g. "C:\daten\" for
    ''' "C:\daten\bericht.txt", or "" if there is no backslash.
    ''' </summary>
    Public Function ExtractPfad(ByRef Dateiname As String) As String
        start = 0
        Do While InStr(start + 1, Dateiname, "\") > 0
            start = InStr(start + 1, Dateiname, "\")
        Loop
        ExtractPfad = VB.Left(Dateiname, start)
    End Function

    Public Function ExtractZeile(ByRef MemoFeld As String, ByRef gewZeile As Short) As String
        ende = 0
        Zeile = 0
        Do While InStr(ende + 1, MemoFeld, Chr(13) & Chr(10)) > 0 And Zeile < gewZeile
            Zeile = Zeile + 1
            If ende = 0 Then
                start = 1
            Else
                start = ende + 2
            End If
            ende = InStr(start, MemoFeld, Chr(13) & Chr(10))

        Loop
        If Zeile < gewZeile Then
            If Zeile = gewZeile - 1 And Len(MemoFeld) - ende > 0 Then
                If ende = 0 Then ExtractZeile = MemoFeld Else ExtractZeile = Right(MemoFeld, Len(MemoFeld) - ende - 1)
            Else
                ExtractZeile = "\\\"
            End If
            Exit Function
        End If
        ExtractZeile = Mid(MemoFeld, start, ende - start)
    End Function

    ''' <summary>
    ''' Returns -1 or 0 rather than a Boolean. The name must match exactly.
    ''' </summary>
    Public Function FensterSichtbar(ByRef xName As String) As Short

        FensterSichtbar = 0

        For i = My.Application.OpenForms.Count - 1 To 0 Step -1
            If My.Application.OpenForms.Item(i).Name = xName And My.Application.OpenForms.Item(i).Visible = True Then
                FensterSichtbar = -1
                Exit For
            End If
        Next i

        Exit Function
        Resume Next
    End Function

    Public Function FensterFocused(ByRef xName As String) As Boolean

        FensterFocused = False

        For i = My.Application.OpenForms.Count - 1 To 0 Step -1
            ' Control.Focused is true only when the form itself holds input focus, not one of its
            ' child controls.
            If My.Application.OpenForms.Item(i).Name = xName And My.Application.OpenForms.Item(i).Focused = True Then
                FensterFocused = True
                Exit For
            End If
        Next i

        Exit Function
        Resume Next
    End Function

    ''' <summary>
    ''' Matches either the exact name or the name without its first three characters, so "frmKunde"
    ''' also matches "Kunde".
    ''' </summary>
    Public Function FensterGeladen(ByRef xName As String, Optional ByRef xFensterRef As Object = Nothing) As Short
        FensterGeladen = 0
        For i = My.Application.OpenForms.Count - 1 To 0 Step -1
            Dim l As Short : l = Len(My.Application.OpenForms.Item(i).Name)
            If l >= 3 Then l = l - 3 Else l = 0
            ' The loop does not stop at a match. With several matching forms, xFensterRef ends up
            ' referring to the one with the lowest index.
            If My.Application.OpenForms.Item(i).Name = xName Or Right(My.Application.OpenForms.Item(i).Name, l) = xName Then
                FensterGeladen = -1
                xFensterRef = Control.FromHandle(My.Application.OpenForms.Item(i).Handle) 'hat 'mal funktioniert ist aber nicht sicher


            End If
        Next i

        Exit Function
        Resume Next
    End Function

End Module

Option Strict Off
Option Explicit On

Module String_Utilities
    '
    ' PROGRAMMNAME: string_utilities
    ' ï..AUFGABE  : string_utilities provides small procedures which are useful
    '               when handing any kind of strings
    ' ï..FUNKTION(EN):
    '    ï..Kill_Tabs: substitute every tab in a string by equivalent amount of
    '       spaces to satisfy format of 8 characters space for a single Tab
    '    ï..String_Replace: replace a substring by another substring everywere in
    '       the string
    '    ï..String_Compare: do a binary compare of a string to a searchword can 
    '       be used to compare if the searchword starts with "*" or not ?
    '    ï..Split_String: A converting string ges_zeile using startpos, into 
    '       Valid_Set into Parameters String parameters(255)
    '    ï..LeadingZeros
    '

    Function Kill_Tabs(ByRef mit_tabs As String) As String
        'converts a string containing tabs ("\t") into a string
        'with equivalent amounts of spaces (" ").
        '
        '         mit_tabs = string to be converted (with tabs)
        '        ohne_tabs = return string without tabs
        Dim abs_position, tab_position, shift_position As Object
        abs_position = 1
        tab_position = 0
        Dim ohne_tabs As String = ""
        ' Empty input skips the loop and returns "".
        Dim end_pos As Object = Len(mit_tabs) + 1 'einmal pro Zeile
        While abs_position < end_pos
            Do While (Mid(mit_tabs, abs_position, 1) <> vbTab) And (abs_position < end_pos)
                ohne_tabs = ohne_tabs & Mid(mit_tabs, abs_position, 1)
                abs_position = abs_position + 1
            Loop
            Do While (Mid(mit_tabs, abs_position, 1) = vbTab) And (abs_position < end_pos)
                ' 1 Tab = 8 Spaces
                shift_position = CShort((Int((abs_position + tab_position - 1) / 8) + 1) * 8)
                Dim I As Object
                For I = abs_position + tab_position To shift_position
                    ohne_tabs = ohne_tabs & " "
                Next I
                tab_position = shift_position - abs_position
                abs_position = abs_position + 1
            Loop
        End While
        Kill_Tabs = ohne_tabs
    End Function

    ''' <summary>
    ''' Longer input keeps its rightmost Laenge characters, and shorter input is not padded. Every
    ''' space, not just leading ones, becomes "0", and Zeile is changed for the caller too. Example:
    ''' " 12 3" with 5 gives "01203".
    ''' </summary>
    Public Function LeadingZeros(ByRef Zeile As String, ByRef Laenge As Short) As String
        Dim il As Object
        If Len(Zeile) > Laenge Then
            Zeile = Right(Zeile, Laenge)
        End If
        For il = 1 To Len(Zeile)
            If Mid(Zeile, il, 1) = " " Then
                Mid(Zeile, il, 1) = "0"
            End If
        Next il
        LeadingZeros = Zeile
    End Function

    Function Split_String(ByRef ges_zeile As String, ByRef Start_Pos As Object, ByRef Valid_Set As String) As Short
        '
        'A converting string ges_zeile using startpos, into into parameters
        '
        ' LÃ¤nge des String auf 255 festgelegt! -> Spezialfall?
        '         ges_zeile = String parameters(255)
        '         Start_Pos = Short

        ' Class Attribute List:
        '     abs_position     = Long
        ' Parameters      = String parameters(255?)
        '         Valid_Set = some of the ASCII-characters (32..90) will be not duplicated !
        '           B       = only Blanks (Canceling)
        '           C       = Blanks,"," and "." (Canceling)
        '           E       = only Equal (Not Canceling)
        '           H       = only Hyphen (Not Canceling)
        '           S       = only Slash (Canceling)
        '           K       = only Komma (Not Canceling)
        '                     any other character means all others (canceling) 

        Dim Set_of_separators As String
        ' Index 0 is unused; more than 255 parameters raise an index error.
        Dim Parameters(255) As String
        Dim I, abs_position As Object
        Dim end_pos As Object
        Dim Parameter_string, parameter_pos, bis As Object
        ' Any other Valid_Set leaves Set_of_separators as Nothing. InStr then finds no separator,
        ' and the rest of the line becomes one parameter.
        Select Case Valid_Set
            Case "B"
                Set_of_separators = " "
            Case "C"
                Set_of_separators = " .,"
            Case "E"
                Set_of_separators = "="
            Case "H"
                Set_of_separators = "-"
            Case "S"
                Set_of_separators = "/"
            Case "K"
                Set_of_separators = ","
        End Select
        Parameter_string = False

        For I = 1 To bis
            Parameters(I) = ""
        Next I

        abs_position = Start_Pos
        parameter_pos = 1

        end_pos = Len(ges_zeile) + 1

        While abs_position < end_pos

            ' Control characters are overwritten with blanks in the caller's string.
            If Mid(ges_zeile, abs_position, 1) < " " Then
                Mid(ges_zeile, abs_position, 1) = " "
            End If

            While InStr(Set_of_separators, Mid(ges_zeile, abs_position, 1)) > 0 And abs_position < end_pos
                abs_position = abs_position + 1
            End While

            While InStr(Set_of_separators, Mid(ges_zeile, abs_position, 1)) = 0 And abs_position < end_pos
                Parameters(parameter_pos) = Parameters(parameter_pos) & Mid(ges_zeile, abs_position, 1)
                abs_position = abs_position + 1
            End While

            parameter_pos = parameter_pos + 1

            ' A parameter starting with a quote keeps its slot, and the following words are
            ' appended after one space until a word ends with a quote. Example with "B": x "a b" y
            ' gives x, "a b" and y, with the quotes kept.
            If Mid(Parameters(parameter_pos - 1), 1, 1) = """" Then
                parameter_pos = parameter_pos - 1
                If Mid(Parameters(parameter_pos), Len(Parameters(parameter_pos)), 1) <> """" Then
                    Parameters(parameter_pos) = Parameters(parameter_pos) & " "
                End If
            End If
            If Len(Parameters(parameter_pos)) > 0 Then
                If Mid(Parameters(parameter_pos), Len(Parameters(parameter_pos)), 1) = """" Then
                    parameter_pos = parameter_pos + 1
                End If
            End If
        End While
        ' Trailing separators add one empty parameter to the count, so "a " with "B" returns 2.
        Split_String = parameter_pos - 1
    End Function

    Function String_Compare(ByRef Originalzeile As String, ByRef Suchwort As String, ByRef Operand As String) As Short
        'does a binary compare of first part of a string to a searchword
        'Parameters String Originalzeile = maxlen 100 ???? !!!!
        '           Suchwort = max 25 ???? !!!!
        'can also be used to compare if the searchword starts with "*" or not
        'can be used for searchword in 10-key-Kennzahl or numeric KEY-sort.
        ' max length of strings to compare is 100 Bytes
        '

        'IF      Parameters = watch-words must match in full length if original string contains no "*"-char
        '        Operand = "EQ" = case searchword ends with "*" , than the original must have
        '                         the same string as long as the length of the searchword - 1 (char *)
        'IF            OR = other case 
        '   Parameters = watch-words must match only in length of beginning of original
        '                as long as length of watch-word minus lastchar("*")
        'ELSE = other case, return value -1 = no
        'set accordingly for =<, >, <, >, >=, <= similar idea.
        ' the set of valid ASCII characters for SUCHWORT/ORIGINALZEILE are between small a (97) till up to small y (121).
        ' Therefore only this range should be searched.

        Dim Length As Object
        Dim Result As Short
        ' -1 means true and 0 means false.
        Result = 0 'False
        ' An empty Suchwort makes Mid start at 0, which raises an error.
        If Mid(Suchwort, Len(Suchwort), 1) = "*" Then
            Length = Len(Suchwort) - 1 'or (InStr(Suchwort, "*") - 1)
        Else
            Length = Len(Suchwort)
        End If

        ' A trailing "*" turns EQ into a prefix test; without it the lengths must match as well.
        ' Example: "ab*" matches "abc", but "ab" does not.
        If Operand = "EQ" Then
            If Left(Suchwort, Length) = Left(Originalzeile, Length) Then
                If Mid(Suchwort, Len(Suchwort), 1) = "*" Or Len(Originalzeile) = Length Then
                    Result = -1 'is TRUE
                End If
            End If
        End If
        ' LE and GT compare only the first Length characters; any other operand returns 0.
        If Operand = "LE" Then
            If Left(Originalzeile, Length) <= Left(Suchwort, Length) Then
                Result = -1
            End If
        End If
        If Operand = "GT" Then
            If Left(Originalzeile, Length) > Left(Suchwort, Length) Then
                Result = -1 'is TRUE
            End If
        End If
        String_Compare = Result
    End Function

    Function String_Replace(ByRef Zeile As String, ByRef StrAlt As String, ByRef StrNeu As String) As String
        'String_REPLACE is a Strings-library-Proc for Expert 2.1 in P-RIGHTS,
        'it replaces a substring by another substring everywhere in a string
        'PARAMETERS    Zeile        = maxlen 100 _NUMBERED(01,Maxlen)
        '              StrAlt       = maxlen 100
        '              StrNeu       = maxlen 100
        '

        Dim Abs_Position As Integer
        Dim Neu_Zeile As Object
        Abs_Position = 1
        ' The working copy leaves Zeile itself unchanged.
        Neu_Zeile = Zeile

        Do While InStr(Abs_Position, Neu_Zeile, StrAlt) > 0
            Dim Fund_Position As Integer = InStr(Abs_Position, Neu_Zeile, StrAlt)
            Neu_Zeile = Left(Neu_Zeile, InStr(Abs_Position, Neu_Zeile, StrAlt) - 1) & StrNeu & Right(Neu_Zeile, Len(Neu_Zeile) - Len(StrAlt) - InStr(Abs_Position, Neu_Zeile, StrAlt) + 1)
            ' Searching resumes after the inserted text, so a StrNeu that contains StrAlt is not
            ' replaced again. Example: "a" to "aa" in "aba" gives "aabaa".
            Abs_Position = Fund_Position + Len(StrNeu)
        Loop

        Return Neu_Zeile
    End Function

End Module

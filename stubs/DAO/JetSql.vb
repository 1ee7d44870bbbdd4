' Stand-in for the DAO 3.6 type library: the part of the Jet engine that rewrote Jet SQL before it reached the
' ODBC server (only the constructs this program's SQL uses), and the evaluation of Find criteria in memory.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Namespace DAO

    Friend Module JetSql

        ' Jet SQL -> MySQL: SELECT TOP n -> LIMIT n, DISTINCTROW dropped, [name] -> `name`, #m/d/yyyy# -> 'yyyy-mm-dd',
        ' LIKE '*x?' -> LIKE '%x_', DELETE * FROM / DELETE t.* FROM -> DELETE FROM, IIf( -> IF(.
        Friend Function Translate(ByVal sql As String) As String
            Dim sb As New StringBuilder()
            Dim i As Integer = 0
            Dim n As Integer = sql.Length
            Dim lastWord As String = ""
            Dim wordsSeen As Integer = 0
            Dim limit As String = Nothing
            ' A saved query names the fields it takes from tables it joins "Table.Field"; a SELECT on that query
            ' alone reads them under those names, which the server sees as one quoted name.
            Dim source As String = Nothing
            If Regex.Matches(sql, "\bFROM\b", RegexOptions.IgnoreCase).Count = 1 AndAlso Not Regex.IsMatch(sql, "\bJOIN\b", RegexOptions.IgnoreCase) Then
                Dim fm As Match = Regex.Match(sql, "\bFROM\s+(\w+)\s*(?:WHERE\b|ORDER\b|GROUP\b|;|$)", RegexOptions.IgnoreCase)
                If fm.Success Then source = fm.Groups(1).Value
            End If
            While i < n
                Dim c As Char = sql(i)
                If c = "'"c OrElse c = """"c Then
                    Dim j As Integer = i + 1
                    Dim body As New StringBuilder()
                    While j < n
                        If sql(j) = c Then
                            If j + 1 < n AndAlso sql(j + 1) = c Then
                                body.Append(c).Append(c) : j += 2 : Continue While
                            End If
                            Exit While
                        End If
                        body.Append(sql(j)) : j += 1
                    End While
                    Dim text As String = body.ToString()
                    If lastWord = "LIKE" Then text = LikeToMySql(text)
                    sb.Append(c).Append(text)
                    If j < n Then sb.Append(c)
                    i = j + 1
                    lastWord = ""
                ElseIf c = "["c Then
                    Dim j As Integer = sql.IndexOf("]"c, i)
                    If j < 0 Then j = n
                    sb.Append("`").Append(sql.Substring(i + 1, j - i - 1)).Append("`")
                    i = j + 1
                    lastWord = ""
                ElseIf c = "`"c Then
                    Dim j As Integer = sql.IndexOf("`"c, i + 1)
                    If j < 0 Then j = n - 1
                    sb.Append(sql, i, j - i + 1)
                    i = j + 1
                    lastWord = ""
                ElseIf c = "#"c Then
                    Dim j As Integer = sql.IndexOf("#"c, i + 1)
                    Dim d As DateTime
                    If j > i AndAlso TryJetDate(sql.Substring(i + 1, j - i - 1), d) Then
                        sb.Append("'").Append(MySqlDate(d)).Append("'")
                        i = j + 1
                    Else
                        sb.Append(c) : i += 1
                    End If
                    lastWord = ""
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Dim j As Integer = i
                    While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                        j += 1
                    End While
                    Dim word As String = sql.Substring(i, j - i)
                    Dim up As String = word.ToUpperInvariant()
                    wordsSeen += 1
                    If up = "DISTINCTROW" Then
                        ' Jet's DISTINCTROW only drops rows duplicated by a join; the program's joins are look-ups
                        i = SkipSpaces(sql, j)
                        Continue While
                    End If
                    ' Only the digits after the first TOP become the single LIMIT, which is
                    ' appended to the end of the whole statement. Unlike Jet's TOP n, rows tied
                    ' with the last one in the ORDER BY are not added. TOP n PERCENT is not turned
                    ' into a share of the rows, and the word PERCENT is left in the text. A later
                    ' TOP, for example in a subquery, is passed through unchanged.
                    If up = "TOP" AndAlso limit Is Nothing AndAlso (lastWord = "SELECT" OrElse lastWord = "DISTINCT") Then
                        Dim k As Integer = SkipSpaces(sql, j)
                        Dim m As Integer = k
                        While m < n AndAlso Char.IsDigit(sql(m))
                            m += 1
                        End While
                        If m > k Then
                            limit = sql.Substring(k, m - k)
                            i = SkipSpaces(sql, m)
                            Continue While
                        End If
                    End If
                    If up = "DELETE" Then
                        Dim mm As Match = Regex.Match(sql.Substring(j), "^\s+(?:[\w\[\]`]+\.)?\*\s+(?=FROM\b)", RegexOptions.IgnoreCase)
                        If mm.Success Then
                            sb.Append(word).Append(" ")
                            i = j + mm.Length
                            lastWord = up
                            Continue While
                        End If
                    End If
                    If source IsNot Nothing AndAlso j + 1 < n AndAlso sql(j) = "."c AndAlso Char.IsLetter(sql(j + 1)) AndAlso Not String.Equals(word, source, StringComparison.OrdinalIgnoreCase) Then
                        Dim k As Integer = j + 1
                        While k < n AndAlso (Char.IsLetterOrDigit(sql(k)) OrElse sql(k) = "_"c)
                            k += 1
                        End While
                        sb.Append("`").Append(sql, i, k - i).Append("`")
                        lastWord = ""
                        i = k
                        Continue While
                    End If
                    ' Jet's IIf(cond, a, b) is MySQL's IF(cond, a, b)
                    If up = "IIF" AndAlso SkipSpaces(sql, j) < n AndAlso sql(SkipSpaces(sql, j)) = "("c Then word = "IF"
                    sb.Append(word)
                    lastWord = up
                    i = j
                ElseIf Char.IsWhiteSpace(c) Then
                    sb.Append(c) : i += 1
                Else
                    ' Any other Jet syntax is copied unchanged. This includes Jet's & for joining
                    ' text, which MySQL reads as a bitwise AND, and Jet's own functions, none of
                    ' which are rewritten.
                    sb.Append(c) : i += 1
                    If Not Char.IsDigit(c) AndAlso c <> "."c Then lastWord = ""
                End If
            End While
            Dim result As String = sb.ToString()
            If limit IsNot Nothing Then
                Dim t As String = result.TrimEnd()
                Dim semi As Boolean = t.EndsWith(";")
                If semi Then t = t.Substring(0, t.Length - 1).TrimEnd()
                result = t & " LIMIT " & limit & If(semi, ";", "")
            End If
            Return result
        End Function

        Private Function SkipSpaces(ByVal s As String, ByVal i As Integer) As Integer
            While i < s.Length AndAlso Char.IsWhiteSpace(s(i))
                i += 1
            End While
            Return i
        End Function

        ''' <summary>
        ''' Only * and ? become MySQL wildcards, and only inside a string literal written directly
        ''' after LIKE. Jet's # for one digit and [list] for a set of characters reach the server as
        ''' plain text, where Jet matched them as patterns.
        ''' </summary>
        Private Function LikeToMySql(ByVal pattern As String) As String
            Dim sb As New StringBuilder()
            For Each ch As Char In pattern
                Select Case ch
                    Case "*"c : sb.Append("%"c)
                    Case "?"c : sb.Append("_"c)
                    Case "%"c : sb.Append("\%")
                    Case "_"c : sb.Append("\_")
                    Case Else : sb.Append(ch)
                End Select
            Next
            Return sb.ToString()
        End Function

        ' Jet date literals are in US order: #m/d/yyyy#, #m/d/yyyy h:nn:ss#, #yyyy-mm-dd#, #h:nn#
        Friend Function TryJetDate(ByVal s As String, ByRef d As DateTime) As Boolean
            s = s.Trim()
            If s = "" OrElse Not Regex.IsMatch(s, "^[0-9/\-:. APMapm]+$") OrElse Not Regex.IsMatch(s, "[/\-:]") Then Return False
            Dim formats() As String = {"M/d/yyyy", "M/d/yyyy H:m:s", "M/d/yyyy H:m", "M/d/yyyy h:m:s tt", "M/d/yyyy h:m tt", "yyyy-M-d", "yyyy-M-d H:m:s", "yyyy-M-d H:m", "M/d/yy", "H:m:s", "H:m", "h:m:s tt", "h:m tt", "d.M.yyyy", "d.M.yyyy H:m:s"}
            If DateTime.TryParseExact(s, formats, CultureInfo.InvariantCulture, DateTimeStyles.NoCurrentDateDefault Or DateTimeStyles.AllowWhiteSpaces, d) Then
                If d.Year = 1 Then d = New DateTime(1899, 12, 30) + d.TimeOfDay
                Return True
            End If
            Return False
        End Function

        Friend Function MySqlDate(ByVal d As DateTime) As String
            If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
            Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        ' Jet's LIKE pattern (* ? # [list]) as a case-insensitive regular expression
        Friend Function LikeRegex(ByVal pattern As String) As Regex
            Dim sb As New StringBuilder("^")
            Dim i As Integer = 0
            While i < pattern.Length
                Dim ch As Char = pattern(i)
                Select Case ch
                    Case "*"c : sb.Append(".*")
                    Case "?"c : sb.Append(".")
                    Case "#"c : sb.Append("[0-9]")
                    Case "["c
                        Dim j As Integer = pattern.IndexOf("]"c, i + 1)
                        If j > i Then
                            Dim inner As String = pattern.Substring(i + 1, j - i - 1)
                            If inner.StartsWith("!") Then inner = "^" & inner.Substring(1)
                            sb.Append("[").Append(inner.Replace("\", "\\")).Append("]")
                            i = j
                        Else
                            sb.Append("\[")
                        End If
                    Case Else : sb.Append(Regex.Escape(ch.ToString()))
                End Select
                i += 1
            End While
            sb.Append("$")
            Return New Regex(sb.ToString(), RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        End Function

    End Module

    ' A parsed Find criterion (a Jet WHERE fragment) evaluated against one row of a Recordset.
    Friend Class JetCriteria
        Private ReadOnly _tokens As New List(Of String)
        Private _pos As Integer
        Private _row As Func(Of String, Object)

        Friend Sub New(ByVal criteria As String)
            Tokenize(If(criteria, ""))
        End Sub

        Private Sub Tokenize(ByVal s As String)
            Dim i As Integer = 0
            While i < s.Length
                Dim c As Char = s(i)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                ElseIf c = "'"c OrElse c = """"c Then
                    Dim sb As New StringBuilder("'")
                    Dim j As Integer = i + 1
                    While j < s.Length
                        If s(j) = c Then
                            If j + 1 < s.Length AndAlso s(j + 1) = c Then sb.Append(c) : j += 2 : Continue While
                            Exit While
                        End If
                        sb.Append(s(j)) : j += 1
                    End While
                    If j >= s.Length Then DaoErrors.Raise(3075, "Syntax error (missing operator) in query expression '" & s & "'.")
                    _tokens.Add(sb.ToString()) : i = j + 1
                ElseIf c = "["c Then
                    Dim j As Integer = s.IndexOf("]"c, i)
                    If j < 0 Then DaoErrors.Raise(3075, "Syntax error in query expression '" & s & "'.")
                    Dim name As String = s.Substring(i + 1, j - i - 1)
                    i = j + 1
                    ' [Table].[Field] or [Table].Field
                    While i < s.Length AndAlso s(i) = "."c
                        If i + 1 < s.Length AndAlso s(i + 1) = "["c Then
                            Dim k As Integer = s.IndexOf("]"c, i + 1)
                            name &= "." & s.Substring(i + 2, k - i - 2) : i = k + 1
                        Else
                            Dim k As Integer = i + 1
                            While k < s.Length AndAlso (Char.IsLetterOrDigit(s(k)) OrElse s(k) = "_"c)
                                k += 1
                            End While
                            name &= "." & s.Substring(i + 1, k - i - 1) : i = k
                        End If
                    End While
                    _tokens.Add("[" & name)
                ElseIf c = "#"c Then
                    Dim j As Integer = s.IndexOf("#"c, i + 1)
                    If j < 0 Then DaoErrors.Raise(3075, "Syntax error in date in query expression '" & s & "'.")
                    _tokens.Add("#" & s.Substring(i + 1, j - i - 1)) : i = j + 1
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < s.Length AndAlso Char.IsDigit(s(i + 1))) Then
                    Dim j As Integer = i
                    While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c OrElse ((s(j) = "E"c OrElse s(j) = "e"c) AndAlso j + 1 < s.Length AndAlso (Char.IsDigit(s(j + 1)) OrElse s(j + 1) = "-"c OrElse s(j + 1) = "+"c)))
                        If (s(j) = "E"c OrElse s(j) = "e"c) Then j += 1
                        j += 1
                    End While
                    _tokens.Add("0" & s.Substring(i, j - i)) : i = j
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Dim j As Integer = i
                    While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c OrElse s(j) = "."c)
                        j += 1
                    End While
                    _tokens.Add("[" & s.Substring(i, j - i).TrimEnd("."c)) : i = j
                ElseIf c = "<"c OrElse c = ">"c Then
                    If i + 1 < s.Length AndAlso (s(i + 1) = "="c OrElse (c = "<"c AndAlso s(i + 1) = ">"c)) Then
                        _tokens.Add(s.Substring(i, 2)) : i += 2
                    Else
                        _tokens.Add(c.ToString()) : i += 1
                    End If
                ElseIf "=(),-+".IndexOf(c) >= 0 Then
                    _tokens.Add(c.ToString()) : i += 1
                Else
                    DaoErrors.Raise(3075, "Syntax error in query expression '" & s & "'.")
                End If
            End While
        End Sub

        ''' <summary>
        ''' Only comparisons, LIKE, IS [NOT] NULL, AND, OR, NOT, a leading sign and parentheses are
        ''' understood. BETWEEN, IN, arithmetic, &amp; and function calls, which Jet's Find accepts,
        ''' raise errors here, either in Tokenize, in the check below or as an unknown field name.
        ''' </summary>
        Friend Function Matches(ByVal row As Func(Of String, Object)) As Boolean
            _row = row
            _pos = 0
            Dim v As Object = ParseOr()
            If _pos < _tokens.Count Then DaoErrors.Raise(3075, "Syntax error (missing operator) in criteria expression.")
            Return IsTrue(v)
        End Function

        Private Function Peek() As String
            If _pos < _tokens.Count Then Return _tokens(_pos)
            Return Nothing
        End Function

        Private Function PeekKeyword(ByVal kw As String) As Boolean
            Dim t As String = Peek()
            Return t IsNot Nothing AndAlso t.StartsWith("[") AndAlso String.Equals(t.Substring(1), kw, StringComparison.OrdinalIgnoreCase) AndAlso Not _tokens(_pos).Contains(".")
        End Function

        Private Shared Function IsTrue(ByVal v As Object) As Boolean
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return False
            If TypeOf v Is Boolean Then Return CBool(v)
            If TypeOf v Is String Then Return False
            Return Convert.ToDouble(v) <> 0
        End Function

        Private Function ParseOr() As Object
            Dim a As Object = ParseAnd()
            While PeekKeyword("OR")
                _pos += 1
                Dim b As Object = ParseAnd()
                a = IsTrue(a) OrElse IsTrue(b)
            End While
            Return a
        End Function

        Private Function ParseAnd() As Object
            Dim a As Object = ParseNot()
            While PeekKeyword("AND")
                _pos += 1
                Dim b As Object = ParseNot()
                a = IsTrue(a) AndAlso IsTrue(b)
            End While
            Return a
        End Function

        Private Function ParseNot() As Object
            If PeekKeyword("NOT") Then
                _pos += 1
                Return Not IsTrue(ParseNot())
            End If
            Return ParseComparison()
        End Function

        Private Function ParseComparison() As Object
            Dim a As Object = ParseValue()
            Dim t As String = Peek()
            If t Is Nothing Then Return a
            Select Case t
                Case "=", "<>", "<", "<=", ">", ">="
                    _pos += 1
                    Dim b As Object = ParseValue()
                    Dim c As Integer
                    ' A comparison involving Null gives False here, not Jet's Null. So NOT applied
                    ' to it gives True: NOT [x] = 1 matches a row whose x is Null, which Jet's
                    ' Find skips.
                    If Not TryCompare(a, b, c) Then Return False
                    Select Case t
                        Case "=" : Return c = 0
                        Case "<>" : Return c <> 0
                        Case "<" : Return c < 0
                        Case "<=" : Return c <= 0
                        Case ">" : Return c > 0
                        Case Else : Return c >= 0
                    End Select
            End Select
            Dim negate As Boolean = False
            If PeekKeyword("NOT") AndAlso _pos + 1 < _tokens.Count AndAlso String.Equals(_tokens(_pos + 1), "[LIKE", StringComparison.OrdinalIgnoreCase) Then
                negate = True : _pos += 1
            End If
            If PeekKeyword("LIKE") Then
                _pos += 1
                Dim p As Object = ParseValue()
                If a Is Nothing OrElse TypeOf a Is DBNull OrElse p Is Nothing OrElse TypeOf p Is DBNull Then Return False
                Dim r As Boolean = JetSql.LikeRegex(CStr(p)).IsMatch(ValueText(a))
                Return r Xor negate
            End If
            If PeekKeyword("IS") Then
                _pos += 1
                Dim negIs As Boolean = False
                If PeekKeyword("NOT") Then negIs = True : _pos += 1
                If Not PeekKeyword("NULL") Then DaoErrors.Raise(3075, "Syntax error in criteria expression.")
                _pos += 1
                Return (a Is Nothing OrElse TypeOf a Is DBNull) Xor negIs
            End If
            Return a
        End Function

        Private Shared Function ValueText(ByVal v As Object) As String
            If TypeOf v Is Boolean Then Return If(CBool(v), "-1", "0")
            If TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal Then Return Convert.ToString(v, CultureInfo.InvariantCulture)
            Return v.ToString()
        End Function

        Private Function ParseValue() As Object
            Dim t As String = Peek()
            If t Is Nothing Then DaoErrors.Raise(3075, "Syntax error (missing operand) in criteria expression.")
            _pos += 1
            If t = "(" Then
                Dim v As Object = ParseOr()
                If Peek() <> ")" Then DaoErrors.Raise(3075, "Missing ) in criteria expression.")
                _pos += 1
                Return v
            End If
            If t = "-" OrElse t = "+" Then
                Dim v As Object = ParseValue()
                If t = "-" AndAlso v IsNot Nothing AndAlso Not TypeOf v Is DBNull Then Return -Convert.ToDouble(v)
                Return v
            End If
            Select Case t(0)
                Case "'"c : Return t.Substring(1)
                Case "0"c : Return Double.Parse(t.Substring(1), CultureInfo.InvariantCulture)
                Case "#"c
                    Dim d As DateTime
                    If Not JetSql.TryJetDate(t.Substring(1), d) Then DaoErrors.Raise(3075, "Syntax error in date in criteria expression.")
                    Return d
                Case "["c
                    Dim name As String = t.Substring(1)
                    Select Case name.ToUpperInvariant()
                        Case "TRUE" : Return True
                        Case "FALSE" : Return False
                        Case "NULL" : Return DBNull.Value
                    End Select
                    Return _row(name)
            End Select
            DaoErrors.Raise(3075, "Syntax error in criteria expression.")
            Return Nothing
        End Function

        ' Jet comparison: Null compares with nothing, text without regard to case, numbers and dates by value.
        Private Shared Function TryCompare(ByVal a As Object, ByVal b As Object, ByRef result As Integer) As Boolean
            If a Is Nothing OrElse TypeOf a Is DBNull OrElse b Is Nothing OrElse TypeOf b Is DBNull Then Return False
            If TypeOf a Is DateTime OrElse TypeOf b Is DateTime Then
                Dim da, db As DateTime
                If Not ToDate(a, da) OrElse Not ToDate(b, db) Then Return False
                result = da.CompareTo(db) : Return True
            End If
            If TypeOf a Is String AndAlso TypeOf b Is String Then
                result = String.Compare(CStr(a), CStr(b), StringComparison.CurrentCultureIgnoreCase)
                Return True
            End If
            Dim na, nb As Double
            If IsNum(a, na) AndAlso IsNum(b, nb) Then
                result = na.CompareTo(nb) : Return True
            End If
            If TypeOf a Is String OrElse TypeOf b Is String Then
                ' a number compared with text that is no number
                DaoErrors.Raise(3464, "Data type mismatch in criteria expression.")
            End If
            result = String.Compare(ValueText(a), ValueText(b), StringComparison.CurrentCultureIgnoreCase)
            Return True
        End Function

        Private Shared Function IsNum(ByVal v As Object, ByRef d As Double) As Boolean
            If TypeOf v Is Boolean Then d = If(CBool(v), -1, 0) : Return True
            If TypeOf v Is String Then Return Double.TryParse(CStr(v).Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, d)
            If TypeOf v Is Byte() OrElse TypeOf v Is Guid Then Return False
            Try
                d = Convert.ToDouble(v, CultureInfo.InvariantCulture)
                Return True
            Catch
                Return False
            End Try
        End Function

        Private Shared Function ToDate(ByVal v As Object, ByRef d As DateTime) As Boolean
            If TypeOf v Is DateTime Then d = CDate(v) : Return True
            If TypeOf v Is String Then Return JetSql.TryJetDate(CStr(v), d) OrElse DateTime.TryParse(CStr(v), d)
            Try
                d = DateTime.FromOADate(Convert.ToDouble(v))
                Return True
            Catch
                Return False
            End Try
        End Function

    End Class

End Namespace

' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.Support (the VB6 compatibility library,
' Microsoft.VisualBasic.Compatibility.dll), which Mono does not ship. Only the members the program
' calls: Format with VB6 semantics, twips/pixels conversion, font changes, ItemData of list and
' combo boxes, and SetDefault.
Imports System.Globalization
Imports System.Text

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support

        Private Const TwipsPerInch As Double = 1440.0
        Private dpiX As Single = 0
        Private dpiY As Single = 0

        ' ---------------------------------------------------------------- twips and pixels

        ' The screen resolution, read once: the desktop's graphics, or where no desktop window can
        ' be had, a drawing surface of the default resolution.
        Private Sub ReadScreenDpi()
            If dpiX > 0 Then Return
            Dim g As Graphics = Nothing
            Try
                g = Graphics.FromHwnd(IntPtr.Zero)
            Catch
                g = Graphics.FromImage(New Bitmap(1, 1))
            End Try
            Using g
                dpiY = g.DpiY
                dpiX = g.DpiX
            End Using
        End Sub

        Public Function TwipsPerPixelX() As Single
            ReadScreenDpi()
            Return CSng(TwipsPerInch / dpiX)
        End Function

        ''' <summary>
        ''' The vertical factor is private here, while the library has a public TwipsPerPixelY.
        ''' </summary>
        Private Function TwipsPerPixelYValue() As Single
            ReadScreenDpi()
            Return CSng(TwipsPerInch / dpiY)
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Double
            Return X / TwipsPerPixelX()
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            Return Y / TwipsPerPixelYValue()
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * TwipsPerPixelX()
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * TwipsPerPixelYValue()
        End Function

        ' ---------------------------------------------------------------- fonts

        Public Function FontChangeName(ByVal CurrentFont As Font, ByVal Name As String) As Font
            Return New Font(Name, CurrentFont.Size, CurrentFont.Style, CurrentFont.Unit, CurrentFont.GdiCharSet, CurrentFont.GdiVerticalFont)
        End Function

        Public Function FontChangeSize(ByVal CurrentFont As Font, ByVal Size As Single) As Font
            Return New Font(CurrentFont.FontFamily, Size, CurrentFont.Style, CurrentFont.Unit, CurrentFont.GdiCharSet, CurrentFont.GdiVerticalFont)
        End Function

        Public Function FontChangeBold(ByVal CurrentFont As Font, ByVal Bold As Boolean) As Font
            Return ChangeStyle(CurrentFont, FontStyle.Bold, Bold)
        End Function

        Public Function FontChangeItalic(ByVal CurrentFont As Font, ByVal Italic As Boolean) As Font
            Return ChangeStyle(CurrentFont, FontStyle.Italic, Italic)
        End Function

        Private Function ChangeStyle(ByVal CurrentFont As Font, ByVal Flag As FontStyle, ByVal Value As Boolean) As Font
            Dim style As FontStyle = CurrentFont.Style
            If Value Then style = style Or Flag Else style = style And Not Flag
            Return New Font(CurrentFont, style)
        End Function

        ' ---------------------------------------------------------------- list and combo boxes

        Private Function ItemsOf(ByVal LB As Control) As IList
            If TypeOf LB Is ListBox Then Return DirectCast(LB, ListBox).Items
            If TypeOf LB Is ComboBox Then Return DirectCast(LB, ComboBox).Items
            Throw New ArgumentException("Control must be a ListBox or a ComboBox.", "LB")
        End Function

        ' The ItemData of the entry at Index: entries added as ListBoxItem carry it, others have 0.
        Public Function GetItemData(ByVal LB As Control, ByVal Index As Integer) As Integer
            Dim item As Object = ItemsOf(LB)(Index)
            If TypeOf item Is ListBoxItem Then Return DirectCast(item, ListBoxItem).ItemData
            Return 0
        End Function

        Public Sub SetItemData(ByVal LB As Control, ByVal Index As Integer, ByVal ItemData As Integer)
            Dim items As IList = ItemsOf(LB)
            Dim item As Object = items(Index)
            If TypeOf item Is ListBoxItem Then
                DirectCast(item, ListBoxItem).ItemData = ItemData
            Else
                items(Index) = New ListBoxItem(DirectCast(LB, ListControl).GetItemText(item), ItemData)
            End If
        End Sub

        Public Function GetItemString(ByVal LB As Control, ByVal Index As Integer) As String
            Dim item As Object = ItemsOf(LB)(Index)
            If TypeOf item Is ListBoxItem Then Return DirectCast(item, ListBoxItem).ItemString
            Return DirectCast(LB, ListControl).GetItemText(item)
        End Function

        ' ---------------------------------------------------------------- buttons

        ' VB6's Default property: the button becomes (or stops being) the form's accept button.
        Public Sub SetDefault(ByVal Btn As Button, ByVal Value As Boolean)
            Dim frm As Form = Btn.FindForm()
            If frm Is Nothing Then Return
            If Value Then
                frm.AcceptButton = Btn
            ElseIf frm.AcceptButton Is Btn Then
                frm.AcceptButton = Nothing
            End If
        End Sub

        ' ---------------------------------------------------------------- Format

        ''' <summary>VB6 Format: named formats, date/time styles (m after h is minutes, w is the
        ''' weekday 1 = Sunday, ddddd the short date, case-insensitive letters), numeric styles and
        ''' the @ &amp; string placeholders.</summary>
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If Expression Is Nothing OrElse TypeOf Expression Is DBNull Then Return ""
            If Style Is Nothing Then Style = ""
            Dim ci As CultureInfo = CultureInfo.CurrentCulture

            If Style = "" Then Return GeneralText(Expression)

            ' Only these five named formats are mapped. Others that VB6 Format knows, such as
            ' "Currency", "Fixed", "Percent", "Medium Date" or "Yes/No", go on as custom styles.
            Select Case Style.ToLowerInvariant()
                Case "short date" : Style = "ddddd"
                Case "long date" : Style = "dddddd"
                Case "general date" : Style = "c"
                Case "long time" : Style = "ttttt"
                Case "short time" : Style = "hh:nn"
            End Select

            If HasStringPlaceholder(Style) Then Return FormatString(GeneralText(Expression), Style)

            ' A style with digit placeholders is numeric even where its literal text has letters.
            Dim active As String = ActiveChars(Style)
            Dim dateStyle As Boolean = active.IndexOfAny("dwmyqhnstc".ToCharArray()) >= 0 AndAlso active.IndexOfAny("0#".ToCharArray()) < 0
            If TypeOf Expression Is Date Then
                If dateStyle Then Return FormatDate(DirectCast(Expression, Date), Style, ci)
                Return FormatNumber(DirectCast(Expression, Date).ToOADate(), Style, ci)
            End If
            If TypeOf Expression Is String Then
                Dim s As String = DirectCast(Expression, String)
                If dateStyle AndAlso Information.IsDate(s) Then Return FormatDate(CDate(s), Style, ci)
                If Information.IsNumeric(s) Then
                    If dateStyle Then Return FormatDate(Date.FromOADate(CDbl(s)), Style, ci)
                    Return FormatNumber(CDbl(s), Style, ci)
                End If
                Return s
            End If
            If TypeOf Expression Is Boolean Then Expression = CDbl(Expression)
            If IsNumericValue(Expression) Then
                If dateStyle Then Return FormatDate(Date.FromOADate(CDbl(Expression)), Style, ci)
                Return FormatNumber(Expression, Style, ci)
            End If
            Return GeneralText(Expression)
        End Function

        Private Function GeneralText(ByVal Expression As Object) As String
            If TypeOf Expression Is String Then Return DirectCast(Expression, String)
            Return CStr(Expression)
        End Function

        Private Function IsNumericValue(ByVal v As Object) As Boolean
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return True
            End Select
            Return False
        End Function

        ' Numeric styles (0 # . , % E ; quoted text) mean the same in .NET custom formats.
        Private Function FormatNumber(ByVal Value As Object, ByVal Style As String, ByVal ci As CultureInfo) As String
            Return DirectCast(Value, IFormattable).ToString(Style, ci)
        End Function

        ' Walks a style string, skipping quoted text and backslash escapes; returns the letters
        ' (lower case) that stand outside them.
        Private Function ActiveChars(ByVal Style As String) As String
            Dim sb As New StringBuilder()
            Dim i As Integer = 0
            While i < Style.Length
                Dim c As Char = Style(i)
                If c = "\"c Then
                    i += 2
                    Continue While
                End If
                If c = """"c Then
                    Dim j As Integer = Style.IndexOf(""""c, i + 1)
                    i = If(j < 0, Style.Length, j + 1)
                    Continue While
                End If
                sb.Append(Char.ToLowerInvariant(c))
                i += 1
            End While
            Return sb.ToString()
        End Function

        Private Function HasStringPlaceholder(ByVal Style As String) As Boolean
            Dim a As String = ActiveChars(Style)
            Return a.IndexOf("@"c) >= 0 OrElse a.IndexOf("&"c) >= 0
        End Function

        ' @ is a character or a space, & a character or nothing. The text fills the placeholders
        ' from the right unless the style starts with !; characters left over go before the first
        ' (or after the last) placeholder. < and > turn the text to lower or upper case.
        Private Function FormatString(ByVal Text As String, ByVal Style As String) As String
            Dim semi As Integer = Style.IndexOf(";"c)
            ' Everything after the first ; is dropped, so the second section, which VB6 Format
            ' uses for empty and Null strings, never shows; an empty Text fills the first
            ' section's @ placeholders with spaces.
            If semi >= 0 Then Style = Style.Substring(0, semi)
            Dim leftToRight As Boolean = False
            ' Tokens: placeholder chars, or literal text
            Dim tokens As New List(Of String)
            Dim isPlace As New List(Of Boolean)
            Dim i As Integer = 0
            While i < Style.Length
                Dim c As Char = Style(i)
                Select Case c
                    Case "!"c : leftToRight = True
                    Case "<"c : Text = Text.ToLower()
                    Case ">"c : Text = Text.ToUpper()
                    Case "@"c, "&"c
                        tokens.Add(c) : isPlace.Add(True)
                    Case "\"c
                        If i + 1 < Style.Length Then tokens.Add(Style(i + 1)) : isPlace.Add(False)
                        i += 1
                    Case """"c
                        Dim j As Integer = Style.IndexOf(""""c, i + 1)
                        If j < 0 Then j = Style.Length
                        tokens.Add(Style.Substring(i + 1, j - i - 1)) : isPlace.Add(False)
                        i = j
                    Case Else
                        tokens.Add(c) : isPlace.Add(False)
                End Select
                i += 1
            End While

            Dim outp(tokens.Count - 1) As String
            Dim firstPlace As Integer = isPlace.IndexOf(True)
            Dim lastPlace As Integer = isPlace.LastIndexOf(True)
            If leftToRight Then
                Dim p As Integer = 0
                For t As Integer = 0 To tokens.Count - 1
                    If Not isPlace(t) Then outp(t) = tokens(t) : Continue For
                    If p < Text.Length Then
                        outp(t) = Text(p) : p += 1
                    Else
                        outp(t) = If(tokens(t) = "@", " ", "")
                    End If
                    If t = lastPlace AndAlso p < Text.Length Then outp(t) &= Text.Substring(p)
                Next
            Else
                Dim p As Integer = Text.Length - 1
                For t As Integer = tokens.Count - 1 To 0 Step -1
                    If Not isPlace(t) Then outp(t) = tokens(t) : Continue For
                    If p >= 0 Then
                        outp(t) = Text(p) : p -= 1
                    Else
                        outp(t) = If(tokens(t) = "@", " ", "")
                    End If
                    If t = firstPlace AndAlso p >= 0 Then outp(t) = Text.Substring(0, p + 1) & outp(t)
                Next
            End If
            Return String.Concat(outp)
        End Function

        Private Function CountRun(ByVal s As String, ByVal i As Integer, ByVal c As Char) As Integer
            Dim n As Integer = 0
            While i + n < s.Length AndAlso Char.ToLowerInvariant(s(i + n)) = c
                n += 1
            End While
            Return n
        End Function

        Private Function StartsWithCI(ByVal s As String, ByVal i As Integer, ByVal what As String) As Boolean
            Return String.Compare(s, i, what, 0, what.Length, StringComparison.OrdinalIgnoreCase) = 0 AndAlso i + what.Length <= s.Length
        End Function

        ' Date tokens of one style: kind letter and count ("d",2), or literal text.
        Private Structure DateToken
            Public Kind As Char      ' ChrW(0) for literal text
            Public Count As Integer
            Public Text As String
        End Structure

        Private Function TokenizeDate(ByVal Style As String, ByRef TwelveHour As Boolean) As List(Of DateToken)
            Dim list As New List(Of DateToken)
            Dim i As Integer = 0
            While i < Style.Length
                Dim c As Char = Style(i)
                Dim lc As Char = Char.ToLowerInvariant(c)
                Dim tk As New DateToken()
                If c = "\"c Then
                    tk.Text = If(i + 1 < Style.Length, Style(i + 1).ToString(), "")
                    i += 2
                ElseIf c = """"c Then
                    Dim j As Integer = Style.IndexOf(""""c, i + 1)
                    If j < 0 Then j = Style.Length
                    tk.Text = Style.Substring(i + 1, j - i - 1)
                    i = j + 1
                ElseIf StartsWithCI(Style, i, "am/pm") Then
                    tk.Kind = "A"c : tk.Text = Style.Substring(i, 5) : i += 5 : TwelveHour = True
                ElseIf StartsWithCI(Style, i, "a/p") Then
                    tk.Kind = "P"c : tk.Text = Style.Substring(i, 3) : i += 3 : TwelveHour = True
                ElseIf StartsWithCI(Style, i, "ampm") Then
                    tk.Kind = "M"c : i += 4 : TwelveHour = True
                ElseIf "dwmyqhnstc".IndexOf(lc) >= 0 Then
                    Dim n As Integer = CountRun(Style, i, lc)
                    Dim maxRun As Integer
                    Select Case lc
                        Case "d"c : maxRun = 6
                        Case "m"c, "y"c : maxRun = 4
                        Case "t"c : maxRun = 5
                        Case "q"c, "c"c : maxRun = 1
                        Case Else : maxRun = 2
                    End Select
                    n = Math.Min(n, maxRun)
                    If lc = "y"c AndAlso n = 3 Then n = 2
                    If lc = "t"c AndAlso n < 5 Then
                        tk.Text = Style.Substring(i, n)   ' t alone is plain text
                    Else
                        tk.Kind = lc : tk.Count = n
                    End If
                    i += n
                ElseIf c = ":"c Then
                    tk.Kind = ":"c : i += 1
                ElseIf c = "/"c Then
                    tk.Kind = "/"c : i += 1
                Else
                    tk.Text = c.ToString() : i += 1
                End If
                list.Add(tk)
            End While
            Return list
        End Function

        Private Function FormatDate(ByVal d As Date, ByVal Style As String, ByVal ci As CultureInfo) As String
            Dim twelve As Boolean = False
            Dim toks As List(Of DateToken) = TokenizeDate(Style, twelve)
            Dim dtf As DateTimeFormatInfo = ci.DateTimeFormat
            Dim sb As New StringBuilder()
            Dim lastKind As Char = ChrW(0)
            For k As Integer = 0 To toks.Count - 1
                Dim tk As DateToken = toks(k)
                Select Case tk.Kind
                    Case ChrW(0) : sb.Append(tk.Text)
                    Case ":"c : sb.Append(dtf.TimeSeparator)
                    Case "/"c : sb.Append(dtf.DateSeparator)
                    Case "d"c
                        Select Case tk.Count
                            Case 1 : sb.Append(d.Day)
                            Case 2 : sb.Append(d.Day.ToString("00"))
                            Case 3 : sb.Append(dtf.AbbreviatedDayNames(d.DayOfWeek))
                            Case 4 : sb.Append(dtf.DayNames(d.DayOfWeek))
                            Case 5 : sb.Append(d.ToString(dtf.ShortDatePattern, ci))
                            Case 6 : sb.Append(d.ToString(dtf.LongDatePattern, ci))
                        End Select
                    Case "w"c
                        If tk.Count = 1 Then
                            sb.Append(CInt(d.DayOfWeek) + 1)
                        Else
                            ' ww counts weeks with Sunday first and week 1 holding 1 January. The
                            ' library's Format takes DayOfWeek and WeekOfYear arguments to change
                            ' this, but this stub has no such arguments.
                            sb.Append(DateAndTime.DatePart(DateInterval.WeekOfYear, d, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
                        End If
                    Case "m"c
                        If tk.Count <= 2 AndAlso (lastKind = "h"c OrElse NextDateKind(toks, k) = "s"c) Then
                            sb.Append(If(tk.Count = 1, d.Minute.ToString(), d.Minute.ToString("00")))
                        Else
                            Select Case tk.Count
                                Case 1 : sb.Append(d.Month)
                                Case 2 : sb.Append(d.Month.ToString("00"))
                                Case 3 : sb.Append(dtf.AbbreviatedMonthNames(d.Month - 1))
                                Case 4 : sb.Append(dtf.MonthNames(d.Month - 1))
                            End Select
                        End If
                    Case "y"c
                        Select Case tk.Count
                            Case 1 : sb.Append(d.DayOfYear)
                            Case 2 : sb.Append((d.Year Mod 100).ToString("00"))
                            Case 4 : sb.Append(d.Year.ToString("0000"))
                        End Select
                    Case "q"c : sb.Append((d.Month - 1) \ 3 + 1)
                    Case "h"c
                        Dim h As Integer = d.Hour
                        If twelve Then
                            h = h Mod 12
                            If h = 0 Then h = 12
                        End If
                        sb.Append(If(tk.Count = 1, h.ToString(), h.ToString("00")))
                    Case "n"c : sb.Append(If(tk.Count = 1, d.Minute.ToString(), d.Minute.ToString("00")))
                    Case "s"c : sb.Append(If(tk.Count = 1, d.Second.ToString(), d.Second.ToString("00")))
                    Case "t"c : sb.Append(d.ToString(dtf.LongTimePattern, ci))
                    Case "c"c
                        Dim parts As New List(Of String)
                        If d.Date <> Date.FromOADate(0) Then parts.Add(d.ToString(dtf.ShortDatePattern, ci))
                        If d.TimeOfDay <> TimeSpan.Zero Then parts.Add(d.ToString(dtf.LongTimePattern, ci))
                        sb.Append(String.Join(" ", parts))
                    Case "A"c
                        Dim am As Boolean = d.Hour < 12
                        Dim txt As String = If(am, tk.Text.Substring(0, 2), tk.Text.Substring(3, 2))
                        sb.Append(txt)
                    Case "P"c
                        sb.Append(If(d.Hour < 12, tk.Text.Substring(0, 1), tk.Text.Substring(2, 1)))
                    Case "M"c
                        sb.Append(If(d.Hour < 12, dtf.AMDesignator, dtf.PMDesignator))
                End Select
                If tk.Kind <> ChrW(0) AndAlso tk.Kind <> ":"c AndAlso tk.Kind <> "/"c Then lastKind = tk.Kind
            Next
            Return sb.ToString()
        End Function

        Private Function NextDateKind(ByVal toks As List(Of DateToken), ByVal k As Integer) As Char
            For j As Integer = k + 1 To toks.Count - 1
                Dim kind As Char = toks(j).Kind
                If kind <> ChrW(0) AndAlso kind <> ":"c AndAlso kind <> "/"c Then Return kind
            Next
            Return ChrW(0)
        End Function

    End Module

End Namespace

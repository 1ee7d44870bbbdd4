' Shows a one-month calendar picker that reads and writes the shared DateInfo.thisDate and reports
' the outcome through DateInfo.Action. On load it reads the short date pattern and separator and
' reduces them to a three-letter order code (mdy, dmy or ymd), which is used whenever a date is
' built from text. Keys, clicks on the header image and clicks on day labels change
' DateInfo.thisDate, either through gotoDate or directly. loadCalendar then redraws the 37 day
' labels and marks the selected day. Enter or a double-click sets Action to True and closes the
' form; Escape sets it to False and closes.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmDate
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Index of the day label that currently has the Fixed3D selection border, so the next click
    ''' can clear it.
    ''' </summary>
    Dim curIndex As Short
    ''' <summary>
    ''' Month and year last drawn by loadCalendar; they start at 0, which Month never returns, so
    ''' the first loadCalendar always fills the labels.
    ''' </summary>
    Dim prevMonat As Short
    Dim prevJahr As Short
    ''' <summary>
    ''' Short date pattern read on load, also used by gotoDate(2) to format Now.
    ''' </summary>
    Dim WinDatFormat As String
    Dim WinDatTZ As String
    ''' <summary>
    ''' Order code such as dmy, derived on load; any value other than mdy, dmy or ymd makes the
    ''' date-building branches report through DoMsg instead.
    ''' </summary>
    Dim WinDatRF As String

    Dim X As Integer

    Private Sub frmDate_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        Dim tmpLastDay, tmpThisMonth, tmpThisYear As Short

        ' Day count of the current month, used only by End; years divisible by 4 get 29 February
        ' days.
        tmpThisMonth = Month(DateInfo.thisDate)
        tmpThisYear = Year(DateInfo.thisDate)

        Select Case tmpThisMonth

            Case 1, 3, 5, 7, 8, 10, 12
                tmpLastDay = 31
            Case 4, 6, 9, 11
                tmpLastDay = 30

            Case 2
                If tmpThisYear Mod 4 = 0 Then
                    tmpLastDay = 29
                Else
                    tmpLastDay = 28
                End If

        End Select

        Select Case KeyCode


            ' The date is rebuilt as text in the regional order, e.g. dmy with separator "." in a
            ' 30-day month 6 gives 30.6.<year>.
            Case System.Windows.Forms.Keys.End

                'schnellzugriff letzten tag
                Select Case WinDatRF
                    Case "mdy"
                        DateInfo.thisDate = tmpThisMonth & WinDatTZ & tmpLastDay & WinDatTZ & tmpThisYear
                    Case "dmy"
                        DateInfo.thisDate = tmpLastDay & WinDatTZ & tmpThisMonth & WinDatTZ & tmpThisYear
                    Case "ymd"
                        DateInfo.thisDate = tmpThisYear & WinDatTZ & tmpThisMonth & WinDatTZ & tmpLastDay
                    ' An unknown order code is reported and the date is left unchanged, but the
                    ' calendar is still redrawn.
                    Case Else
                        X = DoMsg(31010, "", Nothing)
                End Select

                loadCalendar()

            Case System.Windows.Forms.Keys.Home

                'schnellzugriff ersten tag
                Select Case WinDatRF
                    Case "mdy"
                        DateInfo.thisDate = tmpThisMonth & WinDatTZ & "1" & WinDatTZ & tmpThisYear
                    Case "dmy"
                        DateInfo.thisDate = "1" & WinDatTZ & tmpThisMonth & WinDatTZ & tmpThisYear
                    Case "ymd"
                        DateInfo.thisDate = tmpThisYear & WinDatTZ & tmpThisMonth & WinDatTZ & "1"
                    Case Else
                        X = DoMsg(31010, "", Nothing)
                End Select

                loadCalendar()

            ' Page and arrow keys reuse the gotoDate step codes of the header image: 1/3 for a
            ' month, 7/8 for a week, 5/6 for a day.
            Case System.Windows.Forms.Keys.PageUp

                'schnellzugriff vorheriger monat
                gotoDate(1)

            Case System.Windows.Forms.Keys.PageDown

                'schnellzugriff nächster monat
                gotoDate(3)

            Case System.Windows.Forms.Keys.Up

                'schnellzugriff vorige woche
                gotoDate(7)

            Case System.Windows.Forms.Keys.Down

                'schnellzugriff nächste woche
                gotoDate(8)

            Case System.Windows.Forms.Keys.Left

                gotoDate(5)

            Case System.Windows.Forms.Keys.Right

                gotoDate(6)

            ' Escape and Enter both close the form; Action tells the caller whether to keep
            ' DateInfo.thisDate.
            Case System.Windows.Forms.Keys.Escape
                'Cancel
                DateInfo.Action = False
                Me.Close()
            Case System.Windows.Forms.Keys.Enter
                DateInfo.Action = True
                Me.Close()
        End Select

    End Sub

    Private Sub frmDate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load



        ' The pattern and separator must be read before loadCalendar, which depends on WinDatRF
        ' and WinDatTZ.
        WinDatFormat = WinIniLesen("intl", "sShortDate", "***")
        'Get date separator
        WinDatTZ = WinIniLesen("intl", "sDate", "***")

        'Get the Regional Format for date: mdy or dmy or ymd
        WinDatRF = LCase(Microsoft.VisualBasic.Left(ExtractFldFromStr(WinDatFormat, 1, WinDatTZ), 1))
        ' Each step appends the lowercased first character of one field of WinDatFormat split at
        ' WinDatTZ, so a pattern whose fields begin d, M and y yields dmy.
        WinDatRF = WinDatRF & LCase(Microsoft.VisualBasic.Left(ExtractFldFromStr(WinDatFormat, 2, WinDatTZ), 1))
        WinDatRF = WinDatRF & LCase(Microsoft.VisualBasic.Left(ExtractFldFromStr(WinDatFormat, 3, WinDatTZ), 1))

        loadCalendar()
    End Sub

    ''' <summary>
    ''' Moves DateInfo.thisDate by the step chosen by the code and redraws: 0/4 year back/forward,
    ''' 1/3 month, 2 today, 5/6 day, 7/8 week. Any other code does nothing. DateAdd with Month or
    ''' Year keeps the day where possible and otherwise clamps it to the target month's last day, so
    ''' day 31 plus one month lands on the 30th of a 30-day month.
    ''' </summary>
    Private Sub gotoDate(ByRef whichOne As Short)

        Select Case whichOne

            Case 0
                DateInfo.thisDate = DateAdd(Microsoft.VisualBasic.DateInterval.Year, -1, DateInfo.thisDate)
                loadCalendar()

            Case 1
                DateInfo.thisDate = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -1, DateInfo.thisDate)
                loadCalendar()

            Case 2
                ' Code 2 is the only step that does not depend on the current date.
                DateInfo.thisDate = VB6.Format(Now, WinDatFormat)
                loadCalendar()

            Case 3
                DateInfo.thisDate = DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, DateInfo.thisDate)
                loadCalendar()

            Case 4
                DateInfo.thisDate = DateAdd(Microsoft.VisualBasic.DateInterval.Year, 1, DateInfo.thisDate)
                loadCalendar()

            Case 5
                'vorheriger Tag
                DateInfo.thisDate = DateAdd(Microsoft.VisualBasic.DateInterval.DayOfYear, -1, DateInfo.thisDate)
                loadCalendar()

            Case 6
                'nächster Tag
                DateInfo.thisDate = DateAdd(Microsoft.VisualBasic.DateInterval.DayOfYear, 1, DateInfo.thisDate)
                loadCalendar()

            Case 7
                'vorige Woche
                DateInfo.thisDate = DateAdd(Microsoft.VisualBasic.DateInterval.WeekOfYear, -1, DateInfo.thisDate)
                loadCalendar()

            Case 8
                'nächste Woche
                DateInfo.thisDate = DateAdd(Microsoft.VisualBasic.DateInterval.WeekOfYear, 1, DateInfo.thisDate)
                loadCalendar()

        End Select

    End Sub

    ''' <summary>
    ''' Only repaints the header image; navigation happens on MouseUp.
    ''' </summary>
    Private Sub Image1_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Image1.MouseDown
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)


        Image1.Refresh()
    End Sub

    Private Sub Image1_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Image1.MouseUp
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim thisRect As Calendar.RECT
        Dim thisx As Single
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        Dim thisY As Single

        ' Only the left button navigates: MouseButtons.Left is &H100000, so the division yields 1.
        If Button <> 1 Then Exit Sub

        ' X was converted to twips above, and dividing by TwipsPerPixelX brings it back to pixels,
        ' so the bounds below are pixel columns of the image.
        thisx = X / VB6.TwipsPerPixelX
        thisY = Image1.Top
        Dim iLeft As Single = Image1.Left

        ' Zones: under 21 is year back, 21–42 month back, 85–130 today, 173–194 month forward, 195
        ' and up year forward. Clicks between 42 and 85 or between 130 and 173 do nothing. For
        ' example, a click at pixel 100 calls gotoDate(2).
        Select Case thisx
            Case Is < 21
                thisRect.top = 0 + thisY
                thisRect.left_Renamed = 0 + iLeft
                thisRect.right_Renamed = 21 + iLeft
                thisRect.bottom = 16 + thisY
                gotoDate(0)
            Case 21 To 42
                thisRect.top = 0 + thisY
                thisRect.left_Renamed = 21 + iLeft
                thisRect.right_Renamed = 42 + iLeft
                thisRect.bottom = 16 + thisY
                gotoDate(1)
            Case 85 To 130
                thisRect.top = 0 + thisY
                thisRect.left_Renamed = 85 + iLeft
                thisRect.right_Renamed = 130 + iLeft
                thisRect.bottom = 16 + thisY
                gotoDate(2)
            Case 173 To 194

                thisRect.top = 0 + thisY
                thisRect.left_Renamed = 173 + iLeft
                thisRect.right_Renamed = 194 + iLeft
                thisRect.bottom = 16 + thisY
                gotoDate(3)
            Case Is >= 195
                thisRect.top = 0 + thisY
                thisRect.left_Renamed = 195 + iLeft
                thisRect.right_Renamed = 214 + iLeft
                thisRect.bottom = 16 + thisY
                gotoDate(4)
        End Select
        ' DoEvents lets pending messages run before the image is refreshed.
        System.Windows.Forms.Application.DoEvents()
        Image1.Refresh()
    End Sub

    ''' <summary>
    ''' Selects a day without calling loadCalendar. It moves the border from curIndex to the clicked
    ''' label and rebuilds DateInfo.thisDate as text in the regional order from the label's number
    ''' and the current month and year.
    ''' </summary>
    Private Sub lblDay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblDay.Click
        Dim Index As Short = lblDay.GetIndex(eventSender)
        Dim tmpFirstWkDay As Short

        ' Blank padding labels before the 1st and after the last day cannot be chosen.
        If lblDay(Index).Text = "" Then Exit Sub


        Select Case WinDatRF
            Case "dmy"
                tmpFirstWkDay = Val("1" & WinDatTZ & VB6.Format(Str(Month(DateInfo.thisDate)) & WinDatTZ & Str(Year(DateInfo.thisDate)), "w")) - 1
            Case "mdy"
                tmpFirstWkDay = Val(VB6.Format(Str(Month(DateInfo.thisDate)) & WinDatTZ & "1" & WinDatTZ & Str(Year(DateInfo.thisDate)), "w")) - 1
            Case "ymd"
                tmpFirstWkDay = Val(VB6.Format(Str(Year(DateInfo.thisDate)) & WinDatTZ & Str(Month(DateInfo.thisDate)) & WinDatTZ & "1", "w")) - 1
            Case Else
                X = DoMsg(31010, "", Nothing)
        End Select

        'Remove the select box of old day
        lblDay(curIndex).BorderStyle = Windows.Forms.BorderStyle.None

        Select Case WinDatRF
            Case "dmy"
                DateInfo.thisDate = lblDay(Index).Text & WinDatTZ & Str(Month(DateInfo.thisDate)) & WinDatTZ & Str(Year(DateInfo.thisDate))
            Case "mdy"
                DateInfo.thisDate = Str(Month(DateInfo.thisDate)) & WinDatTZ & lblDay(Index).Text & WinDatTZ & Str(Year(DateInfo.thisDate))
            Case "ymd"
                DateInfo.thisDate = Str(Year(DateInfo.thisDate)) & WinDatTZ & Str(Month(DateInfo.thisDate)) & WinDatTZ & lblDay(Index).Text
            Case Else
                X = DoMsg(31010, "", Nothing)
        End Select

        lblDay(Index).BorderStyle = Windows.Forms.BorderStyle.Fixed3D


        curIndex = Index

    End Sub


    ''' <summary>
    ''' Selects the day as a single click would, then confirms and closes.
    ''' </summary>
    Private Sub lblDay_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblDay.DoubleClick
        Dim Index As Short = lblDay.GetIndex(eventSender)
        lblDay_Click(lblDay(Index), New System.EventArgs())

        DateInfo.Action = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Normalises DateInfo.thisDate and draws the month in lblDay(0) to lblDay(36) as a
    ''' Monday-first grid. Labels are refilled only when the month or year changed since the last
    ''' call; otherwise only the selection border moves.
    ''' </summary>
    Private Sub loadCalendar()
        Dim tmpFirstDay, tmpLastDay, tmpFirstWkDay, tmpDay, tmpMonth, tmpYear As Short
        Dim i As Short

        tmpDay = DateAndTime.Day(DateInfo.thisDate)
        tmpMonth = Month(DateInfo.thisDate)
        tmpYear = Year(DateInfo.thisDate)

        ' Format code w gives the weekday with Sunday as 1. Subtracting 2 makes Monday 0, and
        ' Sunday's -1 is wrapped to 6 below. A month starting on Wednesday (w = 4) puts its 1st in
        ' lblDay(2).
        Select Case WinDatRF
            Case "mdy"
                tmpFirstDay = Val(VB6.Format(Str(tmpMonth) & WinDatTZ & "1" & WinDatTZ & Str(tmpYear), "w")) - 2
            Case "dmy"
                tmpFirstDay = Val(VB6.Format("1" & WinDatTZ & Str(tmpMonth) & WinDatTZ & Str(tmpYear), "w")) - 2
            Case "ymd"
                tmpFirstDay = Val(VB6.Format(Str(tmpYear) & WinDatTZ & Str(tmpMonth) & WinDatTZ & "1", "w")) - 2
            Case Else
                X = DoMsg(31010, "", Nothing)
        End Select


        If tmpFirstDay < 0 Then
            tmpFirstDay = tmpFirstDay + 7
        End If

        tmpFirstWkDay = tmpFirstDay

        Select Case tmpMonth
            Case 1, 3, 5, 7, 8, 10, 12
                tmpLastDay = 31
            Case 4, 6, 9, 11
                tmpLastDay = 30
            Case 2
                If tmpYear Mod 4 = 0 Then
                    tmpLastDay = 29
                Else
                    tmpLastDay = 28
                End If
        End Select

        ' Clamping keeps the selected index inside the cells that hold numbers.
        If tmpDay > tmpLastDay Then tmpDay = tmpLastDay

        DateInfo.thisDate = DateSerial(tmpYear, tmpMonth, tmpDay)

        'write name of month and year in the title bar
        If tmpMonth <> prevMonat Or tmpYear <> prevJahr Or IsDBNull(prevMonat) Or IsDBNull(prevJahr) Then

            'clear array
            For i = 0 To 36
                ' The grid needs 37 cells because the latest a month can end is 6 + 31 - 1 = 36,
                ' for a 31-day month starting on Sunday.
                lblDay(i).Text = ""
                lblDay(i).BorderStyle = Windows.Forms.BorderStyle.None
            Next i

            'repopulate array with calendar
            For i = 1 To tmpLastDay
                lblDay(tmpFirstWkDay).Text = CStr(i)
                tmpFirstWkDay = tmpFirstWkDay + 1
            Next i

            ' The caption depends only on the month and year, so it is set only in this branch.
            Me.Text = VB6.Format(DateInfo.thisDate, "mmmm yyyy")
        Else
            ' Same month as shown: the numbers stay and only the borders are cleared.
            For i = 0 To 36
                If lblDay(i).BorderStyle <> Windows.Forms.BorderStyle.None Then

                    lblDay(i).BorderStyle = Windows.Forms.BorderStyle.None
                End If

            Next i
        End If


        ' The selected cell is the day's offset from the month's first cell, e.g. day 15 of a
        ' month starting on Wednesday is lblDay(2 + 15 - 1) = lblDay(16).
        lblDay(tmpFirstDay + tmpDay - 1).BorderStyle = Windows.Forms.BorderStyle.Fixed3D

        ' These must reflect what is now drawn, so the next click clears the right border and the
        ' next call can tell whether the month changed.
        curIndex = tmpFirstDay + tmpDay - 1
        prevMonat = tmpMonth
        prevJahr = tmpYear

    End Sub

End Class

' A Windows Forms calendar window that takes one text command and selects the matching day, week,
' month or year in a MonthCalendar. At startup the command comes from the program arguments or, if
' there are none, from clipboard text that one of the parsers accepts. Commands typed into the
' text box and confirmed with Enter go through the same setupCalendar dispatcher. setupCalendar
' tries fixed keywords, then a relative step, then each parser in a fixed order, and the first one
' that accepts sets the selection and picks the compact or large view. The information label is
' refreshed after each command and each date change in the calendar.
Imports System.Globalization
Imports System.Text.RegularExpressions

Public Class frmMain
    ''' <summary>
    ''' These bounds are shared by the parsers and are put back on the calendar after year mode and
    ''' setModeLarge change its limits for a moment. A year passes the checks when minDate.Year
    ''' &lt;= year &lt; maxDate.Year, so 1900 to 2099 are accepted and 2100 is not.
    ''' </summary>
    Dim minDate As Date = New Date(1900,  1, 1)
    Dim maxDate As Date = New Date(2100, 1, 1)

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Each selection mode below raises MaxSelectionCount before it sets a range, because
        ' MonthCalendar will not select more days than this count allows. It first shrinks the
        ' selection to one day, because the count can't be set below the days already selected.
        mCalendar.MaxSelectionCount = 1
        mCalendar.MinDate = minDate
        mCalendar.MaxDate = maxDate
        mCalendar.ShowToday = False
        mCalendar.ShowTodayCircle = True

        ' KeyPreview lets the form's KeyDown handler see Escape, F2 and F4 even while the text box
        ' or the calendar has focus.
        Me.KeyPreview = True
        Debug.Print("using culture: {0}", CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)

        updateLabels()

        ' Passing True makes a bad startup command show its error and then close the application.
        Call setupCalendar(getCommandLine(), True)
    End Sub

    ''' <summary>
    ''' setModeLarge gives the large view a width of 502, which is above this 300 threshold, so the
    ''' width alone tells the two views apart.
    ''' </summary>
    private Function isLargeMode() As Boolean
        return mCalendar.Size.Width >= 300
    End Function

    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Call Application.Exit()
            Case Keys.F4
                inpCommand.SelectAll()
                inpCommand.Select()
        case keys.F2
            call setModeLarge(not isLargeMode())
        End Select
    End Sub

    Private Sub runCommand()
        Call setupCalendar(inpCommand.Text.Trim(), False)
    End Sub

    Private Function getCommandLine() As String
        ' Index 0 holds the executable path and is removed. The other arguments are joined with no
        ' separator, so "qcal w 42" arrives as "w42".
        Dim args() = System.Environment.GetCommandLineArgs()
        Dim lstArgs = args.ToList()
        lstArgs.RemoveAt(0)
        Dim mode = String.Join(String.Empty, lstArgs)

        ' With no arguments the clipboard text is used, but only if a parser accepts it. Otherwise
        ' the empty result makes setupCalendar show today.
        If mode <> String.Empty Then
            Return mode
        Else
            Return clipboardMatchesData()
        End If
    End Function

    ''' <summary>
    ''' A trimmed integer is accepted as a year. Values 0 to 99 go through getAppropriateYear, and
    ''' 1900 to 2099 are used as they are. Negatives, 100 to 1899, 2100 and up, and text that does
    ''' not parse all return False, and result is left unchanged.
    ''' </summary>
    Private Function tryParseYear(sInput As String, ByRef result As Integer) As Boolean

        Dim iYear As Integer
        If Integer.TryParse(sInput.Trim(), iYear) Then
            If iYear >= 0 AndAlso iYear < 100 Then
                result = getAppropriateYear(iYear)
            ElseIf iYear >= minDate.Year AndAlso iYear < maxDate.Year Then
                result = iYear
            Else
                Return False
            End If
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Two-digit years up to ten years past the current one go to the 2000s, and the rest go to the
    ''' 1900s. For example, if DateTime.Now.Year were 2030, curYear is 30, so 0 to 40 become 2000 to
    ''' 2040 and 41 to 99 become 1941 to 1999.
    ''' </summary>
    Private Function getAppropriateYear(twoDigitYear As Integer) As Integer
        Dim curYear As Integer = DateTime.Now.Year - 2000

        If twoDigitYear <= curYear + 10 Then
            Return 2000 + twoDigitYear
        Else
            Return 1900 + twoDigitYear
        End If
    End Function

    ''' <summary>
    ''' Matches a signed step of 1 to 4 digits with an optional unit, such as "+20w" or "-3months".
    ''' setupCalendar has already lowercased the input, and the $ anchor makes the regex backtrack,
    ''' so longer unit names like "day" still match in full.
    ''' </summary>
    Private Function tryParseCommand(mode As String, ByRef offset As OffsetInfo) As Boolean
        Dim pattern = "^(?<direction>[\+\-])(?<quantity>[0-9]{1,4})(?<mode>(d|m|w|y|day|month|days|months|weeks|week|years|year)?)$"

        Dim mPattern = New Regex(pattern)
        Dim myMatch As Match = mPattern.Match(mode)
        If myMatch.Success Then
            Dim sDirection = myMatch.Groups("direction").ToString()
            ' The group holds 1 to 4 digits, so Integer.Parse cannot fail or overflow here.
            Dim iQuantity As Integer = Integer.Parse(myMatch.Groups("quantity").ToString())
            Dim sMode = myMatch.Groups("mode").ToString()

            ' The sign is stored as +1 or -1 so that each unit case in setupCalendar can multiply
            ' the quantity by it.
            offset.direction = IIf(sDirection = "+", 1, -1)
            offset.quantity = iQuantity
            offset.mode = sMode

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Any exception while reading the clipboard is swallowed and treated as no match. On success
    ''' the lowercased, trimmed text is returned so setupCalendar can parse it again.
    ''' </summary>
    Private Function clipboardMatchesData() As String

        Try
            Dim mText As String = My.Computer.Clipboard.GetText()
            mText = mText.ToLower().Trim()

            Dim mDate As Date, iYear As Integer
            ' The parsers run in order with short-circuit evaluation, and each one may overwrite
            ' mDate. Only the Boolean result matters here.
            If (
                    SerialNumber.tryParseSerial(mText, mDate) _
                    OrElse tryParseYear(mText, iYear) _
                    OrElse tryParseWeek(mText, mDate) _
                    OrElse tryParseShortDate(mText, mDate) _
                ) _
                OrElse tryParseDate(mText, mDate) Then
                Return mText
            End If

        Catch ex As Exception
        End Try

        Return String.Empty

    End Function

    ''' <summary>
    ''' The branch order decides how ambiguous input is read. For example, "2020" becomes a whole
    ''' year before tryParseDate can see it, and "03/20" becomes a month before it is tried as a
    ''' full date. The "exit", "max" and "full" commands leave the selection as it is.
    ''' </summary>
    Private Sub setupCalendar(mode As String, executeFromCommandLine As Boolean)

        Dim mDate As Date, pYear As Integer, newDate As Date
        Dim errorMessage As String = ""
        Dim offset As OffsetInfo = New OffsetInfo()

        mode = mode.ToLower().Trim()
        Debug.Print("SetupCalendar entered: '{0}'", mode)

        If mode = String.Empty Then
            Debug.Print("mode empty")
            mCalendar.SelectionStart = Date.Today
            mCalendar.SelectionEnd = Date.Today
            setModeLarge(False)
        ElseIf mode = "now" OrElse mode = "today" Then
            Debug.Print("mode today")
            mCalendar.SelectionStart = Date.Today
            mCalendar.SelectionEnd = Date.Today
            setModeLarge(False)
        ElseIf mode = "exit" Then
            Application.Exit()
        ElseIf mode = "max" Or mode = "full" Then
            setModeLarge(True)
        ElseIf tryParseCommand(mode, offset) Then
            Debug.Print("current selection goes from {0} to {1}", mCalendar.SelectionStart.ToString(), mCalendar.SelectionEnd.ToString())

            ' A relative step works only from a single selected day, which is checked by comparing
            ' the date parts of both ends.
            If mCalendar.SelectionStart.Date.Ticks = mCalendar.SelectionEnd.Date.Ticks Then
                Select Case offset.mode
                    ' The pattern lets the unit be left out; a step such as +5 counts days.
                    Case "d", "day", "days", ""
                        newDate = mCalendar.SelectionStart.AddDays(offset.direction * offset.quantity)
                    Case "m", "month", "months"
                        newDate = mCalendar.SelectionStart.AddMonths(offset.direction * offset.quantity)
                    Case "w", "week", "weeks"
                        newDate = mCalendar.SelectionStart.AddDays(offset.direction * offset.quantity * 7)
                    Case "y", "year", "years"
                        ' AddYears throws past year 9999; newDate then keeps its default, which the
                        ' range check below rejects.
                        Try
                            newDate = mCalendar.SelectionStart.AddYears(offset.direction * offset.quantity)
                        Catch ex As ArgumentOutOfRangeException
                        End Try
                End Select

                ' AddMonths clamps to the end of the month, so a step of "+1m" from 31 January
                ' lands on the last day of February. A result outside the 1900 to 2099 years keeps
                ' the current selection and shows a message instead of the general error.
                If newDate.Year < mCalendar.MaxDate.Year AndAlso newDate.Year >= mCalendar.MinDate.Year Then
                    mCalendar.SelectionStart = newDate
                    mCalendar.SelectionEnd = mCalendar.SelectionStart
                Else
                    MsgBox("Unable to complete function: new calculated date is outside the permetted range of dates (1900-2100)", MsgBoxStyle.Information, "Invalid result")
                End If
            Else
                    MsgBox("This function is only possible when a single day is selected", MsgBoxStyle.Information, "Multiple days selected")
            End If
        ElseIf (SerialNumber.tryParseSerial(mode, mDate)) Then
            ' This selects the whole month that contains mDate. For February of a leap year the
            ' count becomes 29, and the selection runs from day 1 to day 29.
            mCalendar.SelectionEnd = mCalendar.SelectionStart
            mCalendar.MaxSelectionCount = Date.DaysInMonth(mDate.Year, mDate.Month)

            mCalendar.SelectionStart = New Date(mDate.Year, mDate.Month, 1)
            mCalendar.SelectionEnd = New Date(mDate.Year, mDate.Month, Date.DaysInMonth(mDate.Year, mDate.Month))
            debug.Print("Mode serial '{0}'", pYear)
            setModeLarge(False)
        ElseIf tryParseYear(mode, pYear) Then

            ' Year mode selects 1 January of the parsed year and then switches to the large view.
            mCalendar.SelectionEnd = mCalendar.SelectionStart
            mCalendar.MaxSelectionCount = 1
            mCalendar.SelectionStart = New Date(pYear, 1, 1)
            mCalendar.SelectionEnd = mCalendar.SelectionStart

            ' MinDate is set to the selected day for a moment and then put back to the shared
            ' lower bound.
            mCalendar.MinDate = mCalendar.SelectionStart
            mCalendar.MinDate = minDate

            Debug.Print("Mode year '{0}'", pYear)
            setModeLarge(True)
        ElseIf tryParseWeek(mode, newDate) Then
            mCalendar.SelectionEnd = mCalendar.SelectionStart
            ' A week can span up to seven days. For example, with Monday as the first day and week
            ' 1 starting on a Wednesday, the end offset is 6 - (7 + 3 - 1) Mod 7 = 4, so the week
            ' runs from Wednesday to Sunday.
            mCalendar.MaxSelectionCount = 7
            mCalendar.SelectionStart = newDate
            ' The week ends on the day before the culture's first day of the week, so a week 1 that
            ' starts mid-week keeps to its own days.
            mCalendar.SelectionEnd = newDate.AddDays(6 - (7 + newDate.DayOfWeek - DateTimeFormatInfo.CurrentInfo.FirstDayOfWeek) Mod 7)
            Debug.Print("Mode week '{0}'", newDate.ToString("dd/MM/yyyy"))
            setModeLarge(False)
        ElseIf tryParseShortDate(mode, newDate) Then
            mCalendar.SelectionEnd = mCalendar.SelectionStart
            ' A month-and-year input selects the whole month, the same way the serial branch does.
            mCalendar.MaxSelectionCount = Date.DaysInMonth(newDate.Year, newDate.Month)

            mCalendar.SelectionStart = New Date(newDate.Year, newDate.Month, 1)
            mCalendar.SelectionEnd = New Date(newDate.Year, newDate.Month, Date.DaysInMonth(newDate.Year, newDate.Month))
            debug.Print("Mode single short date: '{0}'", newDate.ToString("dd/MM/yyyy"))
            setModeLarge(False)
        ElseIf tryParseDate(mode, newDate) Then
            ' A full date selects a single day, so the count goes back to 1 after the selection
            ' has shrunk.
            mCalendar.SelectionEnd = mCalendar.SelectionStart
            mCalendar.MaxSelectionCount = 1
            mCalendar.SelectionStart = newDate
            mCalendar.SelectionEnd = newDate
            Debug.Print("Mode single date '{0}'", newDate.ToString("dd/MM/yyyy"))
            setModeLarge(False)
        Else
            errorMessage = "Invalid command or wrong date format"
        End If

        ' Only an unrecognised command reaches this point with a message. Relative-step failures
        ' already showed their own message and never close the application.
        If errorMessage.Length > 0 Then
            MsgBox("An error occured: " & errorMessage, MsgBoxStyle.Exclamation,
                    "Error showing calendar")
            If executeFromCommandLine Then Application.Exit()
        End If

        updateLabels()
    End Sub

    ''' <summary>
    ''' IsDate and DateTime.Parse both read the text with the current culture, and the parsed year
    ''' must still be within 1900 to 2099.
    ''' </summary>
    Private Function tryParseDate(sDate As String, ByRef result As DateTime) As Boolean
        If IsDate(sDate) Then
            result = DateTime.Parse(sDate)
            Return result.Year >= minDate.Year AndAlso result.Year < maxDate.Year
        End If

        Return False
    End Function

    ''' <summary>
    ''' Week numbers follow the current culture's calendar, week rule and first day of the week, so
    ''' the same week command can select different days under different regional settings.
    ''' </summary>
    Private Function getWeekForDate(curDate As Date) As Integer

        Dim dateInfo As DateTimeFormatInfo = DateTimeFormatInfo.CurrentInfo
        Dim cal As Calendar = dateInfo.Calendar

        Return cal.GetWeekOfYear(curDate, dateInfo.CalendarWeekRule, dateInfo.FirstDayOfWeek)
    End Function

    ''' <summary>
    ''' The number of weeks in the year is taken as the week number of 31 December.
    ''' </summary>
    Private Function getWeeksInYear(activeYear As Integer) As Integer
        Return getWeekForDate(New Date(activeYear, 12, 31))
    End Function

    ''' <summary>
    ''' Accepts input such as "w42", "week 7" or "w42/17". The year part goes through tryParseYear,
    ''' so "17" is read as a two-digit year. Week 0, or a week beyond the year's last week, fails.
    ''' </summary>
    Private Function tryParseWeek(sDate As String, ByRef result As Date) As Boolean

        Dim pattern As String = "^(w|week)[ ]*(?<week>[0-9]{1,2})([ ]*/(?<year>[0-9]{1,4}))?$"

        Dim mPattern = New Regex(pattern)
        Dim myMatch As Match = mPattern.Match(sDate)

        If myMatch.Success Then
            Dim iWeek As Integer = Integer.Parse(myMatch.Groups("week").ToString())
            Dim iYear As Integer

            If myMatch.Groups("year").ToString().Length = 0 Then
                iYear = DateTime.Now.Year
            ElseIf Not tryParseYear(myMatch.Groups("year").ToString(), iYear) Then
                Return False
            End If

            ' When no year is given, week 40 or later entered from January to March means the
            ' previous year. For example, "w50" typed in February selects week 50 of last year.
            If myMatch.Groups("year").ToString().Length = 0 AndAlso iWeek >= 40 AndAlso DateTime.Now.Month <= 3 Then
                iYear = DateTime.Now.Year - 1
            End If

            If iWeek > 0 AndAlso iWeek <= getWeeksInYear(iYear) Then
                result = getFirstDateInWeek(iWeek, iYear)
                Return True
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Scans forward day by day from 1 January and returns the first day whose culture week number
    ''' equals week, so week 1 can begin on 1 January even mid-week. If no day matches, 1 January is
    ''' returned.
    ''' </summary>
    Private Function getFirstDateInWeek(week As Integer, year As Integer) As Date

        Dim dayCounter As Integer = 1
        Dim curDate As Date
        While dayCounter <= 366
            curDate = New Date(year, 1, 1)
            curDate = curDate.AddDays(dayCounter - 1)

            If getWeekForDate(curDate) = week Then
                Return curDate
            End If
            dayCounter  += 1
        End While

        Return New Date(year, 1, 1)
    End Function

    ''' <summary>
    ''' The order of month and year follows isBelgiumDateFormat: "03/2020" when it is true and
    ''' "2020/03" otherwise. A three-digit year such as "03/150" fails, because 150 is neither 0 to
    ''' 99 nor at least 1900.
    ''' </summary>
    Private Function tryParseShortDate(sDate As String, ByRef result As Date) As Boolean
        Dim pattern As String

        Dim belgianDateformat As Boolean = isBelgiumDateFormat()
        If belgianDateformat Then
            pattern = "^(?<maand>[0-9]{1,2})\/(?<jaar>[0-9]{2,4})$"
        Else
            pattern = "^(?<jaar>[0-9]{2,4})\/(?<maand>[0-9]{1,2})$"
        End If

        Dim mPattern = New Regex(pattern)
        Dim myMatch As Match = mPattern.Match(sDate)

        If myMatch.Success Then
            Dim iMonth As Integer = Integer.Parse(myMatch.Groups("maand").ToString())
            dim iYear as integer

            If iMonth >= 1 AndAlso iMonth <= 12 Then
                If tryParseYear(myMatch.Groups("jaar").ToString(), iYear) AndAlso isAllowedYear(iYear) Then
                    result = New Date(iYear, iMonth, 1)
                    Return True
                End If
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' This checks against the calendar's current limits, which equal minDate and maxDate except
    ''' during their brief changes in year mode and setModeLarge.
    ''' </summary>
    Private Function isAllowedYear(jaar As Integer) As Boolean
        Return jaar >= mCalendar.MinDate.Year AndAlso jaar < mCalendar.MaxDate.Year
    End Function

    ''' <summary>
    ''' This is a substring test, so "dd/MM/yyyy" and "d/MM/yyyy" both match. "dd-MM-yyyy" and
    ''' "M/d/yyyy" do not match.
    ''' </summary>
    Private Function isBelgiumDateFormat() As Boolean
        Return CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern.Contains("d/MM/yy")
    End Function

    ''' <summary>
    ''' The large view uses a fixed 502 by 907 size. MinDate and MaxDate are narrowed to the
    ''' selection's years for a moment and then restored.
    ''' </summary>
    Private Sub setModeLarge(largeMode As Boolean)

        If largeMode Then
            mCalendar.Size = New Size(502, 907)
            Dim firstYear As Integer = mCalendar.SelectionStart.Year
            Dim lastYear As Integer = mCalendar.SelectionEnd.Year
            mCalendar.MinDate = New Date(firstYear, 01, 01)
            mCalendar.MaxDate = New Date(lastYear, 12, 31)

            mCalendar.MinDate = minDate
            mCalendar.MaxDate = maxDate
        Else
            ' A size of 0, 0 asks for the compact view. The form below is sized from whatever size
            ' the control actually takes.
            mCalendar.Size = New Size(0, 0)
        End If

        ' The form is fitted around the calendar, and the text box stretches to the right edge
        ' with a 7-pixel margin.
        Me.Height = mCalendar.Size.Height + 100
        Me.Width = mCalendar.Size.Width + 30
        inpCommand.Width = Me.ClientSize.Width - inpCommand.Left - 7
    End Sub

    Private Sub cmdShowDate_Click(sender As Object, e As EventArgs)
        Call runCommand()
    End Sub

    ''' <summary>
    ''' Enter runs the command and then clears the box for the next one.
    ''' </summary>
    Private Sub inpCommand_KeyDown(sender As Object, e As KeyEventArgs) Handles inpCommand.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call runCommand()
            inpCommand.Text = String.Empty
        End If
    End Sub

    Private Sub mnuShowFullYear_Click(sender As Object, e As EventArgs) Handles mnuShowFullYear.Click
        Call setModeLarge(True)
    End Sub

    ''' <summary>
    ''' A right-click opens the options menu at the pointer's position over the calendar.
    ''' </summary>
    Private Sub mCalendar_MouseDown(sender As Object, e As MouseEventArgs) Handles mCalendar.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Me.conOptions.Show(mCalendar, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Each "*" is replaced with the culture's short date pattern. For example, "{0:*}" becomes
    ''' "{0:dd/MM/yyyy}" under such a culture.
    ''' </summary>
    Private Function makePattern(mText As String) As String
        Dim shortDatePattern As String = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        Return mText.Replace("*", shortDatePattern)
    End Function

    ''' <summary>
    ''' updateLabels passes a date with no time part, so TotalDays is a whole number. A start three
    ''' days after today gives "in 3 days". Only the start of a range is compared with today.
    ''' </summary>
    Private Function calculateTimeDifference(fromDate As DateTime) As String
        Dim difference As TimeSpan = new TimeSpan(Math.Abs(Date.Today.Ticks - fromDate.Ticks))

        If fromDate.Ticks = Date.Today.Ticks Then
            Return "today"
        ElseIf fromDate.Ticks > Date.Today.Ticks Then
            Return String.Format("in {0} days", difference.TotalDays)
        Else
            Return String.Format("{0} days ago", difference.TotalDays)
        End If
        
    End Function

    ''' <summary>
    ''' The label shows one date for a single day, or "start to end" for a range, each with its
    ''' distance from today.
    ''' </summary>
    Private Sub updateLabels()

        Dim selectionStart As DateTime = mCalendar.SelectionStart.Date
        Dim selectionEnd As DateTime = mCalendar.SelectionEnd.Date

        If selectionStart.Ticks <> selectionEnd.Ticks Then
            lblInformation.Text = String.Format(makePattern("{0:*} to {1:*} ({2})"), selectionStart, selectionEnd, calculateTimeDifference(selectionStart))
        Else
            lblInformation.Text = String.Format(makePattern("{0:*} ({1})"), selectionStart, calculateTimeDifference(selectionStart))
        End If

    End Sub

    ''' <summary>
    ''' Clicks and keyboard moves inside the calendar refresh the label as well.
    ''' </summary>
    private Sub mCalendar_DateChanged(sender As Object, e As DateRangeEventArgs) Handles mCalendar.DateChanged
        call updateLabels()
    End Sub

    ''' <summary>
    ''' Builds the help text that lists the keys and command formats, and shows it in a message box.
    ''' </summary>
    Private Sub cmdInfo_Click(sender As Object, e As EventArgs) Handles cmdInfo.Click

        Dim mText As New Text.StringBuilder

        mText.AppendLine("QCal - Copyright (c) 2020   Jan Peeters")
        mText.AppendLine()
        mText.AppendLine("Commands:")
        mText.AppendLine()
        mText.AppendLine("ESC: Exit program")
        mText.AppendLine()
        mText.AppendLine("F2: Toggle Full Year View")
        mText.AppendLine()
        mText.AppendLine("F4: Activate command inputs")
        mText.AppendLine()
        mText.AppendLine("25/12/2020, 25/12/20 : select date")
        mText.AppendLine()
        mText.AppendLine("03/2020, 03/20 : select month 03")
        mText.AppendLine()
        mText.AppendLine("w42 : select week 42 of current year")
        mText.AppendLine()
        mText.AppendLine("w42/17 : select week 42 of 2017")
        mText.AppendLine()
        mText.AppendLine("Today: show Today")
        mText.AppendLine()
        mText.AppendLine("+20d/+20m/+20w/20y: add 20 days/months/weeks/years to current selection")

        mText.AppendLine()
        mText.AppendLine()
        mText.AppendLine("The program is accessible from Windows Start > Run:")
        mText.AppendLine("enter qcal <command>")
        mText.AppendLine("example: qcal 25/12/2020")
        
        MsgBox(mText.ToString(), MsgBoxStyle.Information, "About QCal")
    End Sub
End Class

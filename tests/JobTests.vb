Imports Xunit

''' <summary>
''' One test a job of ../shared/JOBS.md, then the rules they rest on. Each runs QuickCalendar in the
''' test host (Host.vb) under nl-BE, the culture of the d/MM/yyyy forms.
''' </summary>
Public Class JobTests
    ''' <summary>
    ''' Read once and shared by every test as the expected date for selections of today and for the
    ''' status line's distances.
    ''' </summary>
    Private Shared ReadOnly Today As Date = Date.Today

    Private Shared Function Run(args As String, clipboard As String, ParamArray steps() As String) As String
        ' The host executable is started in its own Mono process, so each test gets a fresh
        ' program, clipboard and form; args becomes the program's command line as given, so "w42
        ' /17" arrives as two arguments.
        Dim start As New ProcessStartInfo("mono", $"""{IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "QuickCalendar.Tests.exe")}"" {args}") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        ' Under Mono this culture yields nl-BE, whose d/MM/yyyy form the status line and date
        ' commands are checked against.
        start.EnvironmentVariables("LANG") = "nl_BE.UTF-8"
        start.EnvironmentVariables("QCAL_CLIPBOARD") = clipboard
        ' The host splits on line feeds and drops empty entries, so a "" step vanishes and a
        ' following "Enter" is pressed on whatever the box already holds.
        start.EnvironmentVariables("QCAL_STEPS") = String.Join(vbLf, steps)
        Using host = Process.Start(start)
            ' A host still running after 30 seconds is killed, and the output it printed so far is
            ' still returned for the asserts.
            If Not host.WaitForExit(30000) Then host.Kill()
            Return host.StandardOutput.ReadToEnd()
        End Using
    End Function

    ''' <summary>Types each command with Enter; gives for each the boxes it showed and the line after.</summary>
    Private Shared Function Typed(ParamArray commands() As String) As String()
        Dim results As New List(Of String), boxes = ""
        ' Each box line is printed while its box is open, before the step's own line, so box lines
        ' are gathered and prefixed to the next "Enter |" line.
        For Each line In Run("", "none", commands.SelectMany(Function(c) {c, "Enter"}).ToArray()).Split(CChar(vbLf))
            If line.StartsWith("box ") Then boxes &= line & vbLf
            If line.StartsWith("Enter |") Then results.Add(boxes & line) : boxes = ""
        Next
        ' One Enter line per command is required, so a program that ended early fails here rather
        ' than at an index.
        Assert.Equal(commands.Length, results.Count)
        Return results.ToArray()
    End Function

    Private Shared Function Selected(first As Date, last As Date) As String
        ' Matches the host's selection field, with its surrounding bars, so it cannot match the
        ' status text.
        Return String.Format("| {0:yyyy-MM-dd} {1:yyyy-MM-dd} |", first, last)
    End Function

    Private Shared Function Width(result As String) As Integer
        ' Uses the last line, so a result with boxes prefixed still reads the step line; splitting
        ' on "|" gives the step, the dates, the status and then the width at index 3.
        Return CInt(result.Split(CChar(vbLf)).Last().Split("|"c)(3))
    End Function

    <Fact> Public Sub StartsOnTodayInTheSmallView()
        ' out(0) is the start line, out(1) the typed "max" and out(2) its Enter; the clipboard
        ' "hello" is no date form, so the start is today.
        Dim out = Run("", "hello", "max", "Enter").Split(CChar(vbLf))
        Assert.StartsWith("start " & Selected(Today, Today) & " " & Today.ToString("d/MM/yyyy") & " (today) |", out(0))
        Assert.True(Width(out(0)) < Width(out(2)))
    End Sub

    <Fact> Public Sub StartsOnTheCommandOrExitsOnABadOne()
        Assert.StartsWith("start " & Selected(#10/16/2017#, #10/22/2017#), Run("w42 /17", "none"))
        ' The bad argument shows a box and ends the program, so the F2 step is never reached.
        Dim out = Run("bogus", "none", "F2")
        Assert.Contains("box Error showing calendar: An error occured: Invalid command or wrong date format", out)
        Assert.EndsWith("ended" & vbLf, out)
        Assert.DoesNotContain("F2 |", out)
    End Sub

    <Fact> Public Sub StartsOnADateFormOnTheClipboard()
        ' Week 10 of 2020 runs Monday 2 to Sunday 8 March.
        Assert.StartsWith("start " & Selected(#3/2/2020#, #3/8/2020#), Run("", "w10/20"))
    End Sub

    <Fact> Public Sub SelectsADate()
        ' The first command moves the selection away first, so the four- and two-digit year forms
        ' each must reselect the day.
        Dim results = Typed("w42/17", "25/12/2020", "25/12/20")
        Assert.All(results.Skip(1), Sub(r) Assert.Contains(Selected(#12/25/2020#, #12/25/2020#), r))
    End Sub

    <Fact> Public Sub SelectsAMonth()
        Dim results = Typed("03/2020", "02/20")
        Assert.Contains(Selected(#3/1/2020#, #3/31/2020#), results(0))
        ' A month selection runs to its last day, here the leap day.
        Assert.Contains(Selected(#2/1/2020#, #2/29/2020#), results(1))
    End Sub

    <Fact> Public Sub SelectsAWeek()
        Dim results = Typed("03/2020", "w42/17", "week 5/2020")
        Assert.Contains(Selected(#10/16/2017#, #10/22/2017#), results(1))
        ' Weeks run Monday to Sunday and may cross a month boundary.
        Assert.Contains(Selected(#1/27/2020#, #2/2/2020#), results(2))
    End Sub

    <Fact> Public Sub SelectsAYearInTheFullYearView()
        Dim results = Typed("today", "2020", "21")
        ' A year command selects only its 1 January, and "21" reads as 2021.
        Assert.Contains(Selected(#1/1/2020#, #1/1/2020#), results(1))
        Assert.Contains(Selected(#1/1/2021#, #1/1/2021#), results(2))
        Assert.True(Width(results(1)) > Width(results(0)))
    End Sub

    <Fact> Public Sub SelectsASerialNumbersMonth()
        Dim month As Date
        Assert.True(SerialNumber.tryParseSerial("CRWA-1234", month))
        ' The bare letters and the letters followed by more characters must both select the whole
        ' month that the serial reads as.
        Assert.All(Typed("CRWA-1234", "CRWA", "CRWAF123"), Sub(r) Assert.Contains(Selected(month, month.AddMonths(1).AddDays(-1)), r))
    End Sub

    <Fact> Public Sub StepsASingleDay()
        Dim results = Typed("25/12/2020", "+20d", "-3m", "+2w", "+1y", "+5days")
        ' Each step applies to the previous result: 25/12/2020 +20 days is 14/1/2021, -3 months
        ' 14/10/2020, +2 weeks 28/10/2020, +1 year 28/10/2021, +5 days 2/11/2021.
        Dim expected = {#1/14/2021#, #10/14/2020#, #10/28/2020#, #10/28/2021#, #11/2/2021#}
        For i = 0 To 4
            Assert.Contains(Selected(expected(i), expected(i)), results(i + 1))
        Next
    End Sub

    <Fact> Public Sub StepsOnlyASingleDayWithinTheYears1900To2099()
        Dim results = Typed("03/2020", "+1d", "1900", "-1d", "2099", "+1y")
        ' Stepping a whole month is refused and leaves the month selected.
        Assert.StartsWith("box Multiple days selected: This function is only possible when a single day is selected", results(1))
        Assert.Contains(Selected(#3/1/2020#, #3/31/2020#), results(1))
        Assert.StartsWith("box Invalid result:", results(3))
        Assert.StartsWith("box Invalid result:", results(5))
        ' Stepping past 2099 is refused, and the selection stays on 1/1/2099.
        Assert.Contains(Selected(#1/1/2099#, #1/1/2099#), results(5))
    End Sub

    <Fact> Public Sub GoesBackToToday()
        ' The last command is empty, so only Enter is pressed; it must still return to today.
        Dim results = Typed("2020", "today", "03/2020", "now", "w42/17", "")
        Dim small = Width(results(1))
        For Each i In {1, 3, 5}
            Assert.Contains(Selected(Today, Today), results(i))
            Assert.Equal(small, Width(results(i)))
        Next
        Assert.True(small < Width(results(0)))
    End Sub

    <Fact> Public Sub ShowsTheFullYear()
        Dim out = Run("", "none", "max", "Enter", "F2", "full", "Enter", "F2", "menu")
        ' Only step lines contain "|", so "ended" and blank lines are left out.
        Dim widths = out.Split(CChar(vbLf)).Where(Function(l) l.Contains("|")).Select(AddressOf Width).ToArray()
        Dim small = widths(0), large = widths(2)
        Assert.True(large > small)
        ' Typing alone changes nothing until Enter, F2 goes back to the small view, and the menu's
        ' Show Full Year widens it again.
        Assert.Equal({small, small, large, small, small, large, small, large}, widths)
    End Sub

    <Fact> Public Sub Exits()
        For Each keys In {({"exit", "Enter", "F2"}), ({"Escape", "F2"})}
            Dim out = Run("", "none", keys)
            Assert.EndsWith("ended" & vbLf, out)
            Assert.DoesNotContain("F2 |", out)
        Next
    End Sub

    <Fact> Public Sub RejectsABadCommandAndStays()
        Dim results = Typed("bogus", "w42/17")
        Assert.StartsWith("box Error showing calendar: An error occured: Invalid command or wrong date format", results(0))
        ' The focus stays in the command box and its text is cleared.
        Assert.EndsWith("| inpCommand [] []", results(0))
        Assert.Contains(Selected(#10/16/2017#, #10/22/2017#), results(1))
    End Sub

    <Fact> Public Sub GoesToTheCommandBox()
        Dim out = Run("", "none", "abc", "calendar", "F4")
        Assert.Contains("calendar |", out)
        Assert.Contains("| mCalendar [abc] []", out)
        ' F4 returns to the command box with its whole text selected.
        Assert.EndsWith("| inpCommand [abc] [abc]" & vbLf & "ended" & vbLf, out)
    End Sub

    <Fact> Public Sub ShowsTheAboutBox()
        Dim out = Run("", "none", "?")
        Assert.Contains("box About QCal: QCal - Copyright (c) 2020", out)
        Assert.Contains("w42/17 : select week 42 of 2017", out)
    End Sub

    <Fact> Public Sub StatusLineTellsTheSelectionAndHowFarAway()
        Dim out = Run("", "none", "03/2020", "Enter", "today", "Enter", "calendar", "Right")
        ' The distance is counted from the selection's first day.
        Assert.Contains("| 1/03/2020 to 31/03/2020 (" & (Today - #3/1/2020#).Days & " days ago) |", out)
        Assert.Contains("Right " & Selected(Today.AddDays(1), Today.AddDays(1)) & " " & Today.AddDays(1).ToString("d/MM/yyyy") & " (in 1 days) |", out)
    End Sub

    <Fact> Public Sub PivotsTwoDigitYears()
        ' This is the year plus ten, modulo 100, e.g. 34 when the year ends in 24; "34" must then
        ' select 2034 and "35" 1935.
        Dim lastIn2000s = (Today.Year + 10) Mod 100
        Dim results = Typed(lastIn2000s.ToString(), (lastIn2000s + 1).ToString())
        Assert.Contains(Selected(New Date(2000 + lastIn2000s, 1, 1), New Date(2000 + lastIn2000s, 1, 1)), results(0))
        Assert.Contains(Selected(New Date(1901 + lastIn2000s, 1, 1), New Date(1901 + lastIn2000s, 1, 1)), results(1))
    End Sub

    <Fact> Public Sub BoundsWeeks()
        Dim results = Typed("w0", "w53/2020", "w53/2021", "w45", "w1/2020", "w1/1900")
        Assert.StartsWith("box Error showing calendar", results(0))
        Assert.Contains(Selected(#12/28/2020#, #1/3/2021#), results(1))
        Assert.StartsWith("box Error showing calendar", results(2))
        ' Without a year, week 40 and up in January to March is last year's.
        Dim jan4 = New Date(If(Today.Month <= 3, Today.Year - 1, Today.Year), 1, 4)
        ' 4 January always lies in week 1; (DayOfWeek + 6) Mod 7 counts days since Monday. For
        ' 2020, the Saturday gives 5, and 308 − 5 days on lands on Monday 2 November, which starts
        ' week 45.
        Dim monday = jan4.AddDays(44 * 7 - (CInt(jan4.DayOfWeek) + 6) Mod 7)
        Assert.Contains(Selected(monday, monday.AddDays(6)), results(3))
        ' A week 1 that starts mid-week, and the first week of 1900, keep to their own days.
        Assert.Contains(Selected(#1/1/2020#, #1/5/2020#), results(4))
        ' Week 1 of 2020 starts on 30 December 2019 but is cut to 1 January; 1 January 1900 is a
        ' Monday, so that week is whole.
        Assert.Contains(Selected(#1/1/1900#, #1/7/1900#), results(5))
    End Sub

    <Fact> Public Sub BoundsTheMonthForm()
        ' Months 0 and 13 fail, as do years outside 1900 to 2099; 12/2099 is the last month
        ' accepted.
        Dim results = Typed("13/2020", "0/2020", "03/1899", "03/2100", "12/2099")
        Assert.All(results.Take(4), Sub(r) Assert.StartsWith("box Error showing calendar", r))
        Assert.Contains(Selected(#12/1/2099#, #12/31/2099#), results(4))
    End Sub
End Class

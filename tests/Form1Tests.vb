Imports System.Globalization
Imports WindowsApplication1

Public Class Form1Tests

    ''' <summary>
    ''' Sets the German culture before the form is built, so the month label is formatted as in the
    ''' program. Show creates the control handles so the view lays out and paints.
    ''' </summary>
    Private Shared Function StartForm() As Form1
        UseGerman()
        Dim form As New Form1
        form.Show()
        Return form
    End Function

    Private Shared Function View(ByVal form As Form1) As MonthCalendar.MonthView
        ' Finds the calendar by its control name, so renaming it in the designer affects every
        ' test here.
        Return CType(form.Controls("MonthView1"), MonthCalendar.MonthView)
    End Function

    <Fact>
    Public Sub StartShowsTheCurrentMonth()
        Dim form = StartForm()
        Assert.Equal(Now.Date, View(form).ActualDay.Date)
        Assert.Equal(Now.ToString("MMMM yyyy"), form.Controls("lblNow").Text)
    End Sub

    <Fact>
    Public Sub ButtonsMoveByMonthAndYear()
        Dim form = StartForm()
        View(form).ActualDay = New Date(2007, 1, 31)
        ' Each click starts from the previous result: from 31 Jan 2007, minus a month gives 31 Dec
        ' 2006, plus a year 31 Dec 2007, plus a month 31 Jan 2008, and minus a year returns to 31
        ' Jan 2007. The label must follow every step.
        Dim buttons = {"btnMonthMinus", "btnYearPlus", "btnMonthPlus", "btnYearMinus"}
        Dim expected = {New Date(2006, 12, 31), New Date(2007, 12, 31), New Date(2008, 1, 31), New Date(2007, 1, 31)}
        For i As Integer = 0 To 3
            CType(form.Controls(buttons(i)), Button).PerformClick()
            Assert.Equal(expected(i), View(form).ActualDay)
            Assert.Equal(expected(i).ToString("MMMM yyyy"), form.Controls("lblNow").Text)
        Next
    End Sub

    ''' <summary>
    ''' Dates use German day.month.year form and are parsed with de-DE. A day missing from the
    ''' target month clamps to that month's last day: 31.01.2007 plus a month is 28.02.2007, and
    ''' 29.02.2008 plus a year is 28.02.2009. Today returns the input's date without its time.
    ''' </summary>
    <Theory>
    <InlineData("15.01.2007 10:30", "MonthMinus", "15.12.2006")>
    <InlineData("15.12.2007", "MonthPlus", "15.01.2008")>
    <InlineData("15.03.2007", "YearMinus", "15.03.2006")>
    <InlineData("15.03.2007", "YearPlus", "15.03.2008")>
    <InlineData("31.01.2007", "MonthPlus", "28.02.2007")>
    <InlineData("31.01.2008", "MonthPlus", "29.02.2008")>
    <InlineData("29.02.2008", "YearPlus", "28.02.2009")>
    <InlineData("15.03.2007 10:30", "Today", "15.03.2007")>
    Public Sub GetNewDateMovesAndClampsTheDay(ByVal dayIn As String, ByVal operation As String, ByVal expected As String)
        Dim german As New CultureInfo("de-DE")
        Assert.Equal(Date.Parse(expected, german), New Form1().GetNewDate(Date.Parse(dayIn, german), operation))
    End Sub

    <Fact>
    Public Sub FillCalendarPutsInTheThreeSamples()
        Dim form = StartForm()
        Dim fill = CType(form.Controls("Button1"), Button)
        ' A second click on the fill button must still leave exactly these three events in this
        ' order.
        fill.PerformClick()
        fill.PerformClick()
        Assert.Equal({New Date(2007, 3, 27, 1, 15, 0), New Date(2007, 3, 27, 2, 0, 0), New Date(2007, 3, 29, 4, 30, 0)}, View(form).EventList.Select(Function(item) item.Start))

        ' In the March 2007 view the samples' selection boxes must carry the tags Test1, Test2 and
        ' Test4, in that order.
        View(form).ActualDay = New Date(2007, 3, 1)
        Assert.Equal({"Test1", "Test2", "Test4"}, View(form).EventSelList.Select(Function(box) box.Tag))
    End Sub

End Class

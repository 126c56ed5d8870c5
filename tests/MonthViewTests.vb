''' <summary>
''' These tests drive a shown MonthView through the Ui helpers and then check its state. A left
''' click on a day sets ActualDate; if the day belongs to the neighbouring month (26 Feb in the
''' March view), ActualDay moves as well. The view lays out 42 cells, starting on Monday 26 Feb 2007
''' for March 2007. Plain moves and clicks in the header row raise no Click_Calendar. A right click
''' raises it but keeps the month. An event from 27 to 29 March gets one bar per day, and hovering
''' over a bar selects it. With four events on one day, only two bars fit inside that cell. A
''' DayItem's width and height are compared as its right and bottom edges.
''' </summary>
Public Class MonthViewTests

    <Fact>
    Public Sub ClickSelectsTheDayUnderTheMouse()
        Dim view = ShowView(New Date(2007, 3, 1))
        ClickDay(view, New Date(2007, 3, 15))
        Assert.Equal(New Date(2007, 3, 15), view.ActualDate)
        Assert.Equal(New Date(2007, 3, 1), view.ActualDay)

        ClickDay(view, New Date(2007, 2, 26))
        Assert.Equal(New Date(2007, 2, 26), view.ActualDate)
        Assert.Equal(New Date(2007, 2, 26), view.ActualDay)
    End Sub

    <Fact>
    Public Sub PaintLaysOutSixWeeksFromTheWeekOfTheFirst()
        Dim view = ShowView(New Date(2007, 3, 20))
        Assert.Equal(42, view.DayList.Count)
        For i As Integer = 0 To 41
            Dim day = New Date(2007, 2, 26).AddDays(i)
            Assert.Equal(day, view.DayList(i).Day)
            Assert.Equal(day.Month = 3, view.DayList(i).bInMonth)
        Next
    End Sub

    <Fact>
    Public Sub HeaderAndRightClicksKeepTheMonth()
        Dim view = ShowView(New Date(2007, 3, 1))
        Dim clicks, doubleClicks As Integer
        AddHandler view.Click_Calendar, Sub(sender, e) clicks += 1
        AddHandler view.DoubleClick_Calendar, Sub(sender, e) doubleClicks += 1
        Dim february = CellOf(view, New Date(2007, 2, 26))

        MouseAt(view, february.x + 5, february.y + 5, click:=False)
        MouseAt(view, february.x + 5, 10)
        Assert.Equal(0, clicks)

        ClickDay(view, New Date(2007, 2, 26), MouseButtons.Right)
        Assert.Equal(1, clicks)
        Assert.Equal(New Date(2007, 3, 1), view.ActualDay)

        Raise(view, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal(1, doubleClicks)
    End Sub

    <Fact>
    Public Sub EventGetsABarOnEachOfItsDays()
        Dim view = ShowView(New Date(2007, 3, 1))
        view.EventList.Add(New MonthCalendar.EventItem With {.Subject = "Meeting", .Tag = "M1", .Start = New Date(2007, 3, 27, 9, 0, 0), .Finish = New Date(2007, 3, 29, 10, 0, 0), .EventColor = Color.Red})
        view.DrawEvents()
        Dim days = view.EventSelList.Select(Function(box) view.DayList.First(Function(c) box.x >= c.x And box.x <= c.width And box.y >= c.y And box.y <= c.height).Day)
        Assert.Equal({New Date(2007, 3, 27), New Date(2007, 3, 28), New Date(2007, 3, 29)}, days)

        MouseAt(view, view.EventSelList(0).x + 1, view.EventSelList(0).y + 1, click:=False)
        Assert.True(view.isEventSelect)
        Assert.Equal("M1", view.ActualEventSel.Tag)

        Dim free = CellOf(view, New Date(2007, 3, 30))
        MouseAt(view, free.x + 5, free.height - 5, click:=False)
        Assert.False(view.isEventSelect)

        For Each subject In {"A", "B", "C"}
            view.EventList.Add(New MonthCalendar.EventItem With {.Subject = subject, .Start = New Date(2007, 3, 27), .Finish = New Date(2007, 3, 27), .EventColor = Color.Blue})
        Next
        view.DrawEvents()
        Dim busy = CellOf(view, New Date(2007, 3, 27))
        Dim bars = view.EventSelList.Where(Function(box) box.x >= busy.x And box.x <= busy.width)
        Assert.Equal(2, bars.Count())
        Assert.All(bars, Sub(box) Assert.InRange(box.height, busy.y, busy.height))
    End Sub

End Class

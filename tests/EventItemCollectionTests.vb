''' <summary>
''' These tests check that GetCountWithStart counts only the items whose Start equals the given
''' instant exactly. An empty collection gives zero, and two items with the same start give two. A
''' third event at 2:00 is not counted for 1:15, and an hour with no event gives zero.
''' </summary>
Public Class EventItemCollectionTests

    <Fact>
    Public Sub GetCountWithStartCountsTheExactInstantOnly()
        Dim events As New MonthCalendar.EventItemCollection
        Assert.Equal(0, events.GetCountWithStart(New Date(2007, 3, 27, 1, 15, 0)))

        events.Add(New MonthCalendar.EventItem With {.Start = New Date(2007, 3, 27, 1, 15, 0)})
        events.Add(New MonthCalendar.EventItem With {.Start = New Date(2007, 3, 27, 1, 15, 0)})
        events.Add(New MonthCalendar.EventItem With {.Start = New Date(2007, 3, 27, 2, 0, 0)})

        Assert.Equal(2, events.GetCountWithStart(New Date(2007, 3, 27, 1, 15, 0)))
        Assert.Equal(0, events.GetCountWithStart(New Date(2007, 3, 27, 3, 0, 0)))
    End Sub

End Class

''' <summary>
''' Runs a month calendar control (MonthView1) and keeps lblNow showing its month name and year. The
''' four navigation buttons pass a resource string to GetNewDate, which steps the date by one month
''' or one year. Each button then writes the result back to ActualDay, refocuses the control and
''' rebuilds the label. Button1 replaces the event list with three sample events and redraws them.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MonthView1.ActualDay = Now

        lblNow.Text = MonthName(DatePart(DateInterval.Month, Now), False) & " " & Year(Now)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim er As New MonthCalendar.EventItem

        ' The list is cleared first, so repeated clicks rebuild the same three events instead of
        ' adding to them.
        MonthView1.EventList.Clear()

        er.Subject = "Test1"
        er.Tag = "Test1"
        ' The string converts to Date under the current culture, so the day.month.year form reads
        ' correctly only where that format is expected.
        er.Start = "27.03.2007 01:15"
        ' Finish is always one hour after Start; for example, 01:15 gives 02:15.
        er.Finish = DateAdd(DateInterval.Hour, 1, er.Start)
        er.Duration = "27.03.2007 01:15"
        er.EventColor = Color.Red
        MonthView1.EventList.Add(er)

        er = New MonthCalendar.EventItem
        er.Subject = "Test2"
        er.Tag = "Test2"
        er.Start = "27.03.2007 02:00"
        er.Finish = DateAdd(DateInterval.Hour, 1, er.Start)
        er.Duration = "27.03.2007 02:00"
        er.EventColor = Color.Blue
        MonthView1.EventList.Add(er)

        er = New MonthCalendar.EventItem
        er.Subject = "Test4"
        er.Tag = "Test4"
        er.Start = "29.03.2007 04:30"
        er.Finish = DateAdd(DateInterval.Hour, 1, er.Start)
        er.Duration = "29.03.2007 04:30"
        er.EventColor = Color.AliceBlue
        MonthView1.EventList.Add(er)

        ' Drawing happens once, after all three events have been added.
        MonthView1.DrawEvents()

    End Sub

    Private Sub btnYearMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYearMinus.Click
        MonthView1.ActualDay = GetNewDate(MonthView1.ActualDay, My.Resources.YearMinus)
        MonthView1.Focus()
        lblNow.Text = MonthName(DatePart(DateInterval.Month, MonthView1.ActualDay), False) & " " & Year(MonthView1.ActualDay)
    End Sub

    Private Sub btnMonthMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonthMinus.Click
        MonthView1.ActualDay = GetNewDate(MonthView1.ActualDay, My.Resources.MonthMinus)
        MonthView1.Focus()
        lblNow.Text = MonthName(DatePart(DateInterval.Month, MonthView1.ActualDay), False) & " " & Year(MonthView1.ActualDay)

    End Sub


    Private Sub btnMonthPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonthPlus.Click
        MonthView1.ActualDay = GetNewDate(MonthView1.ActualDay, My.Resources.MonthPlus)
        MonthView1.Focus()
        lblNow.Text = MonthName(DatePart(DateInterval.Month, MonthView1.ActualDay), False) & " " & Year(MonthView1.ActualDay)
    End Sub

    Private Sub btnYearPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYearPlus.Click
        MonthView1.ActualDay = GetNewDate(MonthView1.ActualDay, My.Resources.YearPlus)
        MonthView1.Focus()
        lblNow.Text = MonthName(DatePart(DateInterval.Month, MonthView1.ActualDay), False) & " " & Year(MonthView1.ActualDay)
    End Sub


    ''' <summary>
    ''' Any operation string that matches no Case keeps the year and month unchanged, but the time
    ''' is still reset to midnight and the day is clamped.
    ''' </summary>
    Function GetNewDate(ByVal dtIn As Date, ByVal sOperation As String) As Date
        Dim i_Year As Integer
        Dim i_Month As Integer

        i_Year = dtIn.Year
        i_Month = dtIn.Month
        Debug.WriteLine(dtIn.ToString)

        Select Case sOperation
            Case My.Resources.MonthMinus
                ' January wraps to December of the year before.
                If i_Month = 1 Then
                    i_Month = 12
                    i_Year = i_Year - 1
                Else
                    i_Month = i_Month - 1
                End If

            Case My.Resources.MonthPlus
                ' December wraps to January of the year after.
                If i_Month = 12 Then
                    i_Month = 1
                    i_Year = i_Year + 1
                Else
                    i_Month = i_Month + 1
                End If

            Case My.Resources.YearMinus
                i_Year = i_Year - 1

            Case My.Resources.YearPlus
                i_Year = i_Year + 1

        End Select
        ' The day is clamped to the target month's length. For example, 31.03.2007 with MonthMinus
        ' gives min(31, 28) = 28.02.2007 00:00, and 29.02.2008 with YearPlus gives 28.02.2009.
        GetNewDate = New Date(i_Year, i_Month, Math.Min(dtIn.Day, Date.DaysInMonth(i_Year, i_Month)), 0, 0, 0)
        Debug.WriteLine(GetNewDate)

    End Function

    Private Sub MonthView1_Click_Calendar(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MonthView1.Click_Calendar
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If MonthView1.isEventSelect Then
                MsgBox(MonthView1.ActualEventSel.Tag)
            End If

        End If
        ' The label is rebuilt from ActualDate, not ActualDay, on every click, whichever mouse
        ' button was used.
        lblNow.Text = MonthName(DatePart(DateInterval.Month, MonthView1.ActualDate), False) & " " & Year(MonthView1.ActualDate)
    End Sub


End Class

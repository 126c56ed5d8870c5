Imports System.Globalization
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the controls as the program does: on a German culture, shown on the X display, with mouse
''' input raised through the control's own On... methods.
''' </summary>
Module Ui

    ''' <summary>
    ''' Sets the culture on the current thread only, which is why tests run one at a time.
    ''' </summary>
    Sub UseGerman()
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
    End Sub

    ''' <summary>
    ''' Sets ActualDay only after the host is shown, once the view has its handle and final size.
    ''' </summary>
    Function ShowView(ByVal day As Date) As MonthCalendar.MonthView
        UseGerman()
        Dim host As New Form With {.ClientSize = New Size(853, 507)}
        Dim view As New MonthCalendar.MonthView With {.Location = New Point(188, 22), .Size = New Size(627, 364)}
        host.Controls.Add(view)
        host.Show()
        view.ActualDay = day
        Return view
    End Function

    ''' <summary>
    ''' First throws if the day is not among the laid-out cells.
    ''' </summary>
    Function CellOf(ByVal view As MonthCalendar.MonthView, ByVal day As Date) As MonthCalendar.DayItem
        Return view.DayList.First(Function(c) c.Day = day)
    End Function

    ''' <summary>
    ''' Invokes Control's protected On... method by reflection, so the view's overrides run just as
    ''' for real input.
    ''' </summary>
    Sub Raise(ByVal view As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(view, New Object() {e})
    End Sub

    ''' <summary>
    ''' Raises a move with no button before the click, at the same point, as real mouse input would.
    ''' </summary>
    Sub MouseAt(ByVal view As Control, ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left, Optional ByVal click As Boolean = True)
        Raise(view, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
        If click Then Raise(view, "OnMouseClick", New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    Sub ClickDay(ByVal view As MonthCalendar.MonthView, ByVal day As Date, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Dim cell = CellOf(view, day)
        ' Width and height hold the right and bottom edges, so halving x plus width gives the
        ' centre: x 10 and width 110 give 60.
        MouseAt(view, (cell.x + cell.width) \ 2, (cell.y + cell.height) \ 2, button)
    End Sub

End Module

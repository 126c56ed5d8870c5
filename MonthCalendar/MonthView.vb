''' <summary>
''' A month calendar control that paints a six-by-seven grid of days around the month of ActualDay,
''' marking today and the last clicked day and drawing one bar per event from EventList in each day
''' it spans. Each paint rebuilds DayList and EventSelList with the pixel bounds of every cell and
''' event bar. MouseMove tests the pointer against those lists to set ActualSel, ActualDate and
''' ActualEventSel. A left click then selects the hovered day, and if that day lies in the previous
''' or next month the whole view moves to it. Callers read these public fields after Click_Calendar
''' to learn which day or event was hit.
''' </summary>
Public Class MonthView

    ''' <summary>
    ''' Top and bottom of the vertical gradient behind the day grid.
    ''' </summary>
    Private BackgroundColor1 As System.Drawing.Color = Drawing.Color.LightBlue
    Private BackgroundColor2 As System.Drawing.Color = Drawing.Color.DeepSkyBlue
    ''' <summary>
    ''' Gradient pair used to fill cells whose day lies outside the shown month.
    ''' </summary>
    Private BackgroundColor3 As System.Drawing.Color = Drawing.Color.LightGray
    Private BackgroundColor4 As System.Drawing.Color = Drawing.Color.DarkGray

    ''' <summary>
    ''' Gradient for the 15-pixel strip at the top of today's cell.
    ''' </summary>
    Private HeuteMarkerColor1 As System.Drawing.Color = System.Drawing.Color.Gold
    Private HeuteMarkerColor2 As System.Drawing.Color = System.Drawing.Color.Orange

    ''' <summary>
    ''' Gradient for the strip marking the day in DrawItem.
    ''' </summary>
    Private ActualMarkerColor1 As System.Drawing.Color = System.Drawing.Color.SteelBlue
    Private ActualMarkerColor2 As System.Drawing.Color = System.Drawing.Color.SteelBlue

    ''' <summary>
    ''' Gradient for the 20-pixel weekday header.
    ''' </summary>
    Private HeaderColor1 As System.Drawing.Color = System.Drawing.Color.AliceBlue
    Private HeaderColor2 As System.Drawing.Color = System.Drawing.Color.AliceBlue

    Public Property BaseActiveColor1() As System.Drawing.Color
        Get
            Return BackgroundColor1
        End Get
        Set(ByVal Value As System.Drawing.Color)
            BackgroundColor1 = Value
        End Set
    End Property

    Public Property BaseActiveColor2() As System.Drawing.Color
        Get
            Return BackgroundColor2
        End Get
        Set(ByVal Value As System.Drawing.Color)
            BackgroundColor2 = Value
        End Set
    End Property
    Public Property BasePasiveColor1() As System.Drawing.Color
        Get
            Return BackgroundColor3
        End Get
        Set(ByVal Value As System.Drawing.Color)
            BackgroundColor3 = Value
        End Set
    End Property

    Public Property BasePasiveColor2() As System.Drawing.Color
        Get
            Return BackgroundColor4
        End Get
        Set(ByVal Value As System.Drawing.Color)
            BackgroundColor4 = Value
        End Set
    End Property
    Public Property HeuteColor1() As System.Drawing.Color
        Get
            Return HeuteMarkerColor1
        End Get
        Set(ByVal Value As System.Drawing.Color)
            HeuteMarkerColor1 = Value
        End Set
    End Property

    Public Property HeuteColor2() As System.Drawing.Color
        Get
            Return HeuteMarkerColor2
        End Get
        Set(ByVal Value As System.Drawing.Color)
            HeuteMarkerColor2 = Value
        End Set
    End Property
    Public Property ActualColor1() As System.Drawing.Color
        Get
            Return ActualMarkerColor1
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ActualMarkerColor1 = Value
        End Set
    End Property

    Public Property ActualColor2() As System.Drawing.Color
        Get
            Return ActualMarkerColor2
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ActualMarkerColor2 = Value
        End Set
    End Property
    Public Property HeadColor1() As System.Drawing.Color
        Get
            Return HeaderColor1
        End Get
        Set(ByVal Value As System.Drawing.Color)
            HeaderColor1 = Value
        End Set
    End Property

    Public Property HeadColor2() As System.Drawing.Color
        Get
            Return HeaderColor2
        End Get
        Set(ByVal Value As System.Drawing.Color)
            HeaderColor2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Raised for left and right clicks below the header; a left click raises it only after the
    ''' selection and view are updated.
    ''' </summary>
    Public Event Click_Calendar(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event DoubleClick_Calendar(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Cell under the mouse, set by MouseMove; a left click copies it into DrawItem.
    ''' </summary>
    Private ActualSel As New DayItem
    ''' <summary>
    ''' Set from ActualSel on a left click; each paint compares its Day with every cell to place the
    ''' selected-day strip.
    ''' </summary>
    Private DrawItem As New DayItem 'Alles was Blau Gezeichnet wird

    'EventListe
    Public ActualEventSel As MonthView.EventSelItem
    Public isEventSelect As Boolean

    ''' <summary>
    ''' Hit list of the 42 cells, refilled by each paint.
    ''' </summary>
    Public DayList As New List(Of DayItem)
    Public EventList As New EventItemCollection

    Public EventSelList As New List(Of MonthView.EventSelItem)

    ''' <summary>
    ''' Hit rectangle of one drawn event bar; width and height hold the right and bottom edges, not
    ''' sizes.
    ''' </summary>
    Structure EventSelItem
        Public x As Integer
        Public y As Integer
        Public height As Integer
        Public width As Integer

        Public Tag As String
    End Structure


    Private ActDay As Date

    Public ActualDate As Date

    ''' <summary>
    ''' Any date in the month to show; setting it repaints, so the grid moves to that month.
    ''' </summary>
    Property ActualDay() As Date
        Get
            Return ActDay
        End Get
        Set(ByVal Value As Date)
            ActDay = Value

            Me.Refresh()
        End Set
    End Property
    Private bSimulateClick As Boolean = False

    Private Sub MonthView_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick
        ' The top 20 pixels are the weekday header, so clicks there select nothing.
        If e.Y < 20 Then Exit Sub

        ' A right click only reports; the selection and the shown month stay as they are.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            RaiseEvent Click_Calendar(sender, e) 'Day Klick!
            Exit Sub
        End If

        'Die Neue Funktion
        If Math.Abs(DatePart(DateInterval.Month, ActualSel.Day) - DatePart(DateInterval.Month, ActDay)) = 1 Or Math.Abs(DatePart(DateInterval.Month, ActualSel.Day) - DatePart(DateInterval.Month, ActDay)) = 11 Then
            ' A month difference of 1, or 11 across December and January, means a greyed day of
            ' the previous or next month was clicked, so the view moves to that month.
            ActualDay = ActualSel.Day
        End If

        DrawItem = ActualSel 'Neu Zeichnen!
        Me.Refresh()

        RaiseEvent Click_Calendar(sender, e) 'Day Klick!
    End Sub

    Private Sub MonthView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        RaiseEvent DoubleClick_Calendar(sender, e)
    End Sub
    ''' <summary>
    ''' Repaints, which rebuilds both hit lists from the current EventList; call this after changing
    ''' EventList.
    ''' </summary>
    Public Sub DrawEvents()
        Me.Refresh()
    End Sub

    Private Sub MonthView_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        'Berechnung des Aktuellen Tages
        For i As Integer = 0 To DayList.Count - 1
            ' Bounds are inclusive, so a point on a shared edge goes to the first matching cell;
            ' if no cell matches, ActualSel and ActualDate keep their last values.
            If e.X >= DayList(i).x And e.X <= DayList(i).width Then
                If e.Y >= DayList(i).y And e.Y <= DayList(i).height Then
                    ActualDate = DayList(i).Day
                    ActualSel = DayList(i)
                    Exit For
                End If
            End If
        Next

        ' The event selection is cleared on every move, so it is only set while the pointer is
        ' over a bar.
        isEventSelect = False
        ActualEventSel = New MonthView.EventSelItem
        For i As Integer = 0 To EventSelList.Count - 1
            If e.X >= EventSelList(i).x And e.X <= EventSelList(i).width Then
                If e.Y >= EventSelList(i).y And e.Y <= EventSelList(i).height Then
                    ActualEventSel = EventSelList(i)
                    isEventSelect = True
                    Exit For
                End If
            End If
        Next
    End Sub

    Private Sub MonthView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The whole layout scales with Width and Height, so resizing must repaint everything.
        Me.ResizeRedraw = True

    End Sub

    Private Sub DrawKalenderFläche(ByVal e As System.Windows.Forms.PaintEventArgs)
        '#####Bereich Zeichnen###############################    
        Dim lgBrush As System.Drawing.Drawing2D.LinearGradientBrush
        Dim myRectangle As New Rectangle

        myRectangle.X = 0
        ' The rectangle starts below the header but is a full control height tall, so the
        ' gradient's lower part falls outside the control and is clipped.
        myRectangle.Y = 20
        myRectangle.Height = Me.Height
        myRectangle.Width = Me.Width

        lgBrush = New System.Drawing.Drawing2D.LinearGradientBrush(myRectangle, BackgroundColor1, BackgroundColor2, Drawing2D.LinearGradientMode.Vertical)
        e.Graphics.FillRectangle(lgBrush, myRectangle)
        lgBrush.Dispose()
    End Sub

    Private Sub DrawHeader(ByVal e As System.Windows.Forms.PaintEventArgs)
        '#####Bereich Zeichnen###############################    
        Dim lgBrush As System.Drawing.Drawing2D.LinearGradientBrush
        Dim myRectangle As New Rectangle

        myRectangle.X = 0
        myRectangle.Y = 0
        myRectangle.Height = 20
        myRectangle.Width = Me.Width

        lgBrush = New System.Drawing.Drawing2D.LinearGradientBrush(myRectangle, HeadColor1, HeadColor2, Drawing2D.LinearGradientMode.Vertical)
        e.Graphics.FillRectangle(lgBrush, myRectangle)
        lgBrush.Dispose()
        '#####################################################
    End Sub


    Private Sub MonthView_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim month_start As Date

        Dim CellItem As DayItem


        Dim calendar_row, calendar_col, cal_first_row As Integer
        Dim month_first_day, month_last_day As Date


        Dim intTmpEventCount As Integer

        Dim myRectangle As New Rectangle


        Const day_format_len As Integer = 5 'hier konstant! Anpassung Später...
        Dim spacestart As Integer

        Dim fntText As New Font("Arial", 8)


        'EventMarker löschen!     
        ' Both hit lists are rebuilt on every paint, so MouseMove always tests against the layout
        ' of the last paint.
        DayList.Clear()
        EventSelList.Clear()

        Dim g As System.Drawing.Graphics = e.Graphics
        ' Speed is chosen over quality for the lines and fills.
        g.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed

        'gmake Koordinaten!
        calendar_col = 7
        calendar_row = 6
        cal_first_row = 1


        spacestart = 2

        '################Neu

        DrawKalenderFläche(e)

        DrawHeader(e)

        For i As Integer = 1 To calendar_col
            ' WeekdayName(i) follows the system's first day of the week, matching the Weekday call
            ' below, so the header columns line up with the day cells.
            e.Graphics.DrawString(Strings.Left(WeekdayName(i), 2), fntText, Brushes.Black, CInt(Me.Width / calendar_col) * (i - 1) + 2, 2)
        Next

        '############Draw###################
        month_start = DateSerial(Year(ActDay), Month(ActDay), 1)

        month_first_day = month_start

        ' Day 0 of the next month rolls back to this month's last day; for December, month 13
        ' rolls into January of the next year.
        month_last_day = DateSerial(Year(ActDay), Month(ActDay) + 1, 0)

        ' Steps back to the start of the week holding day 1; if day 1 is the third day of the
        ' system week, Weekday returns 3 and the grid begins two days earlier. Six rows of seven
        ' always cover the month, since at most six leading days plus 31 days need 37 cells.
        month_start = DateAdd(DateInterval.Day, (Weekday(month_first_day, FirstDayOfWeek.System) - 1) * -1, month_start)

        '#################Set Rectangle##########################
        Dim day_no As Integer = 0
        For i As Integer = 1 To calendar_row
            For j As Integer = 1 To calendar_col
                CellItem = New DayItem
                CellItem.Day = DateAdd(DateInterval.Day, day_no, month_start)
                ' x is the left edge, width the right edge and height the bottom edge; with Width
                ' 700 and Height 620, the third column of the second row spans x 200 to 300 and y
                ' 120 to 220.
                CellItem.x = CInt(Me.Width / calendar_col) * (j - 1)
                If i = cal_first_row Then
                    CellItem.y = 20
                Else
                    CellItem.y = CInt((Me.Height - 20) / calendar_row) * (i - 1) + 20
                End If
                CellItem.width = CInt(Me.Width / calendar_col) * j
                CellItem.height = CInt((Me.Height - 20) / calendar_row) * i + 20

                If month_first_day > CellItem.Day Or CellItem.Day > month_last_day Then


                    myRectangle.X = CellItem.x
                    myRectangle.Y = CellItem.y

                    ' The grey fill's height comes from the full control height, not the height
                    ' below the header used for the cell bounds.
                    myRectangle.Height = CInt(Me.Height / calendar_row) - 4
                    myRectangle.Width = CInt(Me.Width / calendar_col)

                    Dim lgBrush As System.Drawing.Drawing2D.LinearGradientBrush
                    lgBrush = New System.Drawing.Drawing2D.LinearGradientBrush(myRectangle, BasePasiveColor1, BasePasiveColor2, Drawing2D.LinearGradientMode.Vertical)
                    e.Graphics.FillRectangle(lgBrush, myRectangle)
                    lgBrush.Dispose()
                    CellItem.bInMonth = False

                Else
                    CellItem.bInMonth = True
                End If


                DayList.Add(CellItem)

                'Hintergrund für Heute Drawen
                Dim HeuteRec As New Rectangle
                ' Dates are compared as short date strings, so only the calendar day counts and
                ' the time of Now is ignored.
                If DrawItem.Day.ToShortDateString = DateAdd(DateInterval.Day, day_no, month_start).ToShortDateString Or DateAdd(DateInterval.Day, day_no, month_start).ToShortDateString = Now.ToShortDateString Then

                    HeuteRec.X = CInt(Me.Width / calendar_col) * (j - 1)
                    If i = cal_first_row Then
                        HeuteRec.Y = 20
                    Else
                        HeuteRec.Y = CInt((Me.Height - 20) / calendar_row) * (i - 1) + 20
                    End If
                    HeuteRec.Width = CInt(Me.Width / calendar_col) * (j) - HeuteRec.X
                    HeuteRec.Height = 15 ' Abstand und Marker für Heute!

                    'Draw Event Marker
                    Dim lgBrushActualKalenderTag As System.Drawing.Drawing2D.LinearGradientBrush
                    If DrawItem.Day.ToShortDateString = DateAdd(DateInterval.Day, day_no, month_start).ToShortDateString Then
                        lgBrushActualKalenderTag = New System.Drawing.Drawing2D.LinearGradientBrush(HeuteRec, ActualColor1, ActualColor2, Drawing2D.LinearGradientMode.Vertical)
                        e.Graphics.FillRectangle(lgBrushActualKalenderTag, HeuteRec)
                        lgBrushActualKalenderTag.Dispose()
                    End If

                    ' Today is painted after the selected-day strip, so if both fall on one cell
                    ' the today colors show.
                    If DateAdd(DateInterval.Day, day_no, month_start).ToShortDateString = Now.ToShortDateString Then
                        Dim lgBrushHeute As System.Drawing.Drawing2D.LinearGradientBrush
                        lgBrushHeute = New System.Drawing.Drawing2D.LinearGradientBrush(HeuteRec, HeuteColor1, HeuteColor2, Drawing2D.LinearGradientMode.Vertical)
                        e.Graphics.FillRectangle(lgBrushHeute, HeuteRec)
                        lgBrushHeute.Dispose()
                    End If
                End If

                '#####Heute


                If i = cal_first_row Then
                    ' Only the first five characters of the short date string are shown, so which
                    ' date parts appear depends on the current culture's format.
                    e.Graphics.DrawString(Strings.Left(DateAdd(DateInterval.Day, day_no, month_start).ToShortDateString, day_format_len), fntText, Brushes.Black, CInt(Me.Width / calendar_col) * (j - 1) + 2, 22)
                Else
                    e.Graphics.DrawString(Strings.Left(DateAdd(DateInterval.Day, day_no, month_start).ToShortDateString, day_format_len), fntText, Brushes.Black, CInt(Me.Width / calendar_col) * (j - 1) + 2, CInt((Me.Height - 20) / calendar_row) * (i - 1) + 2 + 20)
                End If


                'EventListe
                intTmpEventCount = 0 'Sperren
                For Each myevent As EventItem In EventList
                    ' Each event's start and finish are cut to their date by a string round trip,
                    ' so an event covers every day from its start date to its finish date
                    ' inclusive.
                    If CDate(myevent.Start.ToShortDateString) <= DateAdd(DateInterval.Day, day_no, month_start) And _
                       CDate(myevent.Finish.ToShortDateString) >= DateAdd(DateInterval.Day, day_no, month_start) Then

                        Dim stext As String
                        ' Label is the Duration's short time plus the first six characters of
                        ' Subject.
                        stext = myevent.Duration.ToShortTimeString & " " & Strings.Left(myevent.Subject, 6) & "..."
                        ' Counts only events that cover this day, so it sets each bar's slot in
                        ' the cell.
                        intTmpEventCount = intTmpEventCount + 1

                        ' Bars follow EventList order, and once the next bar's bottom (15 pixels a
                        ' bar below the cell top) would pass the cell's height, Exit For drops
                        ' this event and all later ones for the day.
                        If CellItem.height - CellItem.y >= 15 * (intTmpEventCount + 1) Then

                            'MarkerRect
                            Dim ERec As New Rectangle
                            ERec.X = CInt(Me.Width / calendar_col) * (j - 1) + spacestart

                            If i = cal_first_row Then
                                ' Slot n sits 15n+2 pixels below the cell top, so the first bar
                                ' starts at 17, just under the 15-pixel day strip.
                                ERec.Y = 20 + 15 * intTmpEventCount + 2
                            Else
                                ERec.Y = CInt((Me.Height - 20) / calendar_row) * (i - 1) + 15 * intTmpEventCount + 2 + 20
                            End If
                            ' Width runs from the inset left edge to the column's right edge, less
                            ' the same inset.
                            ERec.Width = CInt(Me.Width / calendar_col) * (j) - ERec.X - spacestart
                            ERec.Height = 13

                            'Taggen
                            Dim MyERSelItem As New EventSelItem
                            Dim lgBrushEventKalenderTag As System.Drawing.Drawing2D.LinearGradientBrush
                            ' Each bar fades from white at the top to the event's own color.
                            lgBrushEventKalenderTag = New System.Drawing.Drawing2D.LinearGradientBrush(ERec, Color.White, myevent.EventColor, Drawing2D.LinearGradientMode.Vertical)
                            e.Graphics.FillRectangle(lgBrushEventKalenderTag, ERec)
                            lgBrushEventKalenderTag.Dispose()

                            'Event Draw!
                            If i = cal_first_row Then
                                e.Graphics.DrawString(stext, fntText, Brushes.Black, CInt(Me.Width / calendar_col) * (j - 1) + 2, (20 + 15 * intTmpEventCount + 2))
                            Else
                                e.Graphics.DrawString(stext, fntText, Brushes.Black, ERec.X + 2, ERec.Y + 2)
                            End If

                            'TAg und Rect für Event Select Speichern....
                            MyERSelItem.x = ERec.X
                            MyERSelItem.y = ERec.Y
                            ' Stores absolute right and bottom edges, matching how MouseMove tests
                            ' the bounds.
                            MyERSelItem.width = MyERSelItem.x + ERec.Width
                            MyERSelItem.height = MyERSelItem.y + ERec.Height
                            ' The event's Tag is copied so a caller can tell which event is under
                            ' the pointer from ActualEventSel.
                            MyERSelItem.Tag = myevent.Tag
                            EventSelList.Add(MyERSelItem)
                        Else
                            Exit For
                        End If
                    End If
                Next
                day_no = day_no + 1
            Next
        Next

        For i As Integer = 1 To calendar_col - 1
            ' Column lines run the full height, so they also split the header.
            e.Graphics.DrawLine(Drawing.Pens.Black, CInt(Me.Width / calendar_col) * i, 0, CInt(Me.Width / calendar_col) * i, Me.Height)
        Next

        ' Lines between the rows, and the next line closes off the header.
        For i As Integer = 1 To calendar_row - 1
            ' Lines between the rows, at the same positions as the cell bounds stored in DayList.
            e.Graphics.DrawLine(Drawing.Pens.Black, 0, CInt((Me.Height - 20) / calendar_row) * i + 20, Me.Width, CInt((Me.Height - 20) / calendar_row) * i + 20)
        Next

        e.Graphics.DrawLine(Drawing.Pens.Black, 0, 20, Me.Width, 20)
        ' The font was created for this paint alone and is released once all text is drawn.
        fntText.Dispose()


    End Sub
End Class

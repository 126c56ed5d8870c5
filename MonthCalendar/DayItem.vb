''' <summary>
''' Holds a date, the bInMonth flag and four integers (x, y, height, width), each exposed through a
''' property that stores and returns its backing field unchanged, with no validation and no derived
''' values.
''' </summary>
Public Class DayItem
    Private bInMonthValue As Boolean
    ''' <summary>
    ''' Keeps the full DateTime, including any time of day; nothing here truncates it to midnight.
    ''' </summary>
    Private DayValue As DateTime
    ''' <summary>
    ''' x, y, height and width accept any integer, including zero and negatives, and no relationship
    ''' among them is enforced.
    ''' </summary>
    Private xValue As Integer
    Private yValue As Integer
    Private heightValue As Integer
    Private widthValue As Integer

    Public Property x() As Integer
        Get
            Return xValue
        End Get
        Set(ByVal value As Integer)
            xValue = value
        End Set
    End Property

    Public Property y() As Integer
        Get
            Return yValue
        End Get
        Set(ByVal value As Integer)
            yValue = value
        End Set
    End Property

    Public Property Day() As DateTime
        Get
            Return DayValue
        End Get
        Set(ByVal value As DateTime)
            DayValue = value
        End Set
    End Property

    Public Property bInMonth() As Boolean
        Get
            Return bInMonthValue
        End Get
        Set(ByVal value As Boolean)
            bInMonthValue = value
        End Set
    End Property

    Public Property height() As Integer
        Get
            Return heightValue
        End Get
        Set(ByVal value As Integer)
            heightValue = value
        End Set
    End Property


    Public Property width() As Integer
        Get
            Return widthValue
        End Get
        Set(ByVal value As Integer)
            widthValue = value
        End Set
    End Property

End Class

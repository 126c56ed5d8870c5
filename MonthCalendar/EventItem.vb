''' <summary>
''' Holds one event's start, finish, duration, subject, tag and color, each exposed through a
''' property that stores and returns its backing field unchanged, with no validation.
''' </summary>
Public Class EventItem
    Private StartValue As DateTime
    Private FinishValue As DateTime
    ''' <summary>
    ''' Duration is stored as a DateTime of its own and is never computed from Start and Finish, so
    ''' callers must keep the three consistent themselves.
    ''' </summary>
    Private DurationValue As DateTime
    Private SubjectValue As String
    Private TagValue As String
    Private EventColorValue As Color
    Private EventNo As Integer
    Private TotalEventsOnDay As Integer

    Public Property Tag() As String
        Get
            Return TagValue
        End Get
        Set(ByVal value As String)
            TagValue = value
        End Set
    End Property

    Public Property EventColor() As Color
        Get
            Return EventColorValue
        End Get
        Set(ByVal value As Color)
            EventColorValue = value
        End Set
    End Property

    Public Property Subject() As String
        Get
            Return SubjectValue
        End Get
        Set(ByVal value As String)
            SubjectValue = value
        End Set
    End Property

    Public Property Duration() As DateTime
        Get
            Return DurationValue
        End Get
        Set(ByVal value As DateTime)
            DurationValue = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing keeps Finish at or after Start.
    ''' </summary>
    Public Property Finish() As DateTime
        Get
            Return FinishValue
        End Get
        Set(ByVal value As DateTime)
            FinishValue = value
        End Set
    End Property

    ''' <summary>
    ''' EventItemCollection.GetCountWithStart compares this value exactly, so starts that differ by
    ''' even one tick count as different.
    ''' </summary>
    Public Property Start() As DateTime
        Get
            Return StartValue
        End Get
        Set(ByVal value As DateTime)
            StartValue = value
        End Set
    End Property
End Class

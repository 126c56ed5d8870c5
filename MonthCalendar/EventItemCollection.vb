' Extends the generic Collection of EventItem with a count of items whose Start exactly equals a
' given DateTime, time of day included; an empty collection yields zero.
Imports System.Collections.ObjectModel

Public Class EventItemCollection
    Inherits Collection(Of EventItem)

    Public Function GetCountWithStart(ByVal start As Date) As Integer
        Dim result As Integer = 0
        Dim cmp As EventItem

        For Each cmp In Me.Items
            If cmp.Start = start Then result += 1
        Next
        Return result
    End Function

End Class

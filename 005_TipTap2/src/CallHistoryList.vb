''' <summary>
''' Die Anrufe in der Reihenfolge ihres Eingangs, auch über ihre CallID erreichbar.
''' </summary>
Public Class CallHistoryList
    Inherits CollectionBase

    Public Sub Add(ByVal Item As CallHistoryItem)
        List.Add(Item)
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As CallHistoryItem
        Get
            Return CType(List.Item(Index), CallHistoryItem)
        End Get
    End Property

    ''' <summary>Nothing when no call has that ID.</summary>
    Default Public ReadOnly Property Item(ByVal CallID As Guid) As CallHistoryItem
        Get
            Dim iPos As Integer = IndexOf(CallID)
            If iPos < 0 Then Return Nothing
            Return Item(iPos)
        End Get
    End Property

    ''' <summary>-1 when no call has that ID.</summary>
    Public Function IndexOf(ByVal CallID As Guid) As Integer
        For i As Integer = 0 To List.Count - 1
            If Item(i).CallID.Equals(CallID) Then Return i
        Next
        Return -1
    End Function

    Public Sub Remove(ByVal CallID As Guid)
        Dim iPos As Integer = IndexOf(CallID)
        If iPos >= 0 Then List.RemoveAt(iPos)
    End Sub

End Class

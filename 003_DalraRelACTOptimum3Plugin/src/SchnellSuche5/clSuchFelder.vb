' Keeps a growable string array in which bLeer marks the empty state, because Clear keeps one null
' slot. Count, Add and Remove all depend on bLeer.
Namespace SchnellSuche5
    <Serializable()> _
    Public Class clSuchFelder
		Public sList() As String
		Public bLeer As Boolean = True
		
		Sub Clear()
			ReDim sList(0)
			bLeer = True
		End Sub

		Public Function Count() As Integer
			If bLeer = False Then
				Return sList.Length
			End If
			Return 0
		End Function

		Public Function Add(ByVal sFieldName As String) As Integer
			Dim lIndex As Integer = Count()
			' When Count is 0, this reuses or creates slot 0.
			ReDim Preserve sList(lIndex)
			sList(lIndex) = sFieldName
			bLeer = False
			Return lIndex
		End Function

		Public Sub Remove(ByVal Index As Integer)
			If sList.Length > 1 Then
				' This array is one item shorter: with length 3 and Index 1, items 0 and 2 land in
				' slots 0 and 1.
				Dim sTemp(sList.Length - 2) As String
				Dim i As Integer
				For i = 0 To sList.Length - 1
					If i < Index Then
						sTemp(i) = sList(i)
					ElseIf i > Index Then
						sTemp(i - 1) = sList(i)
					End If
				Next
				ReDim sList(sTemp.Length - 1)
				sList = sTemp
			Else
				' Removing the only item goes back to the empty state.
				Clear()
			End If
		End Sub

		Default Public Property Item(ByVal Index As Integer) As String
			Get
				Return sList(Index)
			End Get
			Set(ByVal Value As String)
				sList(Index) = Value
			End Set
		End Property


    End Class
End Namespace

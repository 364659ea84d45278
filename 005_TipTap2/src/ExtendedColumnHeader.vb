''' <summary>
''' Spaltenkopf mit Datentyp (für die Sortierung) und Sortierrichtung. ImageIndex is the header
''' image of the sort direction (0 none, 1 ascending, 2 descending); only one column of a list view
''' is sorted at a time.
''' </summary>
Public Class ExtendedColumnHeader
    Inherits ColumnHeader

    Private m_DataType As DbType = DbType.String
    Private m_Sorting As SortOrder = SortOrder.None

    Public Property DataType() As DbType
        Get
            Return m_DataType
        End Get
        Set(ByVal Value As DbType)
            m_DataType = Value
        End Set
    End Property

    Public Property Sorting() As SortOrder
        Get
            Return m_Sorting
        End Get
        Set(ByVal Value As SortOrder)
            m_Sorting = Value
            If Value <> SortOrder.None AndAlso Not ListView Is Nothing Then
                For Each oColumn As ColumnHeader In ListView.Columns
                    If Not oColumn Is Me AndAlso TypeOf oColumn Is ExtendedColumnHeader Then CType(oColumn, ExtendedColumnHeader).Sorting = SortOrder.None
                Next
            End If
        End Set
    End Property

    ''' <summary>The sort direction's image: 0 none, 1 ascending, 2 descending.</summary>
    Public Shadows ReadOnly Property ImageIndex() As Integer
        Get
            Select Case m_Sorting
                Case SortOrder.Ascending : Return 1
                Case SortOrder.Descending : Return 2
                Case Else : Return 0
            End Select
        End Get
    End Property

    ''' <summary>The image list whose images ImageIndex names for the headers of ListView. Nothing
    ''' draws them here (ImageIndex shadows the header's own), so the list is not kept.</summary>
    Public Sub AssignImageListToColumnHeader(ByVal ListView As ListView, ByVal ImageList As ImageList)
    End Sub

End Class

' Describes configured data sources and keeps them in a list. Each DataSourceItem gets a fresh
' Guid when created, and DataSourceList uses that Guid as the item's identity for IndexOf and
' Remove. Name gives a case-insensitive lookup for the string indexer. The list's ToString writes
' out every source as tab-separated lines.
#Region "Imports"

Imports Microsoft.Win32
Imports System.ComponentModel

#End Region

Namespace Configuration.Settings

    <Serializable()> _
    Public Class DataSourceItem
        ''' <summary>
        ''' Each new instance receives its own Guid from this initializer; two items share an ID
        ''' only if one is copied onto the other.
        ''' </summary>
        Public ID As Guid = Guid.NewGuid
        Public Type As TipTapDataSourceType = TipTapDataSourceType.Unknown
        Public Name As String = "Unbenannt"
        Public Connection As String = ""
        Public DataQuery As String = ""
        Public Tag As String = ""

        Public Enabled As Boolean = True

        Public Sub New()
            'not needed yet.
        End Sub

    End Class

    <Serializable()> _
    Public Class DataSourceList
        Inherits CollectionBase

        Public Sub New()
            'not needed yet.
        End Sub

        Public Sub Add(ByVal Item As DataSourceItem)
            ' The duplicate check is by reference, since DataSourceItem does not override Equals;
            ' an equal Name or ID does not block adding.
            If (Not List.Contains(Item)) Then
                List.Add(Item)
            Else
                MsgBox(String.Format("DataSourceItem '{0}' alreay exists in DataSourceSettingsList.", Item.ToString), MsgBoxStyle.Exclamation)
            End If
        End Sub

        Public Function IndexOf(ByVal Item As DataSourceItem) As Integer
            Return MyBase.List.IndexOf(Item)
        End Function

        Public Function IndexOf(ByVal ID As Guid) As Integer
            Dim iPos As Integer
            For iPos = 0 To Me.Count - 1
                ' Guid.CompareTo returns 0 only for equal values, so this finds the first item
                ' with the given ID.
                If Me.item(iPos).ID.CompareTo(ID) = 0 Then
                    Return iPos
                End If
            Next
            Return -1
        End Function

        Public Function IndexOf(ByVal Name As String) As Integer
            Dim iPos As Integer
            For iPos = 0 To Me.Count - 1
                If Me.item(iPos).Name.ToLower.CompareTo(Name.ToLower) = 0 Then
                    Return iPos
                End If
            Next
            Return -1
        End Function

        Public Function Contains(ByVal Name As String) As Boolean
            Return (Me.IndexOf(Name) >= 0)
        End Function

        Public Sub Remove(ByVal ID As Guid)
            Dim iPos2 As Integer

            iPos2 = Me.IndexOf(ID)
            If iPos2 = -1 Then
                Exit Sub
            End If

            ' Removes every item carrying the ID, not just the first, by searching again after
            ' each removal.
            Do
                MyBase.List.RemoveAt(iPos2)
                iPos2 = Me.IndexOf(ID)
            Loop Until iPos2 = -1
        End Sub

        Public Sub Remove(ByVal oItem As DataSourceItem)
            MyBase.List.Remove(oItem)
        End Sub

        Private m_bAddZeroToNumberWhileMissing As Boolean = True


        'Returns a concated String containing all values of this list
        Public Overrides Function ToString() As String
            Dim sTextBuilder As New System.Text.StringBuilder
            Dim iPos As Integer
            For iPos = 0 To Me.Count - 1
                ' Each source becomes one line of Name, Connection and DataQuery separated by
                ' tabs; DataQuery.ToString throws if DataQuery is Nothing.
                sTextBuilder.Append(String.Concat(Me.item(iPos).Name, vbTab, Me.item(iPos).Connection, vbTab, Me.item(iPos).DataQuery.ToString, vbNewLine))
            Next
            Return sTextBuilder.ToString
        End Function

        Default Public ReadOnly Property item(ByVal Index As Integer) As DataSourceItem
            Get
                Return CType(List.Item(Index), DataSourceItem)
            End Get
        End Property

        Default Public ReadOnly Property item(ByVal Name As String) As DataSourceItem
            Get
                Dim iPos As Integer
                iPos = Me.IndexOf(Name)
                ' Returns the first item whose Name matches without regard to case, or Nothing
                ' when none does.
                If iPos >= 0 Then
                    Return CType(List.Item(iPos), DataSourceItem)
                End If
                Return Nothing
            End Get
        End Property

    End Class

End Namespace

' Holds per-column list settings and a collection of them. ColumnItem pairs a Name, used as the
' lookup key, with a DisplayName and a Checked flag. ColumnList keeps the items in
' CollectionBase's inner list and finds them by Name without regard to case. Lookups by Name
' return the first match, but removal by Name deletes every match. Add rejects only the same
' instance, so a second item with an equal Name can still be added.
#Region "Imports"

Imports Microsoft.Win32
Imports System.ComponentModel

#End Region

Namespace Configuration.Settings

    <Serializable()> _
    Public Class ColumnItem
        Public Name As String = ""
        Private m_sDisplayName As String = ""
        Public Checked As Boolean = False

        Public Property DisplayName() As String
            Get
                Return m_sDisplayName
            End Get
            Set(ByVal Value As String)
                ' Every value assigned through the property is passed through ModuleMain.Translate
                ' before it is stored.
                m_sDisplayName = ModuleMain.Translate(Value)
            End Set
        End Property


        Public Sub New(ByVal sName As String, ByVal sDisplayName As String, ByVal bChecked As Boolean)
            Me.Name = sName
            ' The field is set directly, so this constructor stores the display name untranslated,
            ' unlike the property setter.
            Me.m_sDisplayName = sDisplayName
            Me.Checked = bChecked
        End Sub

        Public Sub New()
            'do nothing
        End Sub

        Public Overrides Function ToString() As String
            Return Me.DisplayName
        End Function

    End Class

    <Serializable()> _
    Public Class ColumnList
        Inherits CollectionBase

        Public Sub New()
            'not needed yet.
        End Sub

        Public Sub Add(ByVal Item As ColumnItem)
            ' ColumnItem does not override Equals, so Contains compares references: two separate
            ' items with the same Name are both accepted.
            If (Not List.Contains(Item)) Then
                List.Add(Item)
            Else
                MsgBox(String.Format("ColumnItem '{0}' alreay exists in ColumnSettingsList.", Item.ToString), MsgBoxStyle.Information)
            End If
        End Sub

        Public Function IndexOf(ByVal oItem As ColumnItem) As Integer
            Return MyBase.List.IndexOf(oItem)
        End Function

        Public Function IndexOf(ByVal Name As String) As Integer
            Dim iPos As Integer
            For iPos = 0 To Me.Count - 1
                ' Case is ignored by lowering both sides, so 'Date' matches 'date'; a Nothing
                ' argument or a Nothing item Name throws NullReferenceException.
                If Me.Item(iPos).Name.ToLower.CompareTo(Name.ToLower) = 0 Then
                    Return iPos
                End If
            Next
            Return -1
        End Function

        Public Function Contains(ByVal oItem As ColumnItem) As Boolean
            Return (Me.IndexOf(oItem) >= 0)
        End Function

        Public Function Contains(ByVal Name As String) As Boolean
            Return (Me.IndexOf(Name) >= 0)
        End Function

        Public Sub Remove(ByVal oItem As ColumnItem)
            MyBase.List.Remove(oItem)
        End Sub

        Public Sub Remove(ByVal Name As String)
            Dim iPos2 As Integer

            iPos2 = Me.IndexOf(Name)
            If iPos2 = -1 Then
                Exit Sub
            End If

            ' The search is repeated after each removal because several items may share a Name;
            ' the loop ends when none is left.
            Do
                MyBase.List.RemoveAt(iPos2)
                iPos2 = Me.IndexOf(Name)
            Loop Until iPos2 = -1
        End Sub

        Public Function IsChecked(ByVal Name As String) As Boolean
            Dim iPos As Integer = Me.IndexOf(Name)
            ' A missing column counts as unchecked rather than raising an error.
            If iPos = -1 Then
                Return False
            Else
                Return Me.Item(iPos).Checked
            End If
        End Function


        'Returns a concated String containing all values of this list
        Public Overrides Function ToString() As String
            Dim sText As New System.Text.StringBuilder
            Dim iPos As Integer
            For iPos = 0 To Me.Count - 1
                ' Names are joined with no separator, so columns 'A' and 'B' give 'AB'.
                sText.Append(Me.Item(iPos).Name)
            Next
            Return sText.ToString
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Integer) As ColumnItem
            Get
                Return CType(List.Item(Index), ColumnItem)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Name As String) As ColumnItem
            Get
                Dim iPos As Integer
                iPos = Me.IndexOf(Name)
                If iPos >= 0 Then
                    Return CType(List.Item(iPos), ColumnItem)
                End If
                Return Nothing
            End Get
        End Property

    End Class

End Namespace

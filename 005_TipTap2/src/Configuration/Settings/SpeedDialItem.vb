' Stores speed dial entries as number and description pairs in a CollectionBase list.
' SpeedDialList loads a CommonRes in its constructor. Reset depends on that CommonRes to fill the
' list with MaxCount blank entries labelled from the txtSpeedDial resource text.
Imports Microsoft.Win32
Imports System.ComponentModel

Namespace Configuration.Settings

    <Serializable()> _
    Public Class SpeedDialItem

#Region "Fields/Properties"

        Private m_Res As CommonRes
        Public Number As String = String.Empty
        Public Description As String = String.Empty

#End Region

#Region "Methods"

        Public Function IsEmpty() As Boolean
            ' VB string equality treats Nothing as empty, so a Nothing Number also counts as
            ' empty.
            Return (Me.Number = String.Empty)
        End Function

        Public Overrides Function ToString() As String
            ' For example, description 'Office' and number '123' give 'Office (123)'.
            Return String.Format("{0} ({1})", Me.Description, Me.Number)
        End Function

#End Region

#Region "Construction "

        Public Sub New()
            Me.Number = String.Empty
            Me.Description = String.Empty
        End Sub

        Public Sub New(ByVal Number As String, ByVal Description As String)
            ' Chains to the parameterless constructor; its empty defaults are then overwritten.
            Me.New()
            Me.Number = Number
            Me.Description = Description
        End Sub

#End Region

    End Class

    <Serializable()> _
    Public Class SpeedDialList
        Inherits CollectionBase


#Region "Fields"

        Private Const cResourceName As String = "TipTap2.Configuration.Settings.Common"

#End Region

#Region "Constructor"

        Public Sub New()
            m_Res = New CommonRes(cResourceName)
        End Sub

#End Region

#Region "Fields/Properties"

        Private m_MaxCount As Integer = 10
        Private m_Res As CommonRes

#End Region

        Public Sub Add(ByVal Item As SpeedDialItem)
            ' Contains compares references, so an equal but separate item is still added; MaxCount
            ' is not checked here.
            If (Not List.Contains(Item)) Then
                List.Add(Item)
            Else
                MsgBox(String.Format("ColumnItem '{0}' alreay exists in ColumnSettingsList.", Item.ToString), MsgBoxStyle.Information)
            End If
        End Sub

        Public Function IndexOf(ByVal oItem As SpeedDialItem) As Integer
            Return MyBase.List.IndexOf(oItem)
        End Function

        Public Function Contains(ByVal oItem As SpeedDialItem) As Boolean
            Return (Me.IndexOf(oItem) >= 0)
        End Function

        Public Sub Remove(ByVal oItem As SpeedDialItem)
            MyBase.List.Remove(oItem)
        End Sub

#Region "Property"

        Default Public ReadOnly Property Item(ByVal Index As Integer) As SpeedDialItem
            Get
                Return CType(List.Item(Index), SpeedDialItem)
            End Get
        End Property

        ''' <summary>
        ''' Set only by its field initializer to 10, and read by Reset to decide how many entries to
        ''' create.
        ''' </summary>
        Public ReadOnly Property MaxCount() As Integer
            Get
                Return m_MaxCount
            End Get
        End Property

#End Region

#Region "Methods"

        Public Sub Reset()
            List.Clear()
            Dim iPos As Integer
            ' With the default m_MaxCount of 10, this adds entries labelled with the resource text
            ' followed by 0 through 9. Each has an empty Number, so IsEmpty is True for all of
            ' them.
            For iPos = 0 To m_MaxCount - 1
                List.Add(New SpeedDialItem("", m_Res.GetText(CommonRes.Text.txtSpeedDial) & " " & CStr(iPos)))
            Next
        End Sub

#End Region

    End Class

End Namespace

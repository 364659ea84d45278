' Serializable list sort and column settings; sorting defaults to the translated 'Datum' column in
' descending order, with an empty column list.
#Region "Imports"

Imports Microsoft.Win32

#End Region

Namespace Configuration.Settings

    <Serializable()> _
    Public Class ListView

#Region "Fields"

        Public SortColumnName As String = ModuleMain.Translate("Datum")
        Public SortDirection As System.Windows.Forms.SortOrder = SortOrder.Descending

        Public Columns As New ColumnList

#End Region

    End Class

End Namespace

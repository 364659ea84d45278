' Serializable SQL timeout settings; a new instance has a connection timeout of 30 and a query
' timeout of 60, which the constructor sets.
#Region "Imports"

Imports Microsoft.Win32

#End Region

Namespace Configuration.Settings

    <Serializable()> _
    Public Class ACTSQL

#Region "Fields"

        Public SQLQueryTimeOut As Integer
        Public SQLConnectionTimeOut As Integer = 30


#End Region

#Region "Constructor"

        Public Sub New()
            'Standardwert für Timeout
            Me.SQLQueryTimeOut = 60
        End Sub

#End Region

    End Class

End Namespace

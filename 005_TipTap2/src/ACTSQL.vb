Imports System.Data.SqlClient

''' <summary>
''' Verbindung zur SQL-Server-Datenbank einer ACT!-Datenbank (Server und Datenbank wie ACT! sie
''' nennt). Errors are reported through SetError; the timeouts come from
''' g_Configuration.ACTSQL (Configuration.Settings.ACTSQL).
''' </summary>
Public Class ACTSQL
    Inherits BaseErrorMessage

    Private m_sDatabase As String = ""
    Private m_sServer As String = ""
    Private m_Connection As SqlConnection

    Public Property Database() As String
        Get
            Return m_sDatabase
        End Get
        Set(ByVal Value As String)
            m_sDatabase = Value
        End Set
    End Property

    Public Property Server() As String
        Get
            Return m_sServer
        End Get
        Set(ByVal Value As String)
            m_sServer = Value
        End Set
    End Property

    Public ReadOnly Property IsConnected() As Boolean
        Get
            Return Not m_Connection Is Nothing AndAlso m_Connection.State = ConnectionState.Open
        End Get
    End Property

    Public Sub Connect()
        Dim oBuilder As New SqlConnectionStringBuilder
        ClearError()
        Disconnect()
        ' Server and database go into the setting ACTSQLConnectionString of the .exe.config ({0}, {1}).
        oBuilder.ConnectionString = String.Format(System.Configuration.ConfigurationManager.AppSettings("ACTSQLConnectionString"), m_sServer, m_sDatabase)
        oBuilder.ConnectTimeout = g_Configuration.ACTSQL.SQLConnectionTimeOut
        Try
            m_Connection = New SqlConnection(oBuilder.ConnectionString)
            m_Connection.Open()
        Catch ex As Exception
            SetError(ex.Message)
            m_Connection = Nothing
        End Try
    End Sub

    Public Sub Disconnect()
        If Not m_Connection Is Nothing Then
            m_Connection.Close()
            m_Connection = Nothing
        End If
    End Sub

    ''' <summary>Der Leser der Abfrage; Nothing mit gesetztem Fehler, wenn sie scheitert.</summary>
    Public Function GetSQLQueryAsDataReader(ByVal Query As String) As SqlDataReader
        ClearError()
        Try
            Dim oCommand As New SqlCommand(Query, m_Connection)
            oCommand.CommandTimeout = g_Configuration.ACTSQL.SQLQueryTimeOut
            Return oCommand.ExecuteReader()
        Catch ex As Exception
            SetError(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>Der erste Wert der ersten Zeile als Text ("" ohne Zeile); Nothing mit gesetztem Fehler.</summary>
    Public Function GetSQLQueryAsString(ByVal Query As String) As String
        ClearError()
        Try
            Dim oCommand As New SqlCommand(Query, m_Connection)
            oCommand.CommandTimeout = g_Configuration.ACTSQL.SQLQueryTimeOut
            Dim oValue As Object = oCommand.ExecuteScalar()
            If oValue Is Nothing OrElse IsDBNull(oValue) Then Return ""
            Return oValue.ToString
        Catch ex As Exception
            SetError(ex.Message)
            Return Nothing
        End Try
    End Function

End Class

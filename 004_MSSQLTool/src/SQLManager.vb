''' <summary>
''' Connection to the master database of the ACT7 SQL Server instance (connection string: My.Settings.ACT7ConnectionString).
''' Failures are kept in ErrorMessage/HasAnError; Connect starts over with no error.
''' </summary>
Public Class SQLManager
    Inherits BaseErrorMessage

    Private m_oConnection As SqlClient.SqlConnection

    Public Sub New()
        MyBase.New()
    End Sub

    Public ReadOnly Property IsConnected() As Boolean
        Get
            Return m_oConnection IsNot Nothing AndAlso m_oConnection.State = ConnectionState.Open
        End Get
    End Property

    Public Sub Connect()
        ClearError()
        If IsConnected Then Exit Sub
        Try
            m_oConnection = New SqlClient.SqlConnection(My.Settings.ACT7ConnectionString)
            m_oConnection.Open()
        Catch ex As Exception
            SetError(ex.Message)
        End Try
    End Sub

    ''' <summary>Runs a query; the reader stays readable until Disconnect. Nothing on failure.</summary>
    Public Function SQLQuery(ByVal SQL As String) As SqlClient.SqlDataReader
        Try
            Return New SqlClient.SqlCommand(SQL, m_oConnection).ExecuteReader()
        Catch ex As Exception
            SetError(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>Runs a stored procedure with the given parameters.</summary>
    Public Sub SQLProcedure(ByVal ProcedureName As String, ByVal ParamArray Parameters() As SqlClient.SqlParameter)
        Try
            Dim oCommand As New SqlClient.SqlCommand(ProcedureName, m_oConnection)
            oCommand.CommandType = CommandType.StoredProcedure
            oCommand.Parameters.AddRange(Parameters)
            oCommand.ExecuteNonQuery()
        Catch ex As Exception
            SetError(ex.Message)
        End Try
    End Sub

    ''' <summary>Runs a statement and returns the number of rows affected.</summary>
    Public Function SQLCommand(ByVal SQL As String) As Integer
        Try
            Return New SqlClient.SqlCommand(SQL, m_oConnection).ExecuteNonQuery()
        Catch ex As Exception
            SetError(ex.Message)
            Return 0
        End Try
    End Function

    Public Sub Disconnect()
        If m_oConnection IsNot Nothing Then
            m_oConnection.Close()
            m_oConnection = Nothing
        End If
    End Sub
End Class

' Stand-in for System.Data.OleDb (OleDbConnection, OleDbCommand, OleDbDataReader) with the Jet
' provider, which does not run under Mono. The classes sit in the global namespace, which Visual
' Basic searches before the project's "Imports System.Data.OleDb". They hand on to
' Mono.Data.Sqlite on the .mdb file (a SQLite file) named by "Data Source=".
Imports Mono.Data.Sqlite

Namespace Global

Public Class OleDbConnection

    Private m_sConnectionString As String = ""
    Friend Inner As SqliteConnection

    Public Sub New()
    End Sub

    Public Property ConnectionString() As String
        Get
            Return m_sConnectionString
        End Get
        Set(ByVal Value As String)
            m_sConnectionString = Value
        End Set
    End Property

    Public Sub Open()
        If Me.State = ConnectionState.Open Then Throw New InvalidOperationException("Die Verbindung ist bereits geöffnet.")
        Inner = Jet.OpenFile(m_sConnectionString, False)
    End Sub

    Public Sub Close()
        If Not Inner Is Nothing Then
            Inner.Close()
            Inner.Dispose()
            Inner = Nothing
        End If
    End Sub

    Public ReadOnly Property State() As ConnectionState
        Get
            If Inner Is Nothing Then Return ConnectionState.Closed
            Return Inner.State
        End Get
    End Property

End Class

Public Class OleDbCommand

    Private m_sCommandText As String
    Private m_Connection As OleDbConnection
    Private m_CommandType As CommandType = CommandType.Text

    Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection)
        m_sCommandText = CommandText
        m_Connection = Connection
    End Sub

    Public Property CommandType() As CommandType
        Get
            Return m_CommandType
        End Get
        Set(ByVal Value As CommandType)
            If Value <> CommandType.Text Then Throw New NotSupportedException("Nur CommandType.Text wird unterstützt.")
            m_CommandType = Value
        End Set
    End Property

    Private Function CreateCommand() As SqliteCommand
        If m_Connection Is Nothing OrElse m_Connection.State <> ConnectionState.Open Then Throw New InvalidOperationException("Die Verbindung ist nicht geöffnet.")
        Return New SqliteCommand(Jet.TranslateSql(m_sCommandText), m_Connection.Inner)
    End Function

    Public Function ExecuteReader() As OleDbDataReader
        Return New OleDbDataReader(Me.CreateCommand().ExecuteReader())
    End Function

    Public Function ExecuteNonQuery() As Integer
        Using oCommand As SqliteCommand = Me.CreateCommand()
            Return oCommand.ExecuteNonQuery()
        End Using
    End Function

End Class

Public Class OleDbDataReader

    Private m_Reader As SqliteDataReader

    Friend Sub New(ByVal Reader As SqliteDataReader)
        m_Reader = Reader
    End Sub

    Public ReadOnly Property HasRows() As Boolean
        Get
            Return m_Reader.HasRows
        End Get
    End Property

    Public Function Read() As Boolean
        Return m_Reader.Read()
    End Function

    ''' <summary>-1 when the result has no column of that name.</summary>
    Public Function GetOrdinal(ByVal Name As String) As Integer
        Dim i As Integer
        For i = 0 To m_Reader.FieldCount - 1
            If String.Compare(m_Reader.GetName(i), Name, True) = 0 Then Return i
        Next
        Return -1
    End Function

    Public Function IsDBNull(ByVal Ordinal As Integer) As Boolean
        Return m_Reader.IsDBNull(Ordinal)
    End Function

    ''' <summary>
    ''' The value as the column's declared type gives it: INT Int32, GUID Guid (also when it was
    ''' written as text '{...}'), DATETIME DateTime, BIT Boolean, text String.
    ''' </summary>
    Public Function GetValue(ByVal Ordinal As Integer) As Object
        Dim oValue As Object = m_Reader.GetValue(Ordinal)
        If TypeOf oValue Is String AndAlso String.Compare(m_Reader.GetDataTypeName(Ordinal), "GUID", True) = 0 Then
            Return New Guid(CStr(oValue))
        End If
        Return oValue
    End Function

    Default Public ReadOnly Property Item(ByVal Ordinal As Integer) As Object
        Get
            Return Me.GetValue(Ordinal)
        End Get
    End Property

    Public Sub Close()
        m_Reader.Close()
    End Sub

End Class

End Namespace

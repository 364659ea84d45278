' Stand-in for ADODB (Microsoft ActiveX Data Objects): Connection and Command, as the callers open
' an Access file and run SQL statements on it. Hands on to Mono.Data.Sqlite on the SQLite file.
Imports System.Runtime.InteropServices
Imports Mono.Data.Sqlite

Namespace Global.ADODB

    ''' <summary>
    ''' The members count up from zero here, so each one is an index into s_TypeNames. In ADOX each
    ''' member has its own fixed number instead, for example adInteger is 3 and adVarWChar is 202.
    ''' </summary>
    Public Enum CommandTypeEnum
        adCmdText = 1
    End Enum

    Public Class Connection
        Inherits Jet.ComObject

        Shared Sub New()
            ExtensibleClassFactory.RegisterObjectCreationCallback(AddressOf Jet.CreateUnknown)
        End Sub

        Private m_sConnectionString As String = ""
        Private m_Inner As SqliteConnection

        ' A property, not a field: these objects are COM proxies under Mono, whose fields other
        ' objects cannot read.
        Friend ReadOnly Property Inner() As SqliteConnection
            Get
                Return m_Inner
            End Get
        End Property

        Public Property ConnectionString() As String
            Get
                Return m_sConnectionString
            End Get
            Set(ByVal Value As String)
                m_sConnectionString = Value
            End Set
        End Property

        ''' <summary>
        ''' Open takes no arguments here. ADO's Open can also take the connection string, user,
        ''' password and options.
        ''' </summary>
        Public Sub Open()
            If Not m_Inner Is Nothing Then Throw New InvalidOperationException("Die Verbindung ist bereits geöffnet.")
            m_Inner = Jet.OpenFile(m_sConnectionString, False)
        End Sub

        Public Sub Close()
            If m_Inner Is Nothing Then Throw New InvalidOperationException("Die Verbindung ist nicht geöffnet.")
            m_Inner.Close()
            m_Inner.Dispose()
            m_Inner = Nothing
        End Sub

    End Class

    Public Class Command
        Inherits Jet.ComObject

        Shared Sub New()
            ExtensibleClassFactory.RegisterObjectCreationCallback(AddressOf Jet.CreateUnknown)
        End Sub

        Private m_Connection As Connection
        Private m_CommandType As CommandTypeEnum = CommandTypeEnum.adCmdText
        Private m_sCommandText As String = ""

        Public Property ActiveConnection() As Connection
            Get
                Return m_Connection
            End Get
            Set(ByVal Value As Connection)
                m_Connection = Value
            End Set
        End Property

        Public Property CommandType() As CommandTypeEnum
            Get
                Return m_CommandType
            End Get
            Set(ByVal Value As CommandTypeEnum)
                m_CommandType = Value
            End Set
        End Property

        Public Property CommandText() As String
            Get
                Return m_sCommandText
            End Get
            Set(ByVal Value As String)
                m_sCommandText = Value
            End Set
        End Property

        ''' <summary>Runs the statement in CommandText on the active connection.</summary>
        Public Sub Execute()
            ' ADO's Execute returns a Recordset and takes optional arguments. This stub returns
            ' nothing and runs CommandText as SQL text whatever CommandType holds.
            If m_Connection Is Nothing OrElse m_Connection.Inner Is Nothing Then Throw New InvalidOperationException("Die Verbindung ist nicht geöffnet.")
            Using oCommand As New SqliteCommand(Jet.TranslateSql(m_sCommandText), m_Connection.Inner)
                oCommand.ExecuteNonQuery()
            End Using
        End Sub

    End Class

End Namespace

' Stand-in for ADOX (Microsoft ADO Ext. for DDL and Security): Catalog, Tables, Table, Columns,
' Column, Keys and their enums, as the callers create an Access file and its tables and check them.
' The file is a SQLite file; tables are created and read back through Mono.Data.Sqlite.
Imports System.Runtime.InteropServices
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.ADOX

    Public Enum DataTypeEnum
        adBoolean
        adSmallInt
        adInteger
        adBigInt
        adUnsignedInt
        adUnsignedBigInt
        adSingle
        adDouble
        adCurrency
        adDate
        adGUID
        adChar
        adVarChar
        adWChar
        adVarWChar
    End Enum

    <Flags()>
    Public Enum ColumnAttributesEnum
        adColNullable = 2
    End Enum

    Public Enum KeyTypeEnum
        adKeyPrimary = 1
    End Enum

    Public Class Catalog
        Inherits Jet.ComObject

        Shared Sub New()
            ExtensibleClassFactory.RegisterObjectCreationCallback(AddressOf Jet.CreateUnknown)
        End Sub

        Private m_sConnectionString As String
        Private m_Connection As ADODB.Connection
        Private m_Tables As New Tables(Me)

        ''' <summary>Creates a new, empty database file and makes it the catalog's database.</summary>
        Public Sub Create(ByVal ConnectString As String)
            ' In ADOX, Create opens a Connection to the new database, assigns it to
            ' ActiveConnection and returns it. This stub returns nothing and leaves
            ' ActiveConnection as it was; only the connection string is kept for later file opens.
            Using oConnection As SqliteConnection = Jet.OpenFile(ConnectString, True)
            End Using
            m_sConnectionString = ConnectString
            m_Tables.Load()
        End Sub

        Public Property ActiveConnection() As ADODB.Connection
            Get
                Return m_Connection
            End Get
            Set(ByVal Value As ADODB.Connection)
                m_Connection = Value
                m_sConnectionString = Value.ConnectionString
                m_Tables.Load()
            End Set
        End Property

        Public ReadOnly Property Tables() As Tables
            Get
                Return m_Tables
            End Get
        End Property

        Friend Function OpenFile() As SqliteConnection
            If m_sConnectionString Is Nothing Then Throw New InvalidOperationException("Der Katalog ist mit keiner Datenbank verbunden.")
            Return Jet.OpenFile(m_sConnectionString, False)
        End Function

    End Class

    Public Class Tables

        Private m_Catalog As Catalog
        Private m_List As New List(Of Table)

        Friend Sub New(ByVal Catalog As Catalog)
            m_Catalog = Catalog
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return m_List.Count
            End Get
        End Property

        ''' <summary>
        ''' Only a number selects a table here, while ADOX's Item also accepts the table's name.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As Table
            Get
                Return m_List(Index)
            End Get
        End Property

        ''' <summary>Creates the table in the database: its columns, nullability and keys.</summary>
        Public Sub Append(ByVal Item As Table)
            Dim sb As New StringBuilder
            sb.Append("CREATE TABLE [").Append(Item.Name).Append("] (")
            Dim bFirst As Boolean = True
            For Each oColumn As Column In Item.Columns
                If Not bFirst Then sb.Append(", ")
                bFirst = False
                sb.Append("[").Append(oColumn.Name).Append("] ").Append(TypeName(oColumn.Type, oColumn.DefinedSize))
                If (oColumn.Attributes And ColumnAttributesEnum.adColNullable) = 0 Then sb.Append(" NOT NULL")
            Next
            For Each oKey As Key In Item.Keys.List
                ' Every key is written as a primary key on a single column, whatever its Type,
                ' because Key.Type is never read. ADOX also creates unique and foreign keys.
                sb.Append(", CONSTRAINT [").Append(oKey.Name).Append("] ")
                sb.Append("PRIMARY KEY ([").Append(oKey.Column).Append("])")
            Next
            sb.Append(")")
            Using oConnection As SqliteConnection = m_Catalog.OpenFile()
                Using oCommand As New SqliteCommand(sb.ToString, oConnection)
                    oCommand.ExecuteNonQuery()
                End Using
            End Using
            m_List.Add(Item)
        End Sub

        ''' <summary>Reads the tables and their columns from the database file.</summary>
        Friend Sub Load()
            m_List.Clear()
            Using oConnection As SqliteConnection = m_Catalog.OpenFile()
                Dim lstNames As New List(Of String)
                Using oCommand As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' ORDER BY name", oConnection)
                    Using oReader As SqliteDataReader = oCommand.ExecuteReader()
                        Do While oReader.Read()
                            lstNames.Add(oReader.GetString(0))
                        Loop
                    End Using
                End Using
                For Each sName As String In lstNames
                    Dim oTable As New Table
                    oTable.Name = sName
                    Using oCommand As New SqliteCommand("PRAGMA table_info([" & sName & "])", oConnection)
                        Using oReader As SqliteDataReader = oCommand.ExecuteReader()
                            Do While oReader.Read()
                                Dim oColumn As New Column
                                oColumn.Name = CStr(oReader("name"))
                                ParseTypeName(CStr(oReader("type")), oColumn)
                                If Convert.ToInt64(oReader("notnull")) = 0 Then oColumn.Attributes = ColumnAttributesEnum.adColNullable
                                oTable.Columns.Append(oColumn)
                                If Convert.ToInt64(oReader("pk")) > 0 Then oTable.Keys.Append("PK_" & oColumn.Name, KeyTypeEnum.adKeyPrimary, oColumn.Name)
                            Loop
                        End Using
                    End Using
                    m_List.Add(oTable)
                Next
            End Using
        End Sub

        ' Declared SQLite types of the ADOX data types; Mono.Data.Sqlite reads BIT as Boolean,
        ' SMALLINT as Int16, INT as Int32, BIGINT as Int64, DATETIME as DateTime, GUID as Guid.
        Private Shared ReadOnly s_TypeNames As String() = {"BIT", "SMALLINT", "INT", "BIGINT", "UINT", "UBIGINT", "SINGLE", "DOUBLE", "CURRENCY", "DATETIME", "GUID", "CHAR", "VARCHAR", "NCHAR", "NVARCHAR"}

        Private Shared Function TypeName(ByVal Type As DataTypeEnum, ByVal DefinedSize As Integer) As String
            Dim sName As String = s_TypeNames(CInt(Type))
            Select Case Type
                Case DataTypeEnum.adChar, DataTypeEnum.adVarChar, DataTypeEnum.adWChar, DataTypeEnum.adVarWChar
                    ' Jet's default text size is 255.
                    If DefinedSize <= 0 Then DefinedSize = 255
                    sName = sName & "(" & DefinedSize.ToString & ")"
            End Select
            Return sName
        End Function

        Private Shared Sub ParseTypeName(ByVal Declared As String, ByVal Column As Column)
            Dim sName As String = Declared.Trim.ToUpperInvariant
            Dim iOpen As Integer = sName.IndexOf("("c)
            If iOpen >= 0 Then
                Column.DefinedSize = CInt(sName.Substring(iOpen + 1, sName.IndexOf(")"c) - iOpen - 1))
                sName = sName.Substring(0, iOpen).Trim
            End If
            Dim iType As Integer = Array.IndexOf(s_TypeNames, sName)
            If iType < 0 Then Throw New NotSupportedException("Unbekannter Spaltentyp '" & Declared & "' in Spalte " & Column.Name)
            Column.Type = CType(iType, DataTypeEnum)
        End Sub

    End Class

    Public Class Table
        Inherits Jet.ComObject

        Shared Sub New()
            ExtensibleClassFactory.RegisterObjectCreationCallback(AddressOf Jet.CreateUnknown)
        End Sub

        Private m_sName As String
        Private m_Columns As New Columns
        Private m_Keys As New Keys

        Public Property Name() As String
            Get
                Return m_sName
            End Get
            Set(ByVal Value As String)
                m_sName = Value
            End Set
        End Property

        Public ReadOnly Property Columns() As Columns
            Get
                Return m_Columns
            End Get
        End Property

        Public ReadOnly Property Keys() As Keys
            Get
                Return m_Keys
            End Get
        End Property

    End Class

    Public Class Columns
        Implements IEnumerable

        Private m_List As New List(Of Column)

        ''' <summary>Item is a Column, or the name of a new column of the given type and size.</summary>
        Public Sub Append(ByVal Item As Object, Optional ByVal Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional ByVal DefinedSize As Integer = 0)
            Dim oColumn As Column
            If TypeOf Item Is Column Then
                oColumn = CType(Item, Column)
            Else
                oColumn = New Column
                oColumn.Name = CStr(Item)
                oColumn.Type = Type
                oColumn.DefinedSize = DefinedSize
            End If
            m_List.Add(oColumn)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_List.GetEnumerator()
        End Function

    End Class

    Public Class Column

        Private m_sName As String
        Private m_Type As DataTypeEnum = DataTypeEnum.adVarWChar
        Private m_iDefinedSize As Integer
        Private m_Attributes As ColumnAttributesEnum

        Public Property Name() As String
            Get
                Return m_sName
            End Get
            Set(ByVal Value As String)
                m_sName = Value
            End Set
        End Property

        Public Property Type() As DataTypeEnum
            Get
                Return m_Type
            End Get
            Set(ByVal Value As DataTypeEnum)
                m_Type = Value
            End Set
        End Property

        Public Property DefinedSize() As Integer
            Get
                Return m_iDefinedSize
            End Get
            Set(ByVal Value As Integer)
                m_iDefinedSize = Value
            End Set
        End Property

        Public Property Attributes() As ColumnAttributesEnum
            Get
                Return m_Attributes
            End Get
            Set(ByVal Value As ColumnAttributesEnum)
                m_Attributes = Value
            End Set
        End Property

    End Class

    Public Class Keys

        Friend List As New List(Of Key)

        ''' <summary>
        ''' Here Append takes only a name, a type and one column name, all of them required. ADOX's
        ''' Append also accepts a Key object, and its optional arguments include a related table and
        ''' column for foreign keys.
        ''' </summary>
        Public Sub Append(ByVal Name As String, ByVal Type As KeyTypeEnum, ByVal Column As String)
            Dim oKey As New Key
            oKey.Name = Name
            oKey.Type = Type
            oKey.Column = Column
            List.Add(oKey)
        End Sub

    End Class

    Friend Class Key
        Friend Name As String
        Friend Type As KeyTypeEnum
        Friend Column As String
    End Class

End Namespace

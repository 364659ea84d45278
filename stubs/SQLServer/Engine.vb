' Stand-in for Microsoft SQL Server: the database engine. The catalog of databases (master.sys.databases) is the
' table "databases" of the sqlite file master.db in the data folder; every other database is the sqlite file that
' was attached as its data file. Statements run on Mono.Data.Sqlite after a minimal translation of T-SQL. A seed
' script <name>.sql (the sample ACT! database ACTDemo.sql) fills the data file of that database when seeding.

''' <summary>A column of a rowset.</summary>
Public Class ColumnInfo
    Public Name As String
    Public Type As Type
End Class

''' <summary>What one statement gives back: a rowset, a count of rows, a new current database or an error.</summary>
Public Class StatementResult
    Public Columns As List(Of ColumnInfo)
    Public Rows As New List(Of Object())
    Public RowCount As Integer = -1
    Public NewDatabase As String
    Public ErrorNumber As Integer
    Public ErrorMessage As String
End Class

''' <summary>An error as SQL Server reports it (number and text).</summary>
Public Class ServerErrorException
    Inherits Exception
    Public ReadOnly Number As Integer
    Public Sub New(ByVal Number As Integer, ByVal Message As String)
        MyBase.New(Message)
        Me.Number = Number
    End Sub
End Class

Public Class Engine
    Private Const Online As String = "ONLINE"
    Private ReadOnly m_sDataDirectory As String
    Private ReadOnly m_oLock As New Object

    ''' <summary>Opens the data folder; a folder without master.db is filled from the seed folder first.</summary>
    Public Sub New(ByVal DataDirectory As String, ByVal SeedDirectory As String)
        m_sDataDirectory = Path.GetFullPath(DataDirectory)
        Directory.CreateDirectory(m_sDataDirectory)
        If Not File.Exists(MasterFile) Then Seed(SeedDirectory)
    End Sub

    Private ReadOnly Property MasterFile() As String
        Get
            Return Path.Combine(m_sDataDirectory, "master.db")
        End Get
    End Property

    Private Sub Seed(ByVal SeedDirectory As String)
        For Each sFile In Directory.GetFiles(SeedDirectory)
            If Path.GetFileName(sFile) <> "databases.txt" AndAlso Path.GetExtension(sFile) <> ".sql" Then
                File.Copy(sFile, Path.Combine(m_sDataDirectory, Path.GetFileName(sFile)), True)
            End If
        Next
        Using oCon = Open(MasterFile)
            Execute(oCon, "Create Table databases (name Text Collate NoCase Primary Key, state_desc Text Not Null, data_file Text, log_file Text)")
            For Each sLine In File.ReadAllLines(Path.Combine(SeedDirectory, "databases.txt"))
                If sLine.Trim = "" OrElse sLine.StartsWith("#") Then Continue For
                Dim aPart = sLine.Split(";"c)
                Execute(oCon, "Insert Into databases Values (@n, @s, @f1, @f2)", aPart(0), aPart(1), _
                        If(aPart(2) = "", "", Path.Combine(m_sDataDirectory, aPart(2))), _
                        If(aPart(3) = "", "", Path.Combine(m_sDataDirectory, aPart(3))))
                Dim sScript = Path.Combine(SeedDirectory, aPart(0) & ".sql")
                If File.Exists(sScript) Then
                    Using oData = Open(Path.Combine(m_sDataDirectory, aPart(2)))
                        Execute(oData, File.ReadAllText(sScript))
                    End Using
                End If
            Next
        End Using
    End Sub

#Region "Logins and batches"
    ''' <summary>Returns the catalog name of a database a session may use, or raises error 4060.</summary>
    Public Function OpenDatabase(ByVal Name As String) As String
        SyncLock m_oLock
            Dim aRow = FindDatabase(Name)
            If aRow Is Nothing OrElse aRow(1) <> Online Then
                Throw New ServerErrorException(4060, String.Format("Cannot open database ""{0}"" requested by the login. The login failed.", Name))
            End If
            Return aRow(0)
        End SyncLock
    End Function

    ''' <summary>Runs a batch (USE, DROP DATABASE and SET are the engine's own; the rest goes to sqlite).</summary>
    Public Function ExecuteBatch(ByVal Sql As String, ByVal CurrentDatabase As String, ByVal Parameters As Dictionary(Of String, Object)) As List(Of StatementResult)
        Dim oResults As New List(Of StatementResult)
        Dim sStatement = Sql.Trim().TrimEnd(";"c).Trim()
        Dim oMatch As Match
        ' All batches and procedure calls of every session run one at a time under this single
        ' lock, whereas SQL Server runs sessions concurrently.
        SyncLock m_oLock
            Try
                ' USE is recognised only when it is the whole batch; in SQL Server a batch may
                ' hold USE followed by further statements, but here such a batch goes to sqlite as
                ' a whole.
                oMatch = Regex.Match(sStatement, "^use\s+(\[(?:[^\]]|\]\])+\]|\S+)$", RegexOptions.IgnoreCase)
                If oMatch.Success Then
                    Dim sName = Unquote(oMatch.Groups(1).Value)
                    Dim aRow = FindDatabase(sName)
                    If aRow Is Nothing OrElse aRow(1) <> Online Then
                        Throw New ServerErrorException(911, String.Format("Database '{0}' does not exist. Make sure that the name is entered correctly.", sName))
                    End If
                    oResults.Add(New StatementResult With {.NewDatabase = aRow(0)})
                    Return oResults
                End If
                oMatch = Regex.Match(sStatement, "^drop\s+database\s+(\[(?:[^\]]|\]\])+\]|\S+)$", RegexOptions.IgnoreCase)
                If oMatch.Success Then
                    DropDatabase(Unquote(oMatch.Groups(1).Value))
                    oResults.Add(New StatementResult)
                    Return oResults
                End If
                ' Any SET statement is accepted and ignored in this stub, while SQL Server applies
                ' the option to the session.
                If Regex.IsMatch(sStatement, "^set\s", RegexOptions.IgnoreCase) Then
                    oResults.Add(New StatementResult)
                    Return oResults
                End If
                RunSqlite(sStatement, CurrentDatabase, Parameters, oResults)
            Catch ex As ServerErrorException
                oResults.Add(New StatementResult With {.ErrorNumber = ex.Number, .ErrorMessage = ex.Message})
            Catch ex As Exception
                ' Errors raised by sqlite come back as number 50000 with sqlite's own text, not as
                ' the numbers SQL Server gives for the same fault.
                oResults.Add(New StatementResult With {.ErrorNumber = 50000, .ErrorMessage = ex.Message})
            End Try
        End SyncLock
        Return oResults
    End Function

    ''' <summary>Runs a stored procedure called by RPC; parameter values in the order sent.</summary>
    Public Function ExecuteProcedure(ByVal Name As String, ByVal Parameters As List(Of KeyValuePair(Of String, Object)), ByVal CurrentDatabase As String) As List(Of StatementResult)
        Dim sName = Regex.Replace(Name, "^(\[?\w+\]?\.)?(\[?(dbo|sys)\]?\.)", "", RegexOptions.IgnoreCase).Trim("["c, "]"c).ToLower()
        If sName = "sp_executesql" Then
            Dim oNamed As New Dictionary(Of String, Object)
            ' Index 1, the parameter definition string, is skipped, so values keep the types they
            ' arrived with; SQL Server converts them to the declared types.
            For i = 2 To Parameters.Count - 1
                oNamed(Parameters(i).Key) = Parameters(i).Value
            Next
            Return ExecuteBatch(CStr(Parameters(0).Value), CurrentDatabase, oNamed)
        End If
        Dim oResults As New List(Of StatementResult)
        SyncLock m_oLock
            Try
                Select Case sName
                    Case "sp_attach_db"
                        If Parameters.Count < 2 Then Throw New ServerErrorException(201, "Procedure or function 'sp_attach_db' expects parameter '@filename1', which was not supplied.")
                        Dim aFile(Parameters.Count - 2) As String
                        For i = 1 To Parameters.Count - 1
                            aFile(i - 1) = CStr(Parameters(i).Value)
                        Next
                        AttachDatabase(CStr(Parameters(0).Value), aFile)
                    Case "sp_detach_db"
                        If Parameters.Count < 1 Then Throw New ServerErrorException(201, "Procedure or function 'sp_detach_db' expects parameter '@dbname', which was not supplied.")
                        DetachDatabase(CStr(Parameters(0).Value))
                    Case Else
                        ' Only sp_attach_db, sp_detach_db and sp_executesql exist here; any other
                        ' system procedure that SQL Server provides gets error 2812 in this stub.
                        Throw New ServerErrorException(2812, String.Format("Could not find stored procedure '{0}'.", Name))
                End Select
            Catch ex As ServerErrorException
                oResults.Add(New StatementResult With {.ErrorNumber = ex.Number, .ErrorMessage = ex.Message})
            Catch ex As Exception
                oResults.Add(New StatementResult With {.ErrorNumber = 50000, .ErrorMessage = ex.Message})
            End Try
        End SyncLock
        Return oResults
    End Function
#End Region

#Region "Catalog"
    Private Sub AttachDatabase(ByVal Name As String, ByVal Files() As String)
        If FindDatabase(Name) IsNot Nothing Then
            Throw New ServerErrorException(1801, String.Format("Database '{0}' already exists. Choose a different database name.", Name))
        End If
        For Each sFile In Files
            If Not File.Exists(sFile) Then
                Throw New ServerErrorException(5120, String.Format("Unable to open the physical file ""{0}"". Operating system error 2: ""2(The system cannot find the file specified.)"".", sFile))
            End If
        Next
        Using oCon = Open(MasterFile)
            ' Only the first two files are recorded, as data and log; SQL Server's sp_attach_db
            ' accepts up to 16 files and also checks that they hold a database, where this stub
            ' only checks that they exist.
            Execute(oCon, "Insert Into databases Values (@n, @s, @f1, @f2)", Name, Online, _
                    Path.GetFullPath(Files(0)), If(Files.Length > 1, Path.GetFullPath(Files(1)), ""))
        End Using
    End Sub

    Private Sub DetachDatabase(ByVal Name As String)
        Dim aRow = FindDatabase(Name)
        If aRow Is Nothing Then
            Throw New ServerErrorException(15010, String.Format("The database '{0}' does not exist. Supply a valid database name. To see available databases, use sys.databases.", Name))
        End If
        ' Only master is protected here; SQL Server also refuses to detach model, msdb and tempdb.
        If aRow(0).ToLower = "master" Then
            Throw New ServerErrorException(7940, "System databases master, model, msdb, and tempdb cannot be detached.")
        End If
        Using oCon = Open(MasterFile)
            Execute(oCon, "Delete From databases Where name = @n", aRow(0))
        End Using
    End Sub

    ''' <summary>Removes the database; the files of an online database are deleted with it, those of any other state stay.</summary>
    Private Sub DropDatabase(ByVal Name As String)
        Dim aRow = FindDatabase(Name)
        If aRow Is Nothing Then
            Throw New ServerErrorException(3701, String.Format("Cannot drop the database '{0}', because it does not exist or you do not have permission.", Name))
        End If
        ' Only master is protected here; SQL Server refuses to drop model, msdb and tempdb as
        ' well.
        If aRow(0).ToLower = "master" Then
            Throw New ServerErrorException(3708, "Cannot drop the database 'master' because it is a system database.")
        End If
        Using oCon = Open(MasterFile)
            Execute(oCon, "Delete From databases Where name = @n", aRow(0))
        End Using
        If aRow(1) = Online Then
            For Each sFile In New String() {aRow(2), aRow(3)}
                If sFile <> "" AndAlso File.Exists(sFile) Then File.Delete(sFile)
            Next
        End If
    End Sub

    ''' <summary>name, state_desc, data file, log file of a catalog row, or Nothing.</summary>
    Private Function FindDatabase(ByVal Name As String) As String()
        Using oCon = Open(MasterFile)
            Using oCmd As New SqliteCommand("Select name, state_desc, data_file, log_file From databases Where name = @n", oCon)
                oCmd.Parameters.AddWithValue("@n", Name)
                Using oReader = oCmd.ExecuteReader()
                    If Not oReader.Read() Then Return Nothing
                    Return New String() {oReader.GetString(0), oReader.GetString(1), oReader.GetString(2), oReader.GetString(3)}
                End Using
            End Using
        End Using
    End Function
#End Region

#Region "sqlite"
    ''' <summary>
    ''' Runs the statement on an empty in-memory connection: the current database is attached first (so unqualified
    ''' names resolve there), then every other catalog database the statement names as db.table (or db.dbo.table).
    ''' </summary>
    Private Sub RunSqlite(ByVal Sql As String, ByVal CurrentDatabase As String, ByVal Parameters As Dictionary(Of String, Object), ByVal Results As List(Of StatementResult))
        Dim sSql = Translate(Sql)
        ' Each batch gets a fresh connection that is closed at its end, so a transaction or
        ' temporary table does not outlive the batch, unlike in a SQL Server session.
        Using oCon As New SqliteConnection("Data Source=:memory:")
            oCon.Open()
            Dim oAttached As New List(Of String)
            AttachToConnection(oCon, CurrentDatabase, oAttached)
            For Each oMatch As Match In Regex.Matches(sSql, "(?<![\w\]\.])(\[[^\]]+\]|[A-Za-z_]\w*)\.(?=[\[A-Za-z_])")
                Dim aRow = FindDatabase(Unquote(oMatch.Groups(1).Value))
                If aRow IsNot Nothing Then AttachToConnection(oCon, aRow(0), oAttached)
            Next
            Using oCmd As New SqliteCommand(sSql, oCon)
                If Parameters IsNot Nothing Then
                    For Each oPair In Parameters
                        oCmd.Parameters.AddWithValue(oPair.Key, oPair.Value)
                    Next
                End If
                Using oReader = oCmd.ExecuteReader()
                    Do
                        Dim oResult As New StatementResult
                        If oReader.FieldCount > 0 Then
                            oResult.Columns = New List(Of ColumnInfo)
                            For i = 0 To oReader.FieldCount - 1
                                oResult.Columns.Add(New ColumnInfo With {.Name = oReader.GetName(i), .Type = oReader.GetFieldType(i)})
                            Next
                            While oReader.Read()
                                Dim aValue(oReader.FieldCount - 1) As Object
                                oReader.GetValues(aValue)
                                oResult.Rows.Add(aValue)
                            End While
                            ' an expression (COUNT(*), a number literal) has no declared type: int as in SQL Server
                            For i = 0 To oReader.FieldCount - 1
                                Dim c = i
                                If oReader.GetDataTypeName(i) = "" AndAlso oResult.Columns(i).Type Is GetType(Long) AndAlso _
                                   oResult.Rows.TrueForAll(Function(a) IsDBNull(a(c)) OrElse (CLng(a(c)) >= Integer.MinValue AndAlso CLng(a(c)) <= Integer.MaxValue)) Then
                                    oResult.Columns(i).Type = GetType(Integer)
                                End If
                            Next
                        Else
                            oResult.RowCount = oReader.RecordsAffected
                        End If
                        Results.Add(oResult)
                    Loop While oReader.NextResult()
                End Using
            End Using
        End Using
    End Sub

    Private Sub AttachToConnection(ByVal Con As SqliteConnection, ByVal Name As String, ByVal Attached As List(Of String))
        If Attached.Contains(Name.ToLower) Then Exit Sub
        Dim sFile As String
        If Name.ToLower = "master" Then
            sFile = MasterFile
        Else
            Dim aRow = FindDatabase(Name)
            If aRow Is Nothing OrElse aRow(1) <> Online Then
                Throw New ServerErrorException(942, String.Format("Database '{0}' cannot be opened because it is offline.", Name))
            End If
            sFile = aRow(2)
        End If
        Execute(Con, "Attach Database @f As """ & Name.Replace("""", """""") & """", sFile)
        Attached.Add(Name.ToLower)
    End Sub

    ''' <summary>
    ''' The few T-SQL forms that sqlite reads otherwise: N'..' literals lose the N, and the schema part dbo. or sys.
    ''' is dropped (master.sys.databases -> master.databases, dbo.TBL_PHONE -> TBL_PHONE). [Brackets] are sqlite's too.
    ''' </summary>
    Public Shared Function Translate(ByVal Sql As String) As String
        Dim oText As New StringBuilder
        Dim iPos = 0
        While iPos < Sql.Length
            Dim iQuote = Sql.IndexOf("'"c, iPos)
            If iQuote < 0 Then iQuote = Sql.Length
            Dim sPart = Sql.Substring(iPos, iQuote - iPos)
            If iQuote < Sql.Length Then sPart = Regex.Replace(sPart, "(?<![\w\]])N$", "", RegexOptions.IgnoreCase)
            sPart = Regex.Replace(sPart, "(?<![\w\]\.])(\[[^\]]+\]\.|[A-Za-z_]\w*\.)?(?:dbo|sys|\[dbo\]|\[sys\])\.", "$1", RegexOptions.IgnoreCase)
            oText.Append(sPart)
            If iQuote >= Sql.Length Then Exit While
            ' copy the literal, '' included
            Dim iEnd = iQuote + 1
            While iEnd < Sql.Length
                If Sql(iEnd) = "'"c Then
                    If iEnd + 1 < Sql.Length AndAlso Sql(iEnd + 1) = "'"c Then
                        iEnd += 2
                        Continue While
                    End If
                    Exit While
                End If
                iEnd += 1
            End While
            iEnd = Math.Min(iEnd, Sql.Length - 1)
            oText.Append(Sql, iQuote, iEnd - iQuote + 1)
            iPos = iEnd + 1
        End While
        Return oText.ToString()
    End Function

    Private Shared Function Unquote(ByVal Name As String) As String
        If Name.StartsWith("[") AndAlso Name.EndsWith("]") Then Return Name.Substring(1, Name.Length - 2).Replace("]]", "]")
        Return Name
    End Function

    Private Shared Function Open(ByVal FileName As String) As SqliteConnection
        Dim oCon As New SqliteConnection("Data Source=" & FileName & ";Version=3")
        oCon.Open()
        Return oCon
    End Function

    Private Shared Sub Execute(ByVal Con As SqliteConnection, ByVal Sql As String, ByVal ParamArray Values() As Object)
        Using oCmd As New SqliteCommand(Sql, Con)
            Dim aName = Regex.Matches(Sql, "@\w+")
            For i = 0 To Values.Length - 1
                oCmd.Parameters.AddWithValue(aName(i).Value, Values(i))
            Next
            oCmd.ExecuteNonQuery()
        End Using
    End Sub
#End Region
End Class

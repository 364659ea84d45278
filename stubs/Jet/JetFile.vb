' Stand-in for the Jet database engine behind Access files (.mdb): an .mdb file here is a SQLite
' database file of that name, opened through Mono.Data.Sqlite. Shared by the OleDb, ADOX, ADODB and
' JRO stand-ins: connection strings, the few Jet SQL forms used, and the COM object base.
Imports System.Data.Common
Imports System.Runtime.InteropServices
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.Jet

    ''' <summary>
    ''' Base of the stand-in objects the callers hand to Marshal.ReleaseComObject (Catalog, Table,
    ''' Connection, Command, JetEngine). It is a COM import class; each derived class registers in its
    ''' shared constructor a creation callback that gives it an IUnknown of a managed object, so no COM
    ''' server is needed and ReleaseComObject counts it down as a COM object.
    ''' </summary>
    <ComImport(), Guid("0c3fdde1-e553-4d93-934e-df07609b9e23")>
    Public Class ComImportObject
    End Class

    ''' <summary>
    ''' The one class that calls the COM import constructor (Mono notes once on the console that it
    ''' has no internal call for it, and goes on). Under Mono the objects are COM proxies: other
    ''' objects reach their members through properties and methods only, never through fields.
    ''' </summary>
    Public Class ComObject
        Inherits ComImportObject
    End Class

    Friend Module JetFile

        ''' <summary>Creation callback for the classes derived from ComObject.</summary>
        Friend Function CreateUnknown(ByVal Aggregator As IntPtr) As IntPtr
            Return Marshal.GetIUnknownForObject(New Object)
        End Function

        ''' <summary>The file named by "Data Source=" of a Jet connection string.</summary>
        Friend Function FileFromConnectionString(ByVal ConnectionString As String) As String
            Dim oBuilder As New DbConnectionStringBuilder
            oBuilder.ConnectionString = ConnectionString
            If Not oBuilder.ContainsKey("Data Source") Then Throw New ArgumentException("Keine Datenquelle (Data Source) in der Verbindungszeichenfolge: " & ConnectionString)
            Dim sFile As String = CStr(oBuilder("Data Source"))
            ' The callers join paths with "\". Mono's file calls read it as "/" only with MONO_IOMAP
            ' set; SQLite opens the file natively, so it gets the path as Mono's file calls see it.
            If Path.DirectorySeparatorChar = "/"c AndAlso Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("MONO_IOMAP")) Then sFile = sFile.Replace("\"c, "/"c)
            Return sFile
        End Function

        ''' <summary>
        ''' Opens the file named in the Jet connection string. Jet opens existing files only; Create
        ''' makes a new one.
        ''' </summary>
        Friend Function OpenFile(ByVal ConnectionString As String, ByVal Create As Boolean) As SqliteConnection
            Dim sFile As String = FileFromConnectionString(ConnectionString)
            If Create Then
                If File.Exists(sFile) Then Throw New IOException("Die Datenbank existiert bereits: " & sFile)
            ElseIf Not File.Exists(sFile) Then
                Throw New FileNotFoundException("Die Datei '" & sFile & "' wurde nicht gefunden.", sFile)
            End If
            Dim oConnection As New SqliteConnection("Data Source=" & sFile & ";Version=3")
            oConnection.Open()
            Return oConnection
        End Function

        ''' <summary>
        ''' Jet SQL to SQLite: #date# literals become quoted text, True/False become 1/0. Quoted
        ''' strings and [names] pass unchanged.
        ''' </summary>
        Friend Function TranslateSql(ByVal Sql As String) As String
            Dim sb As New StringBuilder
            Dim i As Integer = 0
            Dim j As Integer
            Do While i < Sql.Length
                Dim c As Char = Sql(i)
                If c = "'"c Then
                    j = i + 1
                    Do While j < Sql.Length
                        If Sql(j) = "'"c Then
                            If j + 1 < Sql.Length AndAlso Sql(j + 1) = "'"c Then
                                j += 2
                                Continue Do
                            End If
                            Exit Do
                        End If
                        j += 1
                    Loop
                    j = Math.Min(j, Sql.Length - 1)
                    sb.Append(Sql, i, j - i + 1)
                    i = j + 1
                ElseIf c = "["c Then
                    j = Sql.IndexOf("]"c, i)
                    If j < 0 Then j = Sql.Length - 1
                    sb.Append(Sql, i, j - i + 1)
                    i = j + 1
                ElseIf c = "#"c Then
                    j = Sql.IndexOf("#"c, i + 1)
                    If j < 0 Then Throw New ArgumentException("Datumswert ohne abschließendes # in: " & Sql)
                    sb.Append("'"c).Append(Sql, i + 1, j - i - 1).Append("'"c)
                    i = j + 1
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    j = i
                    Do While j < Sql.Length AndAlso (Char.IsLetterOrDigit(Sql(j)) OrElse Sql(j) = "_"c)
                        j += 1
                    Loop
                    Dim sWord As String = Sql.Substring(i, j - i)
                    If String.Compare(sWord, "True", True) = 0 Then
                        sb.Append("1")
                    ElseIf String.Compare(sWord, "False", True) = 0 Then
                        sb.Append("0")
                    Else
                        sb.Append(sWord)
                    End If
                    i = j
                Else
                    sb.Append(c)
                    i += 1
                End If
            Loop
            Return sb.ToString
        End Function

    End Module

End Namespace

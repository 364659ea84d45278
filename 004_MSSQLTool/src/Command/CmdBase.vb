' Provides the shared plumbing for the database commands: each Try method opens a connection
' through one SQLManager, runs a single query, procedure or statement, logs failures into the
' shared error collection and prints a status line on success. On failure these methods log and
' return False before reaching Disconnect, so a derived command's Run calls KillSQLObjects at the
' end to close any open reader and connection. GetSQLPar reports its own failures into the same
' collection, and callers check Occurred after building their parameters. Status output goes
' through PrintStatus, which pauses one second per message.
Imports System.Data.SqlClient
Imports MSSQLTool.Common
Imports MSSQLTool.ACT

Namespace Command
    ''' <summary>
    ''' Derived commands inherit these fields and helpers; an instance keeps its connection manager
    ''' across calls until KillSQLObjects disconnects and replaces it.
    ''' </summary>
    Public MustInherit Class CmdBase
        ''' <summary>
        ''' One connection manager per command instance, shared by every Try method; each method
        ''' calls Connect itself before using it.
        ''' </summary>
        Protected m_oACTSQL As SQLManager
        ''' <summary>
        ''' Holds the reader from the last state query so KillSQLObjects can close it later.
        ''' </summary>
        Protected m_oDataReader As SqlDataReader
        ''' <summary>
        ''' Collects every error raised by the helpers; derived commands expose it through their
        ''' Error property.
        ''' </summary>
        Protected m_oErr As Common.ErrorManager
        Private m_sSQL As String

        Public Sub New()
            m_oErr = New Common.ErrorManager
            m_oACTSQL = New SQLManager
            m_sSQL = String.Empty
        End Sub

        ''' <summary>
        ''' Creates a SQLParameter.
        ''' </summary>
        ''' <param name="ParameterName">Name of the parameter</param>
        ''' <param name="ParameterType">Type of parameter</param>
        ''' <param name="Size">Size of parameter</param>
        ''' <param name="Value">Value of parameter</param>
        Protected Function GetSQLPar(ByVal ParameterName As String, ByVal ParameterType As SqlDbType, ByVal Size As Integer, ByVal Value As Object) As SqlParameter
            Dim oNewPar As SqlParameter = Nothing

            ' Errors are logged, not thrown: when the constructor throws, Nothing is returned and
            ' the caller must check m_oErr.Occurred.
            Try
                oNewPar = New SqlParameter(ParameterName, ParameterType, Size)
                oNewPar.Value = Value
            Catch ex As Exception
                m_oErr.Add(ex, ResCommand.ErrWhileCreatingSQLParameter, ParameterName, ParameterType, Value.ToString())
            End Try
            Return oNewPar
        End Function

        ''' <summary>
        ''' Try to get the state of a database
        ''' </summary>
        ''' <param name="DatabaseName">Name of the database</param>
        ''' <param name="DatabaseState">Current database state. On error this value is empty.</param>
        ''' <returns>True if database state was found.</returns>
        ''' <remarks>Database state can be empty on return without an error.</remarks>
        Protected Function TryGetDatabaseStatus(ByVal DatabaseName As String, ByRef DatabaseState As String) As Boolean

            ' Every early exit below leaves the result False; only a completed read sets it True.
            TryGetDatabaseStatus = False

            ' Cleared first so a caller never sees an old value after a failure or when no row
            ' matches.
            DatabaseState = String.Empty
            ' The name is placed inside an N'' literal, so each single quote in it is doubled
            ' before formatting; for example O'Brien becomes N'O''Brien'.
            m_sSQL = "Select state_desc From master.sys.databases Where name = N'{0}'"

            m_oACTSQL.Connect()
            If m_oACTSQL.HasAnError Then
                m_oErr.Add(ResCommand.ErrCouldNotGetStateOfDatabase & _
                            vbCrLf & _
                            m_oACTSQL.ErrorMessage, _
                            DatabaseName)
                Exit Function
            End If

            m_oDataReader = m_oACTSQL.SQLQuery(String.Format(m_sSQL, Replace(DatabaseName, "'", "''")))
            If m_oACTSQL.HasAnError Then
                m_oErr.Add(ResCommand.ErrCouldNotGetStateOfDatabase & _
                            vbCrLf & _
                            m_oACTSQL.ErrorMessage, _
                            DatabaseName)
                Exit Function
            End If

            ' A Nothing reader is treated as a failure even when the manager reported no error.
            If m_oDataReader Is Nothing Then
                m_oErr.Add(ResCommand.ErrCouldNotGetStateOfDatabase, _
                            DatabaseName)
                Exit Function
            End If

            Try
                ' When no row matches the name, the loop never runs and the state stays empty
                ' while the function still returns True, which callers read as the database not
                ' existing.
                While m_oDataReader.Read()
                    DatabaseState = m_oDataReader.GetString(0)
                    PrintStatus(ResCommand.MsgStatusOfDatabaseIs, DatabaseName, DatabaseState)

                End While
            Catch ex As Exception
                m_oErr.Add(ex, _
                            ResCommand.ErrCouldNotGetStateOfDatabase, _
                            DatabaseName)
                Exit Function
            End Try

            ' Disconnect is reached only on success; the failure paths above leave cleanup to
            ' KillSQLObjects.
            m_oACTSQL.Disconnect()
            TryGetDatabaseStatus = True
        End Function

        ''' <summary>
        ''' Detach an existing database
        ''' </summary>
        ''' <param name="DatabaseName">Name of the existing database</param>
        ''' <returns>True if database is detached.</returns>
        Protected Function TryDetachDatabase(ByVal DatabaseName As String) As Boolean
            Dim oParam As SqlParameter
            Dim bResult As Boolean

            bResult = False

            m_oACTSQL.Connect()
            If m_oACTSQL.HasAnError Then
                m_oErr.Add(ResCommand.ErrCouldNotDetachDatabase & _
                            vbCrLf & _
                            m_oACTSQL.ErrorMessage, _
                            DatabaseName)
                Exit Function
            End If

            ' The name is bound as an NVarChar(128) parameter of the stored procedure, so it needs
            ' no quoting here.
            m_sSQL = "sp_detach_db"
            oParam = GetSQLPar("@dbname", SqlDbType.NVarChar, 128, DatabaseName)
            ' GetSQLPar logs instead of throwing, so the error collection is checked to detect a
            ' parameter that could not be built.
            If m_oErr.Occurred Then
                m_oErr.Add(ResCommand.ErrCouldNotDetachDatabase, _
                            DatabaseName)
                Exit Function
            End If

            m_oACTSQL.SQLProcedure(m_sSQL, oParam)
            If m_oACTSQL.HasAnError Then
                m_oErr.Add(ResCommand.ErrCouldNotDetachDatabase & _
                            vbCrLf & _
                            m_oACTSQL.ErrorMessage, _
                            DatabaseName)
                Exit Function
            End If

            m_oACTSQL.Disconnect()
            PrintStatus(ResCommand.MsgDatabaseDetached, DatabaseName)
            bResult = True

            Return bResult
        End Function

        ''' <summary>
        ''' Attach an database
        ''' </summary>
        ''' <param name="DatabaseName">Name of an existing database.</param>
        ''' <param name="MDFFileName">Path and filename of mdf file.</param>
        ''' <param name="LDFFileName">Path and filename of ldf file.</param>
        ''' <returns>True if database is attached.</returns>
        Protected Function TryAttachDatabase(ByVal DatabaseName As String, ByVal MDFFileName As String, ByVal LDFFileName As String) As Boolean
            Dim oParamName As SqlParameter
            Dim oParamMDFFile As SqlParameter
            Dim oParamLDFFile As SqlParameter
            Dim bResult As Boolean

            bResult = False
            ' The data file goes in @filename1 and the log file in @filename2, each allowed up to
            ' 260 characters.
            m_sSQL = "sp_attach_db"

            m_oACTSQL.Connect()
            If m_oACTSQL.HasAnError Then
                m_oErr.Add(ResCommand.ErrCouldNotAttachDatabase & _
                            vbCrLf & _
                            m_oACTSQL.ErrorMessage, _
                            DatabaseName)
                Exit Function
            End If

            oParamName = GetSQLPar("@dbname", SqlDbType.NVarChar, 128, DatabaseName)
            oParamMDFFile = GetSQLPar("@filename1", SqlDbType.NVarChar, 260, MDFFileName)
            oParamLDFFile = GetSQLPar("@filename2", SqlDbType.NVarChar, 260, LDFFileName)
            ' One check after all three parameters stops the attach if any of them failed.
            If m_oErr.Occurred Then
                m_oErr.Add(ResCommand.ErrCouldNotAttachDatabase, _
                            DatabaseName)
                Exit Function
            End If

            m_oACTSQL.SQLProcedure(m_sSQL, oParamName, oParamMDFFile, oParamLDFFile)
            If m_oACTSQL.HasAnError Then
                m_oErr.Add(ResCommand.ErrCouldNotAttachDatabase & _
                            vbCrLf & _
                            m_oACTSQL.ErrorMessage, _
                            DatabaseName)
                Exit Function
            End If

            m_oACTSQL.Disconnect()
            PrintStatus(ResCommand.MsgDatabaseAttached, DatabaseName)
            bResult = True

            Return bResult
        End Function
        ''' <summary>
        ''' Drops the named database, returning True only when both the connection and the DROP
        ''' statement report no error.
        ''' </summary>
        Protected Function TryDropDatabase(ByVal DatabaseName As String) As Boolean
            Dim iResult As Integer
            Dim bResult As Boolean

            bResult = False

            m_oACTSQL.Connect()
            If m_oACTSQL.HasAnError Then
                m_oErr.Add(ResCommand.ErrCouldNotDropDatabase & _
                            vbCrLf & _
                            m_oACTSQL.ErrorMessage, _
                            DatabaseName)
                Exit Function
            End If

            ' DROP DATABASE takes an identifier rather than a parameter, so the name is put inside
            ' brackets with each closing bracket doubled; for example a]b becomes [a]]b].
            m_sSQL = "Drop Database [{0}]"
            iResult = m_oACTSQL.SQLCommand(String.Format(m_sSQL, Replace(DatabaseName, "]", "]]")))
            If m_oACTSQL.HasAnError Then
                m_oErr.Add(ResCommand.ErrCouldNotDropDatabase & _
                            vbCrLf & _
                            m_oACTSQL.ErrorMessage, _
                            DatabaseName)
                Exit Function
            End If

            m_oACTSQL.Disconnect()
            PrintStatus(ResCommand.MsgDatabaseDropped, DatabaseName)
            bResult = True

            Return bResult
        End Function
        ''' <summary>
        ''' Closes the reader, ignoring any error from Close, and when the manager is still
        ''' connected disconnects it and swaps in a new SQLManager so later calls start from a fresh
        ''' connection manager.
        ''' </summary>
        Protected Sub KillSQLObjects()
            If Not m_oDataReader Is Nothing Then
                Try
                    m_oDataReader.Close()
                Catch ex As Exception
                End Try
                m_oDataReader = Nothing
            End If
            If Not m_oACTSQL Is Nothing Then
                If m_oACTSQL.IsConnected Then
                    m_oACTSQL.Disconnect()
                    m_oACTSQL = New SQLManager
                End If
            End If
        End Sub
        ''' <summary>
        ''' Formats the message with the given values, writes it to the console and then blocks the
        ''' thread for one second, so each status line adds a second to the run.
        ''' </summary>
        Protected Sub PrintStatus(ByVal Message As String, ByVal ParamArray Value() As String)
            Console.WriteLine(String.Format(Message, Value))
            System.Threading.Thread.Sleep(1000)
        End Sub
    End Class
End Namespace

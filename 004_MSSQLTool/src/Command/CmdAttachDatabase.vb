' Attaches a database from an MDF and LDF file pair after checking the three arguments and the
' database's current status. Control runs from the argument checks to TryGetDatabaseStatus, then
' either reports an existing online database, attaches directly, or drops and re-attaches. Errors
' are collected in m_oErr, which is cleared at the start of each Run. KillSQLObjects is called at
' the end on every path.
Namespace Command
Public Class CmdAttachDatabase
    Inherits CmdBase
    Implements ICmd


    Public ReadOnly Property [Error]() As MSSQLTool.Common.ErrorManager Implements ICmd.[Error]
        Get
            Return m_oErr
        End Get
    End Property


    Public Sub Run(ByVal Args As List(Of ParameterItem)) Implements ICmd.Run
        Dim sDatabase As String
        Dim sMDFFileName As String
        Dim sLDFFilename As String
        Dim sDatabaseStatus As String = String.Empty

        m_oErr.Clear()

        ' Arguments are positional (database name, MDF path, LDF path); any other count is
        ' rejected before any value is read.
        If Args.Count <> 3 Then
            m_oErr.Add(ResCommand.MsgWrongParameterCount, ResCommand.cmdAttachDatabase)
        Else
            sDatabase = Args(0).Value
            sMDFFileName = Args(1).Value
            sLDFFilename = Args(2).Value

            ' The checks form one ElseIf chain, so only the first failing check is reported.
            If String.IsNullOrEmpty(sDatabase) = True Then
                m_oErr.Add(ResCommand.ErrMissingParameterDatabasename)
            ElseIf String.IsNullOrEmpty(sMDFFileName) = True Then
                m_oErr.Add(ResCommand.ErrMissingParameterMDFFileName)
            ElseIf String.IsNullOrEmpty(sLDFFilename) = True Then
                m_oErr.Add(ResCommand.ErrMissingParameterLDFFileName)
            ElseIf Not System.IO.File.Exists(sMDFFileName) Then
                m_oErr.Add(ResCommand.ErrCouldNotFindMDFFile, sMDFFileName)
            ElseIf Not System.IO.File.Exists(sLDFFilename) Then
                m_oErr.Add(ResCommand.ErrCouldNotFindLDFFile, sLDFFilename)
            Else
                If TryGetDatabaseStatus(sDatabase, sDatabaseStatus) Then
                    ' The status is lower-cased and trimmed before the match. An empty status
                    ' means no database by that name exists, and any status other than
                    ' ResCommand.ConstOnline leads to a drop, with the attach running only if the
                    ' drop succeeds.
                    Select Case sDatabaseStatus.ToLower.Trim
                        Case ResCommand.ConstOnline
                            m_oErr.Add(ResCommand.ErrDatabaseAlreadyExists, sDatabase)
                        Case String.Empty
                            'Database does not exist
                            TryAttachDatabase(sDatabase, sMDFFileName, sLDFFilename)
                        Case Else
                            If TryDropDatabase(sDatabase) Then
                                TryAttachDatabase(sDatabase, sMDFFileName, sLDFFilename)
                            End If
                    End Select
                End If
            End If
        End If

        ' This runs even when validation failed.
        KillSQLObjects()

    End Sub

End Class
End Namespace

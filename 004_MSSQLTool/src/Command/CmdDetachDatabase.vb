' Removes a database from the server: an online database is detached, one in any other reported
' state is dropped, and a missing one is skipped without error.
Imports MSSQLTool.Common

Namespace Command
    Public Class CmdDetachDatabase
        Inherits CmdBase
        Implements ICmd

        Public Sub New()
            MyBase.New()
        End Sub
        Public ReadOnly Property [Error]() As ErrorManager Implements ICmd.[Error]
            Get
                [Error] = m_oErr
            End Get
        End Property
        Public Sub Run(ByVal Args As System.Collections.Generic.List(Of ParameterItem)) Implements ICmd.Run
            Dim sDBName As String
            Dim sDBState As String

            m_oErr.Clear()

            If Args.Count <> 1 Then
                m_oErr.Add(ResCommand.MsgWrongParameterCount, _
                           ResCommand.cmdDetachDatabase)
            Else
                sDBName = Args.Item(0).Value
                sDBState = String.Empty

                ' An empty name is rejected before any connection is made.
                If String.IsNullOrEmpty(sDBName) Then
                    m_oErr.Add(ResCommand.ErrMissingParameterDatabasename)
                ElseIf TryGetDatabaseStatus(sDBName, sDBState) Then
                    Select Case sDBState.ToLower.Trim
                        Case ResCommand.ConstOnline
                            ' The Boolean results are ignored here; failures surface only through
                            ' the error collection that Manager checks after Run.
                            TryDetachDatabase(sDBName)
                        Case String.Empty
                            'Database not exists. Normally an error.
                        Case Else
                            'Try to drop database.
                            TryDropDatabase(sDBName)
                    End Select
                End If
            End If

            KillSQLObjects()
        End Sub
    End Class
End Namespace

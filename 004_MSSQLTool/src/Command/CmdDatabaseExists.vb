' Checks that one named database exists and is online: it reads the state via
' TryGetDatabaseStatus, prints a message when the database is online, and turns an empty state or
' any other state into an error.
Imports MSSQLTool.Common

Namespace Command
    Public Class CmdDatabaseExists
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

            ' Cleared so Error reports only this run's problems, which Manager checks after each
            ' command.
            m_oErr.Clear()

            If Args.Count <> 1 Then
                m_oErr.Add(ResCommand.MsgWrongParameterCount, _
                           ResCommand.cmdDatabaseExists)
            Else
                sDBName = Args.Item(0).Value
                sDBState = String.Empty

                If TryGetDatabaseStatus(sDBName, sDBState) Then
                    ' The state is trimmed and lowercased, so it matches ConstOnline only when
                    ' that value is lowercase; an empty state means no row matched, while a failed
                    ' lookup has already logged its own error.
                    Select Case sDBState.ToLower.Trim
                        Case ResCommand.ConstOnline
                            PrintStatus(ResCommand.MsgDatabaseExists, sDBName)
                        Case String.Empty
                            m_oErr.Add(ResCommand.ErrDatabaseNotExists, sDBName)
                        Case Else
                            m_oErr.Add(ResCommand.ErrDatabaseStateIsNotOnline, sDBName, sDBState)
                    End Select
                End If
            End If

            KillSQLObjects()
        End Sub

    End Class
End Namespace

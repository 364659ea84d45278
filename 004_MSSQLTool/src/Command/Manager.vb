' Turns the program's command-line arguments into a list of commands and runs them in order. The
' constructor taking arguments parses them into CommandItem objects; Run then maps each item's
' letter to a command class, passes it the item's parameters and copies any errors into its own
' collection. The first command that reports an error stops the rest, while an unknown letter is
' logged and the loop goes on. Callers read the outcome from Err after Run.
Imports MSSQLTool.Common

Namespace Command
    Public Class Manager
        ''' <summary>
        ''' Cleared at the start of each Run, so it holds only that run's errors.
        ''' </summary>
        Private m_Err As New Common.ErrorManager
        ''' <summary>
        ''' Filled only by ParseCommandArgs, so the parameterless constructor leaves it empty and
        ''' Run then reports that there are no commands.
        ''' </summary>
        Private m_CommandList As New List(Of CommandItem)

        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal Args() As String)
            Me.New()
            ParseCommandArgs(Args)
        End Sub

        Public ReadOnly Property Err() As ErrorManager
            Get
                Return m_Err
            End Get
        End Property
        Public Sub Run()
            Dim oCmd As ICmd
            Dim oCommandItem As CommandItem

            Try
                m_Err.Clear()

                ' Exit Try leaves the whole method, since nothing follows the Try block.
                If m_CommandList.Count = 0 Then
                    m_Err.Add(ResCommand.MsgNoCommands)
                    Exit Try
                End If

                oCommandItem = Nothing
                For Each oCommandItem In m_CommandList
                    ' Both sides are lowercased, so command letters match regardless of case.
                    Select Case oCommandItem.Letter.ToLower
                        Case ResCommand.cmdSQLServerExists.ToLower
                            ' A new command object is made for each item, so no connection or
                            ' error state carries over from an earlier command.
                            oCmd = New CmdSQLServerExists
                            oCmd.Run(oCommandItem.Parameters)
                            If oCmd.Error.Occurred Then
                                ' The command's errors are wrapped with the item's text from
                                ' CommandItem.ToString, and Exit Try skips every later command.
                                m_Err.Add(oCmd.Error, _
                                        ResCommand.MsgErrorWhileCommand, _
                                        oCommandItem.ToString)
                                Exit Try
                            End If
                        Case ResCommand.cmdDatabaseExists.ToLower
                            oCmd = New CmdDatabaseExists
                            oCmd.Run(oCommandItem.Parameters)
                            If oCmd.Error.Occurred Then
                                m_Err.Add(oCmd.Error, _
                                        ResCommand.MsgErrorWhileCommand, _
                                        oCommandItem.ToString)
                                Exit Try
                            End If
                        Case ResCommand.cmdDatabaseNotExists.ToLower
                            oCmd = New CmdDatabaseNotExists
                            oCmd.Run(oCommandItem.Parameters)
                            If oCmd.Error.Occurred Then
                                m_Err.Add(oCmd.Error, _
                                        ResCommand.MsgErrorWhileCommand, _
                                        oCommandItem.ToString)
                                Exit Try
                            End If
                        Case ResCommand.cmdAttachDatabase.ToLower
                            oCmd = New CmdAttachDatabase
                            oCmd.Run(oCommandItem.Parameters)
                            If oCmd.Error.Occurred Then
                                m_Err.Add(oCmd.Error, _
                                        ResCommand.MsgErrorWhileCommand, _
                                        oCommandItem.ToString)
                                Exit Try
                            End If
                        Case ResCommand.cmdDetachDatabase.ToLower
                            oCmd = New CmdDetachDatabase
                            oCmd.Run(oCommandItem.Parameters)
                            If oCmd.Error.Occurred Then
                                m_Err.Add(oCmd.Error, _
                                        ResCommand.MsgErrorWhileCommand, _
                                        oCommandItem.ToString)
                                Exit Try
                            End If
                        Case Else
                            ' An unrecognised letter is logged without stopping the loop, so later
                            ' commands still run.
                            m_Err.Add(ResCommand.MsgWrongCommand, oCommandItem.Letter)
                    End Select
                Next
            Catch ex As Exception
                ' Any exception escaping a command is logged rather than rethrown, which also ends
                ' the run.
                m_Err.Add(ex, _
                        ResCommand.MsgUnexpectedErrorOccurred)
            End Try
        End Sub

#Region "Private Methods"
        ''' <summary>
        ''' Parses the command line arguments.
        ''' </summary>
        ''' <param name="Args">Array with command line arguments</param>
        ''' <remarks>Commands starts with -, every other word is a parameter of the command.</remarks>
        Private Sub ParseCommandArgs(ByVal Args() As String)
            Dim sCommand As String
            Dim oCommandItem As CommandItem
            Dim sCurrentCommand As String = String.Empty
            Dim ParameterList As New List(Of ParameterItem)

            ' A token starting with the command identifier and longer than one character closes
            ' the previous command and starts a new one; other non-empty tokens are parameters,
            ' and tokens before the first command are attached to it. For example x -a db1 -b
            ' gives command a with parameters x and db1, then command b with none.
            For Each sCommand In Args
                If Not String.IsNullOrEmpty(sCommand) Then
                    If sCommand.IndexOf(ResCommand.ConstCommandIdentifier) = 0 Then
                        ' A token that is only the identifier is ignored, and the parameters after
                        ' it stay with the current command.
                        If sCommand.Length > 1 Then
                            'We found a command
                            If sCurrentCommand <> String.Empty Then
                                oCommandItem = New CommandItem(sCurrentCommand, _
                                        String.Empty, _
                                        String.Empty)
                                If ParameterList.Count > 0 Then
                                    ' AddRange copies the items into the command's own list, so
                                    ' clearing ParameterList afterwards does not empty it.
                                    oCommandItem.Parameters.AddRange(ParameterList)
                                End If
                                m_CommandList.Add(oCommandItem)
                                ParameterList.Clear()
                            End If
                            sCurrentCommand = sCommand.Substring(1)
                        End If
                    Else
                        'We found a parameter or a notice about
                        'choosen server instance.
                        ParameterList.Add(New ParameterItem(sCommand))
                    End If
                End If
            Next
            ' The last command has no following identifier to close it, so it is added here with
            ' whatever parameters remain.
            If sCurrentCommand <> String.Empty Then
                'Last command
                oCommandItem = New CommandItem(sCurrentCommand, _
                        String.Empty, _
                        String.Empty)
                If ParameterList.Count > 0 Then
                    oCommandItem.Parameters.AddRange(ParameterList)
                End If
                m_CommandList.Add(oCommandItem)
                ParameterList.Clear()
            End If
        End Sub

#End Region

    End Class
End Namespace

' Runs a sequence of commands, taken from the command line or from a single protocol-style URL,
' against an ACTCommandManager and shows progress and errors in a status text box. The constructor
' turns the arguments into tokens. The Load handler starts a one-shot timer, and its tick calls
' RunCommand. RunCommand reads the tokens in order and dispatches each command with its
' parameters. Errors from the form and from the manager are collected in one message. On success
' with arguments, a second timer closes the form through the OK button; on error, or with no
' arguments, the form stays open.
Imports System.ComponentModel
Imports DalraRel.ACTRemote.Com
Public Class FormStatus

    ''' <summary>
    ''' Tokens read by RunCommand. Each token is either a command name or a parameter consumed by
    ''' the command just before it.
    ''' </summary>
    Private Args() As String
    Private m_ACTRemote As ACTCommandManager
    ''' <summary>
    ''' Collected error text, one message per line; an empty string means no error. ClearError sets
    ''' it in the constructor, so HasAnError never reads Nothing.
    ''' </summary>
    Private m_ErrorMessage As String

    Public Sub New()
        MyBase.New()

        '-- Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ClearError()
    End Sub

    Public Sub New(ByVal CommandArgs() As String)
        Me.New()
        ' A single argument that starts with the protocol prefix (compared lower-cased at position
        ' 0) and is longer than the prefix is taken as a URL. The text after the prefix is split
        ' on "/" and empty segments are dropped, so a remainder of "x//y/" gives {"x","y"}.
        ' Substring works on the original argument, so parameters keep their case.
        If CommandArgs.Length = 1 AndAlso CommandArgs(0).ToLower.IndexOf(ResACTRemoteCommand.urlACTRemoteProtocol) = 0 AndAlso CommandArgs(0).Length > ResACTRemoteCommand.urlACTRemoteProtocol.Length Then
            Me.Args = CommandArgs(0).Substring(ResACTRemoteCommand.urlACTRemoteProtocol.Length).Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
        Else
            ' Any other input is used as given, including an empty array, which RunCommand treats
            ' as a request for the about and help text.
            Me.Args = CommandArgs
        End If
    End Sub

    Private Sub FormStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The commands run on the timer's first tick after Load returns, rather than inside Load,
        ' so the form can be shown before the work starts.
        Timer.Enabled = True
        Me.Top += 200
    End Sub

    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' The timer is switched off before the work starts. Otherwise the DoEvents call in
        ' PrintStatus could process another tick and enter RunCommand again.
        Timer.Enabled = False
        RunCommand()
    End Sub

    ''' <summary>
    ''' Walks Args from left to right and compares each command name in lower case. Each command
    ''' consumes a fixed number of the tokens that follow it by advancing i. A missing parameter or
    ''' an unknown command records an error and ends the loop, but commands already run are not
    ''' undone.
    ''' </summary>
    Private Sub RunCommand()
        Dim i As Integer
        Dim ex As Exception
        Dim p_CurrentCommand As String
        m_ACTRemote = New ACTCommandManager

        For i = 0 To Args.Length - 1
            ' Empty tokens are skipped. They can only come from plain arguments, because the URL
            ' split removes empty entries.
            If Args(i).Length > 0 Then
                p_CurrentCommand = Args(i).ToLower
                If p_CurrentCommand = ResACTRemoteCommand.cmdShowContact Then
                    ' Checks that at least one token follows the command. With 2 tokens and i=0, 2
                    ' >= 2 passes; with i=1, 2 >= 3 fails and an error is recorded.
                    If Args.Length >= i + 1 + 1 Then
                        PrintStatus(String.Format(ResACTRemoteCommand.msgExcecutingCommand, ResACTRemoteCommand.cmdShowContact))
                        m_ACTRemote.cmdShowContact(Args(i + 1))
                        ' Moves past the parameter so it is not read as a command on the next
                        ' pass.
                        i += 1
                    Else
                        SetError(String.Format(ResACTRemoteCommand.msgTooFewParametersForTheCommand, Args(i)))
                        Exit For
                    End If
                ElseIf p_CurrentCommand = ResACTRemoteCommand.cmdShowCompany Then
                    If Args.Length >= i + 1 + 1 Then
                        PrintStatus(String.Format(ResACTRemoteCommand.msgExcecutingCommand, ResACTRemoteCommand.cmdShowCompany))
                        m_ACTRemote.cmdShowCompany(Args(i + 1))
                        Try
                        Catch ex2 As Exception
                            ex = ex2
                            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowCompany & vbNewLine & ex.Message)
                        End Try
                        i += 1
                    Else
                        SetError(String.Format(ResACTRemoteCommand.msgTooFewParametersForTheCommand, Args(i)))
                        Exit For
                    End If
                ElseIf p_CurrentCommand = ResACTRemoteCommand.cmdShowGroup Then
                    If Args.Length >= i + 1 + 1 Then
                        PrintStatus(String.Format(ResACTRemoteCommand.msgExcecutingCommand, ResACTRemoteCommand.cmdShowGroup))
                        m_ACTRemote.cmdShowGroup(Args(i + 1))
                        i += 1
                    Else
                        SetError(String.Format(ResACTRemoteCommand.msgTooFewParametersForTheCommand, Args(i)))
                        Exit For
                    End If
                ElseIf p_CurrentCommand = ResACTRemoteCommand.cmdShowOpportunity Then
                    If Args.Length >= i + 1 + 1 Then
                        PrintStatus(String.Format(ResACTRemoteCommand.msgExcecutingCommand, ResACTRemoteCommand.cmdShowOpportunity))
                        m_ACTRemote.cmdShowOpportunity(Args(i + 1))
                        i += 1
                    Else
                        SetError(String.Format(ResACTRemoteCommand.msgTooFewParametersForTheCommand, Args(i)))
                        Exit For
                    End If
                ElseIf p_CurrentCommand = ResACTRemoteCommand.cmdShowContactList Then
                    If Args.Length >= i + 1 + 1 Then
                        PrintStatus(String.Format(ResACTRemoteCommand.msgExcecutingCommand, ResACTRemoteCommand.cmdShowContactList))
                        m_ACTRemote.cmdShowContactList(Args(i + 1))
                        i += 1
                    Else
                        SetError(String.Format(ResACTRemoteCommand.msgTooFewParametersForTheCommand, Args(i)))
                        Exit For
                    End If
                ElseIf p_CurrentCommand = ResACTRemoteCommand.cmdShowCompanyList Then
                    If Args.Length >= i + 1 + 1 Then
                        PrintStatus(String.Format(ResACTRemoteCommand.msgExcecutingCommand, ResACTRemoteCommand.cmdShowCompanyList))
                        m_ACTRemote.cmdShowCompanyList(Args(i + 1))
                        i += 1
                    Else
                        SetError(String.Format(ResACTRemoteCommand.msgTooFewParametersForTheCommand, Args(i)))
                        Exit For
                    End If
                ElseIf p_CurrentCommand = ResACTRemoteCommand.cmdShowGroupList Then
                    If Args.Length >= i + 1 + 1 Then
                        PrintStatus(String.Format(ResACTRemoteCommand.msgExcecutingCommand, ResACTRemoteCommand.cmdShowGroupList))
                        m_ACTRemote.cmdShowGroupList(Args(i + 1))
                        i += 1
                    Else
                        SetError(String.Format(ResACTRemoteCommand.msgTooFewParametersForTheCommand, Args(i)))
                        Exit For
                    End If
                ElseIf p_CurrentCommand = ResACTRemoteCommand.cmdShowOpportunityList Then
                    If Args.Length >= i + 1 + 1 Then
                        PrintStatus(String.Format(ResACTRemoteCommand.msgExcecutingCommand, ResACTRemoteCommand.cmdShowOpportunityList))
                        m_ACTRemote.cmdShowOpportunityList(Args(i + 1))
                        i += 1
                    Else
                        SetError(String.Format(ResACTRemoteCommand.msgTooFewParametersForTheCommand, Args(i)))
                        Exit For
                    End If
                ElseIf p_CurrentCommand = ResACTRemoteCommand.cmdRemoteURL Then
                    If Args.Length >= i + 1 + 1 Then
                        ' Only sets the manager's URL and prints nothing. It affects only the
                        ' commands that come after it in Args, so its position in the sequence
                        ' matters.
                        m_ACTRemote.CustomRemoteURL = Args(i + 1)
                        i += 1
                    Else
                        SetError(String.Format(ResACTRemoteCommand.msgTooFewParametersForTheCommand, Args(i)))
                        Exit For
                    End If
                ElseIf p_CurrentCommand = ResACTRemoteCommand.cmdLookupContacts Then
                    ' Lookup commands need two parameters. With i=0 the array needs at least 3
                    ' tokens, so that Args(i + 2) exists.
                    If Args.Length >= i + 1 + 1 + 1 Then
                        PrintStatus(String.Format(ResACTRemoteCommand.msgExcecutingCommand, ResACTRemoteCommand.cmdLookupContacts))
                        m_ACTRemote.cmdLookupContacts(Args(i + 1), Args(i + 2))
                        ' Moves past both parameters.
                        i += 2
                    Else
                        SetError(String.Format(ResACTRemoteCommand.msgTooFewParametersForTheCommand, Args(i)))
                        Exit For
                    End If
                ElseIf p_CurrentCommand = ResACTRemoteCommand.cmdLookupGroups Then
                    If Args.Length >= i + 1 + 1 + 1 Then
                        PrintStatus(String.Format(ResACTRemoteCommand.msgExcecutingCommand, ResACTRemoteCommand.cmdLookupGroups))
                        m_ACTRemote.cmdLookupGroups(Args(i + 1), Args(i + 2))
                        i += 2
                    Else
                        SetError(String.Format(ResACTRemoteCommand.msgTooFewParametersForTheCommand, Args(i)))
                        Exit For
                    End If
                ElseIf p_CurrentCommand = ResACTRemoteCommand.cmdLookupCompanies Then
                    If Args.Length >= i + 1 + 1 + 1 Then
                        PrintStatus(String.Format(ResACTRemoteCommand.msgExcecutingCommand, ResACTRemoteCommand.cmdLookupCompanies))
                        m_ACTRemote.cmdLookupCompanies(Args(i + 1), Args(i + 2))
                        i += 2
                    Else
                        SetError(String.Format(ResACTRemoteCommand.msgTooFewParametersForTheCommand, Args(i)))
                        Exit For
                    End If
                ElseIf p_CurrentCommand = ResACTRemoteCommand.cmdLookupOpportunities Then
                    If Args.Length >= i + 1 + 1 + 1 Then
                        PrintStatus(String.Format(ResACTRemoteCommand.msgExcecutingCommand, ResACTRemoteCommand.cmdLookupOpportunities))
                        m_ACTRemote.cmdLookupOpportunities(Args(i + 1), Args(i + 2))
                        i += 2
                    Else
                        SetError(String.Format(ResACTRemoteCommand.msgTooFewParametersForTheCommand, Args(i)))
                        Exit For
                    End If
                ElseIf p_CurrentCommand = ResACTRemoteCommand.cmdClickAutoData Then
                    If Args.Length >= i + 1 + 1 Then
                        PrintStatus(String.Format(ResACTRemoteCommand.msgExcecutingCommand, ResACTRemoteCommand.cmdClickAutoData))
                        m_ACTRemote.cmdClickAutoData(Args(i + 1))
                        i += 1
                    Else
                        SetError(String.Format(ResACTRemoteCommand.msgTooFewParametersForTheCommand, Args(i)))
                        Exit For
                    End If
                ElseIf p_CurrentCommand = ResACTRemoteCommand.cmdHelp Then
                    ' The help text is followed by the names of the thread and default cultures,
                    ' which shows which language the resources were chosen for.
                    PrintStatus(ResACTRemoteCommand.msgHelpText & vbNewLine & vbNewLine & "CurrentThread.CurrentCulture: " & System.Threading.Thread.CurrentThread.CurrentCulture.Name & vbNewLine & "CurrentThread.CurrentUICulture: " & System.Threading.Thread.CurrentThread.CurrentUICulture.Name & vbNewLine & "Globalization.CultureInfo.CurrentCulture: " & System.Globalization.CultureInfo.CurrentCulture.Name & vbNewLine & "Globalization.CultureInfo.CurrentUICulture: " & System.Globalization.CultureInfo.CurrentUICulture.Name)
                    i += 1
                Else
                    SetError(String.Format(ResACTRemoteCommand.msgUnknownCommand, Args(i)))
                    Exit For
                End If
            End If
        Next i

        ' Errors reported by the manager are added after the form's own errors, so both appear in
        ' the output.
        If m_ACTRemote.HasAnError = True Then
            SetError(m_ACTRemote.ErrorMessage)
        End If

        If HasAnError() = True Then
            ' On error the output stays on screen until the user closes the form with OK.
            PrintStatus(m_ErrorMessage)
        Else
            If Args.Length = 0 Then
                Dim callingAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetCallingAssembly()
                Dim ca As System.Reflection.AssemblyCopyrightAttribute = CType(System.Attribute.GetCustomAttribute(callingAssembly, GetType(System.Reflection.AssemblyCopyrightAttribute)), System.Reflection.AssemblyCopyrightAttribute)
                Dim pa As System.Reflection.AssemblyProductAttribute = CType(System.Attribute.GetCustomAttribute(callingAssembly, GetType(System.Reflection.AssemblyProductAttribute)), System.Reflection.AssemblyProductAttribute)
                PrintStatus(String.Format("{0} - {1}", pa.Product, System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString))
                PrintStatus(ca.Copyright)
                PrintStatus(String.Empty)
                PrintStatus(ResACTRemoteCommand.msgHelpText & vbNewLine & vbNewLine & "CurrentThread.CurrentCulture: " & System.Threading.Thread.CurrentThread.CurrentCulture.Name & vbNewLine & "CurrentThread.CurrentUICulture: " & System.Threading.Thread.CurrentThread.CurrentUICulture.Name & vbNewLine & "Globalization.CultureInfo.CurrentCulture: " & System.Globalization.CultureInfo.CurrentCulture.Name & vbNewLine & "Globalization.CultureInfo.CurrentUICulture: " & System.Globalization.CultureInfo.CurrentUICulture.Name)
            Else
                ' A successful run with arguments starts Timer1, whose tick closes the form
                ' without user action.
                Timer1.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the message on a new line; the first message goes in without a leading break. DoEvents
    ''' lets the text box repaint while RunCommand keeps the UI thread busy between commands.
    ''' </summary>
    Public Sub PrintStatus(ByVal Message As String)
        If TextBoxStatus.Text = String.Empty Then
            TextBoxStatus.Text = Message
        Else
            TextBoxStatus.Text &= vbNewLine & Message
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public ReadOnly Property ErrorMessage() As String
        Get
            ErrorMessage = m_ErrorMessage
        End Get
    End Property

    Public ReadOnly Property HasAnError() As Boolean
        Get
            ' The error state comes only from whether the collected message is non-empty.
            HasAnError = (m_ErrorMessage.Length <> 0)
        End Get
    End Property

    '// Clears the error message
    Private Sub ClearError()
        m_ErrorMessage = String.Empty
    End Sub

    '// Adds a message about an error
    Private Sub SetError(ByVal Message As String)
        ' Messages are joined with line breaks in the order they are reported.
        If m_ErrorMessage = String.Empty Then
            m_ErrorMessage = Message
        Else
            m_ErrorMessage &= vbNewLine & Message
        End If
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is switched off so the close happens once. PerformClick goes through
        ' ButtonOK_Click, which calls Close.
        Timer1.Enabled = False
        ButtonOK.PerformClick()
    End Sub
End Class

' Drives a running ACT instance through the imported remote COM object, turning each command into
' a view change plus a GUID lookup, a field search or a control click. Every public command clears
' the error state and then calls ConnectToACTRemote, which creates the one shared remote object on
' first use and checks that ACT runs with a database open; only then are remote calls made. After
' each remote call the object's HasAnError is checked, and on failure a command-specific message
' plus the remote error text is recorded through the inherited SetError instead of throwing, so
' callers read HasAnError and ErrorMessage afterwards. List commands first read their GUIDs from a
' file, which is deleted once read.
Imports MSACT = DalraRel.ACTRemote.Com

Public Class ACTCommandManager
    Inherits ErrorManager

#Region "Prviate Variables"

    ''' <summary>
    ''' Remote object shared by all commands; it stays Nothing until the first ConnectToACTRemote
    ''' call creates it, and is reused after that.
    ''' </summary>
    Private m_ACT As MSACT.ACTApp
    Private m_sCustomRemoteURL As String = String.Empty

#End Region

#Region "Properties"

    ''' <summary>
    ''' The value reaches the remote object only when ConnectToACTRemote creates it, so setting it
    ''' after the first command has no effect on the existing connection.
    ''' </summary>
    Public Property CustomRemoteURL() As String
        Get
            Return m_sCustomRemoteURL
        End Get
        Set(ByVal value As String)
            m_sCustomRemoteURL = value
        End Set
    End Property

#End Region

#Region "Public Command Methods"

    ''' <summary>
    ''' Switches ACT to the contact view only if another view is active, then positions it on the
    ''' record with the given GUID. The error check after the view block runs in both cases, so an
    ''' error left by reading or changing the view stops the lookup. Each failure ends the command
    ''' at that step with the show-contact message.
    ''' </summary>
    Public Sub cmdShowContact(ByVal sGUID As String)
        ClearError()

        If (ConnectToACTRemote() = False) Then Return

        If (m_ACT.CurrentView <> MSACT.ACTApp.ViewType.ActContactView) Then
            m_ACT.ChangeCurrentView(MSACT.ACTApp.ViewType.ActContactView)
        End If
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowContact & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If

        m_ACT.SetLookupByGUID(sGUID)
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowContact & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as cmdShowContact, using the company view and the company error message.
    ''' </summary>
    Public Sub cmdShowCompany(ByVal sGUID As String)
        ClearError()

        If (ConnectToACTRemote() = False) Then Return

        If (m_ACT.CurrentView <> MSACT.ACTApp.ViewType.ActCompanyView) Then
            m_ACT.ChangeCurrentView(MSACT.ACTApp.ViewType.ActCompanyView)
        End If
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowCompany & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If

        m_ACT.SetLookupByGUID(sGUID)
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowCompany & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as cmdShowContact, using the group view and the group error message.
    ''' </summary>
    Public Sub cmdShowGroup(ByVal sGUID As String)
        ClearError()

        If (ConnectToACTRemote() = False) Then Return

        If (m_ACT.CurrentView <> MSACT.ACTApp.ViewType.ActGroupView) Then
            m_ACT.ChangeCurrentView(MSACT.ACTApp.ViewType.ActGroupView)
        End If
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowGroup & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If

        m_ACT.SetLookupByGUID(sGUID)
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowGroup & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as cmdShowContact, using the opportunity view and the opportunity error
    ''' message.
    ''' </summary>
    Public Sub cmdShowOpportunity(ByVal sGUID As String)
        ClearError()

        If (ConnectToACTRemote() = False) Then Return

        If (m_ACT.CurrentView <> MSACT.ACTApp.ViewType.ActOpportunityView) Then
            m_ACT.ChangeCurrentView(MSACT.ACTApp.ViewType.ActOpportunityView)
        End If
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowOpportunity & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If

        m_ACT.SetLookupByGUID(sGUID)
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowOpportunity & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If
    End Sub

    ''' <summary>
    ''' Shows the contacts whose GUIDs are listed in a file, one per non-blank line. The file is
    ''' read before the view is changed, so an unreadable file leaves the current view untouched.
    ''' GetGUIDArrayFromGUIDFile records its own error, which is why the check after it returns
    ''' without adding a message.
    ''' </summary>
    Public Sub cmdShowContactList(ByVal sGUIDFile As String)
        ClearError()

        If (ConnectToACTRemote() = False) Then Return
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowContactList & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If

        ' The String array that is returned is stored in an Object array, which VB allows for
        ' arrays of reference types; this Object array is what SetLookupByGUIDs receives.
        Dim GUIDs() As Object
        GUIDs = GetGUIDArrayFromGUIDFile(sGUIDFile)
        If (HasAnError = True) Then
            Return
        End If

        If (m_ACT.CurrentView <> MSACT.ACTApp.ViewType.ActContactListView) Then
            m_ACT.ChangeCurrentView(MSACT.ACTApp.ViewType.ActContactListView)
        End If
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowContactList & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If

        m_ACT.SetLookupByGUIDs(GUIDs)
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowContactList & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as cmdShowContactList, using the company list view and the company list
    ''' message.
    ''' </summary>
    Public Sub cmdShowCompanyList(ByVal sGUIDFile As String)
        ClearError()

        If (ConnectToACTRemote() = False) Then Return
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowCompanyList & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If

        Dim GUIDs() As Object
        GUIDs = GetGUIDArrayFromGUIDFile(sGUIDFile)
        If (HasAnError = True) Then
            Return
        End If

        If (m_ACT.CurrentView <> MSACT.ACTApp.ViewType.ActCompanyListView) Then
            m_ACT.ChangeCurrentView(MSACT.ACTApp.ViewType.ActCompanyListView)
        End If
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowCompanyList & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If

        m_ACT.SetLookupByGUIDs(GUIDs)
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowCompanyList & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as cmdShowContactList, using the group list view and the group list message.
    ''' </summary>
    Public Sub cmdShowGroupList(ByVal sGUIDFile As String)
        ClearError()

        If (ConnectToACTRemote() = False) Then Return
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowGroupList & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If

        Dim GUIDs() As Object
        GUIDs = GetGUIDArrayFromGUIDFile(sGUIDFile)
        If (HasAnError = True) Then
            Return
        End If

        If (m_ACT.CurrentView <> MSACT.ACTApp.ViewType.ActGroupListView) Then
            m_ACT.ChangeCurrentView(MSACT.ACTApp.ViewType.ActGroupListView)
        End If
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowGroupList & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If

        m_ACT.SetLookupByGUIDs(GUIDs)
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowGroupList & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as cmdShowContactList, using the opportunity list view and the opportunity
    ''' list message.
    ''' </summary>
    Public Sub cmdShowOpportunityList(ByVal sGUIDFile As String)
        ClearError()

        If (ConnectToACTRemote() = False) Then Return
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowOpportunityList & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If

        Dim GUIDs() As Object
        GUIDs = GetGUIDArrayFromGUIDFile(sGUIDFile)
        If (HasAnError = True) Then
            Return
        End If

        If (m_ACT.CurrentView <> MSACT.ACTApp.ViewType.ActOpportunityListView) Then
            m_ACT.ChangeCurrentView(MSACT.ACTApp.ViewType.ActOpportunityListView)
        End If
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowOpportunityList & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If

        m_ACT.SetLookupByGUIDs(GUIDs)
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileCmdShowOpportunityList & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If
    End Sub

    ''' <summary>
    ''' Searches contacts by a field's display name and a value, and the returned count decides the
    ''' outcome. A count of zero records the not-found message but does not return. If the remote
    ''' object also reports an error, ErrorMessage then holds the class header, the not-found text
    ''' and the lookup error text, in that order.
    ''' </summary>
    Public Sub cmdLookupContacts(ByVal FieldDisplayName As String, ByVal SearchValue As String)
        ClearError()

        If (ConnectToACTRemote() = False) Then Return

        Dim l As Integer = m_ACT.LookupContacts(FieldDisplayName, SearchValue)
        If (l = 0) Then
            SetError(ResACTRemoteCommand.msgNoContactFound)
        End If
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileLookupContacts & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If
    End Sub

    ''' <summary>
    ''' Same as cmdLookupContacts for companies, with the company not-found and lookup messages.
    ''' </summary>
    Public Sub cmdLookupCompanies(ByVal FieldDisplayName As String, ByVal SearchValue As String)
        ClearError()

        If (ConnectToACTRemote() = False) Then Return

        Dim l As Integer = m_ACT.LookupCompanies(FieldDisplayName, SearchValue)
        If (l = 0) Then
            SetError(ResACTRemoteCommand.msgNoCompanyFound)
        End If
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileLookupCompanies & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If
    End Sub

    ''' <summary>
    ''' Same as cmdLookupContacts for groups, with the group not-found and lookup messages.
    ''' </summary>
    Public Sub cmdLookupGroups(ByVal FieldDisplayName As String, ByVal SearchValue As String)
        ClearError()

        If (ConnectToACTRemote() = False) Then Return

        Dim l As Integer = m_ACT.LookupGroups(FieldDisplayName, SearchValue)
        If (l = 0) Then
            SetError(ResACTRemoteCommand.msgNoGroupFound)
        End If
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileLookupGroups & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If
    End Sub

    ''' <summary>
    ''' Same as cmdLookupContacts for opportunities, with the opportunity not-found and lookup
    ''' messages.
    ''' </summary>
    Public Sub cmdLookupOpportunities(ByVal FieldDisplayName As String, ByVal SearchValue As String)
        ClearError()

        If (ConnectToACTRemote() = False) Then Return

        Dim l As Integer = m_ACT.LookupOpportunities(FieldDisplayName, SearchValue)
        If (l = 0) Then
            SetError(ResACTRemoteCommand.msgNoOpportunityFound)
        End If
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileLookupOpportunities & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If
    End Sub

    ''' <summary>
    ''' The control name is inserted into the formatted error message, so the text shows which
    ''' control failed.
    ''' </summary>
    Public Sub cmdClickAutoData(ByVal ControlName As String)
        ClearError()

        If (ConnectToACTRemote() = False) Then Return

        m_ACT.ClickAutoDataControl(ControlName)
        If (m_ACT.HasAnError = True) Then
            SetError(String.Format(ResACTRemoteCommand.msgErrorWhileClickAutoData, ControlName) & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Brings ACT to the front, waits 500 ms, processes pending Windows messages and then sends an
    ''' Enter keystroke. SendKeys delivers it to whichever window is active at that moment. An
    ''' exception from this sequence is recorded as an error and not thrown.
    ''' </summary>
    Private Sub SwitchToDetailsView()
        m_ACT.BringToFront()
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileSwitchToDetailView & vbCrLf & m_ACT.ErrorMessage)
            Return
        End If

        Try
            System.Threading.Thread.Sleep(500)
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.SendKeys.Send("{ENTER}")
        Catch ex As Exception
            SetError(ResACTRemoteCommand.msgErrorWhileSwitchToDetailView & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when ACT is running, the current database can be read without error and a
    ''' user is logged on. Each failing check records its own message and returns False. Its own
    ''' ClearError resets the state again right after the calling command has cleared it.
    ''' </summary>
    Private Function ConnectToACTRemote() As Boolean
        ClearError()

        ' The object is created once, and CustomRemoteURL is copied to it only at creation; an
        ' empty URL leaves the object's own setting as it is.
        If (m_ACT Is Nothing) Then
            m_ACT = New MSACT.ACTApp
            If (m_sCustomRemoteURL <> String.Empty) Then
                m_ACT.CustomRemoteURL = m_sCustomRemoteURL
            End If
        End If

        If (m_ACT.IsRunning() = False) Then
            SetError(ResACTRemoteCommand.msgNoACTIsRunning)
            Return False
        End If
        ' The database name is not used afterwards. Reading it is a remote call whose error state
        ' is checked right after, so a failed connection is reported with the connecting message
        ' before IsLoggedOn is asked.
        Dim sCurrentDatabase As String = m_ACT.CurrentDatabase
        If (m_ACT.HasAnError = True) Then
            SetError(ResACTRemoteCommand.msgErrorWhileConnectingToACTRemote & vbCrLf & m_ACT.ErrorMessage)
            Return False
        End If
        If (m_ACT.IsLoggedOn() = False) Then
            SetError(ResACTRemoteCommand.msgNoDatabaseOpen & vbCrLf & m_ACT.ErrorMessage)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Reads the GUID file in two passes: the first counts non-blank lines to size the array, and
    ''' the second fills it in file order. Lines are tested with Trim but stored as read, so
    ''' surrounding spaces are kept; lines "A", "", "  " and "B " give a count of 2 and the array
    ''' {"A", "B "}. A file without non-blank lines yields Nothing and sets no error.
    ''' </summary>
    Private Function GetGUIDArrayFromGUIDFile(ByVal sGUIDFile As String) As String()
        Dim aGUID() As String = Nothing
        Dim lLineCount As Integer = 0
        Dim lGUIDCount As Integer = 0

        Dim oSR As System.IO.StreamReader
        ' If opening or the first read fails, the exception message is recorded and Exit Function
        ' returns Nothing before the delete step, so the file stays on disk.
        Try
            oSR = System.IO.File.OpenText(sGUIDFile)
        Catch ex As Exception
            SetError(ex.Message)
            Exit Function
        End Try

        Dim sLine As String
        Try
            Do While oSR.EndOfStream = False
                sLine = oSR.ReadLine()
                If (sLine.Trim <> String.Empty) Then
                    lLineCount += 1
                End If
            Loop
            oSR.Close()
        Catch ex As Exception
            SetError(ex.Message)
            Exit Function
        End Try

        If (lLineCount > 0) Then
            ReDim aGUID(lLineCount - 1)
            lGUIDCount = 0
            oSR = System.IO.File.OpenText(sGUIDFile)
            Do While oSR.EndOfStream = False
                sLine = oSR.ReadLine()
                If (sLine.Trim <> String.Empty) Then
                    aGUID(lGUIDCount) = sLine
                    lGUIDCount += 1
                End If
            Loop
            oSR.Close()
        End If

        ' After reading, the file is deleted whether or not it held GUIDs; a failed delete is
        ' ignored and does not change the result.
        Try
            System.IO.File.Delete(sGUIDFile)
        Catch ex As Exception
            ' Nichts
        End Try

        Return aGUID
    End Function
End Class

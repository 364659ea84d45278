Imports Microsoft.Win32

Namespace Com

    ''' <summary>
    ''' Client of the ACTRemote object (Remote.ACTApp) that the ACTOptimum plug-in publishes in the
    ''' running ACT!. The URL is CustomRemoteURL if set, else the one the plug-in wrote to
    ''' HKCU SOFTWARE\DalraRel\Remoting\ACTOptimum.ACTRemote, value RemotingURL. Each public member
    ''' clears the error first, so HasAnError and ErrorMessage describe only that call.
    ''' </summary>
    Public Class ACTApp
        Inherits BaseErrorMessage

        ''' <summary>
        ''' ACT7 selects the installation folder read from the registry and ACT7Bin its Bin
        ''' subfolder, as built in GetFolder.
        ''' </summary>
        Public Enum FolderType
            ACT7
            ACT7Bin
        End Enum

        ''' <summary>
        ''' The view kinds callers see; CurrentView folds the remote RecentCompany and RecentGroup
        ''' views into ActCompanyListView and ActGroupListView, and any other remote view becomes
        ''' -1, which is no member of this enum.
        ''' </summary>
        Public Enum ViewType
            ActContactView
            ActCompanyView
            ActGroupView
            ActOpportunityView
            ActContactListView
            ActCompanyListView
            ActGroupListView
            ActOpportunityListView
        End Enum

        ''' <summary>
        ''' IsInstalled treats ACT! as installed only when the InstallPath under this HKLM key names
        ''' an existing folder that also holds act.ui.dll.
        ''' </summary>
        Private Const cACTInstallationRegKey As String = "SOFTWARE\ACT\Install"
        Private Const cACTInstallationRegValue As String = "InstallPath"
        Private Const cACTInstallationSampleFile As String = "act.ui.dll"

        ''' <summary>
        ''' Read from HKCU, so each Windows user has their own URL; it is consulted only while
        ''' CustomRemoteURL is empty.
        ''' </summary>
        Private Const cRemotingRegKey As String = "SOFTWARE\DalraRel\Remoting\ACTOptimum.ACTRemote"
        Private Const cRemotingRegValue As String = "RemotingURL"

        'Texte (Namen wie ACTApplicationRes.Text)
        Private Const NoACTPlugin As String = "ACTRemote antwortet nicht. Bitte überprüfen Sie, ob ACTOptimum installiert ist, und in den Einstellungen von ACTOptimum die Funktion 'ACTRemote' aktiviert ist."
        Private Const NoACTRemoteConnection As String = "Die Verbindung zu ACTRemote ist unterbrochen."
        Private Const CantCreateURLForACTRemoteObject As String = "Es konnte keine URL für das ACTRemote-Objekt ermittelt werden."
        Private Const CantCreateACTRemoteObject As String = "Es konnte kein ACTRemote-Objekt erstellt werden."
        ''' <summary>
        ''' Format string whose {0} gets the remote view value that SetLookupByGUIDs cannot show a
        ''' list in.
        ''' </summary>
        Private Const NoSuitableView As String = "In der aktuellen Ansicht von ACT! ({0}) kann keine Liste angezeigt werden."
        ''' <summary>
        ''' Format string whose {0} gets the first ID in SetLookupByGUIDs that does not parse as a
        ''' Guid.
        ''' </summary>
        Private Const InvalidGUID As String = "'{0}' ist keine gültige ID."

        ''' <summary>
        ''' Empty means the URL comes from the registry.
        ''' </summary>
        Private m_sCustomRemoteURL As String = ""
        ''' <summary>
        ''' Cached proxy, Nothing until ConnectRemote has made one successful round trip; the
        ''' CustomRemoteURL setter and SetConnectionError drop it so the next call connects again.
        ''' </summary>
        Private m_oRemote As Remote.ACTApp

        ''' <summary>
        ''' Clears the error so HasAnError is False before any call is made.
        ''' </summary>
        Public Sub New()
            ClearError()
        End Sub

#Region "Installation"

        Public Function IsInstalled() As Boolean
            Dim sFolder As String = GetFolder(FolderType.ACT7)
            Return sFolder <> "" AndAlso IO.File.Exists(sFolder & "\" & cACTInstallationSampleFile)
        End Function

        ''' <summary>
        ''' The ACT! program folder from HKLM SOFTWARE\ACT\Install InstallPath, or its Bin
        ''' subfolder; "" when ACT! is not installed.
        ''' </summary>
        Public Function GetFolder(ByVal Folder As FolderType) As String
            Dim sFolder As String = ""
            ' A missing key leaves sFolder empty, so GetFolder returns "" just as for a missing
            ' folder.
            Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(cACTInstallationRegKey)
            If key IsNot Nothing Then
                sFolder = CStr(key.GetValue(cACTInstallationRegValue, ""))
                key.Close()
            End If
            ' A path that is still in the registry but no longer exists on disk also counts as not
            ' installed.
            If sFolder = "" OrElse Not IO.Directory.Exists(sFolder) Then
                Return ""
            End If
            If Folder = FolderType.ACT7Bin Then
                ' TrimEnd keeps a trailing backslash from doubling, e.g. "C:\ACT\" gives
                ' "C:\ACT\Bin".
                Return sFolder.TrimEnd("\"c) & "\Bin"
            End If
            Return sFolder
        End Function

#End Region

#Region "Verbindung"

        Public Property CustomRemoteURL() As String
            Get
                Return m_sCustomRemoteURL
            End Get
            Set(ByVal value As String)
                ' Any change, even to the same value, drops the cached proxy so the next call
                ' connects to the new URL; setting "" falls back to the registry URL.
                m_sCustomRemoteURL = value
                m_oRemote = Nothing
            End Set
        End Property

        ''' <summary>
        ''' True when the ACTRemote object of the running ACT! answers at the URL.
        ''' </summary>
        Public Function IsRunning() As Boolean
            ' Once a proxy is cached this returns True without contacting ACT!; only a failed
            ' later call, through SetConnectionError, makes it check the connection again.
            ClearError()
            Return ConnectRemote()
        End Function

        Private Function GetRemotingURL() As String
            If m_sCustomRemoteURL <> "" Then
                Return m_sCustomRemoteURL
            End If
            Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(cRemotingRegKey)
            ' Without the key the URL is "", and ConnectRemote then reports
            ' CantCreateURLForACTRemoteObject.
            If key Is Nothing Then
                Return ""
            End If
            Dim sURL As String = CStr(key.GetValue(cRemotingRegValue, ""))
            key.Close()
            Return sURL
        End Function

        Private Function ConnectRemote() As Boolean
            ' A cached proxy is reused as is; it is only thrown away when a call through it
            ' throws.
            If m_oRemote IsNot Nothing Then
                Return True
            End If

            Dim sURL As String = GetRemotingURL()
            If sURL = "" Then
                SetError(CantCreateURLForACTRemoteObject)
                Return False
            End If

            Dim oRemote As Remote.ACTApp
            Try
                ' A failure here, before any call to the server, is reported with the URL so a
                ' wrong registry entry can be seen.
                oRemote = CType(Activator.GetObject(GetType(Remote.ACTApp), sURL), Remote.ACTApp)
            Catch ex As Exception
                SetError(CantCreateACTRemoteObject & vbNewLine & "URL: " & sURL & vbNewLine & ex.Message)
                Return False
            End Try

            Try
                'Erster Aufruf über das Netz
                oRemote.Name()
            Catch ex As Exception
                SetError(NoACTPlugin & vbNewLine & "URL: " & sURL & vbNewLine & ex.Message)
                Return False
            End Try

            ' The proxy is kept only after Name succeeded, so a failed connect leaves m_oRemote
            ' Nothing and every later call tries again from the URL.
            m_oRemote = oRemote
            Return True
        End Function

        ''' <summary>
        ''' Takes over the error the remote object recorded for its last call.
        ''' </summary>
        Private Function RemoteOK() As Boolean
            ' The remote object keeps its own error state per call; this copies it into this
            ' object's error, and callers still return the value they got.
            If m_oRemote.HasAnError Then
                SetError(m_oRemote.LastErrorMessage)
                Return False
            End If
            Return True
        End Function

        Private Sub SetConnectionError(ByVal ex As Exception)
            ' Dropping the proxy makes the next call rebuild it and test it again with Name.
            m_oRemote = Nothing
            SetError(NoACTRemoteConnection & vbNewLine & ex.Message)
        End Sub

#End Region

#Region "ACT!"

        Public ReadOnly Property CurrentDatabase() As String
            Get
                ClearError()
                ' Returns "" both when not connected and when a call fails, so callers tell those
                ' apart from an empty name by HasAnError.
                If Not ConnectRemote() Then Return ""
                Try
                    Dim s As String = m_oRemote.CurrentDatabase
                    RemoteOK()
                    Return s
                Catch ex As Exception
                    SetConnectionError(ex)
                    Return ""
                End Try
            End Get
        End Property

        Public Function IsLoggedOn() As Boolean
            ClearError()
            If Not ConnectRemote() Then Return False
            Try
                ' False means either no open database or a failed connection; only in the second
                ' case is HasAnError set, as the remote error is not read here.
                Return m_oRemote.DatabaseIsOpen
            Catch ex As Exception
                SetConnectionError(ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' A view that is none of ViewType (calendar, task, ...) gives -1.
        ''' </summary>
        Public ReadOnly Property CurrentView() As ViewType
            Get
                ClearError()
                ' Not being connected also gives -1, with HasAnError set.
                If Not ConnectRemote() Then Return CType(-1, ViewType)
                Try
                    ' For example the remote RecentGroup view returns ActGroupListView, so passing
                    ' that back to ChangeCurrentView switches to GroupList, not to RecentGroup.
                    Select Case m_oRemote.CurrentView
                        Case Remote.ACTApp.enmACTViews.ContactDetail
                            Return ViewType.ActContactView
                        Case Remote.ACTApp.enmACTViews.ContactList
                            Return ViewType.ActContactListView
                        Case Remote.ACTApp.enmACTViews.CompanyDetail
                            Return ViewType.ActCompanyView
                        Case Remote.ACTApp.enmACTViews.CompanyList, Remote.ACTApp.enmACTViews.RecentCompany
                            Return ViewType.ActCompanyListView
                        Case Remote.ACTApp.enmACTViews.GroupDetail
                            Return ViewType.ActGroupView
                        Case Remote.ACTApp.enmACTViews.GroupList, Remote.ACTApp.enmACTViews.RecentGroup
                            Return ViewType.ActGroupListView
                        Case Remote.ACTApp.enmACTViews.OpportunityDetail
                            Return ViewType.ActOpportunityView
                        Case Remote.ACTApp.enmACTViews.OpportunityList
                            Return ViewType.ActOpportunityListView
                    End Select
                    ' Reached only when no case matched; a remote error is then taken over and -1
                    ' returned.
                    RemoteOK()
                Catch ex As Exception
                    SetConnectionError(ex)
                End Try
                Return CType(-1, ViewType)
            End Get
        End Property

        Public Sub ChangeCurrentView(ByVal View As ViewType)
            Dim eView As Remote.ACTApp.enmACTViews
            ClearError()
            If Not ConnectRemote() Then Return

            ' A value outside ViewType, such as -1 from CurrentView, matches no case and leaves
            ' eView at zero, which is sent unchanged.
            Select Case View
                Case ViewType.ActContactView : eView = Remote.ACTApp.enmACTViews.ContactDetail
                Case ViewType.ActContactListView : eView = Remote.ACTApp.enmACTViews.ContactList
                Case ViewType.ActCompanyView : eView = Remote.ACTApp.enmACTViews.CompanyDetail
                Case ViewType.ActCompanyListView : eView = Remote.ACTApp.enmACTViews.CompanyList
                Case ViewType.ActGroupView : eView = Remote.ACTApp.enmACTViews.GroupDetail
                Case ViewType.ActGroupListView : eView = Remote.ACTApp.enmACTViews.GroupList
                Case ViewType.ActOpportunityView : eView = Remote.ACTApp.enmACTViews.OpportunityDetail
                Case ViewType.ActOpportunityListView : eView = Remote.ACTApp.enmACTViews.OpportunityList
            End Select

            Try
                m_oRemote.ChangeCurrentView(eView)
                RemoteOK()
            Catch ex As Exception
                SetConnectionError(ex)
            End Try
        End Sub

        Public Sub SetLookupByGUID(ByVal GUID As String)
            ' Wraps the single ID so it goes through the same parsing and view selection as a
            ' list.
            SetLookupByGUIDs(New Object() {GUID})
        End Sub

        ''' <summary>
        ''' Shows exactly the records of these IDs in the current view of ACT!: the list in a list
        ''' view, the first record in a detail view. Nothing shows an empty list.
        ''' </summary>
        Public Sub SetLookupByGUIDs(ByVal GUIDs() As Object)
            Dim aIDs() As Guid
            ClearError()
            If Not ConnectRemote() Then Return

            ' Nothing becomes an empty array, which clears the list shown in ACT!.
            If GUIDs Is Nothing Then
                aIDs = New Guid() {}
            Else
                ' For an empty GUIDs array the upper bound is -1, which gives an empty aIDs and
                ' the same result as Nothing.
                ReDim aIDs(GUIDs.Length - 1)
                For i As Integer = 0 To GUIDs.Length - 1
                    Try
                        ' Leading and trailing spaces are ignored; the first element that does not
                        ' parse, including Nothing, ends the call before anything is sent to ACT!.
                        aIDs(i) = New Guid(CStr(GUIDs(i)).Trim)
                    Catch ex As Exception
                        SetError(String.Format(InvalidGUID, GUIDs(i)))
                        Return
                    End Try
                Next
            End If

            Try
                ' The view is read from ACT! at this moment, so the record type follows what the
                ' user sees now; a detail view and its list view use the same Show call.
                Dim eView As Remote.ACTApp.enmACTViews = m_oRemote.CurrentView
                Select Case eView
                    Case Remote.ACTApp.enmACTViews.ContactDetail, Remote.ACTApp.enmACTViews.ContactList
                        m_oRemote.ShowContactList(aIDs)
                    Case Remote.ACTApp.enmACTViews.CompanyDetail, Remote.ACTApp.enmACTViews.CompanyList, Remote.ACTApp.enmACTViews.RecentCompany
                        m_oRemote.ShowCompanyList(aIDs)
                    Case Remote.ACTApp.enmACTViews.GroupDetail, Remote.ACTApp.enmACTViews.GroupList, Remote.ACTApp.enmACTViews.RecentGroup
                        m_oRemote.ShowGroupList(aIDs)
                    Case Remote.ACTApp.enmACTViews.OpportunityDetail, Remote.ACTApp.enmACTViews.OpportunityList
                        m_oRemote.ShowOpportunityList(aIDs)
                    Case Else
                        ' Views such as calendar or task lists match no case; the message names
                        ' the remote view and nothing is sent.
                        SetError(String.Format(NoSuitableView, eView))
                        Return
                End Select
                RemoteOK()
            Catch ex As Exception
                SetConnectionError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' These four wrappers differ only in the record type passed to Lookup.
        ''' </summary>
        Public Function LookupContacts(ByVal FieldDisplayName As String, ByVal SearchValue As String) As Integer
            Return Lookup(Remote.ACTApp.enmLookupType.Contacts, FieldDisplayName, SearchValue)
        End Function

        Public Function LookupCompanies(ByVal FieldDisplayName As String, ByVal SearchValue As String) As Integer
            Return Lookup(Remote.ACTApp.enmLookupType.Companies, FieldDisplayName, SearchValue)
        End Function

        Public Function LookupGroups(ByVal FieldDisplayName As String, ByVal SearchValue As String) As Integer
            Return Lookup(Remote.ACTApp.enmLookupType.Groups, FieldDisplayName, SearchValue)
        End Function

        Public Function LookupOpportunities(ByVal FieldDisplayName As String, ByVal SearchValue As String) As Integer
            Return Lookup(Remote.ACTApp.enmLookupType.Opportunities, FieldDisplayName, SearchValue)
        End Function

        ''' <summary>
        ''' The number of records found (and shown in ACT!), -1 on an error.
        ''' </summary>
        Private Function Lookup(ByVal LookupType As Remote.ACTApp.enmLookupType, ByVal FieldDisplayName As String, ByVal SearchValue As String) As Integer
            ClearError()
            If Not ConnectRemote() Then Return -1
            Try
                ' The count comes straight from the remote call; when the remote recorded an
                ' error, RemoteOK sets HasAnError but the remote count is still returned, while -1
                ' means no connection.
                Dim l As Integer = m_oRemote.Lookup(LookupType, FieldDisplayName, SearchValue)
                RemoteOK()
                Return l
            Catch ex As Exception
                SetConnectionError(ex)
                Return -1
            End Try
        End Function

        Public Sub ClickAutoDataControl(ByVal ControlName As String)
            ClearError()
            If Not ConnectRemote() Then Return
            Try
                ' The control is addressed by its name in ACT!; an unknown name shows up as the
                ' remote error taken over by RemoteOK.
                m_oRemote.ClickControl(ControlName)
                RemoteOK()
            Catch ex As Exception
                SetConnectionError(ex)
            End Try
        End Sub

        Public Sub BringToFront()
            ClearError()
            If Not ConnectRemote() Then Return
            Try
                ' Like every member, a thrown exception here drops the cached proxy and reports a
                ' broken connection.
                m_oRemote.BringToFront()
                RemoteOK()
            Catch ex As Exception
                SetConnectionError(ex)
            End Try
        End Sub

#End Region

    End Class

End Namespace

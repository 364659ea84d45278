' Embeds configurable web browser tabs into the Contact, Group and Company detail views of the
' host application and keeps their URLs in step with the current record. Each record kind has a
' page array and a state array, indexed in parallel with its setting array from the configuration.
' `enable` subscribes to view and layout events, builds the pages and adds them to the layout when
' the matching detail view is shown. Record-change events then refresh the pages. A refresh first
' resolves `{!program.kind.field}` placeholders in the configured URL through `finishURL` and
' `getFieldValue`. Those two methods collect any problems in shared error fields that
' `refreshTabPage` reads afterwards.
Imports DalraRel.ACTOptimum3.Plugin.BrowserTab
Imports Act.UI.LayoutDesigner

Imports Act.Framework.Contacts
Imports Act.Framework.Groups
Imports Act.Framework.Companies

Imports System.Windows.Forms
Imports System.Web
Imports System.Text
Imports Act.Framework.MutableEntities

Imports Act.Framework

Namespace BrowserTab
''' <summary>
''' Uses m_ACTApp, m_ACTFramework, m_Res, m_Registration and the error fields bError, sError,
''' lErrorType and m_enabled, none of which are declared in this class. Because the handlers below
''' use Handles on m_ACTApp, it has to be declared WithEvents.
''' </summary>
Public Class clBrowserTab
    Inherits clPluginItem


#Region "<<< properties >>>"

    ''' <summary>
    ''' Holds the contact, group and company setting arrays. The wrapper methods read them again on
    ''' every call, so replaced settings take effect at the next create or refresh.
    ''' </summary>
    Public m_Configuration As clConfigBrowserTab

#End Region

#Region "const"

    Public Const m_sAnwendung As String = "BrowserTab"

#End Region


#Region "variables"

    ' kontakte
    Private TabPageContact() As clBrowserTabPage
    ''' <summary>
    ''' For each kind, element i of the page array, element i of the state array and element i of
    ''' the setting array describe the same tab. Every loop below indexes all three arrays with the
    ''' same counter, so they must stay the same length.
    ''' </summary>
    Private TabPageStateContact() As clTabPageState
    ' gruppen
    Private TabPageGroup() As clBrowserTabPage
    Private TabPageStateGroup() As clTabPageState
    ' firmen
    Private TabPageCompany() As clBrowserTabPage
    Private TabPageStateCompany() As clTabPageState

    ''' <summary>
    ''' Set by getFieldValue when any placeholder in the URL being built cannot be resolved.
    ''' refreshTabPage clears it before calling finishURL and checks it afterwards.
    ''' </summary>
    Private bTabPageError As Boolean
    ''' <summary>
    ''' Signal from the get...FieldValue functions to getFieldValue that a field display name was
    ''' not found. getFieldValue clears it again once it has turned it into a message.
    ''' </summary>
    Private bTabPageErrorFieldValue As Boolean
    ''' <summary>
    ''' Holds one message per failed placeholder during a single finishURL call. It grows by one
    ''' element each time, and refreshTabPage hands it to the page's error display.
    ''' </summary>
    Private sTabPageError() As String

    ''' <summary>
    ''' Passed to each page's constructor. It must be set from the registration mode before any
    ''' CreateTabPages call.
    ''' </summary>
    Private bIsDemo As Boolean

#End Region

#Region "methods of plugin"

    ''' <summary>
    ''' Rebuilds one kind's pages from its settings. The ByRef arrays replace the caller's fields.
    ''' Old pages are disposed first. A new page is created only for a non-null, enabled setting.
    ''' Every slot gets a fresh state with tabLoaded False, so AddBrowserTab will later add the new
    ''' pages to the layout.
    ''' </summary>
    Private Sub CreateTabPages(ByRef TabPages() As clBrowserTabPage, ByRef TabPageState() As clTabPageState, ByRef TabPageSettings() As clTabPageSetting)
        Dim ex1 As System.Exception
        Dim ex2 As System.Exception
        Dim ex3 As System.Exception
        Dim lTabPageIndex As Integer

        ' Disposing uses the old state array at the same index, so that array must be at least as
        ' long as the old page array.
        If Not (TabPages) Is Nothing Then
            For lTabPageIndex = 0 To TabPages.Length - 1
                If Not (TabPages(lTabPageIndex)) Is Nothing Then
                    TabPages(lTabPageIndex).Dispose()
                    TabPageState(lTabPageIndex) = Nothing
                End If
            Next
        End If

        If Not (TabPageSettings) Is Nothing Then
            ' With 3 settings both arrays get indexes 0 to 2. With an empty setting array, ReDim
            ' to -1 gives empty arrays and the loop below does nothing.
            ReDim TabPages(TabPageSettings.Length - 1)
            ReDim TabPageState(TabPageSettings.Length - 1)

            For lTabPageIndex = 0 To TabPages.Length - 1
                If Not (TabPageSettings(lTabPageIndex)) Is Nothing Then
                    If TabPageSettings(lTabPageIndex).Enabled = True Then
                        Try
                            ' The page keeps a reference to this plugin item. Its reload and
                            ' status events are routed to this class, and TabPageReloadClicked
                            ' later finds the page again by reference.
                            TabPages(lTabPageIndex) = New clBrowserTabPage(Me, TabPageSettings(lTabPageIndex).Title, TabPageSettings(lTabPageIndex).URL, bIsDemo)
                            AddHandler TabPages(lTabPageIndex).ReloadClicked, AddressOf TabPageReloadClicked
                            AddHandler TabPages(lTabPageIndex).StatusChanged, AddressOf TabPageChangedStatus

                            TabPageState(lTabPageIndex) = New clTabPageState
                            TabPageState(lTabPageIndex).tabExists = True
                            TabPageState(lTabPageIndex).tabLoaded = False
                        Catch ex1
                            MessageBox.Show(ex1.ToString)
                        End Try
                    Else
                        ' A disabled setting keeps its index slot with no page and tabExists
                        ' False, so the later loops skip it.
                        Try
                            TabPages(lTabPageIndex) = Nothing
                            TabPageState(lTabPageIndex) = New clTabPageState
                            TabPageState(lTabPageIndex).tabExists = False
                            TabPageState(lTabPageIndex).tabLoaded = False
                        Catch ex2
                            MessageBox.Show(ex2.ToString)
                        End Try
                    End If
                Else
                    Try
                        TabPages(lTabPageIndex) = Nothing
                        TabPageState(lTabPageIndex) = New clTabPageState
                        TabPageState(lTabPageIndex).tabExists = False
                        TabPageState(lTabPageIndex).tabLoaded = False
                    Catch ex3
                        MessageBox.Show(ex3.ToString)
                    End Try
                End If
            Next
        Else
            ' Without settings, both arrays become Nothing and every later loop for this kind
            ' exits at its null check.
            TabPages = Nothing
            TabPageState = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Tears down one kind: each existing browser is killed and its page disposed, then both caller
    ''' arrays are set to Nothing. A later CreateTabPages must run before the kind can show tabs
    ''' again.
    ''' </summary>
    Private Sub removeTabPages(ByRef TabPages() As clBrowserTabPage, ByRef TabPageState() As clTabPageState)
        Dim CurrentBrowserTabPage As clBrowserTabPage
        Dim CurrentTabPageState As clTabPageState

        If Not (TabPages) Is Nothing Then
            For Each CurrentBrowserTabPage In TabPages
                If Not (CurrentBrowserTabPage) Is Nothing Then
                    CurrentBrowserTabPage.bVisibleEventEnabled = False ' wegen bug in activeX control

                    ' The browser is killed before Dispose runs, while visible-change events are
                    ' still switched off.
                    CurrentBrowserTabPage.KillBrowser()
                    CurrentBrowserTabPage.Dispose()

                    CurrentBrowserTabPage.bVisibleEventEnabled = True
                End If
            Next
        End If

        If Not (TabPageState) Is Nothing Then
            For Each CurrentTabPageState In TabPageState
                CurrentTabPageState = Nothing
            Next
        End If

        TabPages = Nothing
        TabPageState = Nothing
    End Sub
    ''' <summary>
    ''' Adds to the current layout each page that exists but has not yet been added, then loads its
    ''' URL. Pages already marked loaded are skipped, so calling this on every view or layout change
    ''' does not add duplicates.
    ''' </summary>
    Private Sub AddBrowserTab(ByRef TabPages() As clBrowserTabPage, ByRef TabPageState() As clTabPageState, ByRef TabPageSettings() As clTabPageSetting)
        Dim lTabPageIndex As Integer
        If Not (TabPages) Is Nothing Then
            For lTabPageIndex = 0 To TabPages.Length - 1
                If Not (TabPageState(lTabPageIndex)) Is Nothing Then
                    If TabPageState(lTabPageIndex).tabExists = True Then
                        If TabPageState(lTabPageIndex).tabLoaded = False Then
                            If Not (TabPages(lTabPageIndex)) Is Nothing Then

                                ' The flag is set before the tab is added, so the page counts as
                                ' added even if adding or loading throws. Only CreateTabPages
                                ' resets it.
                                TabPageState(lTabPageIndex).tabLoaded = True

                                TabPages(lTabPageIndex).bVisibleEventEnabled = False ' wegen bug in activeX control

                                ' The layout designer manager places the page in whatever layout
                                ' is current at this moment.
                                m_ACTApp.UILayoutDesignerManager.AddTabToCurrentLayout(TabPages(lTabPageIndex))

                                TabPages(lTabPageIndex).bVisibleEventEnabled = True

                                ' The first load of a newly added page always goes through
                                ' refreshTabPage, whatever its Refresh setting.
                                refreshTabPage(lTabPageIndex, TabPages, TabPageSettings)
                            End If
                        Else
                            ' do nothing tabpage exists (user modified layout etc.)
                        End If
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Reloads pages that are already in the layout. With bAll False, only pages whose setting has
    ''' Refresh set are reloaded. The record-change handlers below all pass False.
    ''' </summary>
    Private Sub refreshTabPages(ByVal bAll As Boolean, ByRef TabPages() As clBrowserTabPage, ByRef TabPageState() As clTabPageState, ByRef TabPageSettings() As clTabPageSetting)
        Dim lTabPageIndex As Integer
        If Not (TabPages) Is Nothing Then
            For lTabPageIndex = 0 To TabPages.Length - 1
                If Not (TabPageState(lTabPageIndex)) Is Nothing Then
                    If TabPageState(lTabPageIndex).tabExists = True Then
                        If TabPageState(lTabPageIndex).tabLoaded = True Then
                            If Not (TabPages(lTabPageIndex)) Is Nothing Then
                                If bAll Or TabPageSettings(lTabPageIndex).Refresh Then
                                    refreshTabPage(lTabPageIndex, TabPages, TabPageSettings)
                                End If
                            End If
                        Else
                        End If
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Loads one page according to its refresh type. The refreshUrlAndPage type and any unlisted
    ''' type rebuild the URL from the current record before reloading. refreshOnlyPage reloads the
    ''' page's existing URL without resolving placeholders again.
    ''' </summary>
    Private Sub refreshTabPage(ByRef lTabPageIndex As Integer, ByRef TabPages() As clBrowserTabPage, ByRef TabPageSettings() As clTabPageSetting)
        Dim sURL As String
        Dim CurrentBrowserTabPage As clBrowserTabPage
        Dim bUTF8Encoding As Boolean

        If TabPages Is Nothing Then Exit Sub
        If TabPages(lTabPageIndex) Is Nothing Then Exit Sub
        CurrentBrowserTabPage = TabPages(lTabPageIndex)
        sURL = TabPageSettings(lTabPageIndex).URL
        bUTF8Encoding = TabPageSettings(lTabPageIndex).UTF8Encoding
        Select Case TabPageSettings(lTabPageIndex).refreshType
            Case clTabPageSetting.enmRefreshType.refreshUrlAndPage ' neue Seite aufrufen
                ' The error fields are reset here so that messages from an earlier page or record
                ' do not leak into this one.
                bTabPageError = False
                sTabPageError = Nothing
                ' The URL is assigned even when resolution failed. Failed fields are then filled
                ' in as returned by getFieldValue.
                CurrentBrowserTabPage.URL = finishURL(sURL, bUTF8Encoding)
                If bTabPageError = False Then
                    CurrentBrowserTabPage.RefreshBrowser(TabPageSettings(lTabPageIndex).refreshType)
                Else
                    ' Both branches pass the same arguments. The message shows the configured URL
                    ' with line breaks removed, plus all collected errors.
                    If sTabPageError.Length = 1 Then
                        CurrentBrowserTabPage.displayError(
                            "Error",
                            m_Res.GetTextMsg(clRes.enmResTextMsg.BTErrorS) + ControlChars.CrLf + ControlChars.CrLf +
                            "URL:" + ControlChars.CrLf + sURL.Replace(ControlChars.CrLf, ""),
                            sTabPageError)
                    Else
                        CurrentBrowserTabPage.displayError(
                            "Error",
                            m_Res.GetTextMsg(clRes.enmResTextMsg.BTErrorS) + ControlChars.CrLf + ControlChars.CrLf +
                            "URL:" + ControlChars.CrLf + sURL.Replace(ControlChars.CrLf, ""),
                            sTabPageError)
                    End If
                End If
            ' Reloads the current address as is, so changes to the current record do not reach the
            ' URL.
            Case clTabPageSetting.enmRefreshType.refreshOnlyPage ' seite neu laden
                CurrentBrowserTabPage.RefreshBrowser(TabPageSettings(lTabPageIndex).refreshType)
            Case Else ' neue Seite aufrufen
                bTabPageError = False
                sTabPageError = Nothing
                CurrentBrowserTabPage.URL = finishURL(sURL, bUTF8Encoding)
                If bTabPageError = False Then
                    CurrentBrowserTabPage.RefreshBrowser(TabPageSettings(lTabPageIndex).refreshType)
                Else
                    If sTabPageError.Length = 1 Then
                        CurrentBrowserTabPage.displayError(
                            "Error",
                            m_Res.GetTextMsg(clRes.enmResTextMsg.BTErrorS) + ControlChars.CrLf + ControlChars.CrLf +
                            "URL:" + ControlChars.CrLf + sURL.Replace(ControlChars.CrLf, ""),
                            sTabPageError)
                    Else
                        CurrentBrowserTabPage.displayError(
                            "Error",
                            m_Res.GetTextMsg(clRes.enmResTextMsg.BTErrorS) + ControlChars.CrLf + ControlChars.CrLf +
                            "URL:" + ControlChars.CrLf + sURL.Replace(ControlChars.CrLf, ""),
                            sTabPageError)
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Identifies which kind and index the clicked page belongs to, then rebuilds and reloads only
    ''' that page from its own settings.
    ''' </summary>
    Private Sub TabPageReloadClicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim lTabPageIndex As Integer
        Dim CurrentBrowserTabPage As clBrowserTabPage

        If sender Is Nothing Then Exit Sub
        CurrentBrowserTabPage = CType(sender, clBrowserTabPage)

        If Not (TabPageContact) Is Nothing Then
            For lTabPageIndex = 0 To TabPageContact.Length - 1
                ' The match uses reference identity with Is, so only the exact page object created
                ' by CreateTabPages is found.
                If CurrentBrowserTabPage Is TabPageContact(lTabPageIndex) Then
                    ' Contact Tab Page
                    refreshTabPageContactURL(lTabPageIndex)
                    Exit Sub
                End If
            Next
        End If
        If Not (TabPageGroup) Is Nothing Then
            For lTabPageIndex = 0 To TabPageGroup.Length - 1
                If CurrentBrowserTabPage Is TabPageGroup(lTabPageIndex) Then
                    ' Group Tab Page
                    refreshTabPageGroupURL(lTabPageIndex)
                    Exit For
                End If
            Next
        End If
        If Not (TabPageCompany) Is Nothing Then
            For lTabPageIndex = 0 To TabPageCompany.Length - 1
                If CurrentBrowserTabPage Is TabPageCompany(lTabPageIndex) Then
                    ' Company Tab Page
                    refreshTabPageCompanyURL(lTabPageIndex)
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Panel index 1 of the host status bar always receives the page's latest status text.
    ''' </summary>
    Private Sub TabPageChangedStatus(ByVal sender As Object, ByVal Status As String)
        m_ACTApp.StatusBar.Panels(1).Text = Status
    End Sub


    ''' <summary>
    ''' Each kind has its own set of five wrappers. They bind that kind's page and state fields to
    ''' its setting array from m_Configuration, so the generic methods above never mix kinds.
    ''' </summary>
    Private Sub CreateTabPagesContact()
        CreateTabPages(TabPageContact, TabPageStateContact, m_Configuration.TabPageSettingsContact)
    End Sub
    Private Sub removeTabPagesContact()
        removeTabPages(TabPageContact, TabPageStateContact)
    End Sub
    Private Sub AddBrowserTabContact()
        AddBrowserTab(TabPageContact, TabPageStateContact, m_Configuration.TabPageSettingsContact)
    End Sub
    Private Sub refreshTabPagesContact(ByVal bAll As Boolean)
        refreshTabPages(bAll, TabPageContact, TabPageStateContact, m_Configuration.TabPageSettingsContact)
    End Sub
    Private Sub refreshTabPageContactURL(ByVal lTabPageIndex As Integer)
        refreshTabPage(lTabPageIndex, TabPageContact, m_Configuration.TabPageSettingsContact)
    End Sub


    Private Sub CreateTabPagesGroup()
        CreateTabPages(TabPageGroup, TabPageStateGroup, m_Configuration.TabPageSettingsGroup)
    End Sub
    Private Sub removeTabPagesGroup()
        removeTabPages(TabPageGroup, TabPageStateGroup)
    End Sub
    Private Sub AddBrowserTabGroup()
        AddBrowserTab(TabPageGroup, TabPageStateGroup, m_Configuration.TabPageSettingsGroup)
    End Sub
    Private Sub refreshTabPagesGroup(ByVal bAll As Boolean)
        refreshTabPages(bAll, TabPageGroup, TabPageStateGroup, m_Configuration.TabPageSettingsGroup)
    End Sub
    Private Sub refreshTabPageGroupURL(ByVal lTabPageIndex As Integer)
        refreshTabPage(lTabPageIndex, TabPageGroup, m_Configuration.TabPageSettingsGroup)
    End Sub


    Private Sub CreateTabPagesCompany()
        CreateTabPages(TabPageCompany, TabPageStateCompany, m_Configuration.TabPageSettingsCompany)
    End Sub
    Private Sub removeTabPagesCompany()
        removeTabPages(TabPageCompany, TabPageStateCompany)
    End Sub
    Private Sub AddBrowserTabCompany()
        AddBrowserTab(TabPageCompany, TabPageStateCompany, m_Configuration.TabPageSettingsCompany)
    End Sub
    Private Sub refreshTabPagesCompany(ByVal bAll As Boolean)
        refreshTabPages(bAll, TabPageCompany, TabPageStateCompany, m_Configuration.TabPageSettingsCompany)
    End Sub
    Private Sub refreshTabPageCompanyURL(ByVal lTabPageIndex As Integer)
        refreshTabPage(lTabPageIndex, TabPageCompany, m_Configuration.TabPageSettingsCompany)
    End Sub


    ''' <summary>
    ''' Subscribes to events, sets the demo flag and builds the pages for all three kinds. It then
    ''' adds to the layout only the kind whose detail view is current. The other kinds are added
    ''' later by actApp_CurrentViewChanged.
    ''' </summary>
    Public Overrides Sub enable()
        MyBase.enable()
        Try
            OnLoad()

            ' Blocked and Demo registration modes both produce demo pages. Every other mode
            ' produces normal pages.
            Select Case m_Registration.RegistrierungsModus
                Case RegistrationMode.Blocked, RegistrationMode.Demo
                    bIsDemo = True
                Case Else
                    bIsDemo = False
            End Select

            CreateTabPagesContact()
            CreateTabPagesGroup()
            CreateTabPagesCompany()

            ' View names are compared as exact, case-sensitive strings.
            If m_ACTApp.CurrentViewName = "Act.UI.IContactDetailView" Then
                AddBrowserTabContact()
            End If

            If m_ACTApp.CurrentViewName = "Act.UI.IGroupDetailView" Then
                AddBrowserTabGroup()
            End If

            If m_ACTApp.CurrentViewName = "Act.UI.ICompanyDetailView" Then
                AddBrowserTabCompany()
            End If

        Catch exp As Exception
            ' The error is recorded in the shared error fields, the item is marked disabled, and
            ' all three kinds are torn down so no partly built pages remain.
            bError = True
            sError += "BrowserTab -> enable" + ControlChars.CrLf + exp.Message + ControlChars.CrLf + ControlChars.CrLf
            lErrorType = enmErrorType.InitError

            m_enabled = False

            ' A failure during cleanup is logged only with a short label, without the exception
            ' message.
            Try
                removeTabPagesContact()
                removeTabPagesGroup()
                removeTabPagesCompany()
            Catch exp2 As Exception
                bError = True
                sError += "BrowserTab -> disable" + ControlChars.CrLf
                lErrorType = enmErrorType.InitError
                m_enabled = False
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Removes the pages of all three kinds. The event subscriptions made in OnLoad stay in place.
    ''' </summary>
    Public Overrides Sub disable()
        MyBase.disable()
        Try
            removeTabPagesContact()
            removeTabPagesGroup()
            removeTabPagesCompany()
        Catch exp As Exception
            bError = True
            sError += "BrowserTab -> disable" + ControlChars.CrLf + exp.Message + ControlChars.CrLf + ControlChars.CrLf
            lErrorType = enmErrorType.InitError
            m_enabled = False
        End Try
    End Sub


    ''' <summary>
    ''' Switching to a detail view adds that kind's pages to the layout. Pages already added are
    ''' skipped inside AddBrowserTab.
    ''' </summary>
    Private Sub actApp_CurrentViewChanged(ByVal sender As Object, ByVal e As EventArgs)

        If m_ACTApp.CurrentViewName = "Act.UI.IContactDetailView" Then
            AddBrowserTabContact()
        End If

        If m_ACTApp.CurrentViewName = "Act.UI.IGroupDetailView" Then
            AddBrowserTabGroup()
        End If

        If m_ACTApp.CurrentViewName = "Act.UI.ICompanyDetailView" Then
            AddBrowserTabCompany()
        End If
    End Sub


    ''' <summary>
    ''' A freshly loaded layout no longer holds the old pages. For the kind that matches both the
    ''' current view and the layout type, the demo flag is recomputed and the pages are recreated
    ''' and added again.
    ''' </summary>
    Private Sub ApplicationState_LayoutLoaded(ByVal layoutFileInfo As LayoutFileInfo)

        If m_ACTApp.CurrentViewName = "Act.UI.IContactDetailView" Then
            If layoutFileInfo.layoutType = LayoutType.Contact Then
                Select Case m_Registration.RegistrierungsModus
                    Case RegistrationMode.Blocked, RegistrationMode.Demo
                        bIsDemo = True
                    Case Else
                        bIsDemo = False
                End Select

                ' CreateTabPages disposes the old pages and resets every state to not loaded,
                ' which lets AddBrowserTab place the new pages in the loaded layout.
                Try
                    CreateTabPagesContact()
                    AddBrowserTabContact()

                Catch exp As Exception
                    ' The same failure handling as in enable applies. A failure for one kind also
                    ' removes the pages of the other two kinds.
                    bError = True
                    sError += "BrowserTab -> enable -> CreateTabPagesContact" + ControlChars.CrLf + exp.Message + ControlChars.CrLf + ControlChars.CrLf
                    lErrorType = enmErrorType.InitError

                    m_enabled = False

                    Try
                        removeTabPagesContact()
                        removeTabPagesGroup()
                        removeTabPagesCompany()
                    Catch exp2 As Exception
                        bError = True
                        sError += "BrowserTab -> disable" + ControlChars.CrLf
                        lErrorType = enmErrorType.InitError
                        m_enabled = False
                    End Try
                End Try
            End If
        End If

        If m_ACTApp.CurrentViewName = "Act.UI.IGroupDetailView" Then
            If layoutFileInfo.layoutType = LayoutType.Group Then
                Select Case m_Registration.RegistrierungsModus
                    Case RegistrationMode.Blocked, RegistrationMode.Demo
                        bIsDemo = True
                    Case Else
                        bIsDemo = False
                End Select

                Try
                    CreateTabPagesGroup()
                    AddBrowserTabGroup()

                Catch exp As Exception
                    bError = True
                    sError += "BrowserTab -> enable -> CreateTabPagesGroup" + ControlChars.CrLf + exp.Message + ControlChars.CrLf + ControlChars.CrLf
                    lErrorType = enmErrorType.InitError

                    m_enabled = False

                    Try
                        removeTabPagesContact()
                        removeTabPagesGroup()
                        removeTabPagesCompany()
                    Catch exp2 As Exception
                        bError = True
                        sError += "BrowserTab -> disable" + ControlChars.CrLf
                        lErrorType = enmErrorType.InitError
                        m_enabled = False
                    End Try
                End Try
            End If
        End If

        If m_ACTApp.CurrentViewName = "Act.UI.ICompanyDetailView" Then
            If layoutFileInfo.layoutType = LayoutType.Company Then
                Select Case m_Registration.RegistrierungsModus
                    Case RegistrationMode.Blocked, RegistrationMode.Demo
                        bIsDemo = True
                    Case Else
                        bIsDemo = False
                End Select

                Try
                    CreateTabPagesCompany()
                    AddBrowserTabCompany()

                Catch exp As Exception
                    bError = True
                    sError += "BrowserTab -> enable -> CreateTabPagesCompany" + ControlChars.CrLf + exp.Message + ControlChars.CrLf + ControlChars.CrLf
                    lErrorType = enmErrorType.InitError

                    m_enabled = False

                    Try
                        removeTabPagesContact()
                        removeTabPagesGroup()
                        removeTabPagesCompany()
                    Catch exp2 As Exception
                        bError = True
                        sError += "BrowserTab -> disable" + ControlChars.CrLf
                        lErrorType = enmErrorType.InitError
                        m_enabled = False
                    End Try
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike LayoutLoaded, a layout change does not rebuild the pages. It only adds those not yet
    ''' marked loaded.
    ''' </summary>
    Private Sub ApplicationState_LayoutChanged(ByVal layoutFileInfo As LayoutFileInfo)
        If m_ACTApp.CurrentViewName = "Act.UI.IContactDetailView" Then
            If layoutFileInfo.layoutType = LayoutType.Contact Then
                AddBrowserTabContact()
            End If
        End If

        If m_ACTApp.CurrentViewName = "Act.UI.IGroupDetailView" Then
            If layoutFileInfo.layoutType = LayoutType.Group Then
                AddBrowserTabGroup()
            End If
        End If

        If m_ACTApp.CurrentViewName = "Act.UI.ICompanyDetailView" Then
            If layoutFileInfo.layoutType = LayoutType.Company Then
                AddBrowserTabCompany()
            End If
        End If

    End Sub

    ''' <summary>
    ''' These handlers reload only the pages of one kind whose setting has Refresh set, each time
    ''' the current record or list of that kind changes.
    ''' </summary>
    Private Sub m_ACTApp_CurrentContactChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_ACTApp.CurrentContactChanged
        refreshTabPagesContact(False)
    End Sub
    Private Sub m_ACTApp_CurrentContactListChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_ACTApp.CurrentContactListChanged
        refreshTabPagesContact(False)
    End Sub

    Private Sub m_ACTApp_CurrentGroupChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_ACTApp.CurrentGroupChanged
        refreshTabPagesGroup(False)
    End Sub
    Private Sub m_ACTApp_CurrentGroupListChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_ACTApp.CurrentGroupListChanged
        refreshTabPagesGroup(False)
    End Sub
    Private Sub m_ACTApp_CurrentGroupDetailListChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_ACTApp.CurrentGroupDetailListChanged
        refreshTabPagesGroup(False)
    End Sub

    Private Sub m_ACTApp_CurrentCompanyChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_ACTApp.CurrentCompanyChanged
        refreshTabPagesCompany(False)
    End Sub

    Private Sub m_ACTApp_CurrentCompanyListChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_ACTApp.CurrentCompanyListChanged
        refreshTabPagesCompany(False)
    End Sub
    Private Sub m_ACTApp_CurrentCompanyDetailListChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_ACTApp.CurrentCompanyDetailListChanged
        refreshTabPagesCompany(False)
    End Sub

    ''' <summary>
    ''' Returns the URL with every `{!...}` placeholder replaced by the field value of the current
    ''' record. If UTF8Encoding is set, each value is URL-encoded. A null URL gives Nothing.
    ''' Problems are reported only through bTabPageError and sTabPageError.
    ''' </summary>
    Private Function finishURL(ByVal sURL As String, ByVal UTF8Encoding As Boolean) As String
        Dim lStartPos As Integer
        Dim lEndPos As Integer
        Dim sStart As String
        Dim sMiddle As String
        Dim sEnd As String

        Dim sURLStartTag As String = "{!"
        Dim sURLEndTag As String = "}"

        If sURL Is Nothing Then Return Nothing

        Dim sActualURL As String = sURL
        Dim lSearchPos As Integer = 0
        ' Line breaks are removed before the search begins, so a URL written across several lines
        ' in the settings becomes one line.
        sActualURL = sActualURL.Replace(ControlChars.CrLf, "")
        ' Each pass replaces the first remaining "{!...}" and then searches again after the inserted value.
        ' For "...?q={!ACT8.Contact.City}&r=1" the parts are "...?q=", "ACT8.Contact.City" and
        ' "&r=1".
        While True
            lStartPos = sActualURL.IndexOf(sURLStartTag, lSearchPos)
            ' A missing start tag ends the loop. So does a start tag with no `}` after it, and in
            ' that case the rest of the URL is left unchanged.
            If lStartPos = -1 Then Exit While
            lEndPos = sActualURL.IndexOf(sURLEndTag, lStartPos)
            If lEndPos = -1 Then Exit While
            sStart = sActualURL.Substring(0, lStartPos)
            sMiddle = sActualURL.Substring(lStartPos + sURLStartTag.Length, lEndPos - (lStartPos + sURLStartTag.Length))
            sEnd = sActualURL.Substring(lEndPos + sURLEndTag.Length, sActualURL.Length - (lEndPos + sURLEndTag.Length))

            If UTF8Encoding = False Then
                sActualURL = sStart + getFieldValue(sMiddle) + sEnd
            Else
                sActualURL = sStart + convertToUTF8(getFieldValue(sMiddle)) + sEnd
            End If
            ' In the example above, if the value is "Berlin" the new URL is "...?q=Berlin&r=1".
            ' Its length minus the 4 characters of "&r=1" is the position just after "Berlin". A
            ' value that itself contains `{!` is therefore never expanded again.
            lSearchPos = sActualURL.Length - sEnd.Length

        End While

        Return sActualURL
    End Function

    Private Function convertToUTF8(ByVal sText As String) As String
        ' Uses UTF-8 percent-encoding from HttpUtility. A space becomes "+", so "a b" turns into
        ' "a+b".
        Return HttpUtility.UrlEncode(sText, Encoding.UTF8)
    End Function

    ''' <summary>
    ''' Resolves one placeholder path of the form program.kind.field against the current record. On
    ''' success it returns the field value as a string. An unknown program or kind appends a message
    ''' and returns Nothing. An unknown field name appends a message and returns "".
    ''' </summary>
    Private Function getFieldValue(ByVal sFieldPath As String) As String
        Dim sFieldValue As String = Nothing
        ' The path is split into at most 3 parts, so dots in the field name survive.
        ' "ACT8.Contact.E.Mail" gives "ACT8", "Contact" and "E.Mail".
        Dim aFieldPartsOfPath() As String = sFieldPath.Split(New Char() {"."c}, 3)
        ' A short path such as "ACT8" is padded to 3 parts with "", so the indexes below never go
        ' out of range. It then fails as an unknown kind.
        If aFieldPartsOfPath.Length < 3 Then
            ReDim Preserve aFieldPartsOfPath(2)
            For lPartIndex As Integer = 1 To 2
                If aFieldPartsOfPath(lPartIndex) Is Nothing Then aFieldPartsOfPath(lPartIndex) = ""
            Next
        End If
        ' The program and kind parts are compared after ToUpper, so case does not matter. The kind
        ' accepts German or English names, in singular or plural.
        Dim sAnmeldeseite As String = aFieldPartsOfPath(0).ToUpper
        Select Case sAnmeldeseite
            Case "ACT7", "ACT8"
                Dim sProgramm As String = aFieldPartsOfPath(1).ToUpper
                Select Case sProgramm
                    Case "KONTAKTE", "KONTAKT", "CONTACTS", "CONTACT"
                        ' The flag is cleared before each lookup, so only the getter called here
                        ' can set it.
                        bTabPageErrorFieldValue = False
                        sFieldValue = getContactFieldValue(aFieldPartsOfPath(2))
                    Case "GRUPPE", "GRUPPEN", "GROUP", "GROUPS"
                        bTabPageErrorFieldValue = False
                        sFieldValue = getGroupFieldValue(aFieldPartsOfPath(2))
                    Case "FIRMA", "FIRMEN", "COMPANY", "COMPANIES"
                        bTabPageErrorFieldValue = False
                        sFieldValue = getCompanyFieldValue(aFieldPartsOfPath(2))
                    Case Else
                        bTabPageError = True
                        If sTabPageError IsNot Nothing Then
                            ' This grows the array by one. An array of length 2 is resized to
                            ' indexes 0 to 2, and the new message goes into index 2.
                            ReDim Preserve sTabPageError(sTabPageError.Length)
                        Else
                            ReDim sTabPageError(0)
                        End If
                        sTabPageError(sTabPageError.Length - 1) = """" + sFieldPath + """" + ControlChars.CrLf + m_Res.GetTextMsg(clRes.enmResTextMsg.BTErrorFieldUnknown, m_Res.GetTextText(clRes.enmResTextText.TextFieldKindS) + " """ + aFieldPartsOfPath(1) + """")
                End Select

            Case Else
                bTabPageError = True
                If sTabPageError IsNot Nothing Then
                    ReDim Preserve sTabPageError(sTabPageError.Length)
                Else
                    ReDim sTabPageError(0)
                End If
                sTabPageError(sTabPageError.Length - 1) = """" + sFieldPath + """" + ControlChars.CrLf + m_Res.GetTextMsg(clRes.enmResTextMsg.BTErrorFieldUnknown, m_Res.GetTextText(clRes.enmResTextText.TextProgramS) + " """ + aFieldPartsOfPath(0) + """")
        End Select
        ' The getter set the flag because the display name matched no field. The flag is cleared
        ' again so the next placeholder starts clean, and "" is inserted into the URL.
        If bTabPageErrorFieldValue = True Then
            bTabPageErrorFieldValue = False
            bTabPageError = True
            If sTabPageError IsNot Nothing Then
                ReDim Preserve sTabPageError(sTabPageError.Length)
            Else
                ReDim sTabPageError(0)
            End If
            sTabPageError(sTabPageError.Length - 1) = """" + sFieldPath + """" + ControlChars.CrLf + m_Res.GetTextMsg(clRes.enmResTextMsg.BTErrorFieldUnknown, m_Res.GetTextText(clRes.enmResTextText.TextFieldS) + " """ + aFieldPartsOfPath(2) + """")
            Return ""
        Else
            Return sFieldValue
        End If

    End Function

#End Region

#Region "methods of plugin item"
    ''' <summary>
    ''' Reads one field of the current contact. The display name from the placeholder is first
    ''' mapped to the framework's internal field name, and that name then looks up the field
    ''' descriptor that reads the value.
    ''' </summary>
    Public Function getContactFieldValue(ByVal sFieldName As String) As String
        Dim CurrentContact As Contact

        CurrentContact = m_ACTApp.ApplicationState.CurrentContact

        Dim sFieldNameFull As String = getContactFieldFullName(sFieldName)
        If Not (sFieldNameFull = "") Then
            ' The descriptor is fetched by the internal name found above. Its value is converted
            ' with CStr for use in the URL.
            Dim CurrentFieldDescriptor As ContactFieldDescriptor = m_ACTApp.ActFramework.Contacts.GetContactFieldDescriptor(sFieldNameFull, True)
            Return CStr(CurrentFieldDescriptor.GetValue(CurrentContact))
        Else
            ' With no match the flag tells getFieldValue to record an unknown-field error. The
            ' Nothing returned here is then replaced by "".
            bTabPageErrorFieldValue = True
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Does a linear search over all contact field descriptors and compares display names after
    ''' ToUpper. It returns the internal Name of the first match, or "" when none matches.
    ''' </summary>
    Public Function getContactFieldFullName(ByVal sDisplayName As String) As String
        Dim CurrentFieldDescriptor As ContactFieldDescriptor
        Dim AllFieldDescriptors() As ContactFieldDescriptor
        Dim lFieldDescriptorIndex As Integer

        AllFieldDescriptors = m_ACTFramework.Contacts.GetContactFieldDescriptors

        For lFieldDescriptorIndex = 0 To AllFieldDescriptors.Length - 1 Step 1
            CurrentFieldDescriptor = AllFieldDescriptors(lFieldDescriptorIndex)
            ' "city" and "City" match the same field. If two fields share a display name, the one
            ' that comes first in the descriptor array wins.
            If CurrentFieldDescriptor.DisplayName.ToUpper = sDisplayName.ToUpper Then
                Return CurrentFieldDescriptor.Name
            End If
        Next
        Return ""
    End Function

    Public Function getGroupFieldValue(ByVal sFieldName As String) As String
        Dim CurrentGroup As Group

        CurrentGroup = m_ACTApp.ApplicationState.CurrentGroup

        Dim sFieldNameFull As String = getGroupFieldFullName(sFieldName)
        If Not (sFieldNameFull = "") Then
            Dim CurrentFieldDescriptor As GroupFieldDescriptor = m_ACTApp.ActFramework.Groups.GetGroupFieldDescriptor(sFieldNameFull, True)
            Return CStr(CurrentFieldDescriptor.GetValue(CurrentGroup))
        Else
            bTabPageErrorFieldValue = True
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' This works like the contact version. When nothing matches, the loop ends without a Return,
    ''' so the function yields Nothing. The caller's comparison with "" treats Nothing as no match.
    ''' </summary>
    Public Function getGroupFieldFullName(ByVal sDisplayName As String) As String
        Dim CurrentFieldDescriptor As GroupFieldDescriptor
        Dim AllFieldDescriptors() As GroupFieldDescriptor
        Dim lFieldDescriptorIndex As Integer

        AllFieldDescriptors = m_ACTFramework.Groups.GetGroupFieldDescriptors

        For lFieldDescriptorIndex = 0 To AllFieldDescriptors.Length - 1 Step 1
            CurrentFieldDescriptor = AllFieldDescriptors(lFieldDescriptorIndex)
            If CurrentFieldDescriptor.DisplayName.ToUpper = sDisplayName.ToUpper Then
                Return CurrentFieldDescriptor.Name
            End If
        Next
    End Function

    ''' <summary>
    ''' Reads one field of the current group in the same way as the contact version, and sets the
    ''' same error flag when the name is unknown.
    ''' </summary>
    Public Function getCompanyFieldValue(ByVal sFieldName As String) As String
        Dim CurrentCompany As Company

        CurrentCompany = m_ACTApp.ApplicationState.CurrentCompany

        Dim sFieldNameFull As String = getCompanyFieldFullName(sFieldName)
        If Not (sFieldNameFull = "") Then
            Dim CurrentFieldDescriptor As CompanyFieldDescriptor = m_ACTApp.ActFramework.Companies.GetCompanyFieldDescriptor(sFieldNameFull, True)
            Return CStr(CurrentFieldDescriptor.GetValue(CurrentCompany))
        Else
            bTabPageErrorFieldValue = True
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' This is the company version of the display-name search. When no field matches, it yields
    ''' Nothing, just as the group version does.
    ''' </summary>
    Public Function getCompanyFieldFullName(ByVal sDisplayName As String) As String
        Dim CurrentFieldDescriptor As CompanyFieldDescriptor
        Dim AllFieldDescriptors() As CompanyFieldDescriptor
        Dim lFieldDescriptorIndex As Integer

        AllFieldDescriptors = m_ACTFramework.Companies.GetCompanyFieldDescriptors

        For lFieldDescriptorIndex = 0 To AllFieldDescriptors.Length - 1 Step 1
            CurrentFieldDescriptor = AllFieldDescriptors(lFieldDescriptorIndex)
            If CurrentFieldDescriptor.DisplayName.ToUpper = sDisplayName.ToUpper Then
                Return CurrentFieldDescriptor.Name
            End If
        Next
    End Function

#End Region

#Region "<<< init events >>>"

    ''' <summary>
    ''' Wires the view and layout events. It is called from enable, and may run more than once.
    ''' </summary>
    Public Sub OnLoad()
        Try
            ' Each handler is removed before it is added, so repeated calls leave a single
            ' subscription and never make a handler run twice per event.
            RemoveHandler m_ACTApp.CurrentViewChanged, AddressOf actApp_CurrentViewChanged
            AddHandler m_ACTApp.CurrentViewChanged, AddressOf actApp_CurrentViewChanged

            RemoveHandler m_ACTApp.ApplicationState.LayoutChanged, AddressOf ApplicationState_LayoutChanged
            AddHandler m_ACTApp.ApplicationState.LayoutChanged, AddressOf ApplicationState_LayoutChanged
            RemoveHandler m_ACTApp.ApplicationState.LayoutLoaded, AddressOf ApplicationState_LayoutLoaded
            AddHandler m_ACTApp.ApplicationState.LayoutLoaded, AddressOf ApplicationState_LayoutLoaded
        Catch exp As Exception
            ' appState might be nothing at this moment!
        End Try

    End Sub

#End Region

End Class
End Namespace

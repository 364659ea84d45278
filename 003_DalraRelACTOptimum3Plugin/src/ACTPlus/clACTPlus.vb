' Adds three menu actions to the group and company list views, driven by the host's view and list
' events, and keeps status bar panel 1 showing how many groups or companies are listed out of all
' of them. checkContextMenu either adds or removes the entries depending on m_enabled, so enable,
' disable and every view change run through it. Each click handler checks the first sort column
' and then acts at once or opens a modal status dialog. That dialog is handed this instance and a
' mode, and the long scans (searchNotSelected, getContactsCompany, getContactsGroup) take the
' dialog as their parameter for progress. Every scan first passes its selection count through
' checkRegRules, which can stop it, and any scan that finishes ends by replacing or looking up the
' host's current list.
Option Explicit On 
Option Strict On

Imports System.Windows.Forms
Imports Act.Framework
Imports Act.Framework.MetaData
Imports Act.Framework.Companies
Imports Act.Framework.Contacts
Imports Act.Framework.Groups
Imports Act.Framework.Utils
Imports Act.Shared
Imports Act.Shared.Collections
Imports Act.UI

Namespace ACTPlus

''' <summary>
''' Plugin item whose event handlers use m_ACTApp, a WithEvents field declared in the base class
''' clPluginItem, since the Handles clauses below need it.
''' </summary>
Public Class clACTPlus
    Inherits clPluginItem

#Region "   CONSTANTS"

    Public Const m_sAnwendung As String = "ACTPlus"

#End Region

#Region "   BOJECTS"


#End Region

#Region "   EVENTS"

    ''' <summary>
    ''' Switches the plugin on and then adds the menu entries to whichever group or company list
    ''' view is current.
    ''' </summary>
    Public Overrides Sub enable()

        ' Runs before checkContextMenu, so the menu work reads m_enabled as the base call leaves
        ' it.
        MyBase.enable()
        Try
            checkContextMenu()

        Catch ex As Exception
            bError = True
            ' Error texts are appended rather than overwritten, so sError collects every failed
            ' step since it was last reset; a failed menu setup also forces m_enabled to False.
            sError = sError & "ACTPlus -> enable() -> checkContextMenu()" & vbCrLf & ex.Message & vbCrLf & vbCrLf
            lErrorType = enmErrorType.InitError
            m_enabled = False

        End Try

    End Sub

    ''' <summary>
    ''' Mirror of enable: checkContextMenu now takes its removal branch, provided the base call has
    ''' cleared m_enabled.
    ''' </summary>
    Public Overrides Sub disable()

        ' Must come first, because checkContextMenu decides between adding and removing entries
        ' purely from m_enabled.
        MyBase.disable()
        Try
            checkContextMenu()
        Catch ex As Exception
            bError = True
            sError = sError & "ACTPlus -> disable -> checkContextMenu()" & vbCrLf & ex.Message & vbCrLf & vbCrLf
            lErrorType = enmErrorType.InitError
            m_enabled = False
        End Try

    End Sub

#End Region

#Region "   ACT-EVENTS"

    ''' <summary>
    ''' Each time the user switches views the entries are applied to the newly shown list view,
    ''' because checkContextMenu only ever touches the view that is current at that moment.
    ''' </summary>
    Private Sub m_ACTApp_CurrentViewChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_ACTApp.CurrentViewChanged

        checkContextMenu()

    End Sub

    'Alle ContextMenu - Einträge checken und setzen!
    Private Sub checkContextMenu()

        ' Compares the type name of the current view with the resource constants for the group and
        ' company list views; any other view is left untouched. When enabled it adds three entries
        ' and refreshes the status bar, otherwise it removes the same three entries by their
        ' texts. Failures are only reported in a message box, not recorded in sError.
        Try
            Dim strTypeName As String
            If m_enabled = True Then
                ' Name des actuellen Views herausfinden
                strTypeName = TypeName(m_ACTApp.CurrentView)
                ' The same resource constant is later compared with the current view control's
                ' Name in the click handlers, so both names must match this text for a click to
                ' reach its branch.
                If strTypeName = m_Res.GetTextConst(clRes.enmResTextConst.constGroupListView) Then
                    'createContextMenu
                    createContextMenuItem(getContextMenu(getCurrentViewControl), m_Res.GetTextMenu(clRes.enmResTextMenu.SearchSelectedGroups), New EventHandler(AddressOf Me.mnuSearchSelected_Clicked), m_Res.GetIcon(clRes.enmResIcon.icoACTPlus), 7)
                    ' Both list views share the SearchSelected and SearchNotSelected handlers,
                    ' which work out from the current control whether they act on groups or
                    ' companies; 7, 8 and 9 are passed in the same order for both views.
                    createContextMenuItem(getContextMenu(getCurrentViewControl), m_Res.GetTextMenu(clRes.enmResTextMenu.SearchNotSelectedGroups), New EventHandler(AddressOf Me.mnuSearchNotSelected_Clicked), m_Res.GetIcon(clRes.enmResIcon.icoACTPlus), 8)
                    createContextMenuItem(getContextMenu(getCurrentViewControl), m_Res.GetTextMenu(clRes.enmResTextMenu.GetContactsGroup), New EventHandler(AddressOf Me.mnuGetContactsGroup_Clicked), m_Res.GetIcon(clRes.enmResIcon.icoACTPlus), 9)
                    ' Second status bar panel: count of the current group list against the count
                    ' of all groups fetched with the same sort criteria, e.g. 4 listed out of 25.
                    m_ACTApp.StatusBar.Panels(1).Text = groupOfGroup(m_ACTApp.ApplicationState.CurrentGroupList.Count, m_ACTFramework.Groups.GetGroups(m_ACTApp.ApplicationState.CurrentGroupList.SortCriteria).Count)
                ElseIf strTypeName = m_Res.GetTextConst(clRes.enmResTextConst.constCompanyListView) Then
                    'createContextMenu
                    createContextMenuItem(getContextMenu(getCurrentViewControl), m_Res.GetTextMenu(clRes.enmResTextMenu.SearchSelectedCompanies), New EventHandler(AddressOf Me.mnuSearchSelected_Clicked), m_Res.GetIcon(clRes.enmResIcon.icoACTPlus), 7)
                    createContextMenuItem(getContextMenu(getCurrentViewControl), m_Res.GetTextMenu(clRes.enmResTextMenu.SearchNotSelectedCompanies), New EventHandler(AddressOf Me.mnuSearchNotSelected_Clicked), m_Res.GetIcon(clRes.enmResIcon.icoACTPlus), 8)
                    createContextMenuItem(getContextMenu(getCurrentViewControl), m_Res.GetTextMenu(clRes.enmResTextMenu.GetContactsCompany), New EventHandler(AddressOf Me.mnuGetContactsCompany_Clicked), m_Res.GetIcon(clRes.enmResIcon.icoACTPlus), 9)
                    m_ACTApp.StatusBar.Panels(1).Text = companyOfCompany(m_ACTApp.ApplicationState.CurrentCompanyList.Count, m_ACTFramework.Companies.GetCompanies(m_ACTApp.ApplicationState.CurrentCompanyList.SortCriteria).Count)
                End If
            Else
                ' Removal looks entries up by their menu text, so these texts must be the same
                ' resource strings used when the entries were added.
                strTypeName = TypeName(m_ACTApp.CurrentView)
                If strTypeName = m_Res.GetTextConst(clRes.enmResTextConst.constGroupListView) Then
                    'removeContextMenu
                    removeContextMenuItem(getContextMenu(getCurrentViewControl), m_Res.GetTextMenu(clRes.enmResTextMenu.SearchSelectedGroups))
                    removeContextMenuItem(getContextMenu(getCurrentViewControl), m_Res.GetTextMenu(clRes.enmResTextMenu.SearchNotSelectedGroups))
                    removeContextMenuItem(getContextMenu(getCurrentViewControl), m_Res.GetTextMenu(clRes.enmResTextMenu.GetContactsGroup))
                ElseIf strTypeName = m_Res.GetTextConst(clRes.enmResTextConst.constCompanyListView) Then
                    'removeContextMenu
                    removeContextMenuItem(getContextMenu(getCurrentViewControl), m_Res.GetTextMenu(clRes.enmResTextMenu.SearchSelectedCompanies))
                    removeContextMenuItem(getContextMenu(getCurrentViewControl), m_Res.GetTextMenu(clRes.enmResTextMenu.SearchNotSelectedCompanies))
                    removeContextMenuItem(getContextMenu(getCurrentViewControl), m_Res.GetTextMenu(clRes.enmResTextMenu.GetContactsCompany))
                End If
            End If

        Catch ex As Exception
            ' Errors here are only shown, so a failing view change never stops the host from
            ' switching views.
            MsgBox("Fehler bei dem Ereignis CurrentViewChanced!" & vbCrLf & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the status text for companies: each count becomes a number plus a singular or plural
    ''' word, and both phrases are passed with the Text_of_ resource to GetTextText. If anything
    ''' throws, a message is shown and the function returns Nothing.
    ''' </summary>
    Private Function companyOfCompany(ByVal number1 As Integer, ByVal number2 As Integer) As String

        Try
            ' For 1 of 12 the phrases are "1 " plus the singular word and "12 " plus the plural
            ' word.
            companyOfCompany = m_Res.GetTextText(clRes.enmResTextText.Text_of_, singularPlural(number1, m_Res.GetTextText(clRes.enmResTextText.TextCompanyS), m_Res.GetTextText(clRes.enmResTextText.TextCompanyP)), singularPlural(number2, m_Res.GetTextText(clRes.enmResTextText.TextCompanyS), m_Res.GetTextText(clRes.enmResTextText.TextCompanyP)))

        Catch ex As Exception
            MsgBox("Fehler bei der Function companyOfCompany!" & vbCrLf & vbCrLf & ex.Message)

        End Try

    End Function

    ''' <summary>
    ''' Same construction as companyOfCompany, but with the group singular and plural words.
    ''' </summary>
    Private Function groupOfGroup(ByVal number1 As Integer, ByVal number2 As Integer) As String

        Try
            groupOfGroup = m_Res.GetTextText(clRes.enmResTextText.Text_of_, singularPlural(number1, m_Res.GetTextText(clRes.enmResTextText.TextGroupS), m_Res.GetTextText(clRes.enmResTextText.TextGroupP)), singularPlural(number2, m_Res.GetTextText(clRes.enmResTextText.TextGroupS), m_Res.GetTextText(clRes.enmResTextText.TextGroupP)))

        Catch ex As Exception
            MsgBox("Fehler bei der Function groupOfGroup!" & vbCrLf & vbCrLf & ex.Message)

        End Try

    End Function

    ''' <summary>
    ''' Prefixes the count and a space to the right word form; the singular form is used only for
    ''' exactly 1, so 0, negative numbers and 2 or more all get the plural.
    ''' </summary>
    Private Function singularPlural(ByVal Number As Integer, ByVal sSingular As String, ByVal sPlural As String) As String

        Try

            ' Traced: (1, "Gruppe", "Gruppen") gives "1 Gruppe", (0, ...) gives "0 Gruppen".
            If Number = 1 Then
                singularPlural = Number.ToString & " " & sSingular
            Else
                singularPlural = Number.ToString & " " & sPlural
            End If

        Catch ex As Exception
            MsgBox("Fehler bei der Function singularPlural!" & vbCrLf & vbCrLf & ex.Message)

        End Try

    End Function

    ''' <summary>
    ''' Keeps the group count in the status bar current whenever the host replaces the group list,
    ''' but only while the plugin is enabled.
    ''' </summary>
    Private Sub m_ACTApp_CurrentGroupListChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_ACTApp.CurrentGroupListChanged

        If m_enabled = True Then
            m_ACTApp.StatusBar.Panels(1).Text = groupOfGroup(m_ACTApp.ApplicationState.CurrentGroupList.Count, m_ACTFramework.Groups.GetGroups(m_ACTApp.ApplicationState.CurrentGroupList.SortCriteria).Count)
        End If

    End Sub
    ''' <summary>
    ''' Company counterpart of the group list handler, writing to the same status bar panel.
    ''' </summary>
    Private Sub m_ACTApp_CurrentCompanyListChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_ACTApp.CurrentCompanyListChanged

        If m_enabled = True Then
            m_ACTApp.StatusBar.Panels(1).Text = companyOfCompany(m_ACTApp.ApplicationState.CurrentCompanyList.Count, m_ACTFramework.Companies.GetCompanies(m_ACTApp.ApplicationState.CurrentCompanyList.SortCriteria).Count)
        End If

    End Sub

    ''' <summary>
    ''' Gate called by every scan with the number of selected items; True lets the action go on.
    ''' Blocked and any unlisted mode refuse, Standard and Company always allow, and Demo allows at
    ''' most const_DemoCount items.
    ''' </summary>
    Private Function checkRegRules(ByVal lCount As Integer) As Boolean

        ' Demo limit: 5 selected items pass, 6 show the demo notice and return False.
        Dim const_DemoCount As Integer = 5

        Try
            ' RegistrierungsModus is read on every call, so a change of registration takes effect
            ' at the next action.
            Select Case m_Registration.RegistrierungsModus
                Case RegistrationMode.Blocked
                    checkRegRules = False

                Case (RegistrationMode.Standard), (RegistrationMode.Company)
                    checkRegRules = True

                Case RegistrationMode.Demo
                    If lCount <= const_DemoCount Then
                        checkRegRules = True
                    Else
                        MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.DemoHinweisACTPlus), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
                        checkRegRules = False
                    End If
                ' Any mode not named above is treated like Blocked.
                Case Else
                    checkRegRules = False
            End Select

        Catch ex As Exception
            ' An exception while checking counts as a refusal, so a failed check never lets the
            ' action run.
            MsgBox("Fehler bei der Function checkRegRules!" & vbCrLf & vbCrLf & ex.Message)
            checkRegRules = False

        End Try

    End Function

    ''' <summary>
    ''' Restricts the list to the selected rows: groups are shown through LookupGroups, while for
    ''' companies the current company list is replaced by the selection. Which branch runs depends
    ''' on the current view control's Name.
    ''' </summary>
    Private Sub mnuSearchSelected_Clicked(ByVal sender As Object, ByVal e As EventArgs)

        Try
            Dim mnuControl As System.Windows.Forms.Control
            mnuControl = getCurrentViewControl()

            ' A control whose name matches neither constant falls through and nothing happens.
            Select Case mnuControl.Name.ToString
                Case m_Res.GetTextConst(clRes.enmResTextConst.constGroupListView)

                    Dim mcGroupCriterias As SortCriteria()
                    mcGroupCriterias = m_ACTApp.ApplicationState.CurrentGroupList.SortCriteria
                    Dim oColumn As Act.Framework.MetaData.Column
                    ' Only the first sort criterion is used, so the current list must have at
                    ' least one; its property is cast to a group field descriptor to find the
                    ' backing column.
                    oColumn = m_ACTFramework.Lookups.GetCriteriaColumn(CType(mcGroupCriterias(0).Property, GroupFieldDescriptor)).Column
                    ' The column check applies only when compareVersion returns a negative value
                    ' for "9" against getACTVersion.
                    If compareVersion("9", getACTVersion) < 0 Then
                        If oColumn.ColumnType <> 0 Then
                            Dim Result As MsgBoxResult
                            Result = MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ACTPlusNotPhysicalField), MsgBoxStyle.YesNo)
                            ' For a sort column whose ColumnType is not 0, answering Yes cancels
                            ' the action and No goes ahead.
                            If Result = MsgBoxResult.Yes Then
                                Exit Sub
                            End If
                        End If
                    End If
                    Dim oSelectedGroups As GroupList
                    Try
                        ' Works only when the current view implements IProvideSelectedGroups; on
                        ' failure the action stops with a message.
                        oSelectedGroups = CType(m_ACTApp.CurrentView, IProvideSelectedGroups).GetSelectedGroups()
                    Catch ex As Exception
                        MsgBox("In der Funktion ""GetSelectedGroups"" ist ein Fehler aufgetreten. Vorgang wird abgebrochen." & vbCrLf & vbCrLf & ex.Message)
                        Exit Sub
                    End Try
                    ' The Demo limit is applied to the number of selected groups.
                    If checkRegRules(oSelectedGroups.Count) = True Then
                        m_ACTApp.UILookupManager.LookupGroups(oSelectedGroups)
                    End If

                Case m_Res.GetTextConst(clRes.enmResTextConst.constCompanyListView)
                    Dim mcCompanyCriterias As SortCriteria()
                    mcCompanyCriterias = m_ACTApp.ApplicationState.CurrentCompanyList.SortCriteria
                    Dim oColumn As Act.Framework.MetaData.Column
                    oColumn = m_ACTFramework.Lookups.GetCriteriaColumn(CType(mcCompanyCriterias(0).Property, CompanyFieldDescriptor)).Column
                    If compareVersion("9", getACTVersion) < 0 Then
                        If oColumn.ColumnType <> 0 Then
                            Dim Result As MsgBoxResult
                            Result = MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ACTPlusNotPhysicalField), MsgBoxStyle.YesNo)
                            If Result = MsgBoxResult.Yes Then
                                Exit Sub
                            End If
                        End If
                    End If
                    Dim oSelectedCompanies As CompanyList
                    Try
                        oSelectedCompanies = CType(m_ACTApp.CurrentView, IProvideSelectedCompanies).GetSelectedCompanies()
                    Catch ex As Exception
                        MsgBox("In der Funktion ""GetSelectedCompanies"" ist ein Fehler aufgetreten. Vorgang wird abgebrochen." & vbCrLf & vbCrLf & ex.ToString)
                        Exit Sub
                    End Try
                    If checkRegRules(oSelectedCompanies.Count) Then
                        ' Assigning the selection as the current list makes the company view show
                        ' only those companies.
                        m_ACTApp.ApplicationState.CurrentCompanyList = oSelectedCompanies
                    End If

            End Select

        Catch ex As Exception
            MsgBox("Fehler bei der Methode mnuSearchSelected_Clicked!" & vbCrLf & vbCrLf & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Runs the same sort-column check as the selected search, then opens a modal status dialog in
    ''' searchNotSelected mode with this instance as its parent. The dialog is removed from the
    ''' owned forms and disposed once ShowDialog returns, whether or not a scan ran.
    ''' </summary>
    Private Sub mnuSearchNotSelected_Clicked(ByVal sender As Object, ByVal e As EventArgs)

        Try
            Dim mnuControl As System.Windows.Forms.Control
            mnuControl = getCurrentViewControl()

            Select Case mnuControl.Name.ToString
                Case m_Res.GetTextConst(clRes.enmResTextConst.constGroupListView)
                    Dim mcGroupCriterias As SortCriteria()
                    mcGroupCriterias = m_ACTApp.ApplicationState.CurrentGroupList.SortCriteria
                    Dim oColumn As Act.Framework.MetaData.Column
                    oColumn = m_ACTFramework.Lookups.GetCriteriaColumn(CType(mcGroupCriterias(0).Property, GroupFieldDescriptor)).Column
                    If compareVersion("9", getACTVersion) < 0 Then
                        If oColumn.ColumnType <> 0 Then
                            Dim Result As MsgBoxResult
                            Result = MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ACTPlusNotPhysicalField), MsgBoxStyle.YesNo)
                            If Result = MsgBoxResult.Yes Then
                                Exit Sub
                            End If
                        End If
                    End If

                Case m_Res.GetTextConst(clRes.enmResTextConst.constCompanyListView)
                    Dim mcCompanyCriterias As SortCriteria()
                    mcCompanyCriterias = m_ACTApp.ApplicationState.CurrentCompanyList.SortCriteria
                    Dim oColumn As Act.Framework.MetaData.Column
                    oColumn = m_ACTFramework.Lookups.GetCriteriaColumn(CType(mcCompanyCriterias(0).Property, CompanyFieldDescriptor)).Column
                    If compareVersion("9", getACTVersion) < 0 Then
                        If oColumn.ColumnType <> 0 Then
                            Dim Result As MsgBoxResult
                            Result = MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ACTPlusNotPhysicalField), MsgBoxStyle.YesNo)
                            If Result = MsgBoxResult.Yes Then
                                Exit Sub
                            End If
                        End If
                    End If
            End Select

            ' The dialog is opened even when the control name matches neither case, because the
            ' Select has no Else.
            Dim Status2 As New frmStatusACTPlus2
            Status2.statusParent = Me
            Status2.Mode = frmStatusACTPlus2.enmMode.searchNotSelected
            m_ACTApp.AddOwnedForm(Status2)
            Status2.ShowDialog(m_ACTApp)
            m_ACTApp.RemoveOwnedForm(Status2)
            Status2.Dispose()


        Catch ex As Exception
            MsgBox("Fehler bei der Methode mnuSearchNotSelected_Clicked!" & vbCrLf & vbCrLf & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Tags every entry of the current group or company list that is not in the selection and then
    ''' shows only the tagged entries. Progress and the running hit count go to the dialog passed
    ''' in, and the dialog is closed before the result is shown.
    ''' </summary>
    Public Sub searchNotSelected(ByVal Status2 As frmStatusACTPlus2)
        Try
            Dim mnuControl As System.Windows.Forms.Control
            mnuControl = getCurrentViewControl()

            Dim Index As Integer

            ' As in the click handlers, the current view control's Name picks the group or company
            ' branch.
            Select Case mnuControl.Name.ToString
                Case m_Res.GetTextConst(clRes.enmResTextConst.constGroupListView)
                    Dim oSelectedGroups As GroupList
                    Dim oGroups As GroupList
                    Dim oGroup As Group
                    Try
                        oSelectedGroups = CType(m_ACTApp.CurrentView, IProvideSelectedGroups).GetSelectedGroups()
                    Catch ex As Exception
                        MsgBox("In der Funktion ""GetSelectedGroups"" ist ein Fehler aufgetreten. Vorgang wird abgebrochen." & vbCrLf & vbCrLf & ex.Message)
                        Exit Sub
                    End Try
                    ' A refused registration closes the dialog here, because the caller is still
                    ' waiting in ShowDialog.
                    If checkRegRules(oSelectedGroups.Count) = False Then
                        Status2.Close()
                        Exit Sub
                    End If
                    oGroups = m_ACTApp.ApplicationState.CurrentGroupList
                    ' Old tags are cleared first so that only this pass's hits are collected.
                    oGroups.TaggedItems.Clear()
                    Status2.pbGroup.Minimum = 0
                    ' Maximum equals the entry count and Value runs from 1 to that count, e.g. 1
                    ' to 10 for ten groups, so the bar never exceeds its range.
                    Status2.pbGroup.Maximum = oGroups.Count
                    Dim lCount As Integer = 0
                    For Index = 0 To m_ACTApp.ApplicationState.CurrentGroupList.Count - 1
                        oGroup = CType(m_ACTApp.ApplicationState.CurrentGroupList.GetMutableEntity(Index), Act.Framework.Groups.Group)
                        lCount += 1
                        Status2.lblGroup.Text = String.Format("{0} von {1} Gruppen", lCount, Status2.pbGroup.Maximum)
                        Status2.pbGroup.Value = lCount
                        ' Traced: with 10 groups listed and 3 selected, the 7 others are tagged
                        ' and the label ends at "7 Gruppen gefunden".
                        If oSelectedGroups.Contains(oGroup) = False Then
                            oGroups.TaggedItems.Add(oGroup.ID)
                            Status2.lblCount.Text = String.Format("{0} gefunden", singularPlural(oGroups.TaggedItems.Count, "Gruppe", "Gruppen"))
                        End If
                        ' DoEvents lets the modal dialog repaint its label and bar during the
                        ' loop.
                        Application.DoEvents()
                    Next
                    Status2.Close()
                    ' GetTaggedGroups builds a list from the tagged IDs with the current sort
                    ' criteria, and LookupGroups shows it.
                    m_ACTApp.UILookupManager.LookupGroups(m_ACTFramework.Groups.GetTaggedGroups(m_ACTApp.ApplicationState.CurrentGroupList.SortCriteria, oGroups))

                Case m_Res.GetTextConst(clRes.enmResTextConst.constCompanyListView)
                    Dim oSelectedCompanies As CompanyList
                    Dim oCompanies As CompanyList
                    Dim oCompany As Company
                    Try
                        oSelectedCompanies = CType(m_ACTApp.CurrentView, IProvideSelectedCompanies).GetSelectedCompanies()
                    Catch ex As Exception
                        MsgBox("In der Funktion ""GetSelectedCompanies"" ist ein Fehler aufgetreten. Vorgang wird abgebrochen." & vbCrLf & vbCrLf & ex.Message)
                        Exit Sub
                    End Try
                    If checkRegRules(oSelectedCompanies.Count) = False Then
                        Status2.Close()
                        Exit Sub
                    End If
                    oCompanies = m_ACTApp.ApplicationState.CurrentCompanyList
                    oCompanies.TaggedItems.Clear()
                    Status2.pbGroup.Minimum = 0
                    Status2.pbGroup.Maximum = oCompanies.Count
                    Dim lCount As Integer = 0
                    For Index = 0 To m_ACTApp.ApplicationState.CurrentCompanyList.Count - 1
                        oCompany = CType(m_ACTApp.ApplicationState.CurrentCompanyList.GetMutableEntity(Index), Act.Framework.Companies.Company)
                        lCount += 1
                        Status2.lblGroup.Text = String.Format("{0} von {1} Firmen", lCount, Status2.pbGroup.Maximum)
                        Status2.pbGroup.Value = lCount
                        If oSelectedCompanies.Contains(oCompany) = False Then
                            oCompanies.TaggedItems.Add(oCompany.ID)
                            Status2.lblCount.Text = String.Format("{0} gefunden", singularPlural(oCompanies.TaggedItems.Count, "Firma", "Firmen"))
                        End If
                        Application.DoEvents()
                    Next
                    Status2.Close()
                    ' For companies the tagged result replaces the current company list directly
                    ' rather than going through the lookup manager.
                    m_ACTApp.ApplicationState.CurrentCompanyList = m_ACTFramework.Companies.GetTaggedCompanies(m_ACTApp.ApplicationState.CurrentCompanyList.SortCriteria, oCompanies)
            End Select
        Catch ex As Exception
            MsgBox("Fehler bei der Methode searchNotSelected!" & vbCrLf & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the first company sort column like the other handlers, then opens the modal status
    ''' dialog in getContactsCompany mode. The registration check happens later, inside
    ''' getContactsCompany.
    ''' </summary>
    Private Sub mnuGetContactsCompany_Clicked(ByVal sender As Object, ByVal e As EventArgs)

        Try
            Dim mcCompanyCriterias As SortCriteria()
            mcCompanyCriterias = m_ACTApp.ApplicationState.CurrentCompanyList.SortCriteria
            Dim oColumn As Act.Framework.MetaData.Column
            oColumn = m_ACTFramework.Lookups.GetCriteriaColumn(CType(mcCompanyCriterias(0).Property, CompanyFieldDescriptor)).Column
            If compareVersion("9", getACTVersion) < 0 Then
                If oColumn.ColumnType <> 0 Then
                    Dim Result As MsgBoxResult
                    Result = MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ACTPlusNotPhysicalField), MsgBoxStyle.YesNo)
                    If Result = MsgBoxResult.Yes Then
                        Exit Sub
                    End If
                End If
            End If
            ' The dialog gets this instance and a mode; getContactsCompany takes such a dialog as
            ' its parameter.
            Dim Status1 As New frmStatusACTPlus1
            Status1.statusParent = Me
            Status1.Mode = frmStatusACTPlus1.enmMode.getContactsCompany
            m_ACTApp.AddOwnedForm(Status1)
            Status1.ShowDialog(m_ACTApp)
            m_ACTApp.RemoveOwnedForm(Status1)
            Status1.Dispose()

        Catch ex As Exception
            MsgBox("Fehler bei der Methode mnuGetContactsCompany_Clicked!" & vbCrLf & vbCrLf & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Walks every contact of every selected company and gathers each contact ID once, even when a
    ''' contact appears under several companies. The IDs are tagged on the current contact list,
    ''' looked up with the contact sort criteria, and the contact list view is shown.
    ''' </summary>
    Public Sub getContactsCompany(ByVal Status1 As frmStatusACTPlus1)
        'Die Funktion durchsucht alle Firmen in der Firmenliste 
        'und alle Kontakte in den Firmen nach neuen und fügt alle neuen 
        'Kontakte zur globalen Kontaktliste hinzu

        Dim cList As ContactList
        ' An upper bound of -1 gives an empty array with Length 0, so the duplicate scan starts
        ' with nothing to compare against.
        Dim aContactIDs(-1) As Guid
        Dim iCompareCounter As Integer
        Dim found As Boolean
        Try

            Dim oSelectedCompanies As CompanyList
            Try
                oSelectedCompanies = CType(m_ACTApp.CurrentView, IProvideSelectedCompanies).GetSelectedCompanies()
            Catch ex As Exception
                MsgBox("In der Funktion ""GetSelectedCompanies"" ist ein Fehler aufgetreten. Vorgang wird abgebrochen." & vbCrLf & vbCrLf & ex.Message)
                Exit Sub
            End Try
            ' The Demo limit counts selected companies, not the contacts they contain.
            If checkRegRules(oSelectedCompanies.Count) = False Then Exit Sub
            cList = m_ACTApp.ApplicationState.CurrentContactList
            ' Clearing the tags first ensures the final lookup contains only contacts found by
            ' this run.
            cList.TaggedItems.Clear()

            Status1.pbGroup.Minimum = 0
            Status1.pbGroup.Maximum = oSelectedCompanies.Count
            Dim CompanyCounter As Integer = 0

            For iCounter As Integer = 0 To oSelectedCompanies.Count - 1
                Dim actCompany As Company = CType(oSelectedCompanies.GetMutableEntity(iCounter), Company)
                CompanyCounter += 1
                Status1.lblGroup.Text = String.Format("{0} von {1} Firmen", CompanyCounter, Status1.pbGroup.Maximum)
                Status1.pbGroup.Value = CompanyCounter

                Status1.pbContact.Minimum = 0
                ' The contact bar is reset for each company, so it shows progress within the
                ' current company while pbGroup shows progress across companies.
                Status1.pbContact.Maximum = actCompany.GetContacts(m_ACTApp.ApplicationState.CurrentContactList.SortCriteria).Count
                Dim lCount As Integer = 0
                For i As Integer = 0 To actCompany.GetContacts(m_ACTApp.ApplicationState.CurrentContactList.SortCriteria).Count - 1
                    Dim actContact As Contact = CType(actCompany.GetContacts(m_ACTApp.ApplicationState.CurrentContactList.SortCriteria).GetMutableEntity(i), Contact)
                    lCount += 1
                    Status1.lblContact.Text = String.Format("{0} von {1} Kontakten", lCount, Status1.pbContact.Maximum)
                    Status1.pbContact.Value = lCount
                    ' The label shows how many unique IDs were gathered before the current contact
                    ' is added.
                    Status1.lblCount.Text = String.Format("{0} gefunden", singularPlural(aContactIDs.Length, "Kontakt", "Kontakte"))
                    Application.DoEvents()
                    ' bCancel is read right after DoEvents so that a cancel click during the loop
                    ' is seen; leaving here skips the tagging and the lookup and leaves the
                    ' contact list tags cleared.
                    If Status1.bCancel = True Then
                        Exit Sub
                    End If
                    found = False
                    ' Linear search of the IDs gathered so far; Exit For stops at the first match.
                    For iCompareCounter = 0 To aContactIDs.Length - 1
                        If actContact.ID = aContactIDs(iCompareCounter) Then
                            found = True
                            Exit For
                        End If
                    Next
                    If found = False Then
                        ' Grows the array by one element while keeping its contents, then stores
                        ' the new ID in the last slot. Traced: companies A {c1, c2} and B {c2, c3}
                        ' give [c1, c2, c3], with c2 skipped the second time.
                        ReDim Preserve aContactIDs(aContactIDs.Length)
                        aContactIDs(aContactIDs.Length - 1) = actContact.ID
                    End If
                Next
            Next
            ' The array already holds no duplicates; AddRangeUnique is given all of them at once
            ' after the loops.
            cList.TaggedItems.AddRangeUnique(aContactIDs)
            ' The lookup uses the same contact sort criteria that the loops used to read each
            ' company's contacts.
            m_ACTApp.UILookupManager.LookupContactsSelected(m_ACTApp.ApplicationState.CurrentContactList.SortCriteria, cList)
            m_ACTApp.UIContactManager.ShowListView()
        Catch ex As Exception
            MsgBox("Fehler bei der Methode getContactsCompany!" & vbCrLf & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Group counterpart of mnuGetContactsCompany_Clicked: same first-sort-column check, then the
    ''' modal status dialog in getContactsGroup mode.
    ''' </summary>
    Private Sub mnuGetContactsGroup_Clicked(ByVal sender As Object, ByVal e As EventArgs)

        Try
            Dim mcGroupCriterias As SortCriteria()
            mcGroupCriterias = m_ACTApp.ApplicationState.CurrentGroupList.SortCriteria
            Dim oColumn As Act.Framework.MetaData.Column
            oColumn = m_ACTFramework.Lookups.GetCriteriaColumn(CType(mcGroupCriterias(0).Property, GroupFieldDescriptor)).Column
            If compareVersion("9", getACTVersion) < 0 Then
                If oColumn.ColumnType <> 0 Then
                    Dim Result As MsgBoxResult
                    Result = MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ACTPlusNotPhysicalField), MsgBoxStyle.YesNo)
                    If Result = MsgBoxResult.Yes Then
                        Exit Sub
                    End If
                End If
            End If
            Dim Status1 As New frmStatusACTPlus1
            Status1.statusParent = Me
            Status1.Mode = frmStatusACTPlus1.enmMode.getContactsGroup
            m_ACTApp.AddOwnedForm(Status1)
            Status1.ShowDialog(m_ACTApp)
            m_ACTApp.RemoveOwnedForm(Status1)
            Status1.Dispose()

        Catch ex As Exception
            MsgBox("Fehler bei der Methode mnuGetContactsGroup_Clicked!" & vbCrLf & vbCrLf & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Same gathering as getContactsCompany, but walking the contacts of each selected group; a
    ''' contact in several groups is tagged once.
    ''' </summary>
    Public Sub getContactsGroup(ByVal Status1 As frmStatusACTPlus1)
        'Die Funktion durchsucht alle Gruppen in der Gruppenliste 
        'und alle Kontakte in den Gruppen nach neuen und fügt alle neuen 
        'Kontakte zur globalen Kontaktliste hinzu

        Dim cList As ContactList
        ' Starts empty (Length 0); each newly seen contact ID is added here, so its Length is the
        ' running unique count.
        Dim aContactIDs(-1) As Guid
        Dim iCompareCounter As Integer
        Dim found As Boolean
        Try

            Dim oSelectedGroups As GroupList
            Try
                oSelectedGroups = CType(m_ACTApp.CurrentView, IProvideSelectedGroups).GetSelectedGroups()
            Catch ex As Exception
                MsgBox("In der Funktion ""GetSelectedGroups"" ist ein Fehler aufgetreten. Vorgang wird abgebrochen." & vbCrLf & vbCrLf & ex.Message)
                Exit Sub
            End Try
            ' The Demo limit counts selected groups.
            If checkRegRules(oSelectedGroups.Count) = False Then Exit Sub
            cList = m_ACTApp.ApplicationState.CurrentContactList
            cList.TaggedItems.Clear()

            Status1.pbGroup.Minimum = 0
            Status1.pbGroup.Maximum = oSelectedGroups.Count
            Dim lCount As Integer = 0

            ' lCount tracks groups for pbGroup and lCount2 tracks contacts within the current
            ' group for pbContact.
            For iCounter As Integer = 0 To oSelectedGroups.Count - 1
                Dim actGroup As Group = CType(oSelectedGroups.GetMutableEntity(iCounter), Group)
                lCount += 1
                Status1.lblGroup.Text = String.Format("{0} von {1} Gruppen", lCount, Status1.pbGroup.Maximum)
                Status1.pbGroup.Value = lCount

                Status1.pbContact.Minimum = 0
                Status1.pbContact.Maximum = actGroup.GetContacts(m_ACTApp.ApplicationState.CurrentContactList.SortCriteria).Count
                Dim lCount2 As Integer = 0
                ' The loop bound comes from the contact count taken with the current contact sort
                ' criteria, the same value given to pbContact.Maximum just above.
                For i As Integer = 0 To actGroup.GetContacts(m_ACTApp.ApplicationState.CurrentContactList.SortCriteria).Count - 1
                    Dim actContact As Contact = CType(actGroup.GetContacts(m_ACTApp.ApplicationState.CurrentContactList.SortCriteria).GetMutableEntity(i), Contact)
                    lCount2 += 1
                    Status1.lblContact.Text = String.Format("{0} von {1} Kontakten", lCount2, Status1.pbContact.Maximum)
                    Status1.pbContact.Value = lCount2
                    Status1.lblCount.Text = String.Format("{0} gefunden", singularPlural(aContactIDs.Length, "Kontakt", "Kontakte"))
                    Application.DoEvents()
                    ' Cancelling ends the scan before any contact is tagged or looked up.
                    If Status1.bCancel = True Then
                        Exit Sub
                    End If
                    found = False
                    For iCompareCounter = 0 To aContactIDs.Length - 1
                        If actContact.ID = aContactIDs(iCompareCounter) Then
                            found = True
                            Exit For
                        End If
                    Next
                    If found = False Then
                        ' Same grow-by-one step as in getContactsCompany: the new ID goes into the
                        ' last slot of the enlarged array.
                        ReDim Preserve aContactIDs(aContactIDs.Length)
                        aContactIDs(aContactIDs.Length - 1) = actContact.ID
                    End If
                Next
            Next
            ' Tags the collected IDs, looks them up and switches to the contact list view, just as
            ' the company version does.
            cList.TaggedItems.AddRangeUnique(aContactIDs)
            m_ACTApp.UILookupManager.LookupContactsSelected(m_ACTApp.ApplicationState.CurrentContactList.SortCriteria, cList)
            m_ACTApp.UIContactManager.ShowListView()
        Catch ex As Exception
            MsgBox("Fehler bei der Methode GetContactsGroup_Clicked!" & vbCrLf & vbCrLf & ex.Message)
        End Try
    End Sub

#End Region

End Class
End Namespace

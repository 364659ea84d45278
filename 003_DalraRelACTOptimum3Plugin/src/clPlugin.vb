' Base class for plugins that run inside the Act application (Act.UI and Act.Framework), with
' helpers that derived plugins call once m_ACTApp, m_ACTFramework and m_Res have been assigned.
' Menu helpers find explorer command-bar entries by URN string and WinForms context-menu entries
' by their text, and either replace or skip entries that already exist. Lookup helpers turn a tree
' of LookupCriteriaUnit and LookupCriteriaItem objects into a flat Criteria array with parenthesis
' counts. getLookup runs that array for contacts, groups or companies, and showLookupInACT or
' getListFromLookup then shows or returns the matching records. An AssemblyResolve handler on the
' current application domain loads missing assemblies from extra folders that a derived class
' supplies, and compareVersion ranks dotted version strings.
Imports System.IO
Imports Act.Common
Imports Act.UI
Imports Act.Framework.Lookups
Imports Act.Common.Picklist

Imports System.Runtime.Remoting
Imports System.Runtime.Serialization.Formatters

''' <summary>
''' MustInherit, so it is only used through a derived plugin class. That class fills the public
''' fields below, and the Protected members act as its toolbox for menus and lookups.
''' </summary>
Public MustInherit Class clPlugin
    'Funktionen, die für Obj-Listen zur Lookup-Selection benötigt werden
    Public m_Registration As clRegistration
    ''' <summary>
    ''' Needed by getRegionName and getRegionListName, which read localized texts from it. Both fail
    ''' if it is still Nothing.
    ''' </summary>
    Public m_Res As clRes
    ''' <summary>
    ''' Every menu, view and lookup-display helper in this class dereferences this field without a
    ''' Nothing check, except getACTVersion. It must be assigned before any of them runs. WithEvents
    ''' lets derived classes handle its events.
    ''' </summary>
    Public WithEvents m_ACTApp As Act.UI.ActApplication = Nothing
    ''' <summary>
    ''' Used by getLookup to run lookups, so it must be set before getLookup is called.
    ''' buildLookupCriteria instead takes the framework as an argument.
    ''' </summary>
    Public WithEvents m_ACTFramework As Act.Framework.ActFramework = Nothing
    ''' <summary>
    ''' Declared WithEvents so that the Handles clause on m_MainDomain_AssemblyResolve attaches to
    ''' the current domain's AssemblyResolve event as soon as each instance is constructed. Each
    ''' plugin instance therefore registers its own handler.
    ''' </summary>
    Private WithEvents m_MainDomain As AppDomain = AppDomain.CurrentDomain
    'Die Pfade, in denen RemoteSuite und Location-Info.dll zu finden sind:
    Protected m_aExtraResolveFolders() As String = Nothing

    ''' <summary>
    ''' Sucht die aktuell vom Benutzer geöffnete Ansicht auf dem Explorer.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function getCurrentViewControl() As Control
        Try
            Dim control1 As Control
            Dim control2 As Control
            Dim TypeOfView As String
            ' TypeName gives the class name of the current view object. The loop below returns the
            ' first control whose Name equals that class name. If nothing matches, the function
            ' falls through and returns Nothing.
            TypeOfView = TypeName(m_ACTApp.CurrentView)
            For Each control1 In m_ACTApp.Controls
                For Each control2 In control1.Controls
                    ' Only controls exactly two levels below the application window are compared.
                    ' The top level and deeper levels are never checked.
                    If control2.Name.ToString = TypeOfView Then
                        Return control2
                    End If
                Next
            Next
        Catch excError As Exception
            ' The error is shown to the user and swallowed, so callers get Nothing in the same way
            ' as for "not found".
            MsgBox("Fehler bei der Function getCurrentViewControl!" & vbNewLine & vbNewLine & excError.Message)
        End Try
    End Function

    ''' <summary>
    ''' Such das ContextMenu des angegebenen Controls.
    ''' Ist das Control selbst nicht belegt wird in den Sub-Contorols gesucht.
    ''' </summary>
    ''' <param name="Control"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function getContextMenu(ByRef Control As Control) As ContextMenu
        Try
            ' Search order: the control's own menu first. Then each direct child, with that
            ' child's own children checked right after it and before the next sibling. The first
            ' menu found wins. If there is none, or after an error, the result is Nothing.
            If Control.ContextMenu Is Nothing Then
                For Each co1 As Control In Control.Controls
                    If Not co1.ContextMenu Is Nothing Then
                        Return co1.ContextMenu
                    End If
                    ' The search stops two levels down. Menus attached deeper in the control tree
                    ' are not found.
                    For Each co2 As Control In co1.Controls
                        If Not co2.ContextMenu Is Nothing Then
                            Return co2.ContextMenu
                        End If
                    Next
                Next
            Else
                Return Control.ContextMenu
            End If
        Catch excError As Exception
            MsgBox("Fehler bei der Function getContextMenu!" & vbNewLine & vbNewLine & excError.Message)
        End Try
    End Function

    ''' <summary>
    ''' Fügt dem übergebenen ContextMenu ein Menüpunkt hinzu
    ''' </summary>
    ''' <param name="ContextMenu1"></param>
    ''' <param name="Text1"></param>
    ''' <param name="OnClickEvent"></param>
    ''' <param name="Icon"></param>
    ''' <param name="Index"></param>
    ''' <remarks></remarks>
    Protected Sub createContextMenuItem(ByVal ContextMenu1 As ContextMenu, ByVal Text1 As String, ByVal OnClickEvent As System.EventHandler, ByVal Icon As Icon, ByVal Index As Integer)
        Try
            Dim isin As Boolean
            Dim MenuItem1 As MenuItem
            Dim mnuBild As New Act.Shared.Windows.Forms.MenuImage

            ' A fresh image list holding only this one icon is built for every call, and the
            ' string "0" is passed to SetMenuImage as the image reference.
            mnuBild.ImageList = New ImageList
            mnuBild.ImageList.Images.Add(Icon)

            isin = False
            MenuItem1 = New MenuItem(Text1, OnClickEvent)
            ' Duplicates are detected only by menu text. If the text is already present, nothing
            ' is changed: the existing item keeps its old handler and position, and the new
            ' MenuItem is discarded.
            For Each menuitem2 As MenuItem In ContextMenu1.MenuItems
                If menuitem2.Text = MenuItem1.Text Then
                    isin = True
                    Exit For
                End If
            Next
            If isin = False Then
                ContextMenu1.MenuItems.Add(MenuItem1)
                ' Index is set only after Add, once the item belongs to ContextMenu1's collection,
                ' which moves it to the requested position among its siblings.
                MenuItem1.Index = Index
                mnuBild.SetMenuImage(MenuItem1, "0")
            End If
        Catch excError As Exception
            ' Any exception, for example from a Nothing menu or icon, is reported in a message box
            ' and not passed to the caller.
            MsgBox("Fehler bei der Methode createContextMenuItem!" & vbNewLine & vbNewLine & excError.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Entfernt einen MenuItem über den Text aus einem ContexMenu
    ''' </summary>
    ''' <param name="ContextMenu1"></param>
    ''' <param name="Text1"></param>
    ''' <remarks></remarks>
    Protected Sub removeContextMenuItem(ByVal ContextMenu1 As ContextMenu, ByVal Text1 As String)
        Try
            Dim MenuItem1 As MenuItem
            For Each MenuItem1 In ContextMenu1.MenuItems
                If MenuItem1.Text = Text1 Then
                    ' Only the first item with matching text is removed. Leaving the method right
                    ' after Remove also keeps the For Each loop from continuing over a collection
                    ' that has just changed.
                    ContextMenu1.MenuItems.Remove(MenuItem1)
                    Exit Sub
                End If
            Next

        Catch excError As Exception
            ' An exception is shown in a message box and not passed on. A menu without a matching
            ' text is left as it was.
            MsgBox("Fehler bei der Methode createContextMenuItem!" & vbNewLine & vbNewLine & excError.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Dient zum einfügen eines Menüs über die URN-Adresse
    ''' </summary>
    ''' <param name="URNDestination">URN des Ziels 
    ''' </param>
    ''' <param name="URNMenu">Eigene URN, die verwendet wird um das Menü anschließend wieder zu löschen oder wieder zu erreichen.
    ''' </param>
    ''' <param name="MenuText">Normaler Menütext des neuen Menüs </param>
    ''' <param name="MenuHandler">Routine, die beim anklicken des Menüs ausgeführt werden soll</param>
    ''' <param name="Position">Position in der Liste, defaultmäßig hinten anfügen(-1)</param>
    ''' <param name="MenuToolTip">Hilfetext zum Menü</param>
    ''' <param name="MenuIcon">Icon-Bild, das dem Menü zugewiesen werden soll.</param>
    ''' <param name="HasSeperator">Trenn-Linie vor dem Men. Optional.</param>
    ''' <param name="ShortcutKey">Tastenkombination als Alernative zum klick</param>
    ''' <remarks></remarks>
    Protected Sub createMenuItem(ByVal URNDestination As String, ByVal URNMenu As String, ByVal MenuText As String, ByVal MenuToolTip As String, ByVal MenuHandler As System.EventHandler, Optional ByVal Position As Integer = -1, Optional ByRef MenuIcon As Drawing.Icon = Nothing, Optional ByVal ShortcutKey() As Keys = Nothing, Optional ByVal HasSeperator As Boolean = False)
        Dim BarControl1 As Act.UI.Core.CommandBarControl
        Dim BarControl2 As Act.UI.Core.CommandBarButton
        Dim i As Integer
        'Zielmenü ermitteln
        BarControl1 = m_ACTApp.Explorer.CommandBarCollection.GetBarControl(URNDestination)

        ' If the target bar control is not found, the user gets a message and nothing is added.
        If Not BarControl1 Is Nothing Then
            ' i starts at 0 as an Integer default. The loop keeps removing controls registered
            ' under URNMenu until the lookup finds none. The cap of 10 rounds ends the loop even
            ' if the lookup keeps returning a control.
            Do Until m_ACTApp.Explorer.CommandBarCollection.GetBarControl(URNMenu) Is Nothing Or i = 10
                'Vorher alte Button evtl. entfernen
                Me.removeMenuItem(URNMenu)
                i += 1
            Loop
            'Adress-Menü hinzufügen
            BarControl2 = New Act.UI.Core.CommandBarButton(MenuText, MenuToolTip, MenuHandler, URNMenu, "")
            ' Without an icon the button is switched to text-only display. With an icon the
            ' display style is left at the button's default.
            If MenuIcon Is Nothing Then
                BarControl2.DisplayStyle = Act.UI.Core.CommandBarControl.ItemDisplayStyle.TEXT
            Else
                BarControl2.Icon = MenuIcon
            End If
            BarControl2.HasSeparator = HasSeperator
            ' A negative Position, including the default -1, appends the button at the end.
            ' Otherwise it is inserted at that position in the target's sub-items.
            If Position < 0 Then
                BarControl1.AddSubItem(BarControl2)
            Else
                BarControl1.AddSubItem(BarControl2, Position)
            End If
            ' Shortcut keys are set only when an array is passed, and only after the button has
            ' been added to its bar. getShortcutKeys builds such an array from separate arguments.
            If ShortcutKey Is Nothing = False Then
                BarControl2.ShortcutKeys = ShortcutKey
            End If
        Else
            MsgBox(String.Format("Fehler: Das Menü mit der URN [{0}] wurde nicht gefunden." & vbNewLine & _
                  "Daher kann der Menüeintrag [{1}] nicht eingefügt werden.", URNDestination, MenuText), MsgBoxStyle.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Fügt den Menüpunkt nur hinzu, wenn er noch nicht existiert.
    ''' </summary>
    ''' <param name="URNDestination"></param>
    ''' <param name="URNMenu"></param>
    ''' <param name="MenuText"></param>
    ''' <param name="MenuToolTip"></param>
    ''' <param name="MenuHandler"></param>
    ''' <param name="Position"></param>
    ''' <param name="MenuIcon"></param>
    ''' <param name="ShortcutKey"></param>
    ''' <param name="HasSeperator"></param>
    ''' <remarks></remarks>
    Protected Sub checkMenuItem(ByVal URNDestination As String, ByVal URNMenu As String, ByVal MenuText As String, ByVal MenuToolTip As String, ByVal MenuHandler As System.EventHandler, Optional ByVal Position As Integer = -1, Optional ByRef MenuIcon As Drawing.Icon = Nothing, Optional ByVal ShortcutKey() As Keys = Nothing, Optional ByVal HasSeperator As Boolean = False)
        Dim BarControl1 As Act.UI.Core.CommandBarControl
        Dim BarControl2 As Act.UI.Core.CommandBarButton

        'Zielmenü ermitteln
        BarControl1 = m_ACTApp.Explorer.CommandBarCollection.GetBarControl(URNDestination)

        If Not BarControl1 Is Nothing Then

            ' Unlike createMenuItem, an entry that already exists under URNMenu is left untouched:
            ' its text, handler, icon and shortcuts are not updated. This makes repeated calls
            ' idempotent.
            If Not m_ACTApp.Explorer.CommandBarCollection.GetBarControl(URNMenu) Is Nothing Then
                Exit Sub
            End If
            'Adress-Menü hinzufügen
            BarControl2 = New Act.UI.Core.CommandBarButton(MenuText, MenuToolTip, MenuHandler, URNMenu, "")
            If MenuIcon Is Nothing Then
                BarControl2.DisplayStyle = Act.UI.Core.CommandBarControl.ItemDisplayStyle.TEXT
            Else
                BarControl2.Icon = MenuIcon
            End If
            BarControl2.HasSeparator = HasSeperator
            If Position < 0 Then
                BarControl1.AddSubItem(BarControl2)
            Else
                BarControl1.AddSubItem(BarControl2, Position)
            End If
            If ShortcutKey Is Nothing = False Then
                BarControl2.ShortcutKeys = ShortcutKey
            End If
        Else
            ' Same message as in createMenuItem when the target menu cannot be found; nothing is
            ' added.
            MsgBox(String.Format("Fehler: Das Menü mit der URN [{0}] wurde nicht gefunden." & vbNewLine & _
                  "Daher kann der Menüeintrag [{1}] nicht eingefügt werden.", URNDestination, MenuText), MsgBoxStyle.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Entfernt im Explorer/ContextMenü anhand der URN-Adresse einen menüpunkt.
    ''' Wird meisten nur dazu verwendet um in vorherige Instanzen evtl. Menüpunkte zu löschen
    ''' </summary>
    ''' <param name="URNMenu">Bei "createMenuItem" definierte URN des Menüpunktes</param>
    ''' <remarks></remarks>
    Protected Sub removeMenuItem(ByVal URNMenu As String)
        Dim barControl1 As Act.UI.Core.CommandBarControl
        'Menü ermitteln  
        barControl1 = m_ACTApp.Explorer.CommandBarCollection.GetBarControl(URNMenu)
        ' An unknown URN is ignored silently, so this can be called before creating an item
        ' without checking first.
        If Not barControl1 Is Nothing Then
            m_ACTApp.Explorer.CommandBarCollection.Remove(barControl1)
        End If
    End Sub
    ''' <summary>
    ''' Fügt einem Men' einen ShortCute hinzu
    ''' </summary>
    ''' <param name="URNMenu"></param>
    ''' <param name="ShortcutKey"></param>
    ''' <remarks></remarks>
    Protected Sub setMenuShortcut(ByVal URNMenu As String, ByVal ShortcutKey() As Keys)
        ' GetBarControl's result is used without a Nothing check. The URN must belong to an
        ' existing menu entry.
        Dim BarControl1 As Act.UI.Core.CommandBarControl = m_ACTApp.Explorer.CommandBarCollection.GetBarControl(URNMenu)
        BarControl1.ShortcutKeys = ShortcutKey
    End Sub
    ''' <summary>
    ''' Entfernt einen Shortcut eines Menüs
    ''' </summary>
    ''' <param name="URNMenu"></param>
    ''' <remarks></remarks>
    Protected Sub removeMenuShortcut(ByVal URNMenu As String)
        Dim BarControl1 As Act.UI.Core.CommandBarControl = m_ACTApp.Explorer.CommandBarCollection.GetBarControl(URNMenu)
        ' An empty Keys array clears all shortcuts of the entry. The entry itself must exist, as
        ' in setMenuShortcut.
        BarControl1.ShortcutKeys = New Keys() {}
    End Sub
    ''' <summary>
    ''' Prüft ob ein Menü bereits im Explorer existiert
    ''' </summary>
    ''' <param name="URN"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function menuItemExist(ByVal URN As String) As Boolean
        ' This checks only the control collection of the "Connected Menus" bar. It does not use
        ' GetBarControl, so entries under other bars are not seen here.
        Return Not m_ACTApp.Explorer.CommandBarCollection.Item("Connected Menus").ControlCollection.Item(URN) Is Nothing
    End Function
    ''' <summary>
    ''' Ermittelt ein Menü anhand seiner URN
    ''' </summary>
    ''' <param name="URN"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function getParentControlFromURN(ByVal URN As String) As String
        ' Cuts off the last "/" segment, so "a/b/c" gives "a/b". The URN must contain at least one
        ' "/": with none, LastIndexOf gives -1 and Substring throws.
        Return URN.Substring(0, URN.LastIndexOf("/"))
    End Function
    ''' <summary>
    ''' Such anhand einer übergebenen Liste von Shortcuts den entsprechenen Shortcut heraus
    ''' </summary>
    ''' <param name="Shortcutkey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function getShortcutKeys(ByVal ParamArray Shortcutkey() As Keys) As Keys()
        ' ParamArray collects the separate Keys arguments into one array. Callers can list keys
        ' inline when passing ShortcutKey to createMenuItem, checkMenuItem or setMenuShortcut.
        Return Shortcutkey
    End Function

    Protected Function GetMenuSettings(ByVal URNMenu As String) As clConfiguration.clMenuSettings
        Dim BarControl As Act.UI.Core.CommandBarControl
        Dim MenuSetting As New clConfiguration.clMenuSettings

        'Menü ermitteln  
        BarControl = m_ACTApp.Explorer.CommandBarCollection.GetBarControl(URNMenu)
        ' Copies the current shortcut keys of the menu entry into a new settings object. A missing
        ' entry yields an empty key array, never Nothing.
        If Not BarControl Is Nothing Then
            MenuSetting.ShortcutKeys = BarControl.ShortcutKeys
        Else
            MenuSetting.ShortcutKeys = New Keys() {}
        End If

        Return MenuSetting
    End Function

    ''' <summary>
    ''' Search modes read by getLookup. SucheErsetzen, Exported, ssmUndVerknuepft and ohneDialog all
    ''' run a replacing lookup there. SucheHinzufügen appends to the current result and
    ''' SucheEingrenzen narrows it.
    ''' </summary>
    Enum enmACTSuchModus
        SucheErsetzen = 0
        SucheHinzufügen = 1
        SucheEingrenzen = 2
        Exported = 3
        ssmUndVerknuepft = 4
        ohneDialog = 5
    End Enum

    ''' <summary>
    ''' Chooses the record type that getLookup, getField, getRegionName and getRegionListName work
    ''' on.
    ''' </summary>
    Enum enmRegion
        Contact = 0
        Group = 1
        Company = 2
    End Enum
    ''' <summary>
    ''' Erstellt eine LookupCriteria anhand der gegebenen Parameter
    ''' </summary>
    ''' <param name="LookupCriteria"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getLookup(ByVal lSuchOrt As enmRegion, ByVal lSuchArt As enmACTSuchModus, ByVal LookupCriteria() As Act.Framework.Lookups.Criteria) As Act.Framework.Lookups.Lookup
        ' Dispatches on region and then mode to the matching Lookups method. A combination not
        ' covered falls through and returns Nothing.
        Select Case lSuchOrt
            Case enmRegion.Contact
                Select Case lSuchArt
                    Case enmACTSuchModus.SucheErsetzen, enmACTSuchModus.Exported, enmACTSuchModus.ssmUndVerknuepft, enmACTSuchModus.ohneDialog
                        ' For contacts, the replacing lookup passes two extra True arguments that
                        ' the group and company variants do not take.
                        Return m_ACTFramework.Lookups.LookupContactsReplace(LookupCriteria, True, True)
                    Case enmACTSuchModus.SucheHinzufügen
                        ' Append and narrow combine the criteria with the query currently held in
                        ' the application state. Their result therefore depends on what the user
                        ' has open at call time.
                        Return m_ACTFramework.Lookups.LookupContactsAppend(LookupCriteria, m_ACTApp.ApplicationState.CurrentContactQuery)
                    Case enmACTSuchModus.SucheEingrenzen
                        Return m_ACTFramework.Lookups.LookupContactsNarrow(LookupCriteria, m_ACTApp.ApplicationState.CurrentContactQuery)
                End Select
            Case enmRegion.Group
                Select Case lSuchArt
                    Case enmACTSuchModus.SucheErsetzen, enmACTSuchModus.Exported, enmACTSuchModus.ssmUndVerknuepft, enmACTSuchModus.ohneDialog
                        Return m_ACTFramework.Lookups.LookupGroupsReplace(LookupCriteria)
                    Case enmACTSuchModus.SucheHinzufügen
                        Return m_ACTFramework.Lookups.LookupGroupsAppend(LookupCriteria, m_ACTApp.ApplicationState.CurrentGroupQuery)
                    Case enmACTSuchModus.SucheEingrenzen
                        Return m_ACTFramework.Lookups.LookupGroupsNarrow(LookupCriteria, m_ACTApp.ApplicationState.CurrentGroupQuery)
                End Select
            Case enmRegion.Company
                Select Case lSuchArt
                    Case enmACTSuchModus.SucheErsetzen, enmACTSuchModus.Exported, enmACTSuchModus.ssmUndVerknuepft, enmACTSuchModus.ohneDialog
                        Return m_ACTFramework.Lookups.LookupCompaniesReplace(LookupCriteria)
                    Case enmACTSuchModus.SucheHinzufügen
                        Return m_ACTFramework.Lookups.LookupCompaniesAppend(LookupCriteria, m_ACTApp.ApplicationState.CurrentCompanyQuery)
                    Case enmACTSuchModus.SucheEingrenzen
                        Return m_ACTFramework.Lookups.LookupCompaniesNarrow(LookupCriteria, m_ACTApp.ApplicationState.CurrentCompanyQuery)
                End Select
        End Select
    End Function

    'Geht die übergebene Such-Query durch und ermittelt alle Datensätze
    Public Function getListFromLookup(ByVal lookup As Act.Framework.Lookups.Lookup) As Act.Framework.MutableEntities.MutableEntityList
        ' The runtime type is matched by its exact full name string. An object of any other type,
        ' including a subclass of these three, falls through and returns Nothing.
        If lookup.GetType.ToString = "Act.Framework.Lookups.ContactLookup" Then
            Return CType(lookup, Act.Framework.Lookups.ContactLookup).GetContacts(Nothing)
        ElseIf lookup.GetType.ToString = "Act.Framework.Lookups.GroupLookup" Then
            Return CType(lookup, Act.Framework.Lookups.GroupLookup).GetGroups(Nothing)
        ElseIf lookup.GetType.ToString = "Act.Framework.Lookups.CompanyLookup" Then
            Return CType(lookup, Act.Framework.Lookups.CompanyLookup).GetCompanies(Nothing)
        End If
    End Function

    'Zeigt eine gegebenen Lookup in ACT bzw. im Explorer an.
    Public Function showLookupInACT(ByVal Lookup As Act.Framework.Lookups.Lookup) As Integer
        ' Result is -1 when the lookup is none of the three known types. Otherwise it is the
        ' number of matched records, computed once by fetching them.
        showLookupInACT = -1
        If Lookup.GetType.ToString = "Act.Framework.Lookups.ContactLookup" Then

            showLookupInACT = CType(Lookup, Act.Framework.Lookups.ContactLookup).GetContacts(Nothing).Count
            ' No match leaves the current view alone. Exactly one record opens the detail view,
            ' and two or more open the list view.
            Select Case showLookupInACT
                Case 0
                    'Nichts machen
                Case 1
                    m_ACTApp.UILookupManager.LookupContacts(CType(Lookup, Act.Framework.Lookups.ContactLookup), False)
                    m_ACTApp.UIContactManager.ShowDetailView()
                Case Else
                    m_ACTApp.UILookupManager.LookupContacts(CType(Lookup, Act.Framework.Lookups.ContactLookup), False)
                    m_ACTApp.UIContactManager.ShowListView()
            End Select

        ElseIf Lookup.GetType.ToString = "Act.Framework.Lookups.GroupLookup" Then

            showLookupInACT = CType(Lookup, Act.Framework.Lookups.GroupLookup).GetGroups(Nothing).Count
            Select Case showLookupInACT
                Case 0
                    'Nichts machen
                Case 1
                    ' For groups, the UI lookup gets the fetched group list rather than the lookup
                    ' object, so GetGroups runs again here after the count above.
                    m_ACTApp.UILookupManager.LookupGroups(CType(Lookup, Act.Framework.Lookups.GroupLookup).GetGroups(Nothing))
                    m_ACTApp.UIGroupManager.ShowDetailView()
                Case Else
                    m_ACTApp.UILookupManager.LookupGroups(CType(Lookup, Act.Framework.Lookups.GroupLookup).GetGroups(Nothing))
                    m_ACTApp.UIGroupManager.ShowListView()
            End Select

        ElseIf Lookup.GetType.ToString = "Act.Framework.Lookups.CompanyLookup" Then

            showLookupInACT = CType(Lookup, Act.Framework.Lookups.CompanyLookup).GetCompanies(Nothing).Count
            Select Case showLookupInACT
                Case 0
                    'Nichts machen
                Case 1
                    m_ACTApp.UILookupManager.LookupCompanies(CType(Lookup, Act.Framework.Lookups.CompanyLookup), False)
                    m_ACTApp.UICompanyManager.ShowDetailView()
                Case Else
                    m_ACTApp.UILookupManager.LookupCompanies(CType(Lookup, Act.Framework.Lookups.CompanyLookup), False)
                    m_ACTApp.UICompanyManager.ShowListView()
            End Select
        End If
    End Function

    ''' <summary>
    ''' This uses the passed application, not the member m_ACTApp. An unmatched region gives
    ''' Nothing.
    ''' </summary>
    Public Function getField(ByRef ACTApp As Act.UI.ActApplication, ByVal lRegion As enmRegion, ByVal sField As String) As Act.Framework.MutableEntities.MutableEntityFieldDescriptor
        Select Case lRegion
            Case enmRegion.Contact
                Return ACTApp.ActFramework.Contacts.GetContactFieldDescriptor(sField, True)
            Case enmRegion.Group
                Return ACTApp.ActFramework.Groups.GetGroupFieldDescriptor(sField, True)
            Case enmRegion.Company
                Return ACTApp.ActFramework.Companies.GetCompanyFieldDescriptor(sField, True)
        End Select
    End Function
    ''' <summary>
    ''' Entfernt einen bestimmten Eintrage aus einer String()-Liste
    ''' </summary>
    ''' <param name="array">String()-Liste</param>
    ''' <param name="item">Wert der entfernt werden soll.
    ''' Bei Nothing werden alle Nothing-Werte entfern.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function removeItem(ByVal array() As String, ByVal item As String) As String()
        ' A Nothing array gives Nothing.
        If array Is Nothing Then Return Nothing

        Dim NewList() As String = Nothing
        If Not item Is Nothing Then
            ' Clone returns Object, so it is converted to String() on assignment. The copy serves
            ' as a buffer that is filled from index 0 and then shortened.
            NewList = array.Clone
            Dim k As Integer = 0
            For i As Integer = 0 To array.Length - 1
                ' CompareTo keeps an element when it compares unequal. For {"a","b","a"} with item
                ' "a", only "b" is copied, k ends at 1, and the buffer is cut to {"b"}.
                If item.CompareTo(array(i)) <> 0 Then
                    NewList(k) = array(i)
                    k += 1
                End If
            Next
            ' When every element matched, the result is Nothing instead of an empty array, so
            ' callers must check for Nothing.
            If k <> 0 Then
                ReDim Preserve NewList(k - 1)
            Else
                NewList = Nothing
            End If
        Else
            ' With item Nothing, every Nothing element is dropped instead. For example
            ' {"x",Nothing} becomes {"x"}, and an array of only Nothing values becomes Nothing.
            NewList = array.Clone
            Dim k As Integer = 0
            For i As Integer = 0 To array.Length - 1
                If Not array(i) Is Nothing Then
                    NewList(k) = array(i)
                    k += 1
                End If
            Next
            If k <> 0 Then
                ReDim Preserve NewList(k - 1)
            Else
                NewList = Nothing
            End If
        End If

        Return NewList
    End Function
    ''' <summary>
    ''' Gibt den Namen einer RegionsEnum durch einen Ressourcetext zurück.
    ''' </summary>
    ''' <param name="lRegion"></param>
    ''' <param name="bPlural">Singular bzw. Pluralform des Wortes</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getRegionName(ByVal lRegion As enmRegion, ByVal bPlural As Boolean) As String
        ' bPlural chooses between the singular and plural resource text. A region value outside
        ' the three cases returns Nothing.
        Select Case lRegion
            Case enmRegion.Contact
                If Not bPlural Then
                    Return m_Res.GetTextText(clRes.enmResTextText.TextContactS)
                Else
                    Return m_Res.GetTextText(clRes.enmResTextText.TextContactP)
                End If
            Case enmRegion.Group
                If Not bPlural Then
                    Return m_Res.GetTextText(clRes.enmResTextText.TextGroupS)
                Else
                    Return m_Res.GetTextText(clRes.enmResTextText.TextGroupP)
                End If
            Case enmRegion.Company
                If Not bPlural Then
                    Return m_Res.GetTextText(clRes.enmResTextText.TextCompanyS)
                Else
                    Return m_Res.GetTextText(clRes.enmResTextText.TextCompanyP)
                End If
        End Select
    End Function
    ''' <summary>
    ''' Gibt den Namen einer Listenregion durch einen Ressourcetext zurück.
    ''' </summary>
    ''' <param name="lRegion"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getRegionListName(ByVal lRegion As enmRegion) As String
        ' A region value outside the three cases returns Nothing.
        Select Case lRegion
            Case enmRegion.Contact
                Return m_Res.GetTextText(clRes.enmResTextText.TextContactList)
            Case enmRegion.Group
                Return m_Res.GetTextText(clRes.enmResTextText.TextGroupList)
            Case enmRegion.Company
                Return m_Res.GetTextText(clRes.enmResTextText.TextCompanyList)
        End Select
    End Function

    Private Function m_MainDomain_AssemblyResolve(ByVal sender As Object, ByVal args As System.ResolveEventArgs) As System.Reflection.Assembly Handles m_MainDomain.AssemblyResolve
        ' Without extra folders the handler declines, and loading fails as it would without it.
        If m_aExtraResolveFolders Is Nothing Then Return Nothing
        Dim strAssemblyName As String = args.Name
        Dim iPosition As Integer
        Dim strFilename As String
        Dim strName As String
        Dim strPath As String
        ' args.Name is a full display name such as "Name, Version=…, Culture=…, PublicKeyToken=…".
        ' Only the part before the first comma is used to build a file name, so version and key
        ' are ignored.
        strName = strAssemblyName.Split(","c)(0)
        ' Folders are tried in array order, and the first folder holding "<simple name>.dll" wins.
        For iPosition = 0 To m_aExtraResolveFolders.Length - 1
            strPath = m_aExtraResolveFolders(iPosition)
            ' An empty folder entry ends the search at once with Nothing, so folders listed after
            ' it are never tried.
            If strPath.Length = 0 Then
                Return Nothing
            End If
            strFilename = String.Format("{0}\{1}.dll", strPath, strName)
            If File.Exists(strFilename) Then
                ' LoadFile loads the assembly from this exact path.
                Return System.Reflection.Assembly.LoadFile(strFilename)
            End If
        Next
        Return Nothing
    End Function

    Public Function getACTVersion() As String
        If Not (m_ACTApp Is Nothing) Then
            ' ProductVersion is returned as a string, ready for compareVersion. Without an
            ' application object the result is "".
            Return m_ACTApp.ProductVersion
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Positive means sVersion2 is higher, negative means sVersion1 is higher, 0 means equal. A
    ''' non-numeric part gives -127.
    ''' </summary>
    Public Function compareVersion(ByVal sVersion1 As String, ByVal sVersion2 As String) As Integer
        Dim version1() As String = sVersion1.Split(".")
        Dim version2() As String = sVersion2.Split(".")

        Dim i As Integer
        Dim j As Integer

        ' j is the last index both arrays share, so only the common leading parts are compared one
        ' by one.
        If version1.GetLength(0) < version2.GetLength(0) Then
            j = version1.GetLength(0) - 1
        Else
            j = version2.GetLength(0) - 1
        End If

        For i = 0 To j
            ' Both parts must pass IsNumeric. For "1.x" against "1.2", the second pair fails and
            ' the result is -127 at once.
            If (IsNumeric(version1(i))) And (IsNumeric(version2(i))) Then
                'Prüfung der Versionsnummern
                Dim differenz As Integer = CInt(version2(i)) - CInt(version1(i))
                If differenz < 0 Then
                    Return -1  'version2 ist eine niedrigere Version
                ElseIf differenz > 0 Then
                    Return 1   'version2 ist eine höhere Verion
                End If
            Else
                'Fehler bei der Prüfung der Versionsnummern
                Return -127
            End If
        Next

        ' With all shared parts equal, the longer string counts as higher. "1.2" against "1.2.0"
        ' gives 1, and "1.2.0" against "1.2" gives -1.
        Dim lengthdifference As Integer = version2.GetLength(0) - version1.GetLength(0)
        If lengthdifference < 0 Then                'version2 ist eine niedrigere Version
            Return -1
        ElseIf lengthdifference > 0 Then            'version2 ist eine höhere Verion
            Return 1
        ElseIf lengthdifference = 0 Then            'version1 = version2
            Return 0
        End If

    End Function
    ''' <summary>
    ''' Node in a criteria tree. A leaf holds LookupCriteriaItem entries, and an inner node holds
    ''' child units. LogicalOperator joins the node's own entries. buildLookupCriteria flattens the
    ''' tree into one Criteria array.
    ''' </summary>
    Public Class LookupCriteriaUnit


        Private m_Parent As LookupCriteriaUnit
        ''' <summary>
        ''' True when ItemArray is the meaningful array, False when UnitArray is. refreshItemCount
        ''' and buildSubCriteria read only the array this flag points to.
        ''' </summary>
        Private m_bIsItemArray As Boolean
        Private m_ItemArray() As LookupCriteriaItem
        Private m_UnitArray() As LookupCriteriaUnit
        Private m_LogicalOperator As LogicalOperator
        ''' <summary>
        ''' Cached count of non-Nothing items under this node, set only by refreshItemCount.
        ''' buildSubCriteria relies on it being current for every node it visits.
        ''' </summary>
        Private m_LastItemCount As Integer

        Property Parent() As LookupCriteriaUnit
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal value As LookupCriteriaUnit)
                Me.m_Parent = value
            End Set
        End Property
        Property bIsItemArray() As Boolean
            Get
                Return Me.m_bIsItemArray
            End Get
            Set(ByVal value As Boolean)
                Me.m_bIsItemArray = value
            End Set
        End Property
        Property ItemArray() As LookupCriteriaItem()
            Get
                Return Me.m_ItemArray
            End Get
            Set(ByVal value() As LookupCriteriaItem)
                Me.m_ItemArray = value
            End Set
        End Property
        Property UnitArray() As LookupCriteriaUnit()
            Get
                Return Me.m_UnitArray
            End Get
            Set(ByVal value() As LookupCriteriaUnit)
                Me.m_UnitArray = value
            End Set
        End Property
        Property LogicalOperator() As LogicalOperator
            Get
                Return Me.m_LogicalOperator
            End Get
            Set(ByVal value As LogicalOperator)
                Me.m_LogicalOperator = value
            End Set
        End Property
        Public ReadOnly Property LastItemCount() As Integer
            Get
                Return Me.m_LastItemCount
            End Get
        End Property
        ''' <summary>
        ''' Counts non-Nothing items in a leaf, or sums the children's counts recursively, and
        ''' caches each node's count on the way. The array named by bIsItemArray must not be
        ''' Nothing.
        ''' </summary>
        Public Function refreshItemCount() As Integer
            Dim iItemCount As Integer
            Dim i As Integer
            If Me.m_bIsItemArray Then
                iItemCount = 0
                For i = 0 To Me.m_ItemArray.Length - 1
                    If Not Me.m_ItemArray(i) Is Nothing Then
                        iItemCount += 1
                    End If
                Next
            Else
                iItemCount = 0
                For i = 0 To Me.m_UnitArray.Length - 1
                    If Not Me.m_UnitArray(i) Is Nothing Then
                        iItemCount += Me.m_UnitArray(i).refreshItemCount
                    End If
                Next
            End If
            Me.m_LastItemCount = iItemCount
            Return iItemCount
        End Function

        ''' <summary>
        ''' Leaves both arrays Nothing and bIsItemArray False. ItemArray or UnitArray must be
        ''' assigned before refreshItemCount runs.
        ''' </summary>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Only sets the parent; the arrays still have to be assigned through the properties.
        ''' </summary>
        Public Sub New(ByRef NewParent As LookupCriteriaUnit)
            Me.m_Parent = NewParent
        End Sub
        ''' <summary>
        ''' Leaf built from given items. The array is kept by reference, not copied.
        ''' </summary>
        Public Sub New(ByVal NewItemArray() As LookupCriteriaItem, ByVal NewLogicalOperator As LogicalOperator)
            Me.m_bIsItemArray = True
            Me.m_ItemArray = NewItemArray
            Me.m_UnitArray = Nothing
            Me.m_LogicalOperator = NewLogicalOperator
        End Sub
        Public Sub New(ByVal NewItemArray() As LookupCriteriaItem, ByVal NewLogicalOperator As LogicalOperator, ByRef NewParent As LookupCriteriaUnit)
            Me.m_bIsItemArray = True
            Me.m_ItemArray = NewItemArray
            Me.m_UnitArray = Nothing
            Me.m_LogicalOperator = NewLogicalOperator
            Me.m_Parent = NewParent
        End Sub
        ''' <summary>
        ''' Inner node over child units. The array is kept by reference, so later changes to it show
        ''' up here.
        ''' </summary>
        Public Sub New(ByRef NewUnitArray() As LookupCriteriaUnit, ByVal NewLogicalOperator As LogicalOperator)
            Me.m_bIsItemArray = False
            Me.m_ItemArray = Nothing
            Me.m_UnitArray = NewUnitArray
            Me.m_LogicalOperator = NewLogicalOperator
        End Sub
        Public Sub New(ByRef NewUnitArray() As LookupCriteriaUnit, ByVal NewLogicalOperator As LogicalOperator, ByRef NewParent As LookupCriteriaUnit)
            Me.m_bIsItemArray = False
            Me.m_ItemArray = Nothing
            Me.m_UnitArray = NewUnitArray
            Me.m_LogicalOperator = NewLogicalOperator
            Me.m_Parent = NewParent
        End Sub

        ''' <summary>
        ''' Leaf with one item for one field, joined with And.
        ''' </summary>
        Public Sub New(ByVal SearchString As String, ByVal LookupOperator As OperatorEnum, ByVal Field As Act.Framework.MutableEntities.MutableEntityFieldDescriptor)
            Me.m_bIsItemArray = True
            Me.m_LogicalOperator = LogicalOperator.And
            ReDim Me.m_ItemArray(0)
            Me.m_ItemArray(0) = New LookupCriteriaItem(Field, LookupOperator, SearchString)
        End Sub
        Public Sub New(ByVal SearchStringArray() As String, ByVal LookupOperator As OperatorEnum, ByVal Field As Act.Framework.MutableEntities.MutableEntityFieldDescriptor, ByVal NewLogicalOperator As LogicalOperator)
            Me.m_bIsItemArray = True
            Me.m_LogicalOperator = NewLogicalOperator
            ' For the two null-test operators the search strings are ignored, and one item is
            ' built, so SearchStringArray may even be Nothing. Otherwise one item per search
            ' string is built, all for the same field.
            If LookupOperator = OperatorEnum.EqualsNothing Or LookupOperator = OperatorEnum.NotEqualsNothing Then
                ReDim Me.m_ItemArray(0)
                Me.m_ItemArray(0) = New LookupCriteriaItem(Field, LookupOperator, Nothing)
            Else
                ReDim Me.m_ItemArray(SearchStringArray.Length - 1)
                For i As Integer = 0 To SearchStringArray.Length - 1
                    Me.m_ItemArray(i) = New LookupCriteriaItem(Field, LookupOperator, SearchStringArray(i))
                Next
            End If
        End Sub


        Public Sub New(ByVal SearchStringArray() As String, ByVal LookupOperator As OperatorEnum, ByVal Field As Act.Framework.MutableEntities.MutableEntityFieldDescriptor, ByVal NewLogicalOperator As LogicalOperator, ByRef NewParent As LookupCriteriaUnit)
            Me.m_bIsItemArray = True
            Me.m_LogicalOperator = NewLogicalOperator
            Me.m_Parent = NewParent
            ' Same as the constructor above, with a parent reference added.
            If LookupOperator = OperatorEnum.EqualsNothing Or LookupOperator = OperatorEnum.NotEqualsNothing Then
                ReDim Me.m_ItemArray(0)
                Me.m_ItemArray(0) = New LookupCriteriaItem(Field, LookupOperator, Nothing)
            Else
                ReDim Me.m_ItemArray(SearchStringArray.Length - 1)
                For i As Integer = 0 To SearchStringArray.Length - 1
                    Me.m_ItemArray(i) = New LookupCriteriaItem(Field, LookupOperator, SearchStringArray(i))
                Next
            End If
        End Sub


        Public Sub New(ByVal SearchString As String, ByVal LookupOperator As OperatorEnum, ByVal FieldArray() As Act.Framework.MutableEntities.MutableEntityFieldDescriptor, ByVal NewLogicalOperator As LogicalOperator)
            Me.m_bIsItemArray = True
            Me.m_LogicalOperator = NewLogicalOperator
            ' One item per field, all with the same search string and operator. An empty field
            ' array gives an empty leaf whose count is 0.
            ReDim Me.m_ItemArray(FieldArray.Length - 1)
            For i As Integer = 0 To FieldArray.Length - 1
                Me.m_ItemArray(i) = New LookupCriteriaItem(FieldArray(i), LookupOperator, SearchString)
            Next
        End Sub

        Public Sub New(ByVal SearchString As String, ByVal LookupOperator As OperatorEnum, ByVal FieldArray() As Act.Framework.MutableEntities.MutableEntityFieldDescriptor, ByVal NewLogicalOperator As LogicalOperator, ByRef NewParent As LookupCriteriaUnit)
            Me.m_bIsItemArray = True
            Me.m_LogicalOperator = NewLogicalOperator
            Me.m_Parent = NewParent
            ReDim Me.m_ItemArray(FieldArray.Length - 1)
            For i As Integer = 0 To FieldArray.Length - 1
                Me.m_ItemArray(i) = New LookupCriteriaItem(FieldArray(i), LookupOperator, SearchString)
            Next
        End Sub


        Public Sub New(ByVal SearchStringArray() As String, ByVal LookupOperator As OperatorEnum, ByVal FieldArray() As Act.Framework.MutableEntities.MutableEntityFieldDescriptor, ByVal NewLogicalOperator As LogicalOperator)
            Me.m_bIsItemArray = True
            Me.m_LogicalOperator = NewLogicalOperator
            ' Every field is paired with every search string, field-major. With 2 fields and 3
            ' strings there are 6 items, and field 1 with string 0 lands at index 3*1+0=3.
            ReDim Me.m_ItemArray((SearchStringArray.Length * FieldArray.Length) - 1)
            For i As Integer = 0 To FieldArray.Length - 1
                For j As Integer = 0 To SearchStringArray.Length - 1
                    Me.m_ItemArray((SearchStringArray.Length * i) + j) = New LookupCriteriaItem(FieldArray(i), LookupOperator, SearchStringArray(j))
                Next
            Next
        End Sub


        Public Sub New(ByVal SearchStringArray() As String, ByVal LookupOperator As OperatorEnum, ByVal FieldArray() As Act.Framework.MutableEntities.MutableEntityFieldDescriptor, ByVal NewLogicalOperator As LogicalOperator, ByRef NewParent As LookupCriteriaUnit)
            Me.m_bIsItemArray = True
            Me.m_LogicalOperator = NewLogicalOperator
            Me.m_Parent = NewParent
            ' Same field-major layout as above, with a parent reference added.
            ReDim Me.m_ItemArray((SearchStringArray.Length * FieldArray.Length) - 1)
            For i As Integer = 0 To FieldArray.Length - 1
                For j As Integer = 0 To SearchStringArray.Length - 1
                    Me.m_ItemArray((SearchStringArray.Length * i) + j) = New LookupCriteriaItem(FieldArray(i), LookupOperator, SearchStringArray(j))
                Next
            Next
        End Sub
        ''' <summary>
        ''' Shallow copy: the clone shares the item or unit array with the original. Its cached
        ''' count starts at 0 until refreshItemCount runs on it.
        ''' </summary>
        Public Function clone() As LookupCriteriaUnit
            If Me.m_bIsItemArray Then
                clone = New LookupCriteriaUnit(Me.m_ItemArray, Me.m_LogicalOperator, Me.m_Parent)
            Else
                clone = New LookupCriteriaUnit(Me.m_UnitArray, Me.m_LogicalOperator, Me.m_Parent)
            End If
        End Function
        Public Function buildLookupCriteria(ByRef ACTFramework As Act.Framework.ActFramework) As Act.Framework.Lookups.Criteria()

            ' Refreshing first is required, because buildSubCriteria reads the cached counts of
            ' every node. A tree changed after the last refresh would be laid out with stale
            ' counts.
            Me.refreshItemCount()
            If Me.m_LastItemCount > 0 Then
                ' The array has exactly one slot per non-Nothing item in the whole tree. An empty
                ' tree returns Nothing, not an empty array.
                buildLookupCriteria = New Act.Framework.Lookups.Criteria(Me.m_LastItemCount - 1) {}
                ' The root starts at index 0 with no extra parentheses and Nothing, the enum's
                ' default value, as the operator after its last criterion. The array is filled in
                ' place through ByRef.
                Me.buildSubCriteria(Me, buildLookupCriteria, ACTFramework, 0, 0, 0, Nothing)
            Else
                Return Nothing
            End If


        End Function

        ''' <summary>
        ''' Example: an Or root over leaf A with items a1 and a2 joined by And, and leaf B with b1.
        ''' The root count is 3. A gets start 0, left 1 and next Or, giving a1 (And, left 2, right
        ''' 0) and a2 (Or, left 0, right 1). B gets start 2, right 1 and next Nothing, giving b1
        ''' (Nothing, left 1, right 2).
        ''' </summary>
        Private Sub buildSubCriteria(ByRef CriteriaUnit As LookupCriteriaUnit, ByRef LookupCriteria() As Act.Framework.Lookups.Criteria, ByRef ACTFramework As Act.Framework.ActFramework, ByVal StartingIndex As Integer, ByVal LeftParenthesis As Byte, ByVal RightParenthesis As Byte, ByVal NextLogicalOperator As LogicalOperator)
            Dim i As Integer
            Dim j As Integer
            If Not CriteriaUnit Is Nothing Then
                ' Nodes with no items write nothing and take no slots, so the index offsets of
                ' their siblings are unaffected.
                If Not CriteriaUnit.LastItemCount = 0 Then
                    If CriteriaUnit.bIsItemArray Then
                        j = 0

                        ' j counts only non-Nothing items and gives each one's slot after
                        ' StartingIndex. Nothing entries leave no gaps.
                        For i = 0 To CriteriaUnit.ItemArray.Length - 1
                            If CriteriaUnit.ItemArray(i) Is Nothing = False Then
                                If CriteriaUnit.LastItemCount > 1 Then
                                    Select Case j
                                        Case 0
                                            ' The first item of a multi-item leaf carries the
                                            ' incoming left parentheses plus one for this leaf,
                                            ' and the leaf's own operator.
                                            LookupCriteria(StartingIndex + j) = New Act.Framework.Lookups.Criteria(CriteriaUnit.LogicalOperator, LeftParenthesis + 1, 0, getColumn(ACTFramework, CriteriaUnit.ItemArray(i).Field), CriteriaUnit.ItemArray(i).Operator, CriteriaUnit.ItemArray(i).Value)
                                        Case CriteriaUnit.LastItemCount - 1
                                            ' The last item carries the incoming right parentheses
                                            ' plus one, and the operator handed down for whatever
                                            ' follows this leaf. Middle items get the leaf's
                                            ' operator and no parentheses.
                                            LookupCriteria(StartingIndex + j) = New Act.Framework.Lookups.Criteria(NextLogicalOperator, 0, RightParenthesis + 1, getColumn(ACTFramework, CriteriaUnit.ItemArray(i).Field), CriteriaUnit.ItemArray(i).Operator, CriteriaUnit.ItemArray(i).Value)
                                        Case Else
                                            LookupCriteria(StartingIndex + j) = New Act.Framework.Lookups.Criteria(CriteriaUnit.LogicalOperator, 0, 0, getColumn(ACTFramework, CriteriaUnit.ItemArray(i).Field), CriteriaUnit.ItemArray(i).Operator, CriteriaUnit.ItemArray(i).Value)
                                    End Select
                                    j += 1
                                Else
                                    ' A single-item leaf gets both opening and closing counts plus
                                    ' one, and the handed-down operator. j stays 0, so it lands at
                                    ' StartingIndex.
                                    LookupCriteria(StartingIndex + j) = New Act.Framework.Lookups.Criteria(NextLogicalOperator, LeftParenthesis + 1, RightParenthesis + 1, getColumn(ACTFramework, CriteriaUnit.ItemArray(i).Field), CriteriaUnit.ItemArray(i).Operator, CriteriaUnit.ItemArray(i).Value)
                                End If
                            End If
                        Next
                    Else
                        j = 0
                        ' Here j counts how many items the earlier children took, so each child
                        ' writes from StartingIndex+j.
                        For i = 0 To CriteriaUnit.UnitArray.Length - 1
                            If Not CriteriaUnit.UnitArray(i) Is Nothing Then
                                If Not CriteriaUnit.UnitArray(i).LastItemCount = 0 Then
                                    ' A child holding fewer items than this node gets its
                                    ' position-dependent share of the parentheses. A child holding
                                    ' all of this node's items gets the incoming values passed
                                    ' straight through.
                                    If CriteriaUnit.LastItemCount <> CriteriaUnit.UnitArray(i).LastItemCount Then
                                        Select Case j
                                            Case 0
                                                ' The first child carries the opening parenthesis of
                                                ' this node, plus any it inherited, and this node's
                                                ' operator for what follows it.
                                                Me.buildSubCriteria(CriteriaUnit.UnitArray(i), LookupCriteria, ACTFramework, StartingIndex, LeftParenthesis + 1, 0, CriteriaUnit.LogicalOperator)
                                            ' Matches the child whose items end at this node's
                                            ' last slot. It receives the closing parenthesis and
                                            ' the operator for what follows this node. If that
                                            ' child is also the first one, the j=0 case above
                                            ' wins.
                                            Case CriteriaUnit.LastItemCount - CriteriaUnit.UnitArray(i).LastItemCount
                                                Me.buildSubCriteria(CriteriaUnit.UnitArray(i), LookupCriteria, ACTFramework, StartingIndex + j, 0, RightParenthesis + 1, NextLogicalOperator)
                                            Case Else
                                                Me.buildSubCriteria(CriteriaUnit.UnitArray(i), LookupCriteria, ACTFramework, StartingIndex + j, 0, 0, CriteriaUnit.LogicalOperator)
                                        End Select
                                        ' The offset grows by the child's item count, not by one,
                                        ' so grandchildren's items stay contiguous.
                                        j += CriteriaUnit.UnitArray(i).LastItemCount
                                    Else
                                        ' The only child with items adds a pair of parentheses on
                                        ' top of the inherited ones and keeps the handed-down
                                        ' operator.
                                        Me.buildSubCriteria(CriteriaUnit.UnitArray(i), LookupCriteria, ACTFramework, StartingIndex, LeftParenthesis + 1, RightParenthesis + 1, NextLogicalOperator)
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End If

        End Sub
        Private Function getColumn(ByRef ACTFramework As Act.Framework.ActFramework, ByVal Field As Act.Framework.MutableEntities.MutableEntityFieldDescriptor) As Act.Framework.Lookups.CriteriaColumn
            ' Picks the typed GetCriteriaColumn overload by the descriptor's exact runtime type
            ' name. Any other type returns Nothing.
            If Field.GetType.ToString = "Act.Framework.Contacts.ContactFieldDescriptor" Then
                Return ACTFramework.Lookups.GetCriteriaColumn(CType(Field, Act.Framework.Contacts.ContactFieldDescriptor))
            ElseIf Field.GetType.ToString = "Act.Framework.Groups.GroupFieldDescriptor" Then
                Return ACTFramework.Lookups.GetCriteriaColumn(CType(Field, Act.Framework.Groups.GroupFieldDescriptor))
            ElseIf Field.GetType.ToString = "Act.Framework.Companies.CompanyFieldDescriptor" Then
                Return ACTFramework.Lookups.GetCriteriaColumn(CType(Field, Act.Framework.Companies.CompanyFieldDescriptor))
            End If
        End Function
    End Class
    ''' <summary>
    ''' One condition: field, operator and value. LookupCriteriaUnit leaves hold these and
    ''' buildSubCriteria turns them into Criteria.
    ''' </summary>
    Public Class LookupCriteriaItem

        Private m_Field As Act.Framework.MutableEntities.MutableEntityFieldDescriptor
        Private m_Operator As OperatorEnum
        Private m_Value As Object

        Property Field() As Act.Framework.MutableEntities.MutableEntityFieldDescriptor
            Get
                Return Me.m_Field
            End Get
            Set(ByVal value As Act.Framework.MutableEntities.MutableEntityFieldDescriptor)
                Me.m_Field = value
            End Set
        End Property
        Property [Operator]() As OperatorEnum
            Get
                Return Me.m_Operator
            End Get
            Set(ByVal value As OperatorEnum)
                Me.m_Operator = value
            End Set
        End Property
        Property Value() As Object
            Get
                Return Me.m_Value
            End Get
            Set(ByVal value As Object)
                Me.m_Value = value
            End Set
        End Property

        Public Sub New()

        End Sub
        Public Sub New(ByVal newField As Act.Framework.MutableEntities.MutableEntityFieldDescriptor, ByVal [Operator] As OperatorEnum, ByVal Value As String)
            Me.m_Field = newField
            Me.m_Operator = [Operator]
            ' For the two null-test operators the passed value is ignored and ValueEnum.Nothing is
            ' stored. Every other operator keeps the string as given.
            If Me.m_Operator = OperatorEnum.EqualsNothing Or Me.m_Operator = OperatorEnum.NotEqualsNothing Then
                Me.m_Value = ValueEnum.[Nothing]
            Else
                Me.m_Value = Value
            End If
        End Sub
    End Class

End Class

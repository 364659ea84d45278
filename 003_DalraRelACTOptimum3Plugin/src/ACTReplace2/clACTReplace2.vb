Imports Act.Framework
Imports Act.Framework.Data
Imports Act.Framework.MutableEntities
Imports Act.UI.MessageLog
Imports Act.Shared.ComponentModel
Imports System.Windows.Forms
Imports System.Windows.Forms.Form
Imports Act.UI.Core

Namespace ACTReplace2

''' <summary>
''' Plugin item that adds one entry to the host's edit menu and, when it is clicked, opens the
''' replace dialog preloaded from m_Configuration; m_Configuration must be assigned before enable
''' runs, because enable reads its shortcut keys and the click handler reads the rest.
''' </summary>
Public Class clACTReplace2
  Inherits clPluginItem

#Region "Konstanten"

  Public Const m_sAnwendung As String = "ACTReplace2"

#End Region 'Konstanten


  'Als Konfigurationsklasse für die Plugin Definition einen eigenständigen Klassentyp voraussetzen
  Public m_Configuration As clConfigACTReplace2

#Region "Methoden"

  Public Overrides Sub enable()
    MyBase.enable()

    'ContextMenüeinträge anfügen
    Try
      ' The handler and the shortcut keys restored from the configuration are attached here;
      ' disable later stores the possibly changed shortcuts back into the same configuration
      ' object.
      Me.createMenuItem( _
        m_Res.GetTextURN(clRes.enmResTextURN.ACTEditMenu), _
        m_Res.GetTextURN(clRes.enmResTextURN.MSACTReplacePlugin), _
        m_Res.GetTextMenu(clRes.enmResTextMenu.MSACTReplace), _
        m_Res.GetTextToolTip(clRes.enmResTextToolTip.MSACTReplace), _
        AddressOf mnuACTReplaceStarten_Clicked, _
        -1, _
        m_Res.GetIcon(clRes.enmResIcon.icoACTReplace), _
        m_Configuration.optMenuSettings.ShortcutKeys, _
        True _
        )

    Catch ex As Exception
      ' A failure is not rethrown; the message is appended to sError so several errors can
      ' accumulate, and the item marks itself disabled.
      bError = True
      sError = sError & "ACTReplace2 -> enable -> createMenuItem" & vbCrLf & ex.Message & vbCrLf & vbCrLf
      lErrorType = enmErrorType.InitError
      m_enabled = False
    End Try

  End Sub

  Public Overrides Sub disable()
    MyBase.disable()

    Try
      ' The menu settings are read before the item is removed, because after removal there would
      ' be no menu entry left to read them from.
      m_Configuration.optMenuSettings = Me.GetMenuSettings(m_Res.GetTextURN(clRes.enmResTextURN.MSACTReplacePlugin))
      Me.removeMenuItem(m_Res.GetTextURN(clRes.enmResTextURN.MSACTReplacePlugin))

    Catch ex As Exception
      bError = True
      sError = sError & "ACTReplace2 -> disable -> GetMenuSettings + RemoveMenuItem" & vbCrLf & ex.Message & vbCrLf & vbCrLf
      lErrorType = enmErrorType.InitError
      m_enabled = False
    End Try
  End Sub


  ''' <summary>
  ''' A new dialog is built on every click and given references to this plugin's objects, so changes
  ''' the dialog makes to m_Configuration are what disable and later clicks see.
  ''' </summary>
  Private Sub mnuACTReplaceStarten_Clicked(ByVal sender As Object, ByVal e As EventArgs)
    Dim frmACTReplace As frmACTReplace2
    Dim I As Integer


    Try

      frmACTReplace = New frmACTReplace2

      frmACTReplace.m_ACTApp = m_ACTApp
      frmACTReplace.m_ACTFramework = frmACTReplace.m_ACTApp.ActFramework
      frmACTReplace.ACTReplaceClass = Me
      frmACTReplace.m_Configuration = m_Configuration
      frmACTReplace.m_Registration = m_Registration
      frmACTReplace.m_Res = m_Res

      'Alle Felder zurücksetzen
      frmACTReplace.aFields = Nothing

      'Daraufhin die Felder bilden und rausfinden, über welche Liste er es betrachten soll
      If m_ACTApp.CurrentViewName.IndexOf("Contact") >= 0 Then
        'In Kontaktliste
        frmACTReplace.lFormularMode = enmRegion.Contact
        ' Only the branch whose substring matches the current view name fills the field list;
        ' Contact is tested first, then Group, then Compan, and if none matches, aFields and
        ' cbField stay empty.
        Me.fillFieldControls(m_ACTFramework.Contacts.GetContactFieldDescriptors(), frmACTReplace.aFields, frmACTReplace.cbField, m_Configuration.sFieldContact)

        ' Image index 0, 1 and 2 correspond to contact, group and company in the three branches.
        frmACTReplace.lblIcon.ImageIndex = 0
        frmACTReplace.lblHeadline.Text = Me.getRegionName(frmACTReplace.lFormularMode, True)
        ' Captions combine a fixed German word with the region names, e.g. "Aktuelle " plus the
        ' region's list name.
        frmACTReplace.optCurrentList.Text = "Aktuelle " & Me.getRegionListName(frmACTReplace.lFormularMode)
        frmACTReplace.optCompleteList.Text = "Alle " & Me.getRegionName(frmACTReplace.lFormularMode, True)

      ElseIf m_ACTApp.CurrentViewName.IndexOf("Group") >= 0 Then
        'In Gruppenliste
        frmACTReplace.lFormularMode = enmRegion.Group
        Me.fillFieldControls(m_ACTFramework.Groups.GetGroupFieldDescriptors(), frmACTReplace.aFields, frmACTReplace.cbField, m_Configuration.sFieldGroup)

        frmACTReplace.lblIcon.ImageIndex = 1
        frmACTReplace.lblHeadline.Text = Me.getRegionName(frmACTReplace.lFormularMode, True)
        frmACTReplace.optCurrentList.Text = "Aktuelle " & Me.getRegionListName(frmACTReplace.lFormularMode)
        frmACTReplace.optCompleteList.Text = "Alle " & Me.getRegionName(frmACTReplace.lFormularMode, True)

      ElseIf m_ACTApp.CurrentViewName.IndexOf("Compan") >= 0 Then
        'In Firmenliste
        frmACTReplace.lFormularMode = enmRegion.Company
        Me.fillFieldControls(m_ACTFramework.Companies.GetCompanyFieldDescriptors(), frmACTReplace.aFields, frmACTReplace.cbField, m_Configuration.sFieldCompany)

        frmACTReplace.lblIcon.ImageIndex = 2
        frmACTReplace.lblHeadline.Text = Me.getRegionName(frmACTReplace.lFormularMode, True)
        frmACTReplace.optCurrentList.Text = "Aktuelle " & Me.getRegionListName(frmACTReplace.lFormularMode)
        frmACTReplace.optCompleteList.Text = "Alle " & Me.getRegionName(frmACTReplace.lFormularMode, True)

      End If

      'Combobox Suchen füllen und Variablen zurück setzen
      frmACTReplace.cbSuchen.Text = ""
      frmACTReplace.cbSuchen.Items.Clear()
      ' Empty history slots are skipped, so a history of {"a", "", "b"} yields the two items "a"
      ' and "b" in their stored order.
      For I = 0 To m_Configuration.historyOldString.History.Length - 1
        If Not m_Configuration.historyOldString.History(I) = "" Then frmACTReplace.cbSuchen.Items.Add(m_Configuration.historyOldString.History(I))
      Next I
      'Combobox Ersetzen füllen und Variablen zurück setzen
      frmACTReplace.cbErsetzen.Text = ""
      frmACTReplace.cbErsetzen.Items.Clear()
      For I = 0 To m_Configuration.historyNewString.History.Length - 1
        If Not m_Configuration.historyNewString.History(I) = "" Then frmACTReplace.cbErsetzen.Items.Add(m_Configuration.historyNewString.History(I))
      Next I
      'Combobox Optionswerte entgegennehmen
      frmACTReplace.chkCaseSensitiv.Checked = m_Configuration.bCaseSensitiv
      frmACTReplace.chkSeparator.Checked = m_Configuration.bSeparator
      frmACTReplace.txtSeparator.Text = m_Configuration.sSeparator
      ' Values other than the two enum members leave both radio buttons as the designer set them.
      Select Case m_Configuration.lSuchbereich
        Case clConfigACTReplace2.enmACTReplaceModus.AktuelleSuche
          frmACTReplace.optCurrentList.Checked = True
          frmACTReplace.optCompleteList.Checked = False
        Case clConfigACTReplace2.enmACTReplaceModus.AlleKontakte
          frmACTReplace.optCurrentList.Checked = False
          frmACTReplace.optCompleteList.Checked = True
      End Select

      m_ACTApp.AddOwnedForm(frmACTReplace)
      ' ShowDialog blocks until the user closes the dialog, so the form is removed from the owner
      ' and disposed only after the replace work is finished.
      frmACTReplace.ShowDialog(m_ACTApp)
      m_ACTApp.RemoveOwnedForm(frmACTReplace)
      frmACTReplace.Dispose()

    Catch ex As Exception
      'In einer Produktivversion wollen wir eigentlich nicht, dass unserer Kunden soviel über unser Programm
      'erfahren. Deshalb bereiten wir die Fehlermeldungen, soweit es geht, ein bisschen auf
      'Also wenn Fehler, dann so anzeigen:
      MsgBox("Fehler:" & vbCrLf & "Das ACTReplace-Fenster konnte nicht angezeigt werden." & vbCrLf & vbCrLf & ex.Message)

    End Try

  End Sub

#End Region 'Methoden

#Region "Hilfsfunktionen"
  Public Sub fillFieldControls(ByRef Fields As MutableEntityFieldDescriptor(), ByRef aFields() As frmACTReplace2.sFields, ByRef cbField As ComboBox, ByVal sSelectedField As String)
    Dim Field As MutableEntityFieldDescriptor
    Dim I As Integer
    Dim sSelectedItem As String

    For Each Field In Fields
      If Not Field.IsReadOnly Then
        If Field.PropertyType.ToString = "System.String" Then
          If Not aFields Is Nothing Then

            'Array um 1 erweitern und Eintrag vornehmen
            ReDim Preserve aFields(aFields.Length)
          Else
            ' The first matching field creates a one-element array.
            ReDim aFields(0)
          End If
          cbField.Items.Add(Field.DisplayName)
          aFields(aFields.Length - 1).DisplayName = Field.DisplayName
          aFields(aFields.Length - 1).FullName = Field.Name
          ' The match is on the internal Name from the configuration, but the display name is
          ' remembered because the combo box holds display names.
          If Field.Name = sSelectedField Then sSelectedItem = Field.DisplayName
        End If
      End If
    Next

    'Default Selection setzen
    For I = 0 To cbField.Items.Count - 1
      ' Selection compares display names, so with duplicate display names the first entry wins.
      If CStr(cbField.Items.Item(I)) = sSelectedItem Then
        cbField.SelectedIndex = I
        Exit For
      End If
    Next

  End Sub

#End Region 'Hilfsfunktionen
End Class

''' <summary>
''' Settings for this plugin, marked Serializable so an instance can be persisted; the nested menu
''' settings and history types must be serializable too for that to work.
''' </summary>
<Serializable()> Public Class clConfigACTReplace2

  ''' <summary>
  ''' The value is mapped onto the dialog's radio buttons: 0 selects the current list, 1 the
  ''' complete list, for groups and companies as well as contacts.
  ''' </summary>
  Public Enum enmACTReplaceModus As Integer
    AktuelleSuche = 0
    AlleKontakte = 1
  End Enum

  Public optMenuSettings As clConfiguration.clMenuSettings
  Public historyOldString As clConfiguration.clHistory
  Public historyNewString As clConfiguration.clHistory
  ''' <summary>
  ''' Internal field names per region, compared with descriptor Name to preselect the field in the
  ''' dialog.
  ''' </summary>
  Public sFieldContact, sFieldGroup, sFieldCompany As String
  Public bCaseSensitiv As Boolean
  Public bSeparator As Boolean
  Public sSeparator As String
  Public lSuchbereich As enmACTReplaceModus
  ''' <summary>
  ''' If creating a nested object fails, the exception is only shown and construction goes on,
  ''' leaving that field Nothing; bCaseSensitiv and bSeparator keep their default False.
  ''' </summary>
  Public Sub New()
    Try
      optMenuSettings = New clConfiguration.clMenuSettings
      historyOldString = New clConfiguration.clHistory
      historyNewString = New clConfiguration.clHistory
    Catch ex As Exception
      MessageBox.Show(ex.ToString)

    End Try
    'initiale Belegung des Suchbereichs: Alle Kontakte
    sSeparator = ";"
    lSuchbereich = enmACTReplaceModus.AlleKontakte
  End Sub
End Class

End Namespace

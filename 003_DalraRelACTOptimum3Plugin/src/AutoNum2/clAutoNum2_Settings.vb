' Holds the auto-numbering settings for contacts, groups and companies and renumbers existing
' records to match them. loadConfig copies the stored clConfigAutoNum2 values into the
' configuration form and fills the three field combo boxes with writable string fields. It also
' builds the aFields arrays, which saveConfig and anpassen later use to turn a selected display
' name back into an internal field name, so loadConfig must run before either of them. saveConfig
' writes the form back only when the user's role allows changes. anpassen reads the current form
' values, which may be unsaved, and rewrites each matching record's number with zero padding.
Option Strict Off
Option Explicit On

Imports System
Imports System.Windows.Forms

Imports Act.Framework.Database
Imports Act.Framework.Contacts
Imports Act.Framework.Groups
Imports Act.Framework.Companies
Imports Act.Framework.Lookups
Imports Act.Framework.Extensions
Imports Act.Framework.MutableEntities

Namespace AutoNum2

''' <summary>
''' Bridges the configuration form and the conf_AutoNum settings object for the auto-numbering
''' feature, and performs the renumbering run.
''' </summary>
Public Class clAutoNum2Settings
    Inherits clSettings

    ''' <summary>
    ''' Pairs the name shown in a combo box with the internal field name that is stored in the
    ''' configuration and passed to getField.
    ''' </summary>
    Structure sFields
        Dim DisplayName As String
        Dim FullName As String
    End Structure
    ''' <summary>
    ''' Each array gains one entry for every combo item added in loadConfig, in the same order.
    ''' Lookups here still match entries by display name, not by index.
    ''' </summary>
    Public aFieldsContact() As sFields
    Public aFieldsGroup() As sFields
    Public aFieldsCompany() As sFields

    '============================================================================================================
    '============================================================================================================
    Public Overrides Sub loadConfig()
        '----------------------------------------------------------
        Dim ContactField As ContactFieldDescriptor
        Dim GroupField As GroupFieldDescriptor
        Dim CompanyField As CompanyFieldDescriptor
        Dim i As Integer
        ' Each structure starts with the configured internal field name; its DisplayName is filled
        ' in only if that field shows up among the offered fields, and it is then used to
        ' preselect the combo item.
        Dim FieldContact, FieldGroup, FieldCompany As sFields
        '----------------------------------------------------------
        Try
            'Rechte Check der Desktop Berechtigung
            m_bchangeRoles = roles.checkRole(roles.getRole(m_configuration.conf_AutoNum.configRole))
            '------------------------------------------------------------------------------------
            'Config Menüeinträge Tabs
            '-----------------------------------------------------------------------------------
            If m_bchangeRoles = True Then
                ' Without change rights, tab 1 is disabled, and saveConfig later skips writing
                ' anything back.
                m_configForm.tcACTOptimum.TabPages(1).Enabled = True
                m_configForm.cbAutoNumConfigRights.Items.Clear()
                ' The role list starts at the current role, so a stored role index maps to a combo
                ' position by subtracting the current role's index. For example, current index 2
                ' and configRole 4 select item 2. saveConfig reverses this at the same offset.
                m_configForm.cbAutoNumConfigRights.Items.AddRange(roles.getRoleNameList(roles.getCurrentRole, m_ACTFramework.Roles.Role_Restricted))
                m_configForm.cbAutoNumConfigRights.SelectedIndex = (m_configuration.conf_AutoNum.configRole - roles.getRoleIndex(roles.getCurrentRole))
                m_configForm.cbAutoNumConfigRights.Enabled = True
            Else
                m_configForm.tcACTOptimum.TabPages(1).Enabled = False
                m_configForm.cbAutoNumConfigRights.Items.Clear()
                ' A user without rights sees only the name of the configured role, in a disabled
                ' combo, so the selection cannot change.
                m_configForm.cbAutoNumConfigRights.Items.Add(roles.getRole(m_configuration.conf_AutoNum.configRole).Name)
                m_configForm.cbAutoNumConfigRights.SelectedIndex = 0
                m_configForm.cbAutoNumConfigRights.Enabled = False
            End If
            '------------------------------------------------------------------------------------------
            m_configForm.txtPraefixContact.Text = m_configuration.conf_AutoNum.sPraefixContact
            ' Under Option Strict Off the Integer converts implicitly to the NumericUpDown's
            ' Decimal Value. A stored value outside the control's range throws, and the Catch
            ' below then skips the rest of the loading.
            m_configForm.nStellenContact.Value = m_configuration.conf_AutoNum.lStellenContact
            FieldContact.FullName = m_configuration.conf_AutoNum.sNumFieldContact
            ' The three mode checkboxes map to indices 0, 1 and 2 of the Boolean array through the
            ' enmAutoNumModus values.
            m_configForm.chkModus1Contact.Checked = m_configuration.conf_AutoNum.lModusEnabledContact(clConfigAutoNum2.enmAutoNumModus.AktuellerKontakt)
            m_configForm.chkModus2Contact.Checked = m_configuration.conf_AutoNum.lModusEnabledContact(clConfigAutoNum2.enmAutoNumModus.AktuelleSuche)
            m_configForm.chkModus3Contact.Checked = m_configuration.conf_AutoNum.lModusEnabledContact(clConfigAutoNum2.enmAutoNumModus.AlleKontakte)
            m_configForm.txtPraefixGroup.Text = m_configuration.conf_AutoNum.sPraefixGroup
            m_configForm.nStellenGroup.Value = m_configuration.conf_AutoNum.lStellenGroup
            FieldGroup.FullName = m_configuration.conf_AutoNum.sNumFieldGroup
            m_configForm.chkModus1Group.Checked = m_configuration.conf_AutoNum.lModusEnabledGroup(clConfigAutoNum2.enmAutoNumModus.AktuellerKontakt)
            m_configForm.chkModus2Group.Checked = m_configuration.conf_AutoNum.lModusEnabledGroup(clConfigAutoNum2.enmAutoNumModus.AktuelleSuche)
            m_configForm.chkModus3Group.Checked = m_configuration.conf_AutoNum.lModusEnabledGroup(clConfigAutoNum2.enmAutoNumModus.AlleKontakte)
            m_configForm.txtPraefixCompany.Text = m_configuration.conf_AutoNum.sPraefixCompany
            m_configForm.nStellenCompany.Value = m_configuration.conf_AutoNum.lStellenCompany
            FieldCompany.FullName = m_configuration.conf_AutoNum.sNumFieldCompany
            m_configForm.chkModus1Company.Checked = m_configuration.conf_AutoNum.lModusEnabledCompany(clConfigAutoNum2.enmAutoNumModus.AktuellerKontakt)
            m_configForm.chkModus2Company.Checked = m_configuration.conf_AutoNum.lModusEnabledCompany(clConfigAutoNum2.enmAutoNumModus.AktuelleSuche)
            m_configForm.chkModus3Company.Checked = m_configuration.conf_AutoNum.lModusEnabledCompany(clConfigAutoNum2.enmAutoNumModus.AlleKontakte)
            '='================= Fülle die Felder =========================
            For Each ContactField In m_ACTFramework.Contacts.GetContactFieldDescriptors()
                If Not ContactField.IsReadOnly Then
                    ' Only writable fields whose property type is String and that are not HTML
                    ' memos are offered, because the number is written back as text.
                    If ContactField.PropertyType.ToString = "System.String" = True And Not (ContactField.ACTFieldType = FieldDataType.HtmlMemo) Then
                        If aFieldsContact IsNot Nothing Then
                            ' ReDim Preserve with the current Length as the new upper bound grows
                            ' the array by one; for example, length 2 becomes length 3. The new
                            ' last slot is filled just below.
                            ReDim Preserve aFieldsContact(aFieldsContact.Length)
                        Else
                            ReDim aFieldsContact(0)
                        End If

                        m_configForm.cbFieldContact.Items.Add(ContactField.DisplayName)
                        aFieldsContact(aFieldsContact.Length - 1).DisplayName = ContactField.DisplayName
                        aFieldsContact(aFieldsContact.Length - 1).FullName = ContactField.Name
                        ' Remembers the display name of the field that the configuration names, so
                        ' that the matching combo item can be selected after the loop.
                        If FieldContact.FullName = ContactField.Name Then
                            FieldContact.DisplayName = ContactField.DisplayName
                        End If
                    End If
                End If
            Next
            ' Selects the first combo item whose text equals the configured field's display name.
            ' If the configured field was not offered, nothing is selected.
            For i = 0 To m_configForm.cbFieldContact.Items.Count - 1
                If FieldContact.DisplayName = CStr(m_configForm.cbFieldContact.Items(i)) Then
                    m_configForm.cbFieldContact.SelectedIndex = i
                    Exit For
                End If
            Next
            ' The renumbering button is enabled only when a numbering field is selected.
            If m_configForm.cbFieldContact.SelectedIndex = -1 Then
                m_configForm.cmdAnpassenContact.Enabled = False
            Else
                m_configForm.cmdAnpassenContact.Enabled = True
            End If


            For Each GroupField In m_ACTFramework.Groups.GetGroupFieldDescriptors()
                If Not GroupField.IsReadOnly Then
                    If GroupField.PropertyType.ToString = "System.String" = True And Not (GroupField.ACTFieldType = FieldDataType.HtmlMemo) Then
                        If aFieldsGroup IsNot Nothing Then
                            ReDim Preserve aFieldsGroup(aFieldsGroup.Length)
                        Else
                            ReDim aFieldsGroup(0)
                        End If

                        m_configForm.cbFieldGroup.Items.Add(GroupField.DisplayName)
                        aFieldsGroup(aFieldsGroup.Length - 1).DisplayName = GroupField.DisplayName
                        aFieldsGroup(aFieldsGroup.Length - 1).FullName = GroupField.Name
                        If FieldGroup.FullName = GroupField.Name Then
                            FieldGroup.DisplayName = GroupField.DisplayName
                        End If
                    End If
                End If
            Next
            For i = 0 To m_configForm.cbFieldGroup.Items.Count - 1
                If FieldGroup.DisplayName = CStr(m_configForm.cbFieldGroup.Items(i)) Then
                    m_configForm.cbFieldGroup.SelectedIndex = i
                    Exit For
                End If
            Next
            If m_configForm.cbFieldGroup.SelectedIndex = -1 Then
                m_configForm.cmdAnpassenGroup.Enabled = False
            Else
                m_configForm.cmdAnpassenGroup.Enabled = True
            End If
            ' The company field list is filled and preselected in the same way as the contact and
            ' group lists above.
            For Each CompanyField In m_ACTFramework.Companies.GetCompanyFieldDescriptors()
                If Not CompanyField.IsReadOnly Then
                    If CompanyField.PropertyType.ToString = "System.String" = True And Not (CompanyField.ACTFieldType = FieldDataType.HtmlMemo) Then
                        If aFieldsCompany IsNot Nothing Then
                            ReDim Preserve aFieldsCompany(aFieldsCompany.Length)
                        Else
                            ReDim aFieldsCompany(0)
                        End If

                        m_configForm.cbFieldCompany.Items.Add(CompanyField.DisplayName)
                        aFieldsCompany(aFieldsCompany.Length - 1).DisplayName = CompanyField.DisplayName
                        aFieldsCompany(aFieldsCompany.Length - 1).FullName = CompanyField.Name
                        If FieldCompany.FullName = CompanyField.Name Then
                            FieldCompany.DisplayName = CompanyField.DisplayName
                        End If
                    End If
                End If
            Next
            For i = 0 To m_configForm.cbFieldCompany.Items.Count - 1
                If FieldCompany.DisplayName = CStr(m_configForm.cbFieldCompany.Items(i)) Then
                    m_configForm.cbFieldCompany.SelectedIndex = i
                    Exit For
                End If
            Next
            If m_configForm.cbFieldCompany.SelectedIndex = -1 Then
                m_configForm.cmdAnpassenCompany.Enabled = False
            Else
                m_configForm.cmdAnpassenCompany.Enabled = True
            End If
            '='================= Fülle die Felder =========================
            m_configForm.chkMeldung.Checked = m_configuration.conf_AutoNum.bMeldung
        Catch ex As Exception
            ' Any exception stops the loading at that point, and controls already filled keep
            ' their values.
            MsgBox("Fehler: " & vbNewLine & "Das AutoNumConfig-Fenster von DalraRel konnte nicht angezeigt werden." & vbNewLine & vbNewLine & ex.Message)
        End Try
    End Sub
    '----------------------------------------------------------
    Public Overrides Sub saveConfig()
        '----------------------------------------------------------
        Dim iContact, iGroup, iCompany As Integer
        '----------------------------------------------------------
        If m_bchangeRoles = True Then
            ' Reverses the offset used in loadConfig. Combo position 2 with a current role index
            ' of 2 stores role 4.
            m_configuration.conf_AutoNum.configRole = (m_configForm.cbAutoNumConfigRights.SelectedIndex + roles.getRoleIndex(roles.getCurrentRole))
            m_configuration.conf_AutoNum.sPraefixContact = m_configForm.txtPraefixContact.Text
            ' The NumericUpDown Decimal is converted implicitly to Integer under Option Strict
            ' Off.
            m_configuration.conf_AutoNum.lStellenContact = m_configForm.nStellenContact.Value
            m_configuration.conf_AutoNum.sPraefixGroup = m_configForm.txtPraefixGroup.Text
            m_configuration.conf_AutoNum.lStellenGroup = m_configForm.nStellenGroup.Value
            m_configuration.conf_AutoNum.sPraefixCompany = m_configForm.txtPraefixCompany.Text
            m_configuration.conf_AutoNum.lStellenCompany = m_configForm.nStellenCompany.Value
            If m_configForm.cbFieldContact.SelectedIndex <> -1 Then
                ' The loop does not stop at a match, so the last entry whose display name equals
                ' the selected text wins. If no entry matches, the previously stored field name
                ' stays unchanged.
                For iContact = 0 To aFieldsContact.Length - 1
                    If aFieldsContact(iContact).DisplayName = CStr(m_configForm.cbFieldContact.Items(m_configForm.cbFieldContact.SelectedIndex)) Then
                        m_configuration.conf_AutoNum.sNumFieldContact = aFieldsContact(iContact).FullName
                    End If
                Next
            Else
                ' With no selection, the stored numbering field is cleared to an empty string.
                m_configuration.conf_AutoNum.sNumFieldContact = ""
            End If
            If m_configForm.cbFieldGroup.SelectedIndex <> -1 Then
                For iGroup = 0 To aFieldsGroup.Length - 1
                    If aFieldsGroup(iGroup).DisplayName = CStr(m_configForm.cbFieldGroup.Items(m_configForm.cbFieldGroup.SelectedIndex)) Then
                        m_configuration.conf_AutoNum.sNumFieldGroup = aFieldsGroup(iGroup).FullName
                    End If
                Next
            Else
                m_configuration.conf_AutoNum.sNumFieldGroup = ""
            End If
            If m_configForm.cbFieldCompany.SelectedIndex <> -1 Then
                For iCompany = 0 To aFieldsCompany.Length - 1
                    If aFieldsCompany(iCompany).DisplayName = CStr(m_configForm.cbFieldCompany.Items(m_configForm.cbFieldCompany.SelectedIndex)) Then
                        m_configuration.conf_AutoNum.sNumFieldCompany = aFieldsCompany(iCompany).FullName
                    End If
                Next
            Else
                m_configuration.conf_AutoNum.sNumFieldCompany = ""
            End If
            ' The checkbox states go back into the same enum-indexed slots they were read from in
            ' loadConfig.
            m_configuration.conf_AutoNum.lModusEnabledContact(clConfigAutoNum2.enmAutoNumModus.AktuellerKontakt) = m_configForm.chkModus1Contact.Checked
            m_configuration.conf_AutoNum.lModusEnabledContact(clConfigAutoNum2.enmAutoNumModus.AktuelleSuche) = m_configForm.chkModus2Contact.Checked
            m_configuration.conf_AutoNum.lModusEnabledContact(clConfigAutoNum2.enmAutoNumModus.AlleKontakte) = m_configForm.chkModus3Contact.Checked
            m_configuration.conf_AutoNum.lModusEnabledGroup(clConfigAutoNum2.enmAutoNumModus.AktuellerKontakt) = m_configForm.chkModus1Group.Checked
            m_configuration.conf_AutoNum.lModusEnabledGroup(clConfigAutoNum2.enmAutoNumModus.AktuelleSuche) = m_configForm.chkModus2Group.Checked
            m_configuration.conf_AutoNum.lModusEnabledGroup(clConfigAutoNum2.enmAutoNumModus.AlleKontakte) = m_configForm.chkModus3Group.Checked
            m_configuration.conf_AutoNum.lModusEnabledCompany(clConfigAutoNum2.enmAutoNumModus.AktuellerKontakt) = m_configForm.chkModus1Company.Checked
            m_configuration.conf_AutoNum.lModusEnabledCompany(clConfigAutoNum2.enmAutoNumModus.AktuelleSuche) = m_configForm.chkModus2Company.Checked
            m_configuration.conf_AutoNum.lModusEnabledCompany(clConfigAutoNum2.enmAutoNumModus.AlleKontakte) = m_configForm.chkModus3Company.Checked
            m_configuration.conf_AutoNum.bMeldung = m_configForm.chkMeldung.Checked
        End If
    End Sub
    '============================================================================================================
    '============================================================================================================
    Public Sub cmdAnpassenContact_Clicked()
        ' Status stays Nothing if the constructor throws, and the Finally block then skips
        ' cleanup.
        Dim Status As frmStatusAutoNum2
        Try
            Status = New frmStatusAutoNum2
            Status.statusParent = Me
            Status.Mode = frmStatusAutoNum2.enmMode.anpassenContact
            ' The status form is made an owned, modal child of the configuration form. The Finally
            ' block below releases ownership and disposes it whether the dialog closed normally or
            ' threw.
            m_configForm.AddOwnedForm(Status)
            Status.ShowDialog(m_configForm)
        Catch ex As Exception
            MsgBox("Fehler bei der Methode cmdAnpassenContact_Clicked!" & vbNewLine & vbNewLine & ex.Message)
        Finally
            If Status IsNot Nothing Then
                m_configForm.RemoveOwnedForm(Status)
                Status.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Same as the contact handler, but the dialog opens in the group mode.
    ''' </summary>
    Public Sub cmdAnpassenGroup_Clicked()
        Dim Status As frmStatusAutoNum2
        Try
            Status = New frmStatusAutoNum2
            Status.statusParent = Me
            Status.Mode = frmStatusAutoNum2.enmMode.anpassenGroup
            m_configForm.AddOwnedForm(Status)
            Status.ShowDialog(m_configForm)
        Catch ex As Exception
            MsgBox("Fehler bei der Methode cmdAnpassenGroup_Clicked!" & vbNewLine & vbNewLine & ex.Message)
        Finally
            If Status IsNot Nothing Then
                m_configForm.RemoveOwnedForm(Status)
                Status.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Same as the contact handler, but the dialog opens in the company mode.
    ''' </summary>
    Public Sub cmdAnpassenCompany_Clicked()
        Dim Status As frmStatusAutoNum2
        Try
            Status = New frmStatusAutoNum2
            Status.statusParent = Me
            Status.Mode = frmStatusAutoNum2.enmMode.anpassenCompany
            m_configForm.AddOwnedForm(Status)
            Status.ShowDialog(m_configForm)
        Catch ex As Exception
            MsgBox("Fehler bei der Methode cmdAnpassenCompany_Clicked!" & vbNewLine & vbNewLine & ex.Message)
        Finally
            If Status IsNot Nothing Then
                m_configForm.RemoveOwnedForm(Status)
                Status.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Renumbers the records of one region with the prefix, digit count and field currently shown
    ''' on the form, even if these have not been saved. It reports progress through the given status
    ''' form and honours its bCancel flag.
    ''' </summary>
    Public Sub anpassen(ByVal lRegion As clPlugin.enmRegion, ByVal Status1 As frmStatusAutoNum2)
        '----------------------------------------------------------
        Dim lSize As Integer
        Dim i As Integer
        Dim iField As Integer
        Dim sPraefix As String
        Dim Field As MutableEntityFieldDescriptor
        Dim lNumber As Integer
        Dim sFeldName As String
        Dim aEntities As MutableEntityList
        Dim LuCrit As clPlugin.LookupCriteriaUnit
        Dim lProcessed As Integer
        Dim lEntityCount As Integer
        Dim Entity As MutableEntity
        Dim sTmp As String
        Dim bMeldung As Boolean
        '----------------------------------------------------------
        Try

            Select Case lRegion
                Case clPlugin.enmRegion.Contact
                    ' With no field selected, the method returns before any lookup or change.
                    If m_configForm.cbFieldContact.SelectedIndex = -1 Then Exit Sub
                    lSize = m_configForm.nStellenContact.Value
                    sPraefix = m_configForm.txtPraefixContact.Text
                    ' Resolves the selected display name to the internal field name. If lRegion
                    ' matches no case, sFeldName stays Nothing when it is handed to getField.
                    For iField = 0 To aFieldsContact.Length - 1
                        If aFieldsContact(iField).DisplayName = CStr(m_configForm.cbFieldContact.Items(m_configForm.cbFieldContact.SelectedIndex)) Then
                            sFeldName = aFieldsContact(iField).FullName
                        End If
                    Next
                Case clPlugin.enmRegion.Group
                    If m_configForm.cbFieldGroup.SelectedIndex = -1 Then Exit Sub
                    lSize = m_configForm.nStellenGroup.Value
                    sPraefix = m_configForm.txtPraefixGroup.Text
                    For iField = 0 To aFieldsGroup.Length - 1
                        If aFieldsGroup(iField).DisplayName = CStr(m_configForm.cbFieldGroup.Items(m_configForm.cbFieldGroup.SelectedIndex)) Then
                            sFeldName = aFieldsGroup(iField).FullName
                        End If
                    Next
                Case clPlugin.enmRegion.Company
                    If m_configForm.cbFieldCompany.SelectedIndex = -1 Then Exit Sub
                    lSize = m_configForm.nStellenCompany.Value
                    sPraefix = m_configForm.txtPraefixCompany.Text
                    For iField = 0 To aFieldsCompany.Length - 1
                        If aFieldsCompany(iField).DisplayName = CStr(m_configForm.cbFieldCompany.Items(m_configForm.cbFieldCompany.SelectedIndex)) Then
                            sFeldName = aFieldsCompany(iField).FullName
                        End If
                    Next
            End Select

            ' This local copy of the warning setting can be switched off below for the rest of
            ' this run only, without touching the checkbox.
            bMeldung = m_configForm.chkMeldung.Checked

            Field = m_PluginClass.getField(m_ACTApp, lRegion, sFeldName)

            ' The lookup criterion only narrows the candidate records. The loop below checks the
            ' prefix again on each value before changing it.
            If Not sPraefix = "" Then
                LuCrit = New clPlugin.LookupCriteriaUnit(sPraefix, OperatorEnum.Like, Field)
            Else
                LuCrit = New clPlugin.LookupCriteriaUnit("", OperatorEnum.NotLike, Field)
            End If

            ' Runs the lookup for the region in the ohneDialog search mode and materialises the
            ' results as a mutable entity list.
            aEntities = m_PluginClass.getListFromLookup(m_PluginClass.getLookup(lRegion, clPlugin.enmACTSuchModus.ohneDialog, LuCrit.buildLookupCriteria(m_ACTApp.ActFramework)))

            lProcessed = 0
            lEntityCount = aEntities.Count
            Status1.ProgressBar.Minimum = 0
            ' Setting Maximum to the entity count lets the progress value end exactly at Maximum
            ' on the last record. An empty result skips the loop and goes straight to the view
            ' refresh.
            Status1.ProgressBar.Maximum = lEntityCount
            Status1.lblStatus.Text = lProcessed.ToString & " von " & lEntityCount.ToString
            For i = 0 To aEntities.Count - 1
                Entity = aEntities.GetMutableEntity(i)
                lProcessed += 1
                Status1.lblStatus.Text = lProcessed.ToString & " von " & lEntityCount.ToString
                Status1.ProgressBar.Value = lProcessed
                ' DoEvents lets the status form repaint and process its controls, so bCancel can
                ' become True during the loop. The record being processed at that moment is
                ' counted but left unchanged.
                Application.DoEvents()

                If Status1.bCancel = True Then
                    Status1.lblStatus.Text &= " - Abgebrochen"
                    Exit For
                End If

                sTmp = Field.GetValue(Entity)
                If sTmp Is Nothing Then sTmp = ""

                ' Requires at least one character after the prefix, so a value equal to the prefix
                ' alone is skipped. The prefix comparison is case-sensitive under the default
                ' binary string comparison.
                If sTmp.Length > sPraefix.Length Then
                    If sTmp.Substring(0, sPraefix.Length) = sPraefix Then
                        ' Parses the text after the prefix. For example, prefix "K" with value
                        ' "K42" gives 42, and with lSize 5 the value is rewritten as "K00042".
                        lNumber = GetNumber(sTmp.Substring(sPraefix.Length, sTmp.Length - sPraefix.Length))
                        ' A result of zero means the remainder was not numeric or was zero, and
                        ' the record is left as it is.
                        If lNumber <> 0 Then
                            ' Warns when the number needs more digits than lSize; with lSize 3,
                            ' 1000 meets 10^3 and triggers the question. Yes continues, and the
                            ' value is written with all its digits, since the zero format only
                            ' pads and does not cut. No stops the loop, but records already
                            ' updated stay changed.
                            If bMeldung = True AndAlso lNumber >= (10 ^ lSize) Then
                                Select Case MsgBox(m_res.GetTextMsg(clRes.enmResTextMsg.ZuWenigStellen, New String() {lNumber.ToString, lSize.ToString}), MsgBoxStyle.YesNo, "Nummerierung fortsetzen?")
                                    Case MsgBoxResult.Yes

                                    Case MsgBoxResult.No
                                        Status1.bCancel = True
                                        Status1.lblStatus.Text &= " - Abgebrochen"
                                        Exit For
                                End Select
                                ' After the first warning, later oversized numbers in the same run
                                ' are written without asking again.
                                bMeldung = False
                            End If
                            ' Nullen(lSize) yields a custom format of lSize zeros that pads the
                            ' number on the left. With lSize 0 the format is empty, and the number
                            ' is written without padding.
                            Field.SetValue(Entity, sPraefix & (lNumber).ToString(Nullen(lSize)))
                            ' Each record is saved on its own, so a cancel or an exception keeps
                            ' every update made before it.
                            Entity.Update()
                        End If
                    End If
                End If
            Next i
            ' Runs after a normal end and after a cancel, because both leave the loop here. It
            ' does not run when an exception jumps to the Catch.
            m_ACTApp.RefreshLoadedViews()
        Catch ex As Exception
            MsgBox("Fehler: " & vbNewLine & "Bei der Anpassung ist ein Fehler aufgetreten!" & vbNewLine & vbNewLine & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' IsNumeric guards CInt, so text such as "12a" yields 0. Numeric text CInt can convert is
    ''' rounded, so "4.6" gives 5, and a value beyond the Integer range throws OverflowException up
    ''' to the caller.
    ''' </summary>
    Public Function GetNumber(ByVal sNumber As String) As Integer
        If IsNumeric(sNumber) Then
            GetNumber = CInt(sNumber)
        Else
            GetNumber = 0
        End If
    End Function
    ''' <summary>
    ''' Repeats "0" lStellen times, so 3 gives "000". Zero or a negative count gives an empty
    ''' string.
    ''' </summary>
    Public Function Nullen(ByVal lStellen As Integer) As String
        Dim i As Integer
        Dim sNuller As String = ""

        For i = 1 To lStellen
            sNuller &= "0"
        Next i
        Nullen = sNuller
    End Function
    ''' <summary>
    ''' Returns an empty string for every call, so these settings never report anything from this
    ''' check.
    ''' </summary>
    Public Overrides Function checkSettings() As String
        Return ""
    End Function
End Class

''' <summary>
''' Serializable record of the auto-numbering settings, read and written through conf_AutoNum by the
''' settings class above.
''' </summary>
<Global.System.SerializableAttribute()> _
Public Class clConfigAutoNum2

    Public sPraefixContact As String
    Public sPraefixGroup As String
    Public sPraefixCompany As String

    Public lStellenContact As Integer
    Public lStellenGroup As Integer
    Public lStellenCompany As Integer

    Public sNumFieldContact As String
    Public sNumFieldGroup As String
    Public sNumFieldCompany As String

    Public lModusContact As enmAutoNumModus
    Public lModusGroup As enmAutoNumModus
    Public lModusCompany As enmAutoNumModus
    ''' <summary>
    ''' Declaring an upper bound of 2 gives three slots, one for each enmAutoNumModus value from 0
    ''' to 2.
    ''' </summary>
    Public lModusEnabledContact(2) As Boolean
    Public lModusEnabledGroup(2) As Boolean
    Public lModusEnabledCompany(2) As Boolean

    Public bMeldung As Boolean
    Public optMenuSettings As clConfiguration.clMenuSettings
    Public configRole As Integer

    Public Enum enmAutoNumModus As Integer
        AktuellerKontakt = 0
        AktuelleSuche = 1
        AlleKontakte = 2
    End Enum
    '============================================================================================================
    '============================================================================================================
    Public Sub New()
        ' If creating the menu settings fails, the error is shown and construction continues with
        ' optMenuSettings left as Nothing.
        Try
            optMenuSettings = New clConfiguration.clMenuSettings
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
        ' A new configuration starts with the too-few-digits warning on and the Standard role
        ' required for changes.
        bMeldung = True
        configRole = clRoles.enmRoles.Standard
    End Sub
End Class

End Namespace

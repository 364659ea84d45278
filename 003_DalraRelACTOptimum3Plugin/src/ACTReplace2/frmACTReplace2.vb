' Searches and replaces text in one field of the ACT contacts, groups or companies chosen by
' lFormularMode. The Replace click checks the inputs, makes sure a list is loaded and updates the
' search histories. It resolves the chosen display name to a field name through aFields and saves
' the settings to m_Configuration. It then picks the records (current list, a lookup, or all
' records) and hands them to replaceField. replaceField tests each record, rewrites the value
' through one of the two myReplace overloads, saves it and reports progress. The shared flag
' bAbbruch is reset by replaceField, set by Cancel, Escape or the demo limit, and polled after
' each record.
Namespace ACTReplace2
Public Class frmACTReplace2
#Region "Deklarationen"
    '//Bereich der Form Deklarationen
    Public m_Registration As clRegistration
    Public m_Res As clRes
    Public m_Configuration As clConfigACTReplace2
    Public ACTReplaceClass As clACTReplace2
    ''' <summary>
    ''' Pairs each name shown in cbField with the full field name passed to ACT; the Replace click
    ''' takes the first entry whose DisplayName equals the selected text, so duplicate display names
    ''' resolve to the earliest entry.
    ''' </summary>
    Public aFields() As sFields
    ''' <summary>
    ''' Selects the record type the form works on; every Select Case in the Replace click handles
    ''' only Contact, Group and Company, so any other value resolves no list and replaces nothing.
    ''' </summary>
    Public lFormularMode As clPlugin.enmRegion

    Structure sFields
        Dim DisplayName As String
        Dim FullName As String
    End Structure

#End Region

#Region "Bereichscode"
    ''' <summary>
    ''' Cancel flag shared between the running replace loop and the Cancel button, the Escape key
    ''' and the demo limit; the loop reads it only after DoEvents.
    ''' </summary>
    Private bAbbruch As Boolean
#End Region

#Region "Hauptmodul"
    Public WithEvents m_ACTApp As Act.UI.ActApplication
    Public WithEvents m_ACTFramework As Act.Framework.ActFramework

    ''' <summary>
    ''' Runs a whole replace: validate, prepare, choose the records, then call replaceField; every
    ''' check before disableControls(True) exits with the controls unchanged.
    ''' </summary>
    Private Sub cmdErsetzen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdErsetzen.Click

        Dim sFieldName As String
        Dim ctCompanyList As Act.Framework.Companies.CompanyList
        Dim ctContactList As Act.Framework.Contacts.ContactList
        Dim ctGroupList As Act.Framework.Groups.GroupList
        Dim fdField As Act.Framework.MutableEntities.MutableEntityFieldDescriptor
        Dim i As Integer
        Dim oCriteriaUnit As clPlugin.LookupCriteriaUnit
        Try

            '//Zuweisen
            If cbField.SelectedIndex = -1 Then
                MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ACTReplaceField))
                Exit Sub
            End If

            If cbSuchen.Text = "" Then
                MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ACTReplaceSuchbegriff))
                Exit Sub
            End If

            ' The placeholder is accepted only as the entire search text: "{0}" alone passes and
            ' later matches every record, while "Herr {0}" is rejected with a message.
            If cbSuchen.Text <> "{0}" And cbSuchen.Text.IndexOf("{0}") >= 0 Then
                MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ACTReplacePlatzhalter, "{0}", cbSuchen.Text))
                Exit Sub
            End If

            ' Separator mode splits field values into items, so it needs a separator to split on.
            If chkSeparator.Checked And txtSeparator.Text = "" Then
                MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ACTReplaceSeparator))
                Exit Sub
            End If

            sFieldName = ""

            '//Machen Sie die Liste aktuell falls noch nicht geschehen
            If optCurrentList.Checked Then
                ' With "current list" chosen and no list loaded for the record type, Yes opens the
                ' list view and carries on, and No aborts before anything is locked or saved.
                Select Case lFormularMode
                    Case clPlugin.enmRegion.Contact
                        'Zugriff auf ACT
                        If m_ACTApp.ApplicationState.CurrentContactList Is Nothing Then
                            Select Case MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ListeNichtGeladen, ACTReplaceClass.getRegionListName(lFormularMode), "ACTReplace2"), MsgBoxStyle.YesNo)
                                Case vbYes
                                    m_ACTApp.UIContactManager.ShowListView()
                                Case vbNo
                                    Exit Sub
                            End Select
                        End If
                    Case clPlugin.enmRegion.Group
                        'Zugriff auf ACT
                        If m_ACTApp.ApplicationState.CurrentGroupList Is Nothing Then
                            Select Case MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ListeNichtGeladen, ACTReplaceClass.getRegionListName(lFormularMode), "ACTReplace2"), MsgBoxStyle.YesNo)
                                Case vbYes
                                    m_ACTApp.UIGroupManager.ShowListView()
                                Case vbNo
                                    Exit Sub
                            End Select
                        End If
                    Case clPlugin.enmRegion.Company
                        'Zugriff auf ACT
                        If m_ACTApp.ApplicationState.CurrentCompanyList Is Nothing Then
                            Select Case MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ListeNichtGeladen, ACTReplaceClass.getRegionListName(lFormularMode), "ACTReplace2"), MsgBoxStyle.YesNo)
                                Case vbYes
                                    m_ACTApp.UICompanyManager.ShowListView()
                                Case vbNo
                                    Exit Sub
                            End Select
                        End If
                End Select
            End If

            ' Locks the inputs and shows Cancel for the length of the run; the Catch path still
            ' reaches disableControls(False) below.
            disableControls(True)

            '//QuerySuchen History fuellen
            m_Configuration.historyOldString.AddHistory(cbSuchen.Text)
            ' Both search and replace texts are stored before the run, so the entries appear in
            ' the histories even if the run is later aborted.
            m_Configuration.historyNewString.AddHistory(cbErsetzen.Text)

            '//SuchenListe initialisieren und füllen
            cbSuchen.Items.Clear()
            ' Rebuilds the drop-down from the stored history, skipping empty slots, so the combo
            ' boxes always mirror m_Configuration.
            For i = 0 To m_Configuration.historyOldString.History.Length - 1
                If m_Configuration.historyOldString.History(i) <> "" Then cbSuchen.Items.Add(m_Configuration.historyOldString.History(i))
            Next i
            '//ErsetzenListe initialisieren und füllen
            cbErsetzen.Items.Clear()
            For i = 0 To m_Configuration.historyNewString.History.Length - 1
                If m_Configuration.historyNewString.History(i) <> "" Then cbErsetzen.Items.Add(m_Configuration.historyNewString.History(i))
            Next i

            '//Feldname bestimmen anhand des Anzeigenamens
            For i = 0 To aFields.Length - 1
                ' Compares against the text of the selected item; GoTo leaves the loop at the
                ' first match.
                If aFields(i).DisplayName = CStr(cbField.Items(cbField.SelectedIndex)) Then
                    sFieldName = aFields(i).FullName
                    GoTo GefundenFeld
                End If
            Next
GefundenFeld:

            If sFieldName = "" Then
                MsgBox("Das ACT Feld wurde nicht gefunden." & vbNewLine & "Vorgang wird abgebrochen!")
                Exit Sub
            End If

            '//Konfiguration sichern
            If sFieldName <> "" Then
                ' The chosen field is remembered separately for each record type, so each type
                ' keeps its own last field.
                Select Case lFormularMode
                    Case clPlugin.enmRegion.Contact
                        m_Configuration.sFieldContact = sFieldName
                    Case clPlugin.enmRegion.Group
                        m_Configuration.sFieldGroup = sFieldName
                    Case clPlugin.enmRegion.Company
                        m_Configuration.sFieldCompany = sFieldName
                End Select
            End If
            m_Configuration.bCaseSensitiv = chkCaseSensitiv.Checked
            m_Configuration.bSeparator = chkSeparator.Checked
            If chkSeparator.Checked Then m_Configuration.sSeparator = txtSeparator.Text


            ' Only the scope is stored here; both options map to distinct modes, and with neither
            ' checked the previous value stays.
            If optCurrentList.Checked Then
                m_Configuration.lSuchbereich = clConfigACTReplace2.enmACTReplaceModus.AktuelleSuche
            ElseIf optCompleteList.Checked Then
                m_Configuration.lSuchbereich = clConfigACTReplace2.enmACTReplaceModus.AlleKontakte
            End If

            '//Suchbereich bestimmen und abarbeiten
            Select Case lFormularMode
                Case clPlugin.enmRegion.Contact

                    'Zugriff auf ACT
                    fdField = m_ACTApp.ActFramework.Contacts.GetContactFieldDescriptor(sFieldName, True)

                    'Aktuelle Suche
                    If optCurrentList.Checked Then
                        ' Uses the list currently shown in ACT as it is, with no filtering by the
                        ' search text.
                        ctContactList = m_ACTApp.ApplicationState.CurrentContactList
                    ElseIf optCompleteList.Checked And cbSuchen.Text <> "{0}" Then
                        ' For a whole-database run with a literal search text, lookup criteria are
                        ' built from the text and the field, and the resulting list is run through
                        ' ACTReplaceClass, so only those records are visited.
                        oCriteriaUnit = New clPlugin.LookupCriteriaUnit(cbSuchen.Text, CType(0, Act.Framework.Lookups.OperatorEnum), fdField)
                        ctContactList = ACTReplaceClass.getListFromLookup(ACTReplaceClass.getLookup(lFormularMode, clPlugin.enmACTSuchModus.Exported, oCriteriaUnit.buildLookupCriteria(m_ACTApp.ActFramework)))
                    ElseIf optCompleteList.Checked And cbSuchen.Text = "{0}" Then
                        ' A search of "{0}" matches every value, so all contacts are loaded,
                        ' sorted like the current list when one exists and with no sort criteria
                        ' otherwise.
                        ctContactList = m_ACTApp.ActFramework.Contacts.GetContacts(If(m_ACTApp.ApplicationState.CurrentContactList Is Nothing, Nothing, m_ACTApp.ApplicationState.CurrentContactList.SortCriteria))
                    End If

                    replaceField(ctContactList, fdField, cbSuchen.Text, cbErsetzen.Text, chkCaseSensitiv.Checked, chkSeparator.Checked, txtSeparator.Text)
                Case clPlugin.enmRegion.Group
                    'Zugriff auf ACT
                    fdField = m_ACTApp.ActFramework.Groups.GetGroupFieldDescriptor(sFieldName, True)

                    'Aktuelle Suche
                    If optCurrentList.Checked Then
                        ' Groups follow the same three sources as contacts: current list, lookup
                        ' on the search text, or every group for "{0}".
                        ctGroupList = m_ACTApp.ApplicationState.CurrentGroupList
                    ElseIf optCompleteList.Checked And cbSuchen.Text <> "{0}" Then
                        oCriteriaUnit = New clPlugin.LookupCriteriaUnit(cbSuchen.Text, CType(0, Act.Framework.Lookups.OperatorEnum), fdField)
                        ctGroupList = ACTReplaceClass.getListFromLookup(ACTReplaceClass.getLookup(lFormularMode, clPlugin.enmACTSuchModus.Exported, oCriteriaUnit.buildLookupCriteria(m_ACTApp.ActFramework)))
                    ElseIf optCompleteList.Checked And cbSuchen.Text = "{0}" Then
                        ctGroupList = m_ACTApp.ActFramework.Groups.GetGroups(If(m_ACTApp.ApplicationState.CurrentGroupList Is Nothing, Nothing, m_ACTApp.ApplicationState.CurrentGroupList.SortCriteria))
                    End If

                    replaceField(ctGroupList, fdField, cbSuchen.Text, cbErsetzen.Text, chkCaseSensitiv.Checked, chkSeparator.Checked, txtSeparator.Text)
                Case clPlugin.enmRegion.Company
                    'Zugriff auf ACT
                    fdField = m_ACTApp.ActFramework.Companies.GetCompanyFieldDescriptor(sFieldName, True)

                    'Aktuelle Suche
                    If optCurrentList.Checked Then
                        ' Companies follow the same three sources as contacts and groups.
                        ctCompanyList = m_ACTApp.ApplicationState.CurrentCompanyList
                    ElseIf optCompleteList.Checked And cbSuchen.Text <> "{0}" Then
                        oCriteriaUnit = New clPlugin.LookupCriteriaUnit(cbSuchen.Text, CType(0, Act.Framework.Lookups.OperatorEnum), fdField)
                        ctCompanyList = ACTReplaceClass.getListFromLookup(ACTReplaceClass.getLookup(lFormularMode, clPlugin.enmACTSuchModus.Exported, oCriteriaUnit.buildLookupCriteria(m_ACTApp.ActFramework)))
                    ElseIf optCompleteList.Checked And cbSuchen.Text = "{0}" Then
                        ctCompanyList = m_ACTApp.ActFramework.Companies.GetCompanies(If(m_ACTApp.ApplicationState.CurrentCompanyList Is Nothing, Nothing, m_ACTApp.ApplicationState.CurrentCompanyList.SortCriteria))
                    End If

                    replaceField(ctCompanyList, fdField, cbSuchen.Text, cbErsetzen.Text, chkCaseSensitiv.Checked, chkSeparator.Checked, txtSeparator.Text)
            End Select

        Catch oEX As Exception
            ' Any exception is shown in a message box and then falls through to re-enable the
            ' controls.
            MsgBox("Im Modul ""ACTReplace"" ist ein Fehler aufgetreten." & vbNewLine & vbNewLine & oEX.Message)
        End Try

        disableControls(False)

    End Sub

    ''' <summary>
    ''' True locks the inputs and swaps the Close button for Cancel; False reverses that. The Escape
    ''' handler decides what to do from these Enabled states.
    ''' </summary>
    Private Sub disableControls(ByVal bWorking As Boolean)

        If bWorking Then
            Me.cbField.Enabled = False
            Me.cbSuchen.Enabled = False
            Me.cbErsetzen.Enabled = False
            Me.chkCaseSensitiv.Enabled = False
            Me.cmdErsetzen.Enabled = False
            Me.cmdAbbrechen.Enabled = True
            Me.cmdAbbrechen.Visible = True
            Me.cmdSchliessen.Enabled = False
            Me.cmdSchliessen.Visible = False
        Else
            Me.cbField.Enabled = True
            Me.cbSuchen.Enabled = True
            Me.cbErsetzen.Enabled = True
            Me.chkCaseSensitiv.Enabled = True
            Me.cmdErsetzen.Enabled = True
            Me.cmdAbbrechen.Enabled = False
            Me.cmdAbbrechen.Visible = False
            Me.cmdSchliessen.Enabled = True
            Me.cmdSchliessen.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Walks every record in List, tests whether the search text occurs in Field, rewrites matches
    ''' through myReplace, saves them and updates the progress bar and status line after each
    ''' record.
    ''' </summary>
    Public Function replaceField(ByVal List As Act.Framework.MutableEntities.MutableEntityList,
    ByVal Field As Act.Framework.MutableEntities.MutableEntityFieldDescriptor, ByVal sOldString As String,
    ByVal sNewString As String, ByVal bCaseSensitiv As Boolean, ByVal bSeparator As Boolean, ByVal sSeparator As String) As Integer

        ' Cleared at the start so a Cancel from an earlier run does not stop this one at the first
        ' record.
        bAbbruch = False

        Dim i As Integer
        Dim iCountAll As Integer
        Dim iWieOftGeaendert As Integer = 0
        Dim iDemoCount As Integer
        Dim iCountChecked As Integer = 0

        Dim sOldACTString As String
        Dim sNewACTString As String
        Dim sOldString_ACT As String

        '//max. Anzahl der ProgressBar einstellen
        iCountAll = List.Count
        ProgressBar.Minimum = 0
        ' The bar is raised by one per record, so it reaches Maximum exactly when the last record
        ' has been checked.
        ProgressBar.Maximum = iCountAll

        lblStatus.Text = iCountChecked.ToString & " von " & iCountAll.ToString & " geprüft (" & iWieOftGeaendert.ToString & " ersetzt)."

        For i = 0 To List.Count - 1

            Dim item As Act.Framework.MutableEntities.MutableEntity = List.GetMutableEntity(i)

            '//Alten String zusammensetzen
            sOldACTString = CStr(Field.GetValue(item))
            ' A missing field value is treated as empty text, so "{0}" still matches it.
            If sOldACTString Is Nothing Then
                sOldACTString = ""
            End If
            ' The placeholder takes the record's own value, e.g. search "{0}" on "abc" gives "abc"
            ' and so matches the whole value.
            sOldString_ACT = sOldString.Replace("{0}", sOldACTString)

            iCountChecked += 1

            ProgressBar.Value = iCountChecked

            '//Prüfen ob alter String in ACT enthalten ist
            If Not sOldACTString Is Nothing Then

                ' Substring test on the whole value; without case sensitivity both sides are
                ' uppercased, e.g. "ABC" is found in "xAbCy" at index 1.
                If (bCaseSensitiv AndAlso sOldACTString.IndexOf(sOldString_ACT) >= 0) OrElse
                    (Not bCaseSensitiv AndAlso sOldACTString.ToUpper.IndexOf(sOldString_ACT.ToUpper) >= 0) Then

                    '//Neuen String zusammensetzen und Textersetzung
                    If Not bSeparator Then
                        ' Without a separator, every occurrence anywhere in the text is replaced.
                        sNewACTString = myReplace(sOldACTString, sOldString, sNewString, bCaseSensitiv)
                    Else
                        ' With separator ";", value "a; b" and search "c", both calls give "a;b",
                        ' so the record is skipped; search "b", replace "x" gives "a;x" and is
                        ' saved.
                        sNewACTString = myReplace(sOldACTString, sOldString, sNewString, bCaseSensitiv, sSeparator)
                        ' Without a replaced item only the formatting would change, so the record is left as it is.
                        If sNewACTString = myReplace(sOldACTString, "", "", bCaseSensitiv, sSeparator) Then GoTo NichtErsetzt
                    End If

                    '//Daten zurückschreiben
                    Field.SetValue(item, sNewACTString)

                    ' Saves the new value before the type check below, so the record is stored
                    ' even when no further adjustment runs.
                    item.Update()
                    '//Telefonnummernfeld
                    If Field.ACTFieldType = CType(17, Act.Framework.Database.FieldDataType) Then

                        ' Brings the stored raw digits in line with the formatted number after the
                        ' text change.
                        VerifyPhoneNumbers(item, Field)

                    End If

                    ' Both counters rise once per saved record; iWieOftGeaendert feeds the status
                    ' text, and iDemoCount (starting at the Integer default 0) drives only the
                    ' demo limit.
                    iWieOftGeaendert += 1
                    iDemoCount += 1

                    ' In demo mode the run stops after the tenth saved record: with 25 records of
                    ' which 12 match, it ends on the record holding the tenth match and closes the
                    ' form.
                    If m_Registration.RegistrierungsModus = RegistrationMode.Demo And iDemoCount >= 10 Then
                        bAbbruch = True
                        lblStatus.Text = iCountChecked.ToString & " von " & iCountAll.ToString & " geprüft (" & iWieOftGeaendert.ToString & " ersetzt)."
                        lblStatus.Text = lblStatus.Text & " - Demo Abbruch"
                        MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.DemoAbbruchACTReplace), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
                        ' Closes the form from inside the loop; Exit For still leads to
                        ' RefreshLoadedViews below.
                        Close()
                        Exit For
                    End If
                End If

            End If

NichtErsetzt:
            ' Refreshed for every record, skipped ones included, so the counts move even when
            ' nothing matches.
            lblStatus.Text = iCountChecked.ToString & " von " & iCountAll.ToString & " geprüft (" & iWieOftGeaendert.ToString & " ersetzt)."

            ' Processes pending UI messages so the progress bar repaints and a Cancel click or
            ' Escape can set bAbbruch before the check below.
            System.Windows.Forms.Application.DoEvents()

            If bAbbruch Then
                lblStatus.Text = lblStatus.Text & " - Abgebrochen"
                Exit For
            End If

        Next i

        ' Redraws ACT's open views so saved values show, also after a cancel or the demo stop.
        m_ACTApp.RefreshLoadedViews()

    End Function
#End Region

#Region "Text Replace Funktion"
    ''' <summary>
    ''' Replaces in the whole text. "{0}" in the search and replace texts stands for the entire
    ''' current value, e.g. value "abc", search "{0}", replace "Dr. {0}" gives "Dr. abc".
    ''' </summary>
    Public Function myReplace(ByVal sText As String, ByVal sOldString As String, ByVal sNewString As String, ByVal bCaseSensitiv As Boolean) As String

        Dim sOldStringTemp As String
        Dim sNewStringTemp As String
        Dim sReturn As String
        Dim iStartPos As Integer

        '//alten String Platzhalter ersetzen 
        sOldStringTemp = sOldString.Replace("{0}", sText)
        '//neuen String Platzhalter ersetzen
        sNewStringTemp = sNewString.Replace("{0}", sText)

        ' An empty search text (e.g. "{0}" on an empty value) returns the replace text alone
        ' rather than inserting it between characters.
        If sOldStringTemp = "" Then
            myReplace = sNewStringTemp
            Exit Function
        End If

        If bCaseSensitiv Then
            sReturn = sText.Replace(sOldStringTemp, sNewStringTemp)
        Else

            ' Positions are found in an uppercased copy while kept text comes from the original,
            ' so unmatched parts keep their case: "aXbx", search "x", replace "-" gives "a-b-".
            sReturn = ""
            sOldStringTemp = sOldStringTemp.ToUpper
            Dim sTempText As String = sText.ToUpper
            iStartPos = sTempText.IndexOf(sOldStringTemp)
            While iStartPos >= 0
                sReturn &= sText.Substring(0, iStartPos) & sNewStringTemp
                ' Both strings are cut past the match in step, so the next IndexOf continues after
                ' it and a replace text containing the search text is not searched again.
                sText = sText.Substring(iStartPos + sOldStringTemp.Length)
                sTempText = sTempText.Substring(iStartPos + sOldStringTemp.Length)
                iStartPos = sTempText.IndexOf(sOldStringTemp)
            End While
            sReturn &= sText

        End If

        myReplace = sReturn

    End Function

    ''' <summary>
    ''' Treats the text as a separator list and replaces only items that equal the search text
    ''' entirely. Items and texts are trimmed of spaces and empty items are dropped, e.g. "a; b ;c"
    ''' with ";" and search "b", replace "x" gives "a;x;c".
    ''' </summary>
    Public Function myReplace(ByVal sText As String, ByVal sOldString As String, ByVal sNewString As String, ByVal bCaseSensitiv As Boolean, ByVal sSeparator As String) As String

        Dim i As Integer
        Dim sOldStringTemp As String
        Dim sNewStringTemp As String
        Dim sReturn As String
        Dim sTempListArray() As String

        ' VB Split returns the whole text as one item when the separator does not occur, so single
        ' values are handled like a one-item list.
        sTempListArray = Split(sText, sSeparator)

        ' Search and replace texts are trimmed like the items, so "b " still matches the item "b".
        sOldString = sOldString.Trim(" "c)
        sNewString = sNewString.Trim(" "c)

        '//alten String Platzhalter ersetzen 
        For i = 0 To sTempListArray.Length - 1
            sTempListArray(i) = sTempListArray(i).Trim(" "c)
            ' Here "{0}" stands for the current item, not the whole field, so "{0}" as the search
            ' text matches every item.
            sOldStringTemp = sOldString.Replace("{0}", sTempListArray(i))
            '//neuen String Platzhalter ersetzen
            sNewStringTemp = sNewString.Replace("{0}", sTempListArray(i))
            ''//Ersetzen
            If bCaseSensitiv Then
                If sTempListArray(i) = sOldStringTemp Then sTempListArray(i) = sNewStringTemp
            Else
                If sTempListArray(i).ToUpper = sOldStringTemp.ToUpper Then sTempListArray(i) = sNewStringTemp

            End If
        Next i
        ' Items emptied by the replacement are removed here together with items that were already
        ' empty; with none left, removeItem gives Nothing and the field becomes empty.
        sTempListArray = ACTReplaceClass.removeItem(sTempListArray, "")
        If sTempListArray Is Nothing Then Return ""

        '//Text wiederherstellen
        sReturn = ""
        ' Joins all but the last item with the separator and appends the last one, so no trailing
        ' separator is written and spaces removed earlier are not restored.
        For i = 0 To sTempListArray.Length - 2
            sReturn &= sTempListArray(i) & sSeparator
        Next
        sReturn &= sTempListArray(sTempListArray.Length - 1)

        myReplace = sReturn

    End Function

    ''' <summary>
    ''' Reads the field again as a phone number through m_ACTFramework, which therefore must be set.
    ''' If the raw number differs from the digits of the formatted number, it stores those digits as
    ''' the raw number and saves the record a second time.
    ''' </summary>
    Private Sub VerifyPhoneNumbers(ByVal oItem As Act.Framework.MutableEntities.MutableEntity, ByVal oField As Act.Framework.MutableEntities.MutableEntityFieldDescriptor)

        Dim pnfPhoneField As Act.Framework.Phones.PhoneNumberFieldDescriptor
        Dim pnConnectNumber As Act.Framework.Phones.PhoneNumber

        pnfPhoneField = m_ACTFramework.PhoneManager.GetPhoneNumberFieldDescriptor(oField.Name)

        pnConnectNumber = pnfPhoneField.GetValue(oItem)


        ' E.g. formatted "+49 (30) 123" filters to "4930123"; only when the raw number differs
        ' from that is it replaced and saved.
        If Not pnConnectNumber Is Nothing AndAlso _
           String.Compare(pnConnectNumber.RawNumber, FilterPhoneNumbers(pnConnectNumber.FormattedNumber)) <> 0 Then
            ' phone number didn't match the formatted number, so fix it

            pnConnectNumber.RawNumber = FilterPhoneNumbers(pnConnectNumber.FormattedNumber)
            ' apply changes
            pnfPhoneField.SetValue(oItem, pnConnectNumber)
            oItem.Update()
        End If

    End Sub

    ' Strips all non-numeric characters from string. This is used to calculate the numeric representation of a formatted number.
    Private Function FilterPhoneNumbers(ByVal sNumbers As String) As String
        Dim i As Integer
        Dim sbFilteredNumbers As New System.Text.StringBuilder

        ' Gives Nothing as empty text, so the comparison in VerifyPhoneNumbers still works for a
        ' number with no formatted form.
        If sNumbers Is Nothing Then
            Return ""
        End If

        For i = 0 To sNumbers.Length - 1
            ' Keeps only the ASCII digits 0 to 9, so signs such as "+" and all spacing are
            ' dropped.
            If sNumbers(i) >= "0"c AndAlso sNumbers(i) <= "9"c Then
                sbFilteredNumbers.Append(sNumbers(i))
            End If
        Next

        Return sbFilteredNumbers.ToString()
    End Function

#End Region

#Region "Form Event Procedures"
    ''' <summary>
    ''' Only raises the flag; the loop stops after the current record, once DoEvents has let this
    ''' handler run.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        bAbbruch = True
    End Sub

    Private Sub cmdSchliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchliessen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The banner shows image 1 while hovered, 2 while pressed and 0 otherwise, so ilBanner must
    ''' hold at least three images.
    ''' </summary>
    Private Sub picBanner_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBanner.MouseHover
        picBanner.Image = ilBanner.Images(1)
    End Sub

    Private Sub picBanner_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBanner.MouseLeave
        picBanner.Image = ilBanner.Images(0)
    End Sub

    Private Sub picBanner_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picBanner.MouseDown
        picBanner.Image = ilBanner.Images(2)
    End Sub

    Private Sub picBanner_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picBanner.MouseUp
        picBanner.Image = ilBanner.Images(0)
    End Sub

    ''' <summary>
    ''' Starts in the idle state: inputs enabled, Close shown, Cancel hidden.
    ''' </summary>
    Private Sub frmACTReplace2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        disableControls(False)
    End Sub
#End Region

    ''' <summary>
    ''' Escape cancels a running replace when Cancel is enabled and otherwise closes the form,
    ''' following the states set by disableControls.
    ''' </summary>
    Private Sub frmACTReplace2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Me.cmdAbbrechen.Enabled = True Then
                cmdAbbrechen_Click(sender, e)
            ElseIf Me.cmdSchliessen.Enabled = True Then
                cmdSchliessen_Click(sender, e)
            End If
        End If
    End Sub

End Class
End Namespace

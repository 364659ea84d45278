' Adds a quick-search command to the ACT! lookup menu and, when it is clicked, shows a dialog
' pre-filled from the stored configuration: search history, word mode, replace/add/narrow mode and
' checked text fields. On OK the dialog's choices are written back into m_Configuration. A
' LookupCriteriaUnit tree is then built from the trimmed search text over the checked fields and
' handed to ACT as a contact lookup. enable and disable work as a pair around the same menu item
' URN: enable creates the item with the stored shortcut keys, and disable reads the item's
' settings back into configuration before removing it. A failure in either one records an
' InitError in the inherited error state and clears m_enabled.
Imports System
Imports System.ComponentModel
Imports Act.Framework
Imports Act.Framework.Contacts
Imports Act.Framework.Lookups

Namespace SchnellSuche5

    Public Class clSchnellSuche5

        Inherits clPluginItem

        Public Const m_sAnwendung As String = "SchnellSuche5"
        ''' <summary>
        ''' Every method here dereferences this field, and nothing in this class assigns it, so it
        ''' must be set before enable runs or the menu item is clicked.
        ''' </summary>
        Public m_Configuration As clConfigSchnellSuche5

        Public Sub New()
            MyBase.New
        End Sub


        ''' <summary>
        ''' The base class is enabled first, then the menu item is created, so a failing
        ''' createMenuItem leaves the base enabled but marks this item disabled.
        ''' </summary>
        Public Overrides Sub enable()
            ' This sub is run when the subsystem is turned on in ACT!

            MyBase.enable

            '---Menusystem + Menuitems aufbauen

            Try
                ' The item URN passed here must match the one disable uses for GetMenuSettings and
                ' removeMenuItem, otherwise the item cannot be found again; the shortcut keys come
                ' from configuration and were saved there by the last disable.
                createMenuItem( _
                        m_Res.GetTextURN(clRes.enmResTextURN.ACTLookupMenu), _
                        m_Res.GetTextURN(clRes.enmResTextURN.MSSchnellSuchePlugin), _
                        m_Res.GetTextMenu(clRes.enmResTextMenu.MSSchnellSuchePlugin), _
                        m_Res.GetTextToolTip(clRes.enmResTextToolTip.MSSchnellSuchePlugin), _
                        AddressOf mnuSchnellSuche_Clicked, _
                        2, _
                        m_Res.GetIcon(clRes.enmResIcon.icoSchnellsuche5), _
                        m_Configuration.optMenuSettings.ShortcutKeys, _
                        True)

            Catch ex As Exception
                bError = True
                ' The text is appended with &= rather than assigned, so messages from earlier
                ' failures stay in sError ahead of this one.
                sError &= "SchnellSuche5 -> enable -> createMenuItem" & vbCrLf & ex.Message & vbCrLf & vbCrLf

                lErrorType = clPluginItem.enmErrorType.InitError

                m_enabled = False
            End Try
        End Sub 'enable


        Public Overrides Sub disable()
            ' This sub is run when the subsystem is turned off in ACT!

            MyBase.disable

            '---Menusystem + Menuitems Status aufheben

            Try
                ' The settings are read before removeMenuItem, while the item still exists, so the
                ' stored menu settings (such as shortcut keys) carry over to the next enable.
                m_Configuration.optMenuSettings = GetMenuSettings( _
                                    m_Res.GetTextURN(clRes.enmResTextURN.MSSchnellSuchePlugin))

                removeMenuItem( _
                        m_Res.GetTextURN(clRes.enmResTextURN.MSSchnellSuchePlugin))

            Catch ex As Exception
                bError = True
                sError &= "SchnellSuche5 -> disable -> GetMenuSettings + RemoveMenuItem" & vbCrLf & ex.Message & vbCrLf & vbCrLf

                lErrorType = clPluginItem.enmErrorType.InitError

                m_enabled = False
            End Try

        End Sub 'disable


        ''' <summary>
        ''' Runs the whole quick search in order: fill the dialog from configuration, show it
        ''' modally, save the choices on OK, build the criteria and pass the lookup to ACT. Any
        ''' exception ends up in the message box at the end.
        ''' </summary>
        Private Sub mnuSchnellSuche_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                ' The Using block disposes the form on every way out, including the early Exit Sub
                ' statements further down.
                Using frmSchnellSuche5 As New frmSchnellSuche5
                Dim lRet As Integer, lZähler As Integer, lZähler2 As Integer
                '---der Initialisierung übergeben
                With frmSchnellSuche5

                    .m_Registration = m_Registration
                    .m_Res = m_Res

                    ' History entries are copied into the combo box in array order, and empty
                    ' strings are skipped so unused history slots do not show up as blank lines.
                    For lZähler = 0 To m_Configuration.optHistory.History.Length - 1
                        If m_Configuration.optHistory.History(lZähler) <> "" Then
                            frmSchnellSuche5.cbSuche.Items.Add(m_Configuration.optHistory.History(lZähler))
                        End If
                    Next

                    ' Add and narrow are offered only when the current contact query is a
                    ' ContactLookup; in both branches replace is checked and enabled as the
                    ' default.
                    If TypeOf m_ACTApp.ApplicationState.CurrentContactQuery Is ContactLookup Then
                        '---aktueller Modus
                        frmSchnellSuche5.optErsetzen.Checked = True
                        frmSchnellSuche5.optErsetzen.Enabled = True
                        frmSchnellSuche5.optHinzufügen.Enabled = True
                        frmSchnellSuche5.optEingrenzen.Enabled = True
                    Else
                        frmSchnellSuche5.optErsetzen.Checked = True
                        frmSchnellSuche5.optErsetzen.Enabled = True
                        frmSchnellSuche5.optHinzufügen.Enabled = False
                        frmSchnellSuche5.optEingrenzen.Enabled = False
                    End If

                    '---Such-Modus
                    Select Case m_Configuration.lSchnellSucheModus
                        Case clConfigSchnellSuche5.enmSchnellSucheModus.Phrase
                            frmSchnellSuche5.optSuchartPhrase.Checked = True
                        Case clConfigSchnellSuche5.enmSchnellSucheModus.EinWort
                            frmSchnellSuche5.optSuchartEinWort.Checked = True
                        Case clConfigSchnellSuche5.enmSchnellSucheModus.AlleWoerter
                            frmSchnellSuche5.optSuchartAlleWoerter.Checked = True
                        ' An unknown stored mode falls back to phrase search.
                        Case Else
                            .optSuchartPhrase.Checked = True
                    End Select


                    '---Bereichsmodus -> Subforms
                    Select Case m_Configuration.lACTSuchModus
                        ' The stored ACT mode is applied only if its option is enabled. For
                        ' example, a stored SucheHinzufügen with no current ContactLookup leaves
                        ' replace checked from the block above.
                        Case clPlugin.enmACTSuchModus.SucheErsetzen
                            If frmSchnellSuche5.optErsetzen.Enabled = True Then frmSchnellSuche5.optErsetzen.Checked = True
                        Case clPlugin.enmACTSuchModus.SucheHinzufügen
                            If frmSchnellSuche5.optHinzufügen.Enabled = True Then frmSchnellSuche5.optHinzufügen.Checked = True
                        Case clPlugin.enmACTSuchModus.SucheEingrenzen
                            If frmSchnellSuche5.optEingrenzen.Enabled = True Then frmSchnellSuche5.optEingrenzen.Checked = True
                        Case Else
                            If frmSchnellSuche5.optErsetzen.Enabled = True Then frmSchnellSuche5.optErsetzen.Checked = True
                    End Select

                    Dim fieldDescriptor As ContactFieldDescriptor
                    ' Only fields whose property type is System.String are listed. The display
                    ' name is the visible text and the internal field name goes into SubItems(1),
                    ' which is the key used for both matching and saving.
                    For Each fieldDescriptor In m_ACTFramework.Contacts.GetContactFieldDescriptors
                        '---aktuell grundsätzlich nur Text-Felder
                        If fieldDescriptor.PropertyType.ToString = "System.String" Then
                            frmSchnellSuche5.lvFelder.Items.Add(fieldDescriptor.DisplayName).SubItems.Add(fieldDescriptor.Name)
                        End If
                    Next


                    '---falls Felder bekannt sind, diese anhaken
                    For lZähler = 0 To frmSchnellSuche5.lvFelder.Items.Count - 1

                        ' Each listed field is unchecked first and checked again only if its
                        ' internal name appears among the stored search fields, so stored names
                        ' that are no longer listed are simply ignored.
                        frmSchnellSuche5.lvFelder.Items(lZähler).Checked = False
                        For lZähler2 = 0 To m_Configuration.optSuchFelder.Count() - 1
                            If m_Configuration.optSuchFelder(lZähler2) = frmSchnellSuche5.lvFelder.Items(lZähler).SubItems(1).Text Then
                                frmSchnellSuche5.lvFelder.Items(lZähler).Checked = True
                            End If
                        Next
                    Next


                    '-----------------Formular starten----------------
                    m_ACTApp.AddOwnedForm(frmSchnellSuche5)
                    .ShowDialog(m_ACTApp)
                    m_ACTApp.RemoveOwnedForm(frmSchnellSuche5)
                    ' lRet holds the dialog result here and is reused later for the return value
                    ' of showLookupInACT.
                    lRet = .DialogResult
                    '-----------------Ergebnis-Verarbeitung-----------


                    If lRet = DialogResult.OK Then

                        '---Such-Modus
                        If frmSchnellSuche5.optSuchartPhrase.Checked = True Then
                            ' Configuration changes are written only on OK. If no option is
                            ' checked, the previous stored value is kept.
                            m_Configuration.lSchnellSucheModus = clConfigSchnellSuche5.enmSchnellSucheModus.Phrase
                        ElseIf frmSchnellSuche5.optSuchartEinWort.Checked = True Then
                            m_Configuration.lSchnellSucheModus = clConfigSchnellSuche5.enmSchnellSucheModus.EinWort
                        ElseIf frmSchnellSuche5.optSuchartAlleWoerter.Checked = True Then
                            m_Configuration.lSchnellSucheModus = clConfigSchnellSuche5.enmSchnellSucheModus.AlleWoerter
                        End If

                        '---ACT-Suchmodus
                        If frmSchnellSuche5.optErsetzen.Checked Then
                            m_Configuration.lACTSuchModus = clPlugin.enmACTSuchModus.SucheErsetzen
                        ElseIf frmSchnellSuche5.optHinzufügen.Checked Then
                            m_Configuration.lACTSuchModus = clPlugin.enmACTSuchModus.SucheHinzufügen
                        ElseIf frmSchnellSuche5.optEingrenzen.Checked Then
                            m_Configuration.lACTSuchModus = clPlugin.enmACTSuchModus.SucheEingrenzen
                        End If

                        '---Suchfelder noch als Textfelder auf ersten Wrapper konvertieren
                        Dim CFD(0) As Act.Framework.Contacts.ContactFieldDescriptor

                        ' The stored field list is rebuilt from the checked rows, and CFD grows in
                        ' step so that CFD(i) always describes optSuchFelder(i).
                        m_Configuration.optSuchFelder.Clear()
                        For lZähler = 0 To frmSchnellSuche5.lvFelder.Items.Count - 1

                            If frmSchnellSuche5.lvFelder.Items(lZähler).Checked = True Then

                                m_Configuration.optSuchFelder.Add(frmSchnellSuche5.lvFelder.Items(lZähler).SubItems(1).Text)

                                ' Example: when the third checked row is reached, Count is 3, so
                                ' CFD is resized to indexes 0 to 2 and its descriptor is stored at
                                ' index 2.
                                ReDim Preserve CFD(m_Configuration.optSuchFelder.Count() - 1)

                                CFD(m_Configuration.optSuchFelder.Count() - 1) _
                                        = m_ACTApp.ActFramework.Contacts.GetContactFieldDescriptor( _
                                                frmSchnellSuche5.lvFelder.Items(lZähler).SubItems(1).Text, _
                                                True)
                            End If
                        Next


                        Dim strZeichenkette As String = frmSchnellSuche5.cbSuche.Text

                        ' Only spaces are trimmed. If the text is empty after trimming, no search
                        ' runs and no history is added, but the mode and field settings saved
                        ' above still remain.
                        strZeichenkette = strZeichenkette.Trim(" "c)

                        '---Suchausdruck (Phrase)

                        ' Suchbegriff nicht leer
                        If strZeichenkette <> "" Then
                            Dim liLCU As clPlugin.LookupCriteriaUnit
                            Dim arrItems() As String

                            '---Zu History hinzufügen
                            m_Configuration.optHistory.AddHistory(strZeichenkette)

                            '---Suchausdruck

                            '-----Phrase
                            If m_Configuration.lSchnellSucheModus = clConfigSchnellSuche5.enmSchnellSucheModus.Phrase Then

                                ' Phrase mode searches for the whole trimmed text as one string,
                                ' contained in any of the chosen fields (OR across fields).
                                liLCU = New clPlugin.LookupCriteriaUnit(strZeichenkette, _
                                            Act.Framework.Lookups.OperatorEnum.IsContaining, _
                                            CFD, _
                                            Act.Framework.Lookups.LogicalOperator.Or)

                                '-----ein Wort

                            ElseIf m_Configuration.lSchnellSucheModus = clConfigSchnellSuche5.enmSchnellSucheModus.EinWort Then

                                ' Splitting on single spaces yields empty strings wherever spaces
                                ' repeat, and removeItem is called with an empty string to drop
                                ' them. The word list becomes one OR unit, so a contact matches if
                                ' any word is contained in any chosen field.
                                arrItems = removeItem(strZeichenkette.Split(" "c), "")

                                ' Leaving here skips the ACT lookup and shows no message; the
                                ' Using block still disposes the form.
                                If arrItems Is Nothing Then Exit Sub
                                If arrItems.Length = 0 Then Exit Sub

                                liLCU = New clPlugin.LookupCriteriaUnit(arrItems, _
                                            Act.Framework.Lookups.OperatorEnum.IsContaining, _
                                            CFD, _
                                            Act.Framework.Lookups.LogicalOperator.Or)

                                '-----Alle Wörter

                            ElseIf m_Configuration.lSchnellSucheModus = clConfigSchnellSuche5.enmSchnellSucheModus.AlleWoerter Then

                                arrItems = removeItem(strZeichenkette.Split(" "c), "")

                                If arrItems Is Nothing Then Exit Sub
                                If arrItems.Length = 0 Then Exit Sub

                                ' LCU only sizes the container, with one empty slot per word. The
                                ' loop below fills each slot and is ANDed in the parent; for
                                ' example, "Max Muster" becomes (Max in any field) AND (Muster in
                                ' any field).
                                Dim LCU(arrItems.Length - 1) As clPlugin.LookupCriteriaUnit

                                liLCU = New clPlugin.LookupCriteriaUnit(LCU, _
                                            Act.Framework.Lookups.LogicalOperator.And)

                                '------einzelne Wörter
                                For lZähler = 0 To arrItems.Length - 1
                                    ' Each word unit receives liLCU as its last argument, tying it
                                    ' to the AND container whose UnitArray slot it fills.
                                    liLCU.UnitArray(lZähler) = New clPlugin.LookupCriteriaUnit( _
                                            arrItems(lZähler), _
                                            Act.Framework.Lookups.OperatorEnum.IsContaining, _
                                            CFD, _
                                            Act.Framework.Lookups.LogicalOperator.Or, _
                                            liLCU)
                                Next

                            End If

                            '---Entsprechend nach ACT übergeben
                            Select Case True

                                ' All three branches build the criteria from the unit tree via
                                ' buildLookupCriteria, wrap them in a contact lookup for the
                                ' chosen mode and show it in ACT; only the mode argument differs.
                                Case frmSchnellSuche5.optErsetzen.Checked
                                    '-------Ersetzen

                                    lRet = showLookupInACT( _
                                            getLookup(clPlugin.enmRegion.Contact, clPlugin.enmACTSuchModus.SucheErsetzen, liLCU.buildLookupCriteria(m_ACTApp.ActFramework)))

                                    '---Prüfen, ob Fehlermeldung anzeigen: Kontaktansicht?

                                    If lRet = 0 Then
                                        ' A return value of 0 from showLookupInACT shows the
                                        ' not-found message, formatted with the untrimmed combo
                                        ' box text.
                                        MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.NichtsGefunden, _
                                                                frmSchnellSuche5.cbSuche.Text), MsgBoxStyle.Information)
                                    End If

                                Case frmSchnellSuche5.optHinzufügen.Checked
                                    '-------Kontakte hinzufügen

                                    lRet = showLookupInACT( _
                                            getLookup(clPlugin.enmRegion.Contact, clPlugin.enmACTSuchModus.SucheHinzufügen, liLCU.buildLookupCriteria(m_ACTApp.ActFramework)))

                                    '---Prüfen, ob Fehlermeldung anzeigen: Kontaktansicht?

                                    If lRet = 0 Then
                                        MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.NichtsGefunden, _
                                                                frmSchnellSuche5.cbSuche.Text), MsgBoxStyle.Information)
                                    End If

                                Case frmSchnellSuche5.optEingrenzen.Checked
                                    '-------Kontakte eingrenzen

                                    lRet = showLookupInACT( _
                                            getLookup(clPlugin.enmRegion.Contact, clPlugin.enmACTSuchModus.SucheEingrenzen, liLCU.buildLookupCriteria(m_ACTApp.ActFramework)))

                                    '---Prüfen, ob Fehlermeldung anzeigen: Kontaktansicht?

                                    If lRet = 0 Then
                                        MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.NichtsGefunden, _
                                                                frmSchnellSuche5.cbSuche.Text), MsgBoxStyle.Information)
                                    End If

                            End Select

                        End If
                    End If

                End With
                End Using
            Catch ex As Exception
                ' Any exception during dialog setup, display or lookup is reported here with its
                ' message, and the method then ends normally.
                MsgBox("Fehler: " & vbCrLf _
                        & "Das SchnellSuche-Fenster von DalraRel konnte nicht angezeigt werden." & vbCrLf & vbCrLf _
                        & ex.Message)
            End Try
        End Sub

    End Class 'clSchnellSuche5

End Namespace

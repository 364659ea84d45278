' Adds an auto-numbering command to the host application's edit menu and opens the numbering
' dialog for contacts, groups or companies. enable creates the menu item with the shortcut stored
' in m_Configuration, and disable saves the current menu settings back there before removing the
' item, so the shortcut survives a disable/enable cycle. The click handler builds a frmAutoNum2
' and hands it the app, framework, configuration, registration and resources. It then sets up and
' preselects the mode options for the current view, shows the dialog modally, and writes the
' chosen mode back into m_Configuration. Failures during enable or disable are recorded in the
' inherited error fields rather than raised.
Imports Act
Imports Act.Framework
Imports Act.Shared
Imports Microsoft.VisualBasic
Imports Act.UI
Imports Act.UI.DetailView
Imports Act.UI.TabView
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Http
Imports DalraRel.ACTRemote
Imports System.Web
Imports System.IO.Path
Imports System.Data.OleDb
Imports Microsoft.mshtml
Imports System.Threading.Thread
Namespace AutoNum2
Public Class clAutoNum2
    Inherits clPluginItem

    ''' <summary>
    ''' Handed to the dialog in mnuAutoNumStarten_Clicked; the per-region mode flags and number
    ''' field names are read from it, and the last chosen mode per region is written back after the
    ''' dialog closes.
    ''' </summary>
    Public m_Configuration As clConfigAutoNum2 'Konfiguration

    Public Const m_sAnwendung As String = "AutoNum2"
  
#Region " Strukturen"
    ''' <summary>
    ''' Pairs a field's display name with its full name.
    ''' </summary>
    Public Structure sFelder
        Public DisplayName As String
        Public FullName As String
    End Structure
#End Region

#Region " Aktionen beim De-/Aktivieren des Plugins"
    ''' <summary>
    ''' The base class is enabled first, then the menu item is created with the shortcut saved by
    ''' the last disable.
    ''' </summary>
    Public Overrides Sub enable()
        MyBase.enable()
        Try
            ' MenuItems einrichten
            createMenuItem(m_Res.GetTextURN(clRes.enmResTextURN.ACTEditMenu), _
             m_Res.GetTextURN(clRes.enmResTextURN.MSAutoNumPlugin), _
             m_Res.GetTextMenu(clRes.enmResTextMenu.MSAutoNumPlugin), _
             m_Res.GetTextToolTip(clRes.enmResTextToolTip.MSAutoNumPlugin), _
             AddressOf Me.mnuAutoNumStarten_Clicked, -1, m_Res.GetIcon(clRes.enmResIcon.icoAutoNum2), m_Configuration.optMenuSettings.ShortcutKeys, True)
        Catch exAct As Exception
            ' Errors are appended to sError rather than replacing it, so several init failures
            ' accumulate in one message; the plugin is then marked as not enabled.
            bError = True
            sError += "AutoNum2 -> enable -> createMenuItem" + vbCrLf + exAct.Message + vbCrLf + vbCrLf
            lErrorType = enmErrorType.InitError
            m_enabled = False
        End Try

    End Sub
    Public Overrides Sub disable()
        MyBase.disable()
        Try
            ' The menu settings are read while the item still exists, so that the next enable can
            ' recreate it with the same shortcut.
            m_Configuration.optMenuSettings = GetMenuSettings(m_Res.GetTextURN(clRes.enmResTextURN.MSAutoNumPlugin))
            removeMenuItem(m_Res.GetTextURN(clRes.enmResTextURN.MSAutoNumPlugin))
        Catch exAct As Exception
            bError = True
            sError += "AutoNum2 -> disable -> GetMenuSettings + RemoveMenuItem" + vbCrLf + exAct.Message + vbCrLf + vbCrLf
            lErrorType = enmErrorType.InitError
            m_enabled = False
        End Try
    End Sub

#End Region

#Region " AutoNum starten"
    ''' <summary>
    ''' Runs when the menu item is clicked; every step is inside one Try, so any failure ends in a
    ''' message box instead of reaching the host.
    ''' </summary>
    Private Sub mnuAutoNumStarten_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim frmAutoNum As New frmAutoNum2
            'Framework-Referenz übergeben (("delegate")-> statt OpenForms(x))
            frmAutoNum.m_ACTApp = Me.m_ACTApp
            ' Depends on m_ACTApp having been assigned on the line before, so these two lines must
            ' stay in this order.
            frmAutoNum.m_ACTFramework = frmAutoNum.m_ACTApp.ActFramework

            'Übergabe Variablen
            frmAutoNum.AutoNumClass = Me
            frmAutoNum.m_Configuration = Me.m_Configuration
            frmAutoNum.m_Registration = Me.m_Registration
            frmAutoNum.m_Res = Me.m_Res
            ' Pressing Enter in the dialog triggers the start button.
            frmAutoNum.AcceptButton = frmAutoNum.cmdStarten

            'Textelemente in Forms füllen (für Kontakte, Gruppen, Firmen)
            'unterscheidet mit .CurrentView.Name
            If m_ACTApp.CurrentViewName.IndexOf("Contact") >= 0 Then
                frmAutoNum.lFormularMode = clPlugin.enmRegion.Contact
                frmAutoNum.lblIcon.ImageIndex = 0
                frmAutoNum.lblHeadline.Text = "Kontakte"
                frmAutoNum.optModus1.Text = "akt&ueller Kontakt (nur in Detailansicht)"
                frmAutoNum.optModus2.Text = "aktuelle Kontakt&liste"
                frmAutoNum.optModus3.Text = "alle&  Kontakte"
            ElseIf m_ACTApp.CurrentViewName.IndexOf("Group") >= 0 Then
                frmAutoNum.lFormularMode = clPlugin.enmRegion.Group
                frmAutoNum.lblIcon.ImageIndex = 1
                frmAutoNum.lblHeadline.Text = "Gruppen"
                frmAutoNum.optModus1.Text = "akt&uelle Gruppe (nur in Detailansicht)"
                frmAutoNum.optModus2.Text = "aktuelle Gruppen&liste"
                frmAutoNum.optModus3.Text = "alle&n Gruppen (auch Untergruppe)"
            ElseIf m_ACTApp.CurrentViewName.IndexOf("Compan") >= 0 Then
                frmAutoNum.lFormularMode = clPlugin.enmRegion.Company
                frmAutoNum.lblIcon.ImageIndex = 2
                frmAutoNum.lblHeadline.Text = "Firmen"
                frmAutoNum.optModus1.Text = "akt&uelle Firma (nur in Detailansicht)"
                frmAutoNum.optModus2.Text = "aktuelle Firmen&liste"
                frmAutoNum.optModus3.Text = "alle&n Firmen (auch Geschäftsbereiche)"
            End If

            'Setup: optModus-Enabled prüfen
            Select Case frmAutoNum.lFormularMode
                Case clPlugin.enmRegion.Contact
                    If m_ACTApp.CurrentViewName.IndexOf("DetailView") >= 0 Then
                        frmAutoNum.optModus1.Enabled = m_Configuration.lModusEnabledContact(0)
                    Else
                        frmAutoNum.optModus1.Enabled = False
                    End If
                    frmAutoNum.optModus2.Enabled = m_Configuration.lModusEnabledContact(1)
                    frmAutoNum.optModus3.Enabled = m_Configuration.lModusEnabledContact(2)
                Case clPlugin.enmRegion.Group
                    If m_ACTApp.CurrentViewName.IndexOf("DetailView") >= 0 Then
                        frmAutoNum.optModus1.Enabled = m_Configuration.lModusEnabledGroup(0)
                    Else
                        frmAutoNum.optModus1.Enabled = False
                    End If
                    frmAutoNum.optModus2.Enabled = m_Configuration.lModusEnabledGroup(1)
                    frmAutoNum.optModus3.Enabled = m_Configuration.lModusEnabledGroup(2)
                Case clPlugin.enmRegion.Company
                    If m_ACTApp.CurrentViewName.IndexOf("DetailView") >= 0 Then
                        frmAutoNum.optModus1.Enabled = m_Configuration.lModusEnabledCompany(0)
                    Else
                        frmAutoNum.optModus1.Enabled = False
                    End If
                    frmAutoNum.optModus2.Enabled = m_Configuration.lModusEnabledCompany(1)
                    frmAutoNum.optModus3.Enabled = m_Configuration.lModusEnabledCompany(2)
            End Select


            'das erste Frontend (StartForm) mit Meldung und deaktivieren, das 2. (Config) ohne Meldung
            If (frmAutoNum.lFormularMode = clPlugin.enmRegion.Contact And m_Configuration.sNumFieldContact = "") Or _
               (frmAutoNum.lFormularMode = clPlugin.enmRegion.Group And m_Configuration.sNumFieldGroup = "") Or _
               (frmAutoNum.lFormularMode = clPlugin.enmRegion.Company And m_Configuration.sNumFieldCompany = "") Then
                'Felddefinitionen fehlen, Contact- und Group-Frontend (StartForm) deaktivieren
                frmAutoNum.lblWarning.Visible = True
                frmAutoNum.lblWarning.BringToFront()
                frmAutoNum.lblWarning.Text = m_Res.GetTextMsg(clRes.enmResTextMsg.FeldAuswaehlen)
                frmAutoNum.optModus1.Enabled = False
                frmAutoNum.optModus2.Enabled = False
                frmAutoNum.optModus3.Enabled = False
                frmAutoNum.cmdStarten.Enabled = False
            Else
                'nur den AllFields-Hinweis weg und starten freischalten
                frmAutoNum.lblWarning.Visible = False
                ' Sending the hidden warning label to the back keeps it from covering other
                ' controls.
                frmAutoNum.lblWarning.SendToBack()
                frmAutoNum.cmdStarten.Enabled = True
            End If


            'opts setzen vorab ALLE auswerten
            If frmAutoNum.optModus1.Enabled Then
                'sehr sicher (wenn nichts deaktiviert wurde)
                frmAutoNum.optModus1.Checked = True
                frmAutoNum.cmdStarten.Enabled = True
            ElseIf frmAutoNum.optModus2.Enabled Then
                'wahrscheinlich bei fehlendem optModus1 (Detailview nicht aktiv)
                frmAutoNum.optModus2.Checked = True
                frmAutoNum.cmdStarten.Enabled = True
            ElseIf frmAutoNum.optModus3.Enabled Then
                'möglicherweise in SearchView
                frmAutoNum.optModus3.Checked = True
                frmAutoNum.cmdStarten.Enabled = True
            Else
                'Letzte Möglichkeit: Optionen ausgemaxt!
                frmAutoNum.cmdStarten.Enabled = False
            End If


            'ggf. opts erneut setzen anhand lFormularMode und lModus
            Select Case frmAutoNum.lFormularMode
                Case clPlugin.enmRegion.Contact
                    Select Case m_Configuration.lModusContact
                        Case clConfigAutoNum2.enmAutoNumModus.AktuellerKontakt
                            If frmAutoNum.optModus1.Enabled Then frmAutoNum.optModus1.Checked = True
                        Case clConfigAutoNum2.enmAutoNumModus.AktuelleSuche
                            If frmAutoNum.optModus2.Enabled Then frmAutoNum.optModus2.Checked = True
                        Case clConfigAutoNum2.enmAutoNumModus.AlleKontakte
                            If frmAutoNum.optModus3.Enabled Then frmAutoNum.optModus3.Checked = True
                    End Select
                Case clPlugin.enmRegion.Group
                    Select Case m_Configuration.lModusGroup
                        ' Groups and companies reuse the contact enum values, mapping option 1, 2
                        ' and 3 to AktuellerKontakt, AktuelleSuche and AlleKontakte.
                        Case clConfigAutoNum2.enmAutoNumModus.AktuellerKontakt
                            If frmAutoNum.optModus1.Enabled Then frmAutoNum.optModus1.Checked = True
                        Case clConfigAutoNum2.enmAutoNumModus.AktuelleSuche
                            If frmAutoNum.optModus2.Enabled Then frmAutoNum.optModus2.Checked = True
                        Case clConfigAutoNum2.enmAutoNumModus.AlleKontakte
                            If frmAutoNum.optModus3.Enabled Then frmAutoNum.optModus3.Checked = True
                    End Select
                Case clPlugin.enmRegion.Company
                    Select Case m_Configuration.lModusCompany
                        Case clConfigAutoNum2.enmAutoNumModus.AktuellerKontakt
                            If frmAutoNum.optModus1.Enabled Then frmAutoNum.optModus1.Checked = True
                        Case clConfigAutoNum2.enmAutoNumModus.AktuelleSuche
                            If frmAutoNum.optModus2.Enabled Then frmAutoNum.optModus2.Checked = True
                        Case clConfigAutoNum2.enmAutoNumModus.AlleKontakte
                            If frmAutoNum.optModus3.Enabled Then frmAutoNum.optModus3.Checked = True
                    End Select
            End Select


            'Tooltips initialisieren
            frmAutoNum.ToolTip.SetToolTip(frmAutoNum.picBanner, "Info über DalraRel AutoNum2")

            'Als Dialog mit Owner anzeigen
            Call m_ACTApp.AddOwnedForm(frmAutoNum)
            ' ShowDialog blocks until the dialog closes, with the host window as owner; everything
            ' below runs only after that.
            Call frmAutoNum.ShowDialog(m_ACTApp)
            'Ende Form

            'Merken: zuletzt aktivierte Opts im  Config-Class (für späteres Pfushverhindern in meinem Starterformular)
            Select Case frmAutoNum.lFormularMode
                Case clPlugin.enmRegion.Contact
                    If frmAutoNum.optModus1.Checked Then
                        m_Configuration.lModusContact = clConfigAutoNum2.enmAutoNumModus.AktuellerKontakt
                    ElseIf frmAutoNum.optModus2.Checked Then
                        m_Configuration.lModusContact = clConfigAutoNum2.enmAutoNumModus.AktuelleSuche
                    ElseIf frmAutoNum.optModus3.Checked Then
                        m_Configuration.lModusContact = clConfigAutoNum2.enmAutoNumModus.AlleKontakte
                    End If
                Case clPlugin.enmRegion.Group
                    If frmAutoNum.optModus1.Checked Then
                        m_Configuration.lModusGroup = clConfigAutoNum2.enmAutoNumModus.AktuellerKontakt
                    ElseIf frmAutoNum.optModus2.Checked Then
                        m_Configuration.lModusGroup = clConfigAutoNum2.enmAutoNumModus.AktuelleSuche
                    ElseIf frmAutoNum.optModus3.Checked Then
                        m_Configuration.lModusGroup = clConfigAutoNum2.enmAutoNumModus.AlleKontakte
                    End If
                Case clPlugin.enmRegion.Company
                    If frmAutoNum.optModus1.Checked Then
                        m_Configuration.lModusCompany = clConfigAutoNum2.enmAutoNumModus.AktuellerKontakt
                    ElseIf frmAutoNum.optModus2.Checked Then
                        m_Configuration.lModusCompany = clConfigAutoNum2.enmAutoNumModus.AktuelleSuche
                    ElseIf frmAutoNum.optModus3.Checked Then
                        m_Configuration.lModusCompany = clConfigAutoNum2.enmAutoNumModus.AlleKontakte
                    End If
            End Select
            ' The ownership link is removed before the form is disposed.
            Call m_ACTApp.RemoveOwnedForm(frmAutoNum)
            frmAutoNum.Dispose()

        Catch exAct As Exception
              MsgBox("Fehler: " & vbCrLf & "Das AutoNum-Fenster von DalraRel konnte nicht angezeigt werden." & vbCrLf & vbCrLf & exAct.Message)
        End Try


    End Sub


#End Region

#Region " Funktionen "
    ''' <summary>
    ''' Returns the integer value of a numeric string and 0 for anything IsNumeric rejects, e.g.
    ''' "42" gives 42 and "abc" gives 0.
    ''' </summary>
    Public Function GetNumber(ByVal sNumber As String) As Integer
        If IsNumeric(sNumber) Then Return CInt(sNumber) Else Return 0
    End Function

    ''' <summary>
    ''' Builds a string of lStellen zeros, e.g. 3 gives "000"; for 0 or a negative count the loop
    ''' does not run and "" is returned.
    ''' </summary>
    Public Function Nullen(ByVal lStellen As Integer) As String
        Dim sNullen As String = ""
        For lstart As Integer = 1 To lStellen
            sNullen += "0"
        Next
        Return sNullen
    End Function
#End Region


End Class
End Namespace

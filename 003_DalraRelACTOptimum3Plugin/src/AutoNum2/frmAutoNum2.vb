' Numbers Act! contact, group or company records by writing a prefix and a zero-padded counter
' into a configured field of each record that has no value there yet. The caller fills the public
' fields (registration, application, configuration, helper class and region) before the form is
' shown, and the Load handler closes the form at once when registration is blocked. The start
' button runs startenAutoNum, which reads the region's settings, picks the scope from three option
' buttons and gathers the records. It then calls getHighestNumber to find the largest number
' already used with the prefix and hands out the following numbers in order. The cancel flag
' bAbbruch is shared by the cancel button, the Escape key and both record loops, and the loops
' call DoEvents so that a cancel click can run while they work.
Imports Act.Shared.Collections
Imports Act.Framework.MutableEntities

Namespace AutoNum2

    ''' <summary>
    ''' Dialog that runs the numbering and shows its progress in lblStatus, ProgressBar and
    ''' gbProgress.
    ''' </summary>
    Public Class frmAutoNum2

        Public Sub New()
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

        End Sub

        ''' <summary>
        ''' Scopes matching the option buttons optModus1 to optModus3: the current record only, the
        ''' currently loaded list, or every record in the database that has no number.
        ''' </summary>
        Enum enmSuchModus
            AktuellerKontakt = 0
            AktuelleSuche = 1
            AlleKontakte = 2
        End Enum

        Structure sFelder
            Dim DisplayName As String
            Dim FullName As String
        End Structure

        ''' <summary>
        ''' These public fields are read without null checks, so the caller must set all of them
        ''' before the user can press start.
        ''' </summary>
        Public m_Registration As clRegistration
        Public WithEvents m_ACTApp As Act.UI.ActApplication
        Public WithEvents m_ACTFramework As Act.Framework.ActFramework
        Public m_Res As clRes
        Public m_Configuration As clConfigAutoNum2
        Public AutoNumClass As clAutoNum2
        ''' <summary>
        ''' Region being numbered; it chooses the configuration values, the field, the current
        ''' record or list, and the lookups.
        ''' </summary>
        Public lFormularMode As clPlugin.enmRegion
        Public aFelder() As sFelder

        ''' <summary>
        ''' Cancel flag, reset at each start, set by the cancel button, by a No answer, by the demo
        ''' limit, or when there is nothing to number; every later stage checks it.
        ''' </summary>
        Private bAbbruch As Boolean

#Region "Form-Events"

        ''' <summary>
        ''' A blocked registration closes the form, and so does any exception while reading the
        ''' registration mode; otherwise the buttons are put in their idle state.
        ''' </summary>
        Public Sub frmAutoNum_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Try
                If m_Registration.RegistrierungsModus = RegistrationMode.Blocked Then Me.Close()
            Catch ex As Exception
                MsgBox("Fehler bei der Initialisierung der Registrierung!" & vbCrLf & vbCrLf & ex.Message)
                Me.Close()
            End Try

            lblStatus.Text = ""
            cmdSchliessen.Visible = True
            cmdAbbrechen.Visible = False

        End Sub


        Private Sub cmdStarten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStarten.Click
            startenAutoNum()
        End Sub

#End Region


#Region "Proc Start Nummerierung"

        ''' <summary>
        ''' Runs one numbering pass: it sets up, picks a scope, gathers records, finds the highest
        ''' number, writes new numbers, then restores the buttons and refreshes the Act! views.
        ''' </summary>
        Private Sub startenAutoNum()
            Dim ActSearch As enmSuchModus
            Dim i As Integer
            Dim lStellen As Integer
            Dim sPraefix As String
            Dim sNumerierenFeld As String
            Dim bMeldung As Boolean
            Dim Feld As MutableEntityFieldDescriptor
            Dim Current As MutableEntity
            Dim list As MutableEntityList

            Try
                ' Umgebung vorbereiten
                disableControls(True)
                bAbbruch = False
                ' Starts at zero so that, when no numbered record exists, the first number handed
                ' out is 1.
                Dim lHighestNumber As Integer = 0

                ' Höchste Wert aus der DB holen
                ProgressBar.Value = 0

                ' Daten aus Configurationsklasse laden, die vom Command gesetzt wurde
                Select Case lFormularMode
                    Case clPlugin.enmRegion.Contact
                        lStellen = m_Configuration.lStellenContact
                        sPraefix = m_Configuration.sPraefixContact
                        sNumerierenFeld = m_Configuration.sNumFieldContact
                    Case clPlugin.enmRegion.Group
                        lStellen = m_Configuration.lStellenGroup
                        sPraefix = m_Configuration.sPraefixGroup
                        sNumerierenFeld = m_Configuration.sNumFieldGroup
                    Case clPlugin.enmRegion.Company
                        lStellen = m_Configuration.lStellenCompany
                        sPraefix = m_Configuration.sPraefixCompany
                        sNumerierenFeld = m_Configuration.sNumFieldCompany
                End Select
                bMeldung = m_Configuration.bMeldung
                ' The field descriptor is resolved once here and used for every read and write,
                ' including the lookups.
                Feld = AutoNumClass.getField(m_ACTApp, lFormularMode, sNumerierenFeld)

                ' welcher Suchmodus ist aktiv?
                If optModus1.Checked Then
                    ActSearch = enmSuchModus.AktuellerKontakt
                ElseIf optModus2.Checked Then
                    ActSearch = enmSuchModus.AktuelleSuche
                ElseIf optModus3.Checked Then
                    ActSearch = enmSuchModus.AlleKontakte
                End If

                '----
                ' Listen auf vorhanden
                '----
                If ActSearch = enmSuchModus.AktuelleSuche Then
                    Select Case lFormularMode
                        Case clPlugin.enmRegion.Contact
                            If m_ACTApp.ApplicationState.CurrentContactList Is Nothing Then
                                Select Case MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ListeNichtGeladen, AutoNumClass.getRegionListName(lFormularMode), "AutoNum2"), MsgBoxStyle.YesNo)
                                    Case MsgBoxResult.Yes
                                        m_ACTApp.UIContactManager.ShowListView()
                                    Case MsgBoxResult.No
                                        bAbbruch = True
                                End Select
                            End If

                        Case clPlugin.enmRegion.Group
                            If m_ACTApp.ApplicationState.CurrentGroupList Is Nothing Then
                                Select Case MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ListeNichtGeladen, AutoNumClass.getRegionListName(lFormularMode), "AutoNum2"), MsgBoxStyle.YesNo)
                                    Case MsgBoxResult.Yes
                                        m_ACTApp.UIGroupManager.ShowListView()
                                    Case MsgBoxResult.No
                                        bAbbruch = True
                                End Select
                            End If

                        Case clPlugin.enmRegion.Company
                            If m_ACTApp.ApplicationState.CurrentCompanyList Is Nothing Then
                                Select Case MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ListeNichtGeladen, AutoNumClass.getRegionListName(lFormularMode), "AutoNum2"), MsgBoxStyle.YesNo)
                                    Case MsgBoxResult.Yes
                                        m_ACTApp.UICompanyManager.ShowListView()
                                    Case MsgBoxResult.No
                                        bAbbruch = True
                                End Select
                            End If
                    End Select
                End If

                '----
                ' Aktorptimum starten um Kontakte zu nummerieren
                '----
                If Not bAbbruch Then
                    ' The single-record case checks the field first, so a record that already has
                    ' a number ends the run before the database scan.
                    If ActSearch = enmSuchModus.AktuellerKontakt Then
                        Select Case lFormularMode
                            Case clPlugin.enmRegion.Contact
                                Current = m_ACTApp.ApplicationState.CurrentContact
                            Case clPlugin.enmRegion.Group
                                Current = m_ACTApp.ApplicationState.CurrentGroup
                            Case clPlugin.enmRegion.Company
                                Current = m_ACTApp.ApplicationState.CurrentCompany
                        End Select

                        ' Visual Basic treats a null string as equal to an empty one, so a field
                        ' that is null or empty counts as not yet numbered.
                        Dim sTemp As String = CStr(Feld.GetValue(Current))
                        If sTemp <> "" Then
                            lblStatus.Text = AutoNumClass.getRegionName(lFormularMode, False) & " ist schon nummeriert"
                            bAbbruch = True
                        End If

                    ElseIf ActSearch = enmSuchModus.AktuelleSuche Then
                        ' aktuell selektierte Kontakte aus der List Selektiert
                        Select Case lFormularMode
                            Case clPlugin.enmRegion.Contact
                                list = m_ACTApp.ApplicationState.CurrentContactList
                            Case clPlugin.enmRegion.Group
                                list = m_ACTApp.ApplicationState.CurrentGroupList
                            Case clPlugin.enmRegion.Company
                                list = m_ACTApp.ApplicationState.CurrentCompanyList
                        End Select

                    ElseIf ActSearch = enmSuchModus.AlleKontakte Then
                        ' alle Kontakte aus der DB
                        Dim Lookup As New clPlugin.LookupCriteriaUnit("", Act.Framework.Lookups.OperatorEnum.OpNoData, Feld)

                        list = AutoNumClass.getListFromLookup(AutoNumClass.getLookup(lFormularMode, clPlugin.enmACTSuchModus.ssmUndVerknuepft, Lookup.buildLookupCriteria(m_ACTApp.ActFramework)))

                        If list.Count = 0 Then
                            lblStatus.Text = "Alle " & AutoNumClass.getRegionName(lFormularMode, True) & " sind schon nummeriert"
                            bAbbruch = True
                        End If
                    End If
                End If

                '-----
                ' Nummer für den AktuellenKontakt vergeben
                ' den höchsten Wert ermitteln
                '-----

                If Not bAbbruch Then
                    ' Scanning for the highest number is done only after the scope is confirmed,
                    ' because it reads every matching record.
                    lHighestNumber = getHighestNumber(Feld, sPraefix)
                End If

                If Not bAbbruch Then
                    Select Case ActSearch
                        Case enmSuchModus.AktuellerKontakt
                            gbProgress.Text = "Vorgangsanzeige - Nummerierung durchführen"

                            Dim sTemp As String = CStr(Feld.GetValue(Current))
                            If sTemp = "" Then
                                lHighestNumber = lHighestNumber + 1

                                If bMeldung = True Then
                                    ' wurden um die Meldungsmenge überschritten?
                                    If lHighestNumber >= Math.Pow(10, lStellen) Then
                                        Select Case MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ZuWenigStellen, lHighestNumber.ToString, lStellen.ToString), MsgBoxStyle.YesNo, "Nummerierung fortsetzen?")
                                            Case MsgBoxResult.Yes
                                            Case MsgBoxResult.No
                                                bAbbruch = True
                                                lblStatus.Text = lblStatus.Text & " - Abgebrochen"
                                        End Select
                                        bMeldung = False
                                    End If
                                End If
                                If bAbbruch Then Exit Select

                                'Setzen des Feldinhaltes/Nummerierung
                                Feld.SetValue(Current, sPraefix & lHighestNumber.ToString(Nullen(lStellen)))
                                ' Update saves the change to the record; without it the new value
                                ' would not be stored.
                                Current.Update()

                                lblStatus.Text = "1 von 1 - Nummerierung abgeschlossen"
                                m_ACTApp.RefreshLoadedViews()
                                ' In the single-record case the form closes as soon as the record
                                ' is written.
                                Me.Close()
                                Exit Select
                            Else
                                lblStatus.Text = AutoNumClass.getRegionName(lFormularMode, False) & " ist schon nummeriert"
                                Exit Select
                            End If
                            '----
                            ' Setzen des Feldinhaltes / Nummerierung
                            '----
                            ' dieser List for-Loop wird auch bis auf eins bei Alle Selektierten und Alle Kontakte benötigt
                        Case enmSuchModus.AktuelleSuche, enmSuchModus.AlleKontakte
                            ' In list and all-records modes, records that already have a value are
                            ' skipped, and the progress count still includes them.
                            gbProgress.Text = "Vorgangsanzeige - Nummerierung durchführen"
                            Dim tempEntity As MutableEntity
                            Dim sFieldValue As String

                            Dim listCount As Integer              ' Anzahl der Kontakte
                            Dim listCurrentCount As Integer 'Anzahl der aktuallen Kontakte

                            ' Counts only the records actually written, so that the demo limit
                            ' applies to new numbers and not to records skipped.
                            Dim iZaehler As Integer = 0

                            listCurrentCount = 0
                            listCount = list.Count

                            ' ProgressBar setzen
                            ProgressBar.Minimum = 0
                            ProgressBar.Maximum = listCount

                            ' anzeige setzen
                            lblStatus.Text = listCurrentCount.ToString & " von " & listCount.ToString

                            ' Each pass updates the progress display and calls DoEvents, which
                            ' lets a cancel click set bAbbruch; the flag is checked before the
                            ' current record is touched.
                            For i = 0 To list.Count - 1
                                tempEntity = list.GetMutableEntity(i)

                                sFieldValue = CStr(Feld.GetValue(tempEntity))

                                '----
                                ' neue Nummer schon hier erstellen, um zu schauen ob der StellenWertBereich nicht überschritten wird!
                                '----
                                listCurrentCount = listCurrentCount + 1

                                ' anzeige setzen
                                lblStatus.Text = listCurrentCount.ToString & " von " & listCount.ToString
                                ProgressBar.Value = listCurrentCount
                                System.Windows.Forms.Application.DoEvents()

                                If bAbbruch = True Then
                                    lblStatus.Text = lblStatus.Text & " - Abgebrochen"
                                    Exit For
                                End If


                                If sFieldValue = "" Then
                                    ' The counter rises only when a number is really assigned, so
                                    ' the numbers follow one another without gaps.
                                    lHighestNumber = lHighestNumber + 1

                                    If bMeldung = True Then
                                        ' wurden um die Meldungsmenge überschritten?
                                        If lHighestNumber >= Math.Pow(10, lStellen) Then
                                            Select Case MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.ZuWenigStellen, lHighestNumber.ToString, lStellen.ToString), MsgBoxStyle.YesNo, "Nummerierung fortsetzen?")
                                                Case MsgBoxResult.Yes
                                                Case MsgBoxResult.No
                                                    bAbbruch = True
                                                    lblStatus.Text = lblStatus.Text & " - Abgebrochen"
                                            End Select
                                            bMeldung = False
                                        End If
                                    End If
                                    If bAbbruch Then Exit For

                                    'Setzen des Feldinhaltes/Nummerierung
                                    Feld.SetValue(tempEntity, sPraefix & lHighestNumber.ToString(Nullen(lStellen)))

                                    tempEntity.Update()

                                    iZaehler = iZaehler + 1
                                    ' In demo mode the run stops after ten written records; Exit
                                    ' Select leaves both the loop and the case, so the completion
                                    ' text is not added.
                                    If m_Registration.RegistrierungsModus = RegistrationMode.Demo And iZaehler >= 10 Then
                                        bAbbruch = True
                                        lblStatus.Text = lblStatus.Text & " - Demo Abbruch"
                                        MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.DemoAbbruchAutoNum), MsgBoxStyle.Exclamation)
                                        Me.Close()
                                        Exit Select
                                    End If

                                End If

                            Next

                            ' The completion text is added only when the loop ran to its end
                            ' without a cancel.
                            If Not bAbbruch Then
                                lblStatus.Text = lblStatus.Text & " - Nummerierung abgeschlossen"
                            End If
                        Case Else
                            Exit Select
                    End Select
                End If
                ' The buttons are restored after a finished, cancelled or empty run alike, and the
                ' loaded views are refreshed to show the new values.
                disableControls(False)
                m_ACTApp.RefreshLoadedViews()

            Catch ex As Exception
                ' Any exception ends the run with a message, and the buttons are restored so that
                ' the user can try again.
                MsgBox("Fehler: " & vbCrLf & "Bei der Nummerierung ist ein Fehler aufgetreten!" & vbCrLf & vbCrLf & ex.Message)
                disableControls(False)
                Exit Sub
            End Try

        End Sub

        'Hoechste Nummer entsprechend  aus de Eingaben hollen
        Private Function getHighestNumber(ByVal Field As MutableEntityFieldDescriptor, ByVal sPraefix As String) As Integer
            If Field Is Nothing Then Exit Function
            Dim i As Integer

            '----
            ' Kontakte für die Suche mir den höchsten Wert holen
            '----
            Dim Lookup As clPlugin.LookupCriteriaUnit

            ' With a prefix, only values beginning with it are fetched; an empty prefix uses a
            ' different operator with an empty value.
            If sPraefix <> "" Then
                Lookup = New clPlugin.LookupCriteriaUnit(sPraefix, Act.Framework.Lookups.OperatorEnum.OpBeginsWith, Field)
            Else
                Lookup = New clPlugin.LookupCriteriaUnit("", CType(100, Act.Framework.Lookups.OperatorEnum), Field)
            End If

            Dim l As MutableEntityList = AutoNumClass.getListFromLookup(AutoNumClass.getLookup(lFormularMode, clPlugin.enmACTSuchModus.ssmUndVerknuepft, Lookup.buildLookupCriteria(m_ACTApp.ActFramework)))

            gbProgress.Text = "Vorgangsanzeige - höchste Nummerierung finden"
            Dim s As String
            Dim iZahl As Integer

            Dim lHighestNumber As Integer = 0
            Dim listCurrentCount As Integer = 0
            Dim listCount As Integer              ' Anzahl der Kontakte

            Dim Current As MutableEntity
            listCount = l.Count

            ' ProgressBar setzen
            ProgressBar.Minimum = 0
            ProgressBar.Maximum = listCount

            ' Anzeige setzen
            lblStatus.Text = listCurrentCount.ToString & " von " & listCount.ToString

            ' A cancel during the scan stops it early; the caller then skips numbering, because
            ' the flag stays set.
            For i = 0 To l.Count - 1
                Current = l.GetMutableEntity(i)

                ' aktuellen wert erhöhen
                listCurrentCount = listCurrentCount + 1

                ' Anzeige setzen
                lblStatus.Text = listCurrentCount.ToString & " von " & listCount.ToString
                ProgressBar.Value = listCurrentCount
                System.Windows.Forms.Application.DoEvents()

                If bAbbruch = True Then
                    lblStatus.Text = lblStatus.Text & " - Abgebrochen"
                    Exit For
                End If

                '----
                ' den untersuchten Wert heraussuchen
                '----
                s = CStr(Field.GetValue(Current))
                ' A null value is turned into an empty string, so that the length checks below
                ' cannot fail.
                If s Is Nothing Then s = ""

                ' The value must be longer than the prefix. For example, prefix "K-" and value
                ' "K-0042" give "0042", which becomes 42; "K-" alone is skipped, and a suffix that
                ' is not a number yields 0, which never raises the maximum.
                If s.Length > sPraefix.Length AndAlso s.Substring(0, sPraefix.Length) = sPraefix Then
                    iZahl = GetNumber(s.Substring(sPraefix.Length, s.Length - sPraefix.Length))
                    If iZahl > lHighestNumber Then
                        lHighestNumber = iZahl
                    End If
                End If
            Next

            Return lHighestNumber
        End Function
        'Enable/Disable Menu Controls
        Private Sub disableControls(ByVal bWorking As Boolean)
            If bWorking Then
                ' Klasse ausführen
                cmdAbbrechen.Visible = True
                cmdAbbrechen.Enabled = True
                cmdSchliessen.Visible = False
                cmdSchliessen.Enabled = False
                cmdStarten.Enabled = False
            Else
                cmdAbbrechen.Visible = False
                cmdAbbrechen.Enabled = False
                cmdSchliessen.Visible = True
                cmdSchliessen.Enabled = True
                cmdStarten.Enabled = True
            End If
        End Sub
        '*********************************************************************
        ' Beschreibung:
        '         Gets a Number out of a String
        '*********************************************************************
        Function GetNumber(ByVal sNumber As String) As Integer
            ' Text that is not numeric gives 0, so it never counts as a used number.
            If IsNumeric(sNumber) Then
                GetNumber = CInt(sNumber)
            Else
                GetNumber = 0
            End If
        End Function

        ''' <summary>
        ''' Builds a format string of lStellen zeros, so 4 gives "0000" and 42 becomes "0042"; zero
        ''' or fewer places give an empty format, which prints the number without padding.
        ''' </summary>
        Function Nullen(ByVal lStellen As Integer) As String
            Dim i As Integer
            Dim strNullen As String = ""

            For i = 1 To lStellen
                strNullen = strNullen & "0"
            Next i

            Nullen = strNullen
        End Function
#End Region


#Region "Proc Button Abbrechen"
        ''' <summary>
        ''' Only sets the flag; the running loop sees it after its next DoEvents call and stops.
        ''' </summary>
        Private Sub cmdAbbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
            bAbbruch = True
        End Sub
#End Region

#Region "Proc Button Fenster schließen"
        Private Sub cmdSchliessen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSchliessen.Click
            Me.Close()
        End Sub
        'Banner -- Demo Version, Auto SW
        '----
        ' Maus-Events der Banners: Hover, DoubleClick, MouseDown, MouseLeave
        '----
        Private Sub picBanner_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBanner.MouseHover
            picBanner.Image = ilBanner.Images(1)
        End Sub
        Private Sub picBanner_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBanner.MouseLeave
            picBanner.Image = ilBanner.Images(0)
        End Sub
        Private Sub picBanner_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picBanner.MouseDown
            picBanner.Image = ilBanner.Images(2)
        End Sub

        Private Sub picBanner_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picBanner.MouseUp
            picBanner.Image = ilBanner.Images(0)
        End Sub

#End Region
        ''' <summary>
        ''' Escape cancels a run in progress when cancel is enabled, and otherwise closes the form
        ''' when close is enabled.
        ''' </summary>
        Private Sub frmAutoNum_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
            If e.KeyCode = Keys.Escape Then
                If cmdAbbrechen.Enabled Then
                    cmdAbbrechen_Click(sender, e)
                ElseIf cmdSchliessen.Enabled Then
                    cmdSchliessen_Click(sender, e)
                End If
            End If
        End Sub
    End Class
End Namespace

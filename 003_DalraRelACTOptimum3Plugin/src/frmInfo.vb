Public Class frmInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Page fetched by the update check and also opened in the browser when the user accepts a
    ''' newer version.
    ''' </summary>
    Private Const cWebSite As String = "http://www.dalrarel.example/m_download_demos.htm"

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' GetExecutingAssembly returns the assembly holding this form, not the entry assembly of
        ' the host process, so every value shown describes this assembly.
        Dim oAsm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim oCopyright As System.Reflection.AssemblyCopyrightAttribute = CType(Attribute.GetCustomAttribute(oAsm, GetType(System.Reflection.AssemblyCopyrightAttribute)), System.Reflection.AssemblyCopyrightAttribute)
        Dim oCompany As System.Reflection.AssemblyCompanyAttribute = CType(Attribute.GetCustomAttribute(oAsm, GetType(System.Reflection.AssemblyCompanyAttribute)), System.Reflection.AssemblyCompanyAttribute)
        Dim oProduct As System.Reflection.AssemblyProductAttribute = CType(Attribute.GetCustomAttribute(oAsm, GetType(System.Reflection.AssemblyProductAttribute)), System.Reflection.AssemblyProductAttribute)
        Dim oGUID As System.Runtime.InteropServices.GuidAttribute = CType(Attribute.GetCustomAttribute(oAsm, GetType(System.Runtime.InteropServices.GuidAttribute)), System.Runtime.InteropServices.GuidAttribute)
        Dim oPDB As System.Diagnostics.DebuggableAttribute = CType(Attribute.GetCustomAttribute(oAsm, GetType(System.Diagnostics.DebuggableAttribute)), System.Diagnostics.DebuggableAttribute)
        Me.Text = String.Format("Info über {0} {1}", oCompany.Company, oProduct.Product)
        lblProdukt.Text = oProduct.Product
        txtVersion.Text = String.Format("Version {0}", oAsm.GetName.Version.ToString)
        lblCopyright.Text = String.Format("Copyright {0}. Alle Rechte vorbehalten.", oCopyright.Copyright)
        PrintDetails(".NET-Assembly", oAsm.FullName)
        PrintDetails("Programmpfad", oAsm.Location)
        PrintDetails("Programm-GUID", oGUID.Value.ToString)

        Dim oRefAsm As System.Reflection.AssemblyName
        Dim sAssemblyLocation As String
        Dim sAssemblyVersion As String

        Try
            ' The Try covers a missing DebuggableAttribute (oPDB is Nothing); the row is then left
            ' out and loading continues.
            PrintDetails("Debuggable", oPDB.IsJITTrackingEnabled.ToString)
        Catch ex As Exception
            ' Falls in einer freigegebenen Assembly verwendet (SharedAssemblyInfo)
            ' Keine Aktion
        End Try

        ' Each reference produces two rows: the version and name recorded at build time, then the
        ' version and location of the assembly that actually loads, so any difference appears side
        ' by side.
        For Each oRefAsm In oAsm.GetReferencedAssemblies
            Try
                ' If loading fails, the exception message goes into the location column and the
                ' version stays empty, so the loop moves on to the next reference.
                sAssemblyLocation = System.Reflection.Assembly.Load(oRefAsm.FullName).Location
                sAssemblyVersion = System.Reflection.Assembly.Load(oRefAsm.FullName).GetName.Version.ToString
            Catch ex As Exception
                sAssemblyLocation = ex.Message
                sAssemblyVersion = String.Empty
            End Try
            PrintDetails("Ref. Assembly", String.Format("{0} {1}", oRefAsm.Version, oRefAsm.Name))
            PrintDetails("Gel. Assembly", String.Format("{0} {1}", sAssemblyVersion, sAssemblyLocation))
        Next
        ToolTip.SetToolTip(picBanner, "Besuchen Sie unsere Internetseite unter www.dalrarel.example")
        ' Sets the first minimum size once the layout exists; the splitter handler repeats this
        ' after every move.
        RefreshMinSize()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The name goes in the first column and the value in SubItems(1), which the tooltip and click
    ''' handlers read, so every row needs both columns.
    ''' </summary>
    Public Sub PrintDetails(ByVal sName As String, ByVal sWert As String)
        Dim itemX As ListViewItem

        With Me.lvProgramDetails
            itemX = .Items.Add(sName)
            itemX.SubItems.Add(sWert)
        End With
    End Sub

    ''' <summary>
    ''' Uses the same two-column layout as PrintDetails, which the registration list's tooltip and
    ''' click handlers rely on.
    ''' </summary>
    Public Sub PrintRegistrierung(ByVal sName As String, ByVal sWert As String)
        Dim itemX As ListViewItem

        With Me.lvRegistrierung
            itemX = .Items.Add(sName)
            itemX.SubItems.Add(sWert)
        End With
    End Sub

    Private Sub picBanner_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBanner.Click
        System.Diagnostics.Process.Start("http://www.dalrarel.example/")
    End Sub

    Private Sub picBanner_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBanner.MouseHover
        ' Image list indices are 0 for normal, 1 for hover and 2 for pressed, so ilBanner must
        ' hold at least three images; MouseUp and MouseLeave both go back to 0.
        picBanner.Image = Me.ilBanner.Images(1)
    End Sub

    Private Sub picBanner_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBanner.MouseLeave
        picBanner.Image = Me.ilBanner.Images(0)
    End Sub

    Private Sub picBanner_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picBanner.MouseDown
        picBanner.Image = Me.ilBanner.Images(2)
    End Sub

    Private Sub picBanner_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picBanner.MouseUp
        picBanner.Image = Me.ilBanner.Images(0)
    End Sub

    Private Sub lvRegistrierung_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRegistrierung.SelectedIndexChanged
        Try
            ' FocusedItem is Nothing when the selection is cleared; the empty Catch then leaves
            ' the previous tooltip in place.
            ToolTip.SetToolTip(lvRegistrierung, lvRegistrierung.FocusedItem.SubItems(0).Text & ": " & lvRegistrierung.FocusedItem.SubItems(1).Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lvRegistrierung_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRegistrierung.Click
        ' The confirmation appears only when CopyTextToClipboard returns True; on failure that
        ' function has already shown the error.
        If CopyTextToClipboard(lvRegistrierung.FocusedItem.SubItems(1).Text) Then
            MsgBox("Der Wert '" & lvRegistrierung.FocusedItem.SubItems(1).Text & "' wurde in die Zwischen ablage" & _
                        "kopiert.")
        End If
    End Sub

    Private Sub lvProgramDetails_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvProgramDetails.SelectedIndexChanged
        Try
            ToolTip.SetToolTip(lvProgramDetails, lvProgramDetails.FocusedItem.SubItems(0).Text & ": " & lvProgramDetails.FocusedItem.SubItems(1).Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lvProgramDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvProgramDetails.Click
        If CopyTextToClipboard(lvProgramDetails.FocusedItem.SubItems(1).Text) Then
            MsgBox("Der Wert '" & lvProgramDetails.FocusedItem.SubItems(1).Text & "' wurde in die Zwischen ablagekopiert.")
        End If
    End Sub

    ''' <summary>
    ''' A clipboard error is shown here and gives False, so the callers show their confirmation
    ''' only when the text was copied.
    ''' </summary>
    Private Function CopyTextToClipboard(ByVal sText As String) As Boolean
        Dim dt As New DataObject
        Try
            dt.SetData(DataFormats.Text, sText)
            Clipboard.SetDataObject(dt)
        Catch ex As Exception
            '  Fehler bei Kopieren in die Zwischenablage
            MsgBox(ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly)
            Return False
        End Try
        Return True
    End Function

    Private Sub Splitter1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter1.SplitterMoved
        RefreshMinSize()
    End Sub

    Public Sub RefreshMinSize()
        Dim sz As System.Drawing.Size

        ' Mindesthöhe und -breite für beide Controls
        Dim iMinH2 As Integer = 40
        Dim iMinH1 As Integer = 36
        Dim iMinW As Integer = 24
        ' The width is kept, and the height is 24 + PanelMain.Top + Splitter1.Top +
        ' Splitter1.Height + 36 + 40 (iMinW also goes into the height sum). For example,
        ' PanelMain.Top 100, Splitter1.Top 150 and Splitter1.Height 3 give a minimum height of
        ' 353.
        sz = New System.Drawing.Size(Me.MinimumSize.Width, iMinW + Me.PanelMain.Top + Me.Splitter1.Top + Me.Splitter1.Height + iMinH1 + iMinH2)
        Me.MinimumSize = sz
    End Sub

    Private Sub cmdSearchForUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchForUpdates.Click
        Dim oBrowser As DalraRel.ACTOptimum3.Plugin.HTTPBrowser
        Dim sCurrentURL As String
        Dim sVersionSite As String
        Dim i As Integer

        sCurrentURL = cWebSite
        ' The download runs synchronously, so the wait cursor stays until the reset at the end of
        ' the method.
        Me.Cursor = Cursors.WaitCursor
        ' The pattern puts the text between the opening and closing td of the element with that id
        ' into the named group Version. ExplicitCapture keeps only named groups. Because
        ' Singleline is not set, the greedy .* stops at the end of a line, so the cell must open
        ' and close on the same line.
        oBrowser = New DalraRel.ACTOptimum3.Plugin.HTTPBrowser(sCurrentURL, Nothing, "" & _
        "<td id=""version_actoptimum3"">(?<Version>.*)</td>", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Multiline Or System.Text.RegularExpressions.RegexOptions.ExplicitCapture Or System.Text.RegularExpressions.RegexOptions.Compiled)
        oBrowser.Browse()
        ' Search and the matching run only when Browse left HasAnError false.
        If oBrowser.HasAnError Then
            MsgBox(oBrowser.ErrorMessage, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly)
        Else
            oBrowser.Search()
            If oBrowser.MatchCount > 0 Then
                ' Each match gets its own message, so a page containing the element twice produces
                ' two dialogs; HasAnError is checked again after every Match call.
                For i = 0 To oBrowser.MatchCount - 1
                    sVersionSite = oBrowser.Match(i, "Version")
                    If oBrowser.HasAnError Then
                        MsgBox(oBrowser.ErrorMessage, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly)
                    ElseIf Not IsSiteVersionNewer(sVersionSite) Then
                        MsgBox("Diese Installation ist die aktuellste Version des Programmes.", MsgBoxStyle.Information Or MsgBoxStyle.OKOnly)
                    Else
                        If MsgBox(String.Format("Auf der Internetseite des Programmes gibt es eine neuere Version '{0}'.", sVersionSite) & vbCrLf & _
                                    "Soll die Internetseite für den Download dieser Version im Browser angezeigt werden.", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            System.Diagnostics.Process.Start(sCurrentURL)
                        End If
                    End If
                Next i
            Else
                ' Zero matches, for example when the page no longer contains the element, are
                ' reported as no newer version.
                MsgBox("Es wurde keine neuere Version gefunden.", MsgBoxStyle.Information Or MsgBoxStyle.OKOnly)
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Function IsSiteVersionNewer(ByVal sVersionSite As String) As Boolean
        ' Compared against the version of the assembly holding this form, the same one shown in
        ' txtVersion.
        Dim oInstalled As System.Version = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version
        Try
            Return New System.Version(sVersionSite).CompareTo(oInstalled) > 0
        Catch ex As Exception
            ' If the text can't be parsed as a version (for example "v3.1"), plain string
            ' inequality decides, so any text that differs from the installed version string
            ' counts as newer.
            Return sVersionSite <> oInstalled.ToString
        End Try
    End Function
End Class

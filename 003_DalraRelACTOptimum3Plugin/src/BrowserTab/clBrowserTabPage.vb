' A tab page that hosts an ActiveX web browser under a "reload" link, with an optional demo label
' laid over it. RefreshBrowser navigates at once when the page is visible. When it is hidden, it
' stores a pending code in lMustRefresh, which the browser's VisibleChanged handler carries out
' later, but only after the owner sets bVisibleEventEnabled. Before each navigation, Init prepares
' a blank HTML document and AddParagraph writes loading text into it, so that text shows until
' Navigate2 replaces the page. Status text and reload clicks go to the owner as events, and
' KillBrowser releases the document object and disposes the control.
#Region " Imports "

Imports System.Runtime.InteropServices
Imports System.Reflection

Imports AxSHDocVw
Imports Act.Interop.SHDocVw

#End Region

Namespace BrowserTab

#Region " Public Class clTabPageState "

''' <summary>
''' Two public flags with no logic of their own; both start as False.
''' </summary>
Public Class clTabPageState
    Public tabExists, tabLoaded As Boolean
End Class

#End Region

#Region " Public Class clBrowserTabPage "

Public Class clBrowserTabPage : Inherits TabPage

#Region "Defines for Browser-Navigation"

    ''' <summary>
    ''' The values are distinct powers of two, so adding them, as the navigation methods do, gives
    ''' the same result as combining them with Or: 4 + 256 + 512 = 772.
    ''' </summary>
    Private Enum BrowserNavConstants
        navOpenInNewWindow = 1
        navNoHistory = 2
        navNoReadFromCache = 4
        navNoWriteToCache = 8
        navAllowAutosearch = 16
        navBrowserBar = 32
        navHyperlink = 64
        navEnforceRestricted = 128
        navNewWindowsManaged = 256
        navUntrustedForDownload = 512
        navTrustedForActiveX = 1024
        navOpenInNewTab = 2048
        navOpenBackgroundTab = 4096
        navKeepWordWheelText = 8192
    End Enum

#End Region

#Region " Declarations "

    ''' <summary>
    ''' Declared WithEvents so the StatusTextChange and VisibleChanged handlers below are bound to
    ''' it; KillBrowser sets it to Nothing.
    ''' </summary>
    Private WithEvents webBrowser As AxSHDocVw.AxWebBrowser

    Public Event ReloadClicked(ByVal sender As Object, ByVal e As EventArgs)
    Public Event StatusChanged(ByVal sender As Object, ByVal Status As String)

    Private WithEvents lblDemo As Label
    Private WithEvents reloadLabel As LinkLabel

    ''' <summary>
    ''' Title becomes the tab's Name and Text, and URL is the address loadCurrentURL always
    ''' navigates to.
    ''' </summary>
    Public Title, URL As String
    ''' <summary>
    ''' Gates the deferred refresh in webBrowser_VisibleChanged; no code in this class sets it, so
    ''' it stays False until the owner turns it on.
    ''' </summary>
    Public bVisibleEventEnabled As Boolean

    Private m_BrowserTab As clBrowserTab

    ''' <summary>
    ''' 0 means no refresh is pending; any other value is 1 + refreshType, stored by RefreshBrowser
    ''' while the page is hidden.
    ''' </summary>
    Public lMustRefresh As Integer

    ''' <summary>
    ''' The document last obtained by Init; AddParagraph, AddParagraph2 and Clear do nothing while
    ''' it is Nothing.
    ''' </summary>
    Private m_oDoc As mshtml.IHTMLDocument2

#End Region

#Region " New "

    Sub New(ByVal BrowserTab As clBrowserTab, ByVal sTabName As String, ByVal sURL As String, ByVal bIsDemo As Boolean)
        MyBase.New()
        Title = sTabName
        URL = sURL
        m_BrowserTab = BrowserTab

        'Der state übernimmt nun als Text den Namen und auch encapsulation.
        webBrowser = New AxWebBrowser
        lblDemo = New Label
        reloadLabel = New LinkLabel

        'Browser erzeugen
        CType(Me.webBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.webBrowser.Enabled = True
        Me.webBrowser.Dock = DockStyle.Fill
        Me.webBrowser.TabIndex = 0
        Me.Controls.Add(Me.webBrowser)
        '
        Me.Name = Me.Title
        Me.Text = Me.Title
        CType(Me.webBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        '
        ' reloadLabel
        '
        Me.reloadLabel.Text = "BrowserTab aktualisieren"
        Me.reloadLabel.Dock = DockStyle.Top
        Me.reloadLabel.Location = New System.Drawing.Point(0, 0)
        Me.reloadLabel.Name = "reloadLabel"
        Me.reloadLabel.Size = New System.Drawing.Size(292, 16)
        Me.reloadLabel.TabIndex = 1
        Me.reloadLabel.TabStop = True
        Me.Controls.Add(Me.reloadLabel)

        ' The demo label fills the page and BringToFront puts it above the browser; label1_Click
        ' sends it back again.
        If (bIsDemo = True) Then
            ' 
            'lblDemo
            '            
            Me.lblDemo.Enabled = True
            Me.lblDemo.Visible = True
            Me.lblDemo.TabIndex = 2
            ' Alpha 255 with zero red, green and blue gives opaque black text.
            Me.lblDemo.ForeColor = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            Me.lblDemo.Dock = System.Windows.Forms.DockStyle.Fill
            Me.lblDemo.Text = m_BrowserTab.m_Res.GetTextText(clRes.enmResTextText.BrowserTabDemoLabel)
            Me.lblDemo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
            Me.lblDemo.TextAlign = ContentAlignment.MiddleCenter
            Me.Controls.Add(Me.lblDemo)
            Me.lblDemo.BringToFront()
        End If
        Me.ResumeLayout(False)
    End Sub

#End Region

#Region " RefreshBrowser "

    ''' <summary>
    ''' Visible pages refresh now, with lMustRefresh cleared; hidden pages only record the request.
    ''' </summary>
    Sub RefreshBrowser(ByVal refreshType As Integer)
        If Me.Visible Then
            Select Case refreshType
                Case clTabPageSetting.enmRefreshType.refreshUrlAndPage
                    lMustRefresh = 0
                    loadCurrentURL()
                Case clTabPageSetting.enmRefreshType.refreshOnlyPage
                    lMustRefresh = 0
                    refreshCurrentPage()
                Case Else
                    lMustRefresh = 0
                    loadCurrentURL()
            End Select
        Else
            ' Example: a hidden page called with refreshType 1 stores 2, and on becoming visible
            ' the handler's Case 2 calls refreshCurrentPage.
            lMustRefresh = 1 + refreshType
        End If
    End Sub

#End Region

#Region " browseToCurrentPage "

    ''' <summary>
    ''' Prefers the browser's current LocationURL, which may differ from URL after in-page
    ''' navigation, and falls back to URL when it is empty.
    ''' </summary>
    Sub refreshCurrentPage()

        ' The previous cursor is saved and restored after Navigate2, so the wait cursor also
        ' covers Init, which may pump messages while about:blank loads.
        Dim cursor As Cursor = m_BrowserTab.m_ACTApp.Cursor
        m_BrowserTab.m_ACTApp.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim sURL As Object

        If Me.webBrowser.LocationURL <> "" Then
            sURL = Me.webBrowser.LocationURL
        Else
            sURL = Me.URL
        End If

        ' 772: bypass the cache, let the host manage new windows, and mark the download untrusted.
        Dim nFlags As Object = BrowserNavConstants.navNoReadFromCache + BrowserNavConstants.navNewWindowsManaged + BrowserNavConstants.navUntrustedForDownload
        Dim sTargetFrameName As Object = "" '(5)
        ' Navigate2 takes its optional arguments as Object by reference, so each one needs its own
        ' local variable.
        Dim postData As Object = New Object '(6)
        Dim headers As Object = New Object '(7)

        'Page mit HTML füllen
        If Me.Init("BrowserTab") Then
            AddParagraph(m_BrowserTab.m_Res.GetTextText(clRes.enmResTextText.TextSiteLoading))
            AddParagraph(m_BrowserTab.m_Res.GetTextText(clRes.enmResTextText.TextAddress) & ": " & CType(sURL, String))
        End If

        Me.webBrowser.Navigate2(sURL, nFlags, sTargetFrameName, postData, headers)

        m_BrowserTab.m_ACTApp.Cursor = cursor
    End Sub

    ''' <summary>
    ''' Always navigates to the URL field and ignores wherever the browser currently is.
    ''' </summary>
    Sub loadCurrentURL()

        Dim cursor As Cursor = m_BrowserTab.m_ACTApp.Cursor
        m_BrowserTab.m_ACTApp.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim sURL As Object = Me.URL

        Dim nFlags As Object = BrowserNavConstants.navNoReadFromCache + BrowserNavConstants.navNewWindowsManaged + BrowserNavConstants.navUntrustedForDownload
        Dim sTargetFrameName As Object = "" '(5)
        Dim postData As Object = New Object '(6)
        Dim headers As Object = New Object '(7)

        'Page mit HTML füllen
        If Me.Init("BrowserTab") Then
            AddParagraph(m_BrowserTab.m_Res.GetTextText(clRes.enmResTextText.TextSiteLoading))
            AddParagraph(m_BrowserTab.m_Res.GetTextText(clRes.enmResTextText.TextAddress) & ": " & Me.URL)
        End If

        Me.webBrowser.Navigate2(sURL, nFlags, sTargetFrameName, postData, headers)

        m_BrowserTab.m_ACTApp.Cursor = cursor
    End Sub

#End Region

#Region " prop TabText "

    ''' <summary>
    ''' The setter keeps Title and the tab text in step; Name keeps its constructor value.
    ''' </summary>
    Property TabText() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Title = Value
            Me.Text = Title
        End Set
    End Property

#End Region

#Region " displayError "

    'Demo ist generell erlaubt
    Public Sub displayError(ByVal sTitle As String, ByVal sError As String, ByVal sText As String())
        ' When Init cannot get a document body, nothing is shown; sText must not be Nothing
        ' because the loop walks it directly.
        If Init(sTitle) = False Then Exit Sub
        ' An error line that is Nothing or empty is skipped, so only the lines of sText appear.
        If sError Is Nothing = False AndAlso sError <> "" Then
            AddParagraph(sError)
        End If
        Dim sLine As String
        For Each sLine In sText
            AddParagraph(sLine)
        Next
    End Sub

#End Region

#Region " Init / AddParagraph "

    ''' <summary>
    ''' Returns True only once m_oDoc holds a document with an empty body, ready for AddParagraph.
    ''' </summary>
    Public Function Init(ByVal Title As String) As Boolean

        If Me.webBrowser.Document IsNot Nothing Then
            m_oDoc = Me.webBrowser.Document
            ' Empties the body, then writes a head with a UTF-8 meta tag, the title and styles:
            ' 12px Arial for text, 20px for class h, blue for q elements.
            m_oDoc.body.innerHTML = ""
            m_oDoc.write("<head><meta http-equiv=""content-type"" content=""text/html; charset=UTF-8"">")
            m_oDoc.write("<title>" & Title & "</title>")
            m_oDoc.write("<style><!--")
            m_oDoc.write("body,td,a,p,.h{font-family: Arial, Helvetica, sans-serif; font-size: 12px;}")
            m_oDoc.write(".h{font-size: 20px;}")
            m_oDoc.write("q{color:#0000cc;}")
            m_oDoc.write("//-->")
            m_oDoc.write("</style>")
            m_oDoc.write("<body>")
            m_oDoc.write("</body>")
        Else
            Dim oWB As AxSHDocVw.AxWebBrowser = Me.webBrowser
            ' Loads about:blank and pumps messages until Busy is False, so that the control has a
            ' Document to return.
            oWB.Navigate("about:blank")
            oWB = Nothing
            While Me.webBrowser.Busy
                Application.DoEvents()
            End While
            m_oDoc = Me.webBrowser.Document
            ' Still no document means the caller must skip writing paragraphs.
            If m_oDoc Is Nothing Then
                Return False
            End If
            ' REMARK: Document durch LEERES Browser-Objekt instanziiert und Ansprechen der body-Eigenschaft warf eine Exception
            If m_oDoc.body IsNot Nothing Then
                m_oDoc.body.innerHTML = ""
            Else
                m_oDoc.write("<head><meta http-equiv=""content-type"" content=""text/html; charset=UTF-8"">")
                m_oDoc.write("<title>" & Title & "</title>")
                m_oDoc.write("<style><!--")
                m_oDoc.write("body,td,a,p,.h{font-family: Arial, Helvetica, sans-serif; font-size: 12px;}")
                m_oDoc.write(".h{font-size: 20px;}")
                m_oDoc.write("q{color:#0000cc;}")
                m_oDoc.write("//-->")
                m_oDoc.write("</style>")
                m_oDoc.write("<body>")
                m_oDoc.write("</body>")
            End If
            ' Final check, so AddParagraph can dereference body without testing it again.
            If m_oDoc.body Is Nothing Then
                Return False
            End If
        End If

        Return True

    End Function

    Public Sub AddParagraph(ByVal Text As String)
        If m_oDoc Is Nothing Then Exit Sub
        ' Appends one paragraph; only CR LF pairs become <br>, so "a" & vbCrLf & "b" gives
        ' <p>a<br>b</p>, while a lone LF stays unchanged.
        m_oDoc.body.innerHTML = m_oDoc.body.innerHTML & "<p>" & Microsoft.VisualBasic.Replace(Text, Microsoft.VisualBasic.vbCrLf, "<br>") & "</p>"
    End Sub

    Public Sub AddParagraph2(ByVal Text As String)
        If m_oDoc Is Nothing Then Exit Sub
        ' Same conversion as AddParagraph, but the paragraph is put before the existing content.
        m_oDoc.body.innerHTML = "<p>" & Microsoft.VisualBasic.Replace(Text, Microsoft.VisualBasic.vbCrLf, "<br>") & "</p>" & m_oDoc.body.innerHTML
    End Sub

    Public Sub Clear()
        If m_oDoc Is Nothing Then Exit Sub
        m_oDoc.body.innerHTML = ""
    End Sub

#End Region

#Region " label1_Click "

    ''' <summary>
    ''' Sends the demo overlay behind the browser, uncovering the page.
    ''' </summary>
    Private Sub label1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDemo.Click
        lblDemo.SendToBack()
    End Sub

#End Region

#Region " reloadLabel_LinkClicked"

    ''' <summary>
    ''' Subscribers receive Nothing as the EventArgs argument.
    ''' </summary>
    Private Sub reloadLabel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles reloadLabel.LinkClicked
        Dim args As EventArgs = Nothing
        RaiseEvent ReloadClicked(Me, args)
    End Sub

#End Region

#Region " webBrowser_StatusTextChange "

    ''' <summary>
    ''' Only the visible tab reports status, so background tabs do not overwrite the owner's status
    ''' text.
    ''' </summary>
    Private Sub webBrowser_StatusTextChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_StatusTextChangeEvent) Handles webBrowser.StatusTextChange
        If Me.Visible Then
            RaiseEvent StatusChanged(Me, e.text)
        End If
    End Sub

#End Region

#Region " webBrowser_VisibleChanged "

    ''' <summary>
    ''' Carries out a refresh deferred by RefreshBrowser: 1 loads URL, 2 reloads the current page,
    ''' any other nonzero value loads URL; the code is cleared first.
    ''' </summary>
    Private Sub webBrowser_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles webBrowser.VisibleChanged
        If bVisibleEventEnabled AndAlso Me.Visible AndAlso lMustRefresh <> 0 Then

            Select Case lMustRefresh
                Case 1
                    lMustRefresh = 0
                    loadCurrentURL()
                Case 2
                    lMustRefresh = 0
                    refreshCurrentPage()
                Case Else
                    lMustRefresh = 0
                    loadCurrentURL()
            End Select
        End If
    End Sub

#End Region

#Region " KillBrowser "

    ''' <summary>
    ''' Two separate Try blocks, so a failure releasing the document still lets the browser be
    ''' disposed; each error is shown with the tab title.
    ''' </summary>
    Sub KillBrowser()

        Try
            If Not Me.m_oDoc Is Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(m_oDoc) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_oDoc)
            End If
        Catch ex As System.Exception
            MsgBox(String.Format("Fehler beim Entladen des BrowserTabs [{0}] (Doc-Objekt).", Me.Title) & vbCrLf & ex.Message)
        End Try

        Try
            If (Not Me.webBrowser Is Nothing) Then
                ' This depends on a private field of AxHost (absent where the control is no ActiveX
                ' host, as under Mono): without it the browser is disposed directly.
                Dim field As FieldInfo = GetType(System.Windows.Forms.AxHost).GetField("oleSite", BindingFlags.NonPublic Or BindingFlags.Instance)
                If field IsNot Nothing Then
                Dim comp As Object = field.GetValue(Me.webBrowser)
                ' Suppresses finalization of the control's OLE site object before Dispose.
                GC.SuppressFinalize(comp)
                End If

                Me.webBrowser.Dispose()
                ' Clearing the field makes a second call skip this block; DoEvents then processes
                ' messages still pending from the disposal.
                Me.webBrowser = Nothing
                Application.DoEvents()
            End If
        Catch ex As System.Exception
            MsgBox(String.Format("Fehler beim Entladen des BrowserTabs [{0}] (Browser-Objekt).", Me.Title) & vbCrLf & ex.ToString)
        End Try
    End Sub

#End Region

End Class

#End Region

End Namespace

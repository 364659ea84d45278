' Stand-in for the web browser ActiveX control (AxSHDocVw.AxWebBrowser) and its document
' (mshtml.IHTMLDocument2): a plain renderer that shows the URL it was sent and the text written into
' its document (HTML tags dropped, paragraphs and <br> as line breaks). It fetches nothing.

Namespace mshtml
    Public Interface IHTMLElement
        Property innerHTML() As String
    End Interface

    Public Interface IHTMLDocument2
        ReadOnly Property body() As IHTMLElement
        Property title() As String
        Sub write(ByVal ParamArray psarray() As Object)
    End Interface

    ''' <summary>The document: what is written goes into the body; a change is shown at once.</summary>
    Public Class HTMLDocument
        Implements IHTMLDocument2, IHTMLElement
        Private m_Html As String = ""
        Private m_Title As String = ""
        Friend Event Changed As EventHandler

        Public ReadOnly Property body() As IHTMLElement Implements IHTMLDocument2.body
            Get
                Return Me
            End Get
        End Property

        Public Property title() As String Implements IHTMLDocument2.title
            Get
                Return m_Title
            End Get
            Set(ByVal value As String)
                m_Title = value
            End Set
        End Property

        Public Property innerHTML() As String Implements IHTMLElement.innerHTML
            Get
                Return m_Html
            End Get
            Set(ByVal value As String)
                m_Html = If(value, "")
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub write(ByVal ParamArray psarray() As Object) Implements IHTMLDocument2.write
            For Each o As Object In psarray
                Dim s As String = Convert.ToString(o)
                Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(s, "<title>(.*)</title>", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                If m.Success Then m_Title = m.Groups(1).Value Else m_Html &= s
            Next
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The text of the body without tags, style blocks and head.</summary>
        Public Function Text() As String
            Dim s As String = System.Text.RegularExpressions.Regex.Replace(m_Html, "<style>.*?</style>|<head>|<meta[^>]*>", "", System.Text.RegularExpressions.RegexOptions.Singleline Or System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            s = System.Text.RegularExpressions.Regex.Replace(s, "<br\s*/?>|</p>", vbCrLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            s = System.Text.RegularExpressions.Regex.Replace(s, "<[^>]*>", "")
            Return System.Net.WebUtility.HtmlDecode(s).Trim
        End Function
    End Class
End Namespace

Namespace AxSHDocVw
    Public Class DWebBrowserEvents2_StatusTextChangeEvent
        Public text As String
        Public Sub New(ByVal text As String)
            Me.text = text
        End Sub
    End Class

    Public Delegate Sub DWebBrowserEvents2_StatusTextChangeEventHandler(ByVal sender As Object, ByVal e As DWebBrowserEvents2_StatusTextChangeEvent)

    ''' <summary>The browser control: Navigate/Navigate2 take the URL (shown at the top); the document's
    ''' text is shown below it.</summary>
    Public Class AxWebBrowser
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private m_URL As String = ""
        Private m_Doc As mshtml.HTMLDocument
        Private ReadOnly m_Box As New TextBox

        Public Event StatusTextChange As DWebBrowserEvents2_StatusTextChangeEventHandler

        Public Sub New()
            m_Box.Multiline = True
            m_Box.ReadOnly = True
            m_Box.ScrollBars = ScrollBars.Vertical
            m_Box.Dock = DockStyle.Fill
            m_Box.BackColor = Color.White
            m_Box.Name = "txtDocument"
            Controls.Add(m_Box)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public ReadOnly Property LocationURL() As String
            Get
                Return m_URL
            End Get
        End Property

        Public ReadOnly Property Busy() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>The document (an mshtml.IHTMLDocument2); Nothing before the first navigation.</summary>
        Public ReadOnly Property Document() As Object
            Get
                Return m_Doc
            End Get
        End Property

        ''' <summary>The text shown now (URL line and document text).</summary>
        Public ReadOnly Property DisplayedText() As String
            Get
                Return m_Box.Text
            End Get
        End Property

        Public Sub Navigate(ByVal url As String)
            Dim u As Object = url
            Navigate2(u, Nothing, Nothing, Nothing, Nothing)
        End Sub

        Public Sub Navigate2(ByRef url As Object, Optional ByRef flags As Object = Nothing, Optional ByRef targetFrameName As Object = Nothing, Optional ByRef postData As Object = Nothing, Optional ByRef headers As Object = Nothing)
            m_URL = Convert.ToString(url)
            If m_Doc Is Nothing Then
                m_Doc = New mshtml.HTMLDocument
                AddHandler m_Doc.Changed, Sub(s, e) ShowText()
            End If
            ShowText()
            RaiseEvent StatusTextChange(Me, New DWebBrowserEvents2_StatusTextChangeEvent(m_URL))
        End Sub

        ''' <summary>Lays the text out again when shown (Mono skips the docking of a control sized while hidden).</summary>
        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then PerformLayout()
        End Sub

        Private Sub ShowText()
            m_Box.Text = "URL: " & m_URL & vbCrLf & vbCrLf & If(m_Doc Is Nothing, "", m_Doc.Text)
        End Sub
    End Class
End Namespace

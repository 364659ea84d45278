' Downloads a web page as text, normalises it, and extracts values from it with a regular
' expression. Browse builds the request URL from a format string and optional arguments, decodes
' the response body with the response's character set, collapses whitespace, replaces a fixed set
' of HTML entities and stores the result in m_sHTMLCode. Search compiles RegExp with RegOptions
' and runs it over that text, or over text assigned to HTMLCode directly. MatchCount and the
' default Match property then read the results by match index and group name, so the order is
' Browse or HTMLCode, then Search, then the readers.
Imports System.Text.RegularExpressions

' Programm zum Auslesen von HTML-Seiten
Public Class HTTPBrowser
    Inherits BaseErrorMessage

    Private m_sURL As String 'Angegebene URL

    ''' <summary>
    ''' Left Nothing by the parameterless constructor, in which case Browse requests m_sURL
    ''' unformatted; when set, literal braces in m_sURL must be doubled for String.Format.
    ''' </summary>
    Private m_aURLArgs() As String 'argument für die URL String.Format
    'die einzelnen Elemente des Arrays sind die Argumente in der Reihenfolge: {0}, {1}, usw.

    Private m_sRegExp As String 'Angegebener regulärer Ausdruck
    Private m_sHTMLCode As String 'Auszulesender oder eingegebener HTML-Code
    ''' <summary>
    ''' Compiled by Search from m_sRegExp; an empty pattern leaves whatever regex an earlier Search
    ''' built in place.
    ''' </summary>
    Private m_oRegExp As Regex 'regulärer ausdruck
    Private m_oMatches As MatchCollection 'Treffer
    Private m_lRegOptions As RegexOptions

    Public Sub New()
        m_sURL = ""
        m_aURLArgs = Nothing
        m_sRegExp = ""
        m_sHTMLCode = ""
    End Sub

    'Eingabe des Codes
    Public Property HTMLCode() As String
        Get
            Return m_sHTMLCode
        End Get
        Set(ByVal Value As String)
            m_sHTMLCode = Value
        End Set
    End Property

    'die zu anwendende regulare Expression
    Public Property RegExp() As String
        Get
            Return m_sRegExp
        End Get
        Set(ByVal Value As String)
            m_sRegExp = Value
        End Set
    End Property

    'Optionen für die regulare Expression
    Public Property RegOptions() As RegexOptions
        Get
            Return m_lRegOptions
        End Get
        Set(ByVal Value As RegexOptions)
            m_lRegOptions = Value
        End Set
    End Property

    Public Sub New(ByVal URL As String, ByVal Args() As String, ByVal RegExp As String, ByVal RegOption As RegexOptions)
        m_sURL = URL
        m_aURLArgs = Args
        m_sRegExp = RegExp
        m_lRegOptions = RegOption
    End Sub

    'den HTML-Code der angegebenen Seite einlesen
    Public Sub Browse()
        Dim abBuffer(8191) As Byte
        Dim lCount As Integer
        Dim objEncoding As System.Text.Encoding
        Dim objDecoder As System.Text.Decoder
        Dim acChars() As Char
        Dim lChars As Integer
        Dim objHTTP_WebRequest As System.Net.HttpWebRequest
        Dim objHTTP_WebResponse As System.Net.HttpWebResponse
        Dim objStream As System.IO.Stream
        Dim objStringbuilder As System.Text.StringBuilder
        Dim sURLFixed As String

        ' Clearing the text first means a failed request leaves HTMLCode empty rather than holding
        ' the previous page.
        ClearError()
        m_sHTMLCode = ""

        If m_aURLArgs Is Nothing Then
            sURLFixed = m_sURL
        Else
            ' Example: a URL ending in ?id={0} with Args {"42"} is requested as ?id=42.
            sURLFixed = String.Format(m_sURL, m_aURLArgs)
        End If

        objHTTP_WebRequest = CType(System.Net.HttpWebRequest.Create(sURLFixed), System.Net.HttpWebRequest)

        Try
            ' A failure while sending or receiving becomes the error message, and the method
            ' returns with HTMLCode still empty.
            objHTTP_WebResponse = CType(objHTTP_WebRequest.GetResponse(), System.Net.HttpWebResponse)
        Catch exc As Exception
            SetError(exc.Message)
            Exit Sub
        End Try

        objStream = objHTTP_WebResponse.GetResponseStream()

        Try
            ' CharacterSet comes from the response; an unknown or empty name makes GetEncoding
            ' throw, and the body is then decoded as UTF-8.
            objEncoding = System.Text.Encoding.GetEncoding(objHTTP_WebResponse.CharacterSet)
        Catch exc As Exception
            objEncoding = System.Text.Encoding.UTF8
        End Try
        ' One Decoder serves the whole stream because it carries a multi-byte sequence split
        ' across two 8192-byte chunks into the next call, and acChars is sized by GetMaxCharCount
        ' for a full buffer so any chunk fits.
        objDecoder = objEncoding.GetDecoder()
        ReDim acChars(objEncoding.GetMaxCharCount(abBuffer.Length) - 1)

        objStringbuilder = New System.Text.StringBuilder
        Do
            lCount = objStream.Read(abBuffer, 0, abBuffer.Length)
            If lCount > 0 Then
                lChars = objDecoder.GetChars(abBuffer, 0, lCount, acChars, 0)
                objStringbuilder.Append(acChars, 0, lChars)
                ' Lets the Windows Forms message loop run between chunks so the UI stays
                ' responsive during a long download.
                System.Windows.Forms.Application.DoEvents()
            End If
        Loop While lCount <> 0
        objStream.Close()
        objHTTP_WebResponse.Close()

        m_sHTMLCode = objStringbuilder.ToString()

        ' Whitespace is collapsed before entities are replaced, so spaces produced from &nbsp;
        ' stay. For example, "a \t &nbsp; b" becomes "a &nbsp; b" and then "a   b" with three
        ' blanks.
        m_sHTMLCode = RemoveWhiteSpaces(m_sHTMLCode)
        m_sHTMLCode = ReplaceSpecialChars(m_sHTMLCode)
    End Sub

    'Format HTML-Code
    Private Function RemoveWhiteSpaces(ByVal sText As String) As String
        Dim bOneBlank As Boolean
        Dim cLett As Char
        Dim i As Integer
        Dim sNewText As New Text.StringBuilder

        bOneBlank = False
        For i = 0 To sText.Length() - 1
            cLett = sText.Chars(i)

            ' Every run of whitespace other than CR and LF becomes one blank, while CR and LF are
            ' copied and end a run; for example "a \t\r\n  b" becomes "a \r\n b".
            If System.Char.IsWhiteSpace(cLett) And cLett <> vbCr And cLett <> vbLf Then
                If Not bOneBlank Then
                    bOneBlank = True
                    sNewText.Append(" ")
                End If
            Else
                bOneBlank = False
                sNewText.Append(cLett)
            End If
        Next

        Return sNewText.ToString
    End Function

    'Von HTML zu Text
    Private Function ReplaceSpecialChars(ByVal sText As String) As String
        Dim stbNewText As New Text.StringBuilder(sText)
        Dim lIndex As Integer
        Dim asHTMLSpecialCharFrom() As String
        Dim asHTMLSpecialCharClear() As String

        asHTMLSpecialCharFrom = New String() {"&nbsp;", "&quot;", "&lt;", "&gt;", "&reg;", "&copy;", "&bull;", "&trade;", "&auml;", "&Auml;", "&uuml;", "&Uuml;", "&ouml;", "&Ouml;", "&szlig;", "&amp;"}
        asHTMLSpecialCharClear = New String() {" ", """", "<", ">", "®", "©", "•", "TM", "ä", "Ä", "ü", "Ü", "ö", "Ö", "ß", "&"}

        ' The arrays are parallel and applied in order, with &amp; last so an escaped entity
        ' decodes only once: "&amp;lt;" becomes "&lt;", not "<". Entities not in the list stay as
        ' they are.
        For lIndex = 0 To asHTMLSpecialCharFrom.Length - 1
            stbNewText.Replace(asHTMLSpecialCharFrom(lIndex), asHTMLSpecialCharClear(lIndex))
        Next

        Return stbNewText.ToString
    End Function

    'Auszug aus Seite
    Public Sub Search()
        ClearError()

        ' A compile failure only records the error, so matching below still runs with m_oRegExp as
        ' left by any earlier Search.
        If m_sRegExp.Length > 0 Then
            Try
                m_oRegExp = New Regex(m_sRegExp, m_lRegOptions)
            Catch exc As Exception
                SetError(exc.Message)
            End Try
        End If

        If m_sHTMLCode.Length = 0 Then

            'im Falle eines leeren Eingabetextes brauchen keine Treffer ermittelt werden, weil es auch keine geben kann
            m_oMatches = Nothing
        Else

            'Treffer ermitteln
            Try
                ' An exception here is recorded as the error and leaves m_oMatches as it was
                ' before this call.
                m_oMatches = m_oRegExp.Matches(m_sHTMLCode)
            Catch exc As Exception
                SetError(exc.Message)
            End Try

        End If
    End Sub

    'Anzahl der gefundenen Treffer
    Public ReadOnly Property MatchCount() As Integer
        Get
            If m_oMatches Is Nothing Then
                Return 0
            Else
                Return m_oMatches.Count
            End If
        End Get
    End Property

    'analysierten Wert einer bestimmten Gruppe eines bestimmten Treffers zurückgeben
    Default Public ReadOnly Property Match(ByVal lIndex As Integer, ByVal GroupName As String) As String
        Get
            ' An index outside 0 to MatchCount-1, including any index when there are no matches,
            ' returns an empty string without setting an error.
            If lIndex < 0 Or lIndex > MatchCount() - 1 Then
                Return ""
            End If

            Try
                ' A group name not in the pattern gives an unsuccessful group with empty text, so
                ' the result is "" rather than an error; whitespace around the captured text is
                ' trimmed.
                Return (m_oMatches.Item(lIndex).Groups(GroupName).ToString()).Trim()
            Catch exc As Exception
                SetError(exc.Message)
            End Try

            Return ""
        End Get
    End Property
End Class

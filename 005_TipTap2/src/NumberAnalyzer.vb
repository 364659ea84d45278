''' <summary>
''' Zerlegt eine Telefonnummer in Landesvorwahl, Vorwahl (ohne führende 0) und Rufnummer, mit den
''' Länder- und Vorwahllisten des TapiManagers (g_Tapi). FilterdNumber is the number with only its
''' digits ("+" counts as "00"). A number starting with "00" carries its country code; one starting
''' with a single "0" is a national number of the given (else the current) country; any other is a
''' local number of the current area, or, with AddZero, a national number missing its "0".
''' </summary>
Public Class NumberAnalyzer

    Private m_sFilterdNumber As String = ""
    Private m_sCountryCode As String = ""
    Private m_sAreaCode As String = ""
    Private m_sLocalCode As String = ""
    Private m_sCountry As String = ""
    Private m_sArea As String = ""

    Public ReadOnly Property FilterdNumber() As String
        Get
            Return m_sFilterdNumber
        End Get
    End Property

    Public ReadOnly Property CountryCode() As String
        Get
            Return m_sCountryCode
        End Get
    End Property

    Public ReadOnly Property AreaCode() As String
        Get
            Return m_sAreaCode
        End Get
    End Property

    Public ReadOnly Property LocalCode() As String
        Get
            Return m_sLocalCode
        End Get
    End Property

    Public ReadOnly Property Country() As String
        Get
            Return m_sCountry
        End Get
    End Property

    Public ReadOnly Property Area() As String
        Get
            Return m_sArea
        End Get
    End Property

    ''' <summary>Zerlegt die Nummer und ermittelt Land und Ort.</summary>
    Public Sub Analyze(ByVal Number As String)
        AnalyzeFast(Number, "", False)
        If g_Tapi Is Nothing Then Exit Sub
        m_sCountry = g_Tapi.GetCountryFromCode(m_sCountryCode)
        m_sArea = g_Tapi.GetAreaFromCode(m_sCountryCode, m_sAreaCode)
    End Sub

    ''' <summary>Zerlegt die Nummer ohne Land und Ort zu benennen.</summary>
    Public Sub AnalyzeFast(ByVal Number As String, ByVal CountryCode As String, ByVal AddZeroToNumberWhileMissing As Boolean)
        Dim sCurrentCountry As String = ""
        Dim sCurrentArea As String = ""
        Dim sNational As String
        Dim bWithArea As Boolean

        If Not g_Tapi Is Nothing Then
            sCurrentCountry = g_Tapi.CurrentCountryCode
            sCurrentArea = g_Tapi.CurrentAreaCode
        End If
        If CountryCode Is Nothing Then CountryCode = ""

        m_sFilterdNumber = Filter(Number)
        m_sCountry = ""
        m_sArea = ""
        m_sAreaCode = ""

        If m_sFilterdNumber.StartsWith("00") Then
            m_sCountryCode = ""
            If Not g_Tapi Is Nothing Then m_sCountryCode = g_Tapi.GetCountryCodeFromNumber(m_sFilterdNumber.Substring(2))
            If m_sCountryCode = "" Then m_sCountryCode = CountryCode
            sNational = m_sFilterdNumber.Substring(2 + m_sCountryCode.Length)
            If sNational.StartsWith("0") Then sNational = sNational.Substring(1)
            bWithArea = True
        Else
            m_sCountryCode = If(CountryCode.Trim = "", sCurrentCountry, CountryCode.Trim)
            sNational = m_sFilterdNumber
            bWithArea = sNational.StartsWith("0") OrElse AddZeroToNumberWhileMissing
            If sNational.StartsWith("0") Then sNational = sNational.Substring(1)
        End If

        If bWithArea Then
            If Not g_Tapi Is Nothing Then m_sAreaCode = g_Tapi.GetAreaCodeFromNumber(m_sCountryCode, sNational)
        ElseIf m_sCountryCode = sCurrentCountry Then
            m_sAreaCode = sCurrentArea
        End If
        If m_sAreaCode.Length > 0 AndAlso sNational.StartsWith(m_sAreaCode) Then
            m_sLocalCode = sNational.Substring(m_sAreaCode.Length)
        Else
            m_sLocalCode = sNational
        End If
    End Sub

    ''' <summary>Nur die Ziffern; ein führendes "+" wird "00".</summary>
    Private Shared Function Filter(ByVal Number As String) As String
        Dim sb As New System.Text.StringBuilder
        If Number Is Nothing Then Return ""
        Number = Number.Trim
        If Number.StartsWith("+") Then sb.Append("00")
        For Each c As Char In Number
            If c >= "0"c AndAlso c <= "9"c Then sb.Append(c)
        Next
        Return sb.ToString
    End Function

End Class

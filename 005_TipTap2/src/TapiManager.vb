' Wraps a TAPI ActiveX control that drives one telephony line. At construction it loads the
' country list from TAPI, reads the current dialing location, and loads per-country area codes
' from an Access database beside the executable, showing progress on the splash screen. The lookup
' functions split country and area codes off a number, and GetParsedNumberForCall turns a stored
' number into a dialable string with access prefixes. Activate must open a line before CallNumber
' and the per-call operations will work. Those operations find the live call by the Guid that
' OnNewCall stores in User_Data3, control events become CallEvent notifications, and most failures
' are reported through the inherited SetError.
Option Explicit On
Option Strict On

Imports TAPIEXLib
Imports System.Text
Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' Errors are recorded through SetError and ClearError from BaseErrorMessage. Most public call
''' operations call ClearError on entry, so afterwards the stored error describes only the latest
''' operation's failure.
''' </summary>
Public Class TapiManager
    Inherits BaseErrorMessage
    ''' <summary>
    ''' The category that GetParsedNumberForCall picks for a number. Local and LongDistance choose
    ''' which access code, or the configured DialPrefix, is put in front of the number. Intern
    ''' numbers get no prefix.
    ''' </summary>
    Private Enum DialNumberType
        Intern
        Local
        LongDistance
    End Enum

#Region "Eigenschaftsvariablen"
    ''' <summary>Eigenschaftsvariable für TAPI.</summary>
    Private WithEvents m_Tapi As AxTAPIEXLib.AxTAPIExCtl
#End Region

#Region "Events"
    ''' <summary>Mitteilung</summary>
    Public Event CallEvent(ByVal CallID As Guid, ByVal CallNumber As String, ByVal CallDate As Date, ByVal CallAddress As String, ByVal CallDirection As CallHistoryItemDirection, ByVal CallState As CallHistoryItemStates)

    Public Event CallStateChange(ByVal Message As String)
#End Region

#Region "Interne Variablen"
    ''' <summary>Verbindungszeichenfolge für die Vorwahl-Datenbank</summary>
    Private cConnectionStringMask As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};"

    ''' <summary>Tapi-Leitung</summary>
    Private m_oLine As TAPILine

    ''' <summary>Ist TAPI aktiv?</summary>
    Private m_IsActive As Boolean = False

    ''' <summary>Resourcen-Textspeicher</summary>
    Private m_Res As New TapiManagerRes("TipTap2.TapiManager")

    Private m_sErrorMessage As String = ""

    ''' <summary>Name of the current used TAPI-Device</summary>
    Private m_sDeviceName As String = ""

    ''' <summary>Liste aller Länder</summary>
    Private m_Countries As CountryList

    ''' <summary>
    ''' Name of the country of the current TAPI location, looked up in m_Countries by its code. It
    ''' stays empty when no location matched.
    ''' </summary>
    Private m_sCurrentCountry As String

    ''' <summary>
    ''' Country code of the current location as a string. GetParsedNumberForCall compares it with a
    ''' number's country code to decide whether international dialing is needed.
    ''' </summary>
    Private m_sCurrentCountryCode As String

    ''' <summary>
    ''' Holds the location's own name from the telephony settings, which CurrentArea returns.
    ''' </summary>
    Private m_sCurrentArea As String

    ''' <summary>
    ''' City code of the current location. GetParsedNumberForCall treats a parsed number that begins
    ''' with it as a local call.
    ''' </summary>
    Private m_sCurrentAreaCode As String

    ''' <summary>
    ''' Re-entrancy flag set by m_Tapi_OnNewCall while it raises CallEvent. While it is True, the
    ''' other event handlers return without raising anything.
    ''' </summary>
    Private m_bEventIsRunning As Boolean = False

    ''' <summary>
    ''' Local access code of the current location. It is prefixed to Local numbers unless the
    ''' configuration enables its own dial settings.
    ''' </summary>
    Private m_sCurrentLocalAccessCode As String

    ''' <summary>
    ''' Long distance access code of the current location. It is prefixed to LongDistance numbers
    ''' unless the configuration enables its own dial settings.
    ''' </summary>
    Private m_sCurrentLongDistanceAccessCode As String
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Builds all lookup data in a fixed order, which is needed because later steps index into
    ''' earlier results. The order is: initialize the control, fill m_Countries from TAPI, find the
    ''' current location (this needs m_Countries for the country name), then attach areas from the
    ''' database to the countries already in m_Countries. A failure in the location or database step
    ''' is reported through SetError and construction continues. As a result, the object is still
    ''' usable for calls even when area data is missing.
    ''' </summary>
    Public Sub New(ByVal Tapi As AxTAPIEXLib.AxTAPIExCtl)
        Dim bLocationFound As Boolean

        ' PrintStatus returns at once when the splash screen no longer exists, so these status
        ' calls are harmless after startup.
        PrintStatus(m_Res.GetText(TapiManagerRes.Text.InitializeTapiManager))

        m_Tapi = Tapi
        With m_Tapi
            .AboutUserName = "Example User"
            .AboutSerialNumber = "YOUR-SERIAL-NUMBER"
            .initialize()

            ' TAPI log writing follows the configuration. When it is on, the LogFile property can
            ' find the file that the control writes.
            If g_Configuration.Tapi.EnableLogging = True Then
                .WriteLogFile = True
            Else
                .WriteLogFile = False
            End If
        End With

        ' CountryList füllen
        PrintStatus(m_Res.GetText(TapiManagerRes.Text.InitializeCountryList))

        ' Countries are keyed by their code as a string. The location lookup, area loading and the
        ' Get…FromCode functions all use this key.
        m_Countries = New CountryList()
        For i As Integer = 0 To m_Tapi.NumberOfCountries - 1
            m_Countries.Add(New CountryItem(m_Tapi.GetCountryName(i), m_Tapi.GetCountryCode(i).ToString))
            ' The progress bar is updated on every tenth country (i = 0, 10, 20 …) against a
            ' maximum of NumberOfCountries - 1, so the last countries may not move the bar.
            If (i Mod 10) = 0 Then
                PrintStatus(m_Res.GetText(TapiManagerRes.Text.InitializeCountryList), i, (m_Tapi.NumberOfCountries - 1))
            End If
        Next i

        ' All current-location fields are reset first. If no location matches, or the search
        ' throws before the first assignment, every current-location property returns an empty
        ' string.
        m_sCurrentCountry = ""
        m_sCurrentCountryCode = ""
        m_sCurrentArea = ""
        m_sCurrentAreaCode = ""
        m_sCurrentLocalAccessCode = ""
        m_sCurrentLongDistanceAccessCode = ""
        Try
            bLocationFound = False
            For Each oLocation As LocationInfo In m_Tapi.Locations
                ' Only the location whose permanent ID equals CurrentLocationID is used, and the
                ' loop stops at the first match.
                If oLocation.PermanentLocationID = m_Tapi.CurrentLocationID Then
                    ' The country name comes from m_Countries, so an exception here (for example,
                    ' a code TAPI did not list) lands in the Catch with every field still empty.
                    m_sCurrentCountry = m_Countries(oLocation.CountryCode.ToString).Name
                    m_sCurrentCountryCode = oLocation.CountryCode.ToString
                    m_sCurrentArea = oLocation.LocationName
                    m_sCurrentAreaCode = oLocation.CityCode
                    m_sCurrentLocalAccessCode = oLocation.LocalAccessCode
                    m_sCurrentLongDistanceAccessCode = oLocation.LongDistanceAccessCode
                    bLocationFound = True
                    Exit For
                End If
            Next oLocation
        Catch ex As Exception
            ' A caught exception also leaves bLocationFound False, so the check below sets the
            ' error again, this time without the exception text.
            SetError(m_Res.GetText(TapiManagerRes.Text.CantGetTelephonyRegionSettings) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.PleaseCheckYourWindowsDialOptions) & vbNewLine & ex.Message)
        End Try
        If bLocationFound = False Then
            SetError(m_Res.GetText(TapiManagerRes.Text.CantGetTelephonyRegionSettings) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.PleaseCheckYourWindowsDialOptions))
        End If

        ' AreaList füllen
        PrintStatus(m_Res.GetText(TapiManagerRes.Text.InitializeAreasList))

        ' The area database is expected as areacode.mdb in the folder of the executable and is
        ' opened through the Jet OLE DB provider mask above.
        Dim sFileName As String = Path.GetDirectoryName(Application.ExecutablePath) & "\areacode.mdb"
        Dim sSql As String
        Dim oConnectionCount As OleDbConnection
        Dim oCommandCount As OleDbCommand
        Dim oReaderCount As OleDbDataReader
        Dim iTotalCountryCount As Integer
        Dim iCurrentCountry As Integer

        Dim oConnectionArea As OleDbConnection
        Dim oCommandArea As OleDbCommand
        Dim oReaderArea As OleDbDataReader
        Dim oCountryItem As CountryItem
        Try
            oConnectionCount = New OleDbConnection
            oConnectionCount.ConnectionString = String.Format(cConnectionStringMask, sFileName)
            oConnectionCount.Open()

            ' A second connection to the same file is opened because an OleDbConnection allows
            ' only one open DataReader. The country-code reader stays open on the first connection
            ' while each area query runs on this one.
            oConnectionArea = New OleDbConnection
            oConnectionArea.ConnectionString = String.Format(cConnectionStringMask, sFileName)
            oConnectionArea.Open()
        Catch ex As Exception
            SetError(m_Res.GetText(TapiManagerRes.Text.CantOpenDatabaseFile, sFileName) & vbNewLine & ex.Message)
            ' Any open failure jumps to CleanUp, which closes whatever was created. No areas are
            ' loaded, but the countries and location data remain.
            GoTo CleanUp
        End Try

        Try
            ' The row count is used only as the progress bar maximum while the areas load.
            sSql = "SELECT Count(CountryCode) AS CountCountryCode FROM CountryList"
            oCommandCount = New OleDbCommand(sSql, oConnectionCount)
            oReaderCount = oCommandCount.ExecuteReader()
        Catch ex As Exception
            SetError(m_Res.GetText(TapiManagerRes.Text.CantExecuteSqlStatement, sSql, sFileName) & vbNewLine & ex.Message)
            GoTo CleanUp
        End Try
        ' A Count query returns exactly one row, so a single Read positions the reader on the
        ' total.
        oReaderCount.Read()
        iTotalCountryCount = CInt(oReaderCount.GetValue(0))
        oReaderCount.Close()

        Try
            sSql = "Select CountryCode From CountryList"
            oCommandCount = New OleDbCommand(sSql, oConnectionCount)
            oReaderCount = oCommandCount.ExecuteReader()
        Catch ex As Exception
            SetError(m_Res.GetText(TapiManagerRes.Text.CantExecuteSqlStatement, sSql, sFileName) & vbNewLine & ex.Message)
            GoTo CleanUp
        End Try

        ' An empty CountryList table is reported as an error. Execution then falls through to
        ' CleanUp with no areas loaded.
        If oReaderCount.HasRows = False Then
            SetError(m_Res.GetText(TapiManagerRes.Text.CantReadDataFromDatabase, sSql, sFileName))
        Else
            iCurrentCountry = 0
            ' The progress bar shows iCurrentCountry of iTotalCountryCount. For example, with 200
            ' rows the bar reads 1/200 on the first country and 200/200 on the last.
            Do While oReaderCount.Read
                iCurrentCountry += 1
                PrintStatus(m_Res.GetText(TapiManagerRes.Text.InitializeAreasList) & " (" & oReaderCount(0).ToString & ")", iCurrentCountry, iTotalCountryCount)
                Try
                    ' Each country has its own table named after its code, bracketed because the
                    ' name is numeric. A table that cannot be queried stops the whole loop through
                    ' Exit Do, so later countries get no areas.
                    sSql = "Select Code, Area From [" & oReaderCount(0).ToString & "]"
                    oCommandArea = New OleDbCommand(sSql, oConnectionArea)
                    oReaderArea = oCommandArea.ExecuteReader()
                Catch ex As Exception
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantExecuteSqlStatement, sSql, sFileName) & vbNewLine & ex.Message)
                    Exit Do
                End Try
                If oReaderArea.HasRows Then
                    ' The code treats a Nothing result as a country that TAPI did not report, and
                    ' skips that table's rows.
                    oCountryItem = CType(m_Countries.Item(oReaderCount(0).ToString), CountryItem)
                    If Not oCountryItem Is Nothing Then
                        Do While oReaderArea.Read
                            oCountryItem.AddArea(oReaderArea(0).ToString, oReaderArea(1).ToString)
                        Loop
                    End If
                End If
                ' The area reader is closed before the next iteration because the area connection
                ' can hold only one open reader.
                oReaderArea.Close()
            Loop
        End If

' CleanUp is reached both after normal completion and from each GoTo. Readers are closed before
' their connections.
CleanUp:
        If Not oReaderArea Is Nothing Then
            oReaderArea.Close()
            oReaderArea = Nothing
        End If
        If Not oCommandArea Is Nothing Then
            oCommandArea = Nothing
        End If

        If Not oReaderCount Is Nothing Then
            oReaderCount.Close()
            oReaderCount = Nothing
        End If
        If Not oCommandCount Is Nothing Then
            oCommandCount = Nothing
        End If

        If Not oConnectionCount Is Nothing Then
            oConnectionCount.Close()
            oConnectionCount = Nothing
        End If
        If Not oConnectionArea Is Nothing Then
            oConnectionArea.Close()
            oConnectionArea = Nothing
        End If
    End Sub

    ' Logdatei
    Public ReadOnly Property LogFile() As String
        Get
            ' The TAPI control writes its log into the startup folder under this name. An empty
            ' string is returned when the file does not exist or cannot be checked.
            Dim sFile As String = Application.StartupPath & "\TAPIEx_log.txt"
            Try
                If File.Exists(sFile) = True Then
                    Return sFile
                End If
            Catch ex As Exception
                SetError(ex.Message)
            End Try
            Return ""
        End Get
    End Property

    Public ReadOnly Property CurrentCountry() As String
        Get
            Return m_sCurrentCountry
        End Get
    End Property

    Public ReadOnly Property CurrentCountryCode() As String
        Get
            Return m_sCurrentCountryCode
        End Get
    End Property

    Public ReadOnly Property CurrentArea() As String
        Get
            Return m_sCurrentArea
        End Get
    End Property

    Public ReadOnly Property CurrentAreaCode() As String
        Get
            Return m_sCurrentAreaCode
        End Get
    End Property

    Public ReadOnly Property CountryCodeList() As String
        Get
            Return m_Countries.ToString
        End Get
    End Property

    ''' <summary>
    ''' Finds the country code at the start of Number by growing a prefix one digit at a time until
    ''' it matches exactly one code in m_Countries. For example, with the codes 1, 41 and 49 and the
    ''' number 4930…: the prefix "4" matches two codes, so the search continues; the prefix "49"
    ''' matches one code, and since the number starts with 49, "49" is returned. A number such as 7…
    ''' matches nothing and returns "". An empty Number skips the loop and returns "".
    ''' </summary>
    Public Function GetCountryCodeFromNumber(ByVal Number As String) As String
        Dim iCountryCount As Integer = m_Countries.Count
        Dim iCountry As Integer
        Dim iPos As Integer = -1
        Dim sTest As String
        Dim bFound As Boolean
        Dim bDoubleFound As Boolean

        For i As Integer = 1 To Number.Length
            sTest = Number.Substring(0, i)

            bFound = False
            bDoubleFound = False

            For iCountry = 0 To iCountryCount - 1
                ' IndexOf(sTest) = 0 means the code starts with the current prefix. Finding a
                ' second match ends the scan because the prefix is then known to be ambiguous.
                If m_Countries(iCountry).Code.IndexOf(sTest) = 0 Then
                    If bFound = False Then
                        iPos = iCountry
                        bFound = True
                    Else
                        bDoubleFound = True
                        Exit For
                    End If
                End If
            Next iCountry

            ' An unambiguous match counts only if the whole code is a prefix of the number. For
            ' instance, a prefix "3" uniquely matching code 33 is rejected for the number 34….
            If bFound = True Then
                If bDoubleFound = False Then
                    If Number.IndexOf(m_Countries(iPos).Code) = 0 Then
                        Return m_Countries(iPos).Code
                    Else
                        Return ""
                    End If
                End If
            Else
                ' When nothing matches the longer prefix, iPos still points to the first code
                ' matched by the previous, ambiguous prefix. That code is returned if the number
                ' starts with it; for example, with codes 35 and 351, the number 359… returns "35"
                ' when 35 is listed first.
                If bDoubleFound = False Then
                    If iPos <> -1 Then
                        If Number.IndexOf(m_Countries(iPos).Code) = 0 Then
                            Return m_Countries(iPos).Code
                        Else
                            Return ""
                        End If
                    End If
                End If
            End If

            ' Prefixes are tried up to three digits. A number that is still ambiguous or unmatched
            ' at three digits gives an empty result.
            If i = 3 Then
                Return ""
            End If
        Next i

        Return ""
    End Function

    ''' <summary>
    ''' Looks the code up by key in m_Countries and returns "" for a code that is not listed.
    ''' </summary>
    Public Function GetCountryFromCode(ByVal CountryCode As String) As String
        Dim oCountry As CountryItem

        oCountry = CType(m_Countries.Item(CountryCode), CountryItem)
        If oCountry Is Nothing Then
            Return ""
        Else
            Return oCountry.Name
        End If
    End Function

    ''' <summary>
    ''' Returns "" when either the country or the area code is not known. Area codes are matched
    ''' exactly as keys, not as prefixes.
    ''' </summary>
    Public Function GetAreaFromCode(ByVal CountryCode As String, ByVal AreaCode As String) As String
        Dim oCountry As CountryItem
        Dim oArea As AreaItem

        oCountry = CType(m_Countries.Item(CountryCode), CountryItem)
        If oCountry Is Nothing Then
            Return ""
        Else
            oArea = oCountry.Areas.Item(AreaCode)
            If oArea Is Nothing Then
                Return ""
            Else
                Return oArea.Name
            End If
        End If
    End Function

    ''' <summary>
    ''' Uses the same growing-prefix search as GetCountryCodeFromNumber, but over the areas loaded
    ''' for CountryCode, and tries up to six digits. It returns "" for an unknown country, for a
    ''' country whose HaveAreaList is False, and for numbers that match no area or stay ambiguous.
    ''' Number must already have its country code removed, because the prefixes are taken from its
    ''' first character.
    ''' </summary>
    Public Function GetAreaCodeFromNumber(ByVal CountryCode As String, ByVal Number As String) As String
        Dim oCountry As CountryItem
        Dim iAreaCount As Integer
        Dim iPos As Integer = -1
        Dim sTest As String
        Dim bFound As Boolean
        Dim bDoubleFound As Boolean

        oCountry = CType(m_Countries.Item(CountryCode), CountryItem)
        If oCountry Is Nothing Then
            Return ""
        End If

        If oCountry.HaveAreaList = False Then
            Return ""
        End If

        iAreaCount = oCountry.Areas.Count

        For i As Integer = 1 To Number.Length
            sTest = Number.Substring(0, i)

            bFound = False
            bDoubleFound = False

            For iArea As Integer = 0 To iAreaCount - 1
                If oCountry.Areas(iArea).Code.IndexOf(sTest) = 0 Then
                    If bFound = False Then
                        iPos = iArea
                        bFound = True
                    Else
                        bDoubleFound = True
                        Exit For
                    End If
                End If
            Next iArea

            If bFound = True Then
                If bDoubleFound = False Then
                    If Number.IndexOf(oCountry.Areas(iPos).Code) = 0 Then
                        Return oCountry.Areas(iPos).Code
                    Else
                        Return ""
                    End If
                End If
            Else
                If bDoubleFound = False Then
                    If iPos <> -1 Then
                        If Number.IndexOf(oCountry.Areas(iPos).Code) = 0 Then
                            Return oCountry.Areas(iPos).Code
                        Else
                            Return ""
                        End If
                    End If
                End If
            End If

            If i = 6 Then
                Return ""
            End If
        Next i

        Return ""
    End Function

    ''' <summary>
    ''' Turns a stored number into the string passed to MakeCall. First the length and the country
    ''' code choose a category and a normalized form. Then a number starting with the current city
    ''' code is made Local, and finally the access code or configured DialPrefix for the category is
    ''' put in front. For example, with current country 49: "123" becomes Intern and is returned
    ''' unchanged; "123456" with no country code becomes Local; "020123456" with country code 44
    ''' becomes 004420123456; and "612345678" with country code 39 becomes 00390612345678, each then
    ''' receiving the long distance prefix.
    ''' </summary>
    Public Function GetParsedNumberForCall(ByVal sNumber As String, ByVal sCountryCode As String) As String
        Dim oDialNumberType As DialNumberType
        Dim iNumberLength As Integer = sNumber.Length
        Dim sParsedNumber As String

        ' Number length alone separates the categories: up to 4 digits is internal, 5 to 7 digits
        ' can be local, and anything longer is always treated as long distance before the city
        ' code check.
        Select Case iNumberLength
            Case Is <= 4
                ' Wenn Telefonnummer nicht mehr als 4 Stellen hat...
                oDialNumberType = DialNumberType.Intern
                sParsedNumber = sNumber

            Case Is <= 7
                ' Wenn Telefonnummer nicht mehr als 7 Stellen hat...
                If ((sCountryCode.Length = 0 Or ((sCountryCode.Length > 0) And (CurrentCountryCode = sCountryCode))) And (sNumber(0) <> "0")) Then
                    oDialNumberType = DialNumberType.Local
                    sParsedNumber = sNumber
                Else
                    oDialNumberType = DialNumberType.LongDistance

                    ' A number that already starts with 00 is taken as fully international and
                    ' left as it is.
                    If sNumber.IndexOf("00") = 0 Then
                        sParsedNumber = sNumber
                    Else

                        If sNumber.IndexOf("0") = 0 Then
                            If sCountryCode.Length > 0 Then
                                If sCountryCode = CurrentCountryCode Then
                                    sParsedNumber = sNumber
                                Else
                                    ' For a foreign country the national leading 0 is dropped
                                    ' after 00 and the country code, except for 39, where the 0 is
                                    ' kept. So with country code 39, "0612345" becomes
                                    ' 00390612345, while with country code 44, "0201234" becomes
                                    ' 0044201234.
                                    Select Case sCountryCode
                                        Case "39" 'Italien
                                            sParsedNumber = "00" & sCountryCode & sNumber
                                        Case Else
                                            sParsedNumber = "00" & sCountryCode & sNumber.Substring(1)
                                    End Select
                                End If
                            Else
                                sParsedNumber = sNumber
                            End If
                        Else
                            If sCountryCode.Length > 0 Then
                                If sCountryCode = CurrentCountryCode Then
                                    sParsedNumber = "0" & sNumber
                                Else
                                    ' A foreign number without a leading 0 gets 00 and the country
                                    ' code. For code 39 a 0 is inserted after the country code,
                                    ' matching the leading-0 case above.
                                    Select Case sCountryCode
                                        Case "39" 'Italien
                                            sParsedNumber = "00" & sCountryCode & "0" & sNumber
                                        Case Else
                                            sParsedNumber = "00" & sCountryCode & sNumber
                                    End Select
                                End If
                            Else
                                sParsedNumber = "0" & sNumber
                            End If
                        End If
                    End If
                End If
            ' Numbers of eight or more digits follow the same prefix rules as the long distance
            ' part of the five-to-seven digit branch.
            Case Else
                oDialNumberType = DialNumberType.LongDistance

                If sNumber.IndexOf("00") = 0 Then
                    sParsedNumber = sNumber
                Else
                    oDialNumberType = DialNumberType.LongDistance
                    If sNumber.IndexOf("0") = 0 Then
                        If sCountryCode.Length > 0 Then
                            If sCountryCode = CurrentCountryCode Then
                                sParsedNumber = sNumber
                            Else
                                Select Case sCountryCode
                                    Case "39" 'Italien
                                        sParsedNumber = "00" & sCountryCode & sNumber
                                    Case Else
                                        sParsedNumber = "00" & sCountryCode & sNumber.Substring(1)
                                End Select
                            End If
                        Else
                            sParsedNumber = sNumber
                        End If
                    Else
                        ' With no foreign country code, a missing trunk 0 is added. For example,
                        ' "301234567" with no country code becomes 0301234567.
                        If sCountryCode.Length > 0 Then
                            If sCountryCode = CurrentCountryCode Then
                                sParsedNumber = "0" & sNumber
                            Else
                                Select Case sCountryCode
                                    Case "39" 'Italien
                                        sParsedNumber = "00" & sCountryCode & "0" & sNumber
                                    Case Else
                                        sParsedNumber = "00" & sCountryCode & sNumber
                                End Select
                            End If
                        Else
                            sParsedNumber = "0" & sNumber
                        End If
                    End If
                End If
        End Select

        ' Any exception in this part is ignored, and the number built so far is returned.
        Try
            'Falls eine Stadtvorwahl bei einer Inlands- oder Auslandstelefonnummer vorangestellt ist,
            'dann als Ortsgespräch abwickeln.
            If m_sCurrentAreaCode.Length > 0 And oDialNumberType <> DialNumberType.Intern Then
                ' Any parsed number other than an internal one that begins with the current area
                ' code is switched to Local, whatever its length. So the local access code, not
                ' the long distance one, is prefixed to it.
                If sParsedNumber.IndexOf(m_sCurrentAreaCode) = 0 Then
                    oDialNumberType = DialNumberType.Local
                End If
            End If

            ' When UseOwnDialSettings is on, the one configured DialPrefix is used for both Local
            ' and LongDistance. Otherwise the location's access codes are used. For example, with
            ' a long distance access code of 0, 0044123456789 is dialed as 00044123456789.
            Select Case oDialNumberType
                Case DialNumberType.Intern
                    sParsedNumber = sParsedNumber
                Case DialNumberType.Local
                    If g_Configuration.Tapi.UseOwnDialSettings = True Then
                        sParsedNumber = g_Configuration.Tapi.DialPrefix & sParsedNumber
                    Else
                        sParsedNumber = m_sCurrentLocalAccessCode & sParsedNumber
                    End If
                Case DialNumberType.LongDistance
                    If g_Configuration.Tapi.UseOwnDialSettings = True Then
                        sParsedNumber = g_Configuration.Tapi.DialPrefix & sParsedNumber
                    Else
                        sParsedNumber = m_sCurrentLongDistanceAccessCode & sParsedNumber
                    End If
            End Select
        Catch ex As Exception
        End Try
        Return sParsedNumber
    End Function

    Public ReadOnly Property LineCount() As Integer
        Get
            ' Counts every line the TAPI control reports, not only the one that Activate opened.
            Return m_Tapi.Lines.Count
        End Get
    End Property

    Public ReadOnly Property LineName(ByVal Index As Integer) As String
        Get
            ' An out-of-range index returns "" instead of raising an error, so callers can loop
            ' from 0 to LineCount - 1 without their own bounds check.
            If Index >= 0 And Index < Me.LineCount Then
                Return m_Tapi.Lines.Item(Index).Name
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property IsActive() As Boolean
        Get
            Return m_IsActive
        End Get
    End Property

    ''' <summary>
    ''' Opens the configuration dialog of the line whose name matches TapiDeviceName, ignoring case,
    ''' with WindowHandle as its owner. A missing control returns silently. Having no lines, or no
    ''' line with that name, sets an error.
    ''' </summary>
    Public Sub ShowProperties(ByVal TapiDeviceName As String, ByVal WindowHandle As Integer)
        If m_Tapi Is Nothing = True Then
            Exit Sub
        End If
        With m_Tapi
            If .Lines.Count = 0 Then
                SetError(m_Res.GetText(TapiManagerRes.Text.CantFindAnyTapiDevice))
                Exit Sub
            End If

            ' The search has its own variable, so m_oLine stays the line that Activate opened.
            For i As Integer = 0 To .Lines.Count - 1
                Dim oLine As TAPILine = .Lines.Item(i)
                ' Names are compared through ToLower on both sides, so the match ignores case, but
                ' spaces and other characters must match exactly.
                If oLine.Name.ToLower = TapiDeviceName.ToLower Then
                    Try
                        oLine.ConfigDlg(WindowHandle, "")
                    Catch ex As Exception
                        SetError("TAPI-Device has no Properties" & vbNewLine & ex.Message)
                    End Try
                    Exit Sub
                End If
            Next i

            SetError(m_Res.GetText(TapiManagerRes.Text.CantFindTapiDevice, TapiDeviceName))
        End With
    End Sub

    ''' <summary>
    ''' Builds a text report of the named line's privilege and capabilities and shows it in a
    ''' message box. DumpFlags turns the bit fields into enum names.
    ''' </summary>
    Public Sub ShowInfos(ByVal TapiDeviceName As String)
        ClearError()
        If m_Tapi Is Nothing = True Then
            Exit Sub
        End If
        With m_Tapi
            If .Lines.Count = 0 Then
                SetError(m_Res.GetText(TapiManagerRes.Text.CantFindAnyTapiDevice))
                Exit Sub
            End If

            For i As Integer = 0 To .Lines.Count - 1
                Dim oLine As TAPILine = .Lines.Item(i)

                If oLine.Name.ToLower = TapiDeviceName.ToLower Then
                    Try
                        Dim oCapabilities As StringBuilder
                        Dim oLineCaps As ILineCaps
                        oCapabilities = New StringBuilder
                        oCapabilities.Append("Name: " & oLine.Name & vbNewLine)
                        oCapabilities.Append("Privilege: " & DumpFlags(oLine.Privilege, GetType(LINECALLPRIVILEGE)) & vbNewLine)

                        oLineCaps = oLine.Caps
                        ' When the line has no Caps object, the box shows only the name and the
                        ' privilege.
                        If oLineCaps Is Nothing Then
                        Else
                            oCapabilities.Append("Address Capability: " & vbNewLine & vbTab & Replace(oLineCaps.Address_Capability_Flag_Str, vbNewLine, vbNewLine & vbTab) & vbNewLine)
                            oCapabilities.Append("Address Features: " & oLineCaps.Address_Features_Str & vbNewLine)
                            oCapabilities.Append("Address Type: " & oLineCaps.Address_Type_Str & vbNewLine)
                            oCapabilities.Append("Call Features: " & oLineCaps.Call_Features_Str & vbNewLine)
                            oCapabilities.Append("Call States: " & oLineCaps.CallStates_Str & vbNewLine)
                            oCapabilities.Append("Line Features: " & oLineCaps.Line_Features_Str & vbNewLine)
                            oCapabilities.Append("Bearer Modes: " & oLineCaps.Bearer_Modes_str & vbNewLine)
                            oCapabilities.Append("Media Modes: " & oLineCaps.Media_Modes_Str & vbNewLine)
                            oCapabilities.Append("Negotiated Version: " & oLineCaps.Negotiated_Version & vbNewLine)
                            oCapabilities.Append("Provider Info: " & oLineCaps.Provider_Info & vbNewLine)
                            oCapabilities.Append("Supports: " & oLineCaps.Supports & vbNewLine)
                            oCapabilities.Append("Provider Info: " & oLineCaps.Switch_Info & vbNewLine)
                            oCapabilities.Append("CallerIDFlags: " & DumpFlags(oLineCaps.CallerIDFlags, GetType(LINECALLPARTYID)) & vbNewLine)
                            oCapabilities.Append("GenerateDigitModes: " & DumpFlags(oLineCaps.GenerateDigitModes, GetType(TAPI_DIGITMODE)) & vbNewLine)
                            oCapabilities.Append("MonitorDigitModes: " & DumpFlags(oLineCaps.MonitorDigitModes, GetType(TAPI_DIGITMODE)) & vbNewLine)
                            oCapabilities.Append("GenerateToneModes: " & DumpFlags(oLineCaps.GenerateToneModes, GetType(TAPI_TONEMODE)) & vbNewLine)
                            oCapabilities.Append("Max active calls: " & oLineCaps.Max_active_calls & vbNewLine)
                            oCapabilities.Append("Max conferenced calls: " & oLineCaps.Max_conferenced_calls & vbNewLine)
                            oCapabilities.Append("Max held calls: " & oLineCaps.Max_held_calls & vbNewLine)
                            oCapabilities.Append("Max Data Rate: " & oLineCaps.Max_Data_Rate & vbNewLine)
                        End If
                        MsgBox(oCapabilities.ToString, MsgBoxStyle.Information, "Informationen zum TAPI-Gerät")
                    Catch ex As Exception
                        SetError("Error while getting TAPI-Infos." & vbNewLine & ex.Message)
                    End Try
                    Exit Sub
                End If
            Next i

            SetError(m_Res.GetText(TapiManagerRes.Text.CantFindTapiDevice, TapiDeviceName))
        End With
    End Sub

    ''' <summary>
    ''' Opens the first line whose name matches TapiDeviceName, ignoring case, and marks the manager
    ''' active. The per-call methods need this and refuse to run until IsActive is True.
    ''' </summary>
    Public Sub Activate(ByVal TapiDeviceName As String)
        If m_Tapi Is Nothing = True Then
            Exit Sub
        End If
        ' While a line is active, further calls return without doing anything, even with a
        ' different device name. Deactivate must run first to switch lines.
        If m_IsActive = True Then
            Exit Sub
        End If
        ClearError()
        With m_Tapi
            If .Lines.Count = 0 Then
                SetError(m_Res.GetText(TapiManagerRes.Text.CantFindAnyTapiDevice))
                Exit Sub
            End If

            For i As Integer = 0 To .Lines.Count - 1
                ' m_oLine is assigned on every pass, so after an unsuccessful search it holds the
                ' last line examined.
                m_oLine = .Lines.Item(i)

                If m_oLine.Name.ToLower = TapiDeviceName.ToLower Then
                    If m_oLine.Open = True Then
                        m_IsActive = True
                        m_sDeviceName = TapiDeviceName
                        ' Owner and monitor privileges are requested only after a successful Open,
                        ' so the manager can both see calls and act on them.
                        m_oLine.Privilege = LINECALLPRIVILEGE.LINECALLPRIVILEGE_OWNER Or LINECALLPRIVILEGE.LINECALLPRIVILEGE_MONITOR
                        Exit Sub
                    Else
                        ' ErrString from the control is appended so that the message shows why
                        ' Open returned False.
                        SetError(m_Res.GetText(TapiManagerRes.Text.CantOpenTapiDevice, TapiDeviceName) & vbNewLine & m_Tapi.ErrString)
                        Exit Sub
                    End If
                End If
            Next i

            SetError(m_Res.GetText(TapiManagerRes.Text.CantFindTapiDevice, TapiDeviceName))
        End With
    End Sub

    ''' <summary>
    ''' CloseAll closes what the control has open, and any exception from it is ignored. The flags
    ''' are reset so that Activate can open a line again. m_oLine is not cleared.
    ''' </summary>
    Public Sub Deactivate()
        Try
            m_Tapi.CloseAll()
        Catch ex As Exception
        End Try
        m_IsActive = False
        m_sDeviceName = ""
    End Sub

    ''' <summary>
    ''' Tests the HOLD bit of the line's Call_Features mask. It returns False before any line has
    ''' been chosen, or when the line reports no capabilities.
    ''' </summary>
    Public ReadOnly Property CanHoldCall() As Boolean
        Get
            If m_oLine Is Nothing Then Return False
            If m_oLine.Caps Is Nothing Then Return False

            Return (CBool(m_oLine.Caps.Call_Features And LINECALLFEATURE.LINECALLFEATURE_HOLD))
        End Get
    End Property

    ''' <summary>
    ''' Tests the BLINDTRANSFER bit of Call_Features the same way.
    ''' </summary>
    Public ReadOnly Property CanBlindTransferCall() As Boolean
        Get
            If m_oLine Is Nothing Then Return False
            If m_oLine.Caps Is Nothing Then Return False

            Return (CBool(m_oLine.Caps.Call_Features And LINECALLFEATURE.LINECALLFEATURE_BLINDTRANSFER))
        End Get
    End Property

    ''' <summary>
    ''' Places an outgoing call on the active line. A Nothing or empty number returns silently
    ''' without setting an error, but an inactive manager sets one. The new call object is released
    ''' at EndOfFunction on every path after MakeCall. The call is then followed through OnNewCall
    ''' and the later events, not through this object.
    ''' </summary>
    Public Sub CallNumber(ByVal sNumber As String)
        Dim oCall As ITAPICall

        ClearError()

        If IsActive = False Then
            SetError(m_Res.GetText(TapiManagerRes.Text.PleaseActivateTapiManager))
            Exit Sub
        End If

        If sNumber Is Nothing Then
            Exit Sub
        End If

        If sNumber = String.Empty Then
            Exit Sub
        End If

        If m_Tapi Is Nothing = True Then
            Exit Sub
        End If
        If m_oLine Is Nothing Then
            Exit Sub
        End If

        Try
            oCall = m_oLine.MakeCall(sNumber)
        Catch ex As Exception
            SetError(m_Res.GetText(TapiManagerRes.Text.CantMakeCall) & vbNewLine & ex.Message)
            GoTo EndOfFunction
        End Try

        If oCall Is Nothing Then
            SetError(m_Res.GetText(TapiManagerRes.Text.CantMakeCall) & vbNewLine & "TAPI-CallObject is nothing.")
        ElseIf (m_Tapi.ErrCode <> 0) And (m_Tapi.ErrString.Trim = String.Empty = False) And (m_Tapi.ErrCode <> LINEERR.LINEERR_OPERATIONUNAVAIL) And (m_Tapi.ErrCode <> LINEERR.LINEERR_NOTOWNER) Then
            SetError(m_Res.GetText(TapiManagerRes.Text.CantMakeCall, sNumber) & vbNewLine & "TAPI-Fehler: " & CStr(m_Tapi.ErrCode) & " " & m_Tapi.ErrString)
        Else
            Try
                ' Accept is attempted on the new call, and any exception from it is ignored.
                oCall.Accept("")
            Catch ex As Exception
                ' Gleichgültiger Fehler, z.B. falls das Gerät bereits ein offenes Gespräch hat.
            End Try
        End If

EndOfFunction:
        KillComObject(oCall)
    End Sub

    ''' <summary>
    ''' Sends Digits as DTMF tones on the call identified by the item's CallID. The pattern is
    ''' shared by the call operations below. If the TAPI method returns False with LINEERR_NOTOWNER,
    ''' the call privilege is raised to owner and the method is tried once more; any other failure
    ''' is reported at once. Exceptions are reported with the TAPI error code when ErrCode is
    ''' non-zero.
    ''' </summary>
    Public Sub DialDTMFDigits(ByVal oCallItem As CallHistoryItem, ByVal Digits As String)
        Dim oCall As TAPICall

        ClearError()

        If IsActive = False Then
            SetError(m_Res.GetText(TapiManagerRes.Text.PleaseActivateTapiManager))
            Exit Sub
        End If

        ' If no call on the active line carries this Guid, nothing is done and no error is set.
        oCall = GetTapiCallFromCallID(oCallItem.CallID)
        If oCall Is Nothing = False Then
            Try
                If oCall.GenerateDTMF(Digits, TAPI_DIGITMODE.TAPIDIGITMODE_DTMF) = False Then

                    If (m_Tapi.ErrCode <> LINEERR.LINEERR_NOTOWNER) Then
                        SetError(m_Res.GetText(TapiManagerRes.Text.CantCreateDTMFSignal) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                    Else
                        If oCall.SetCallPrivilege(LINECALLPRIVILEGE.LINECALLPRIVILEGE_OWNER) = False Then
                            SetError(m_Res.GetText(TapiManagerRes.Text.CantCreateDTMFSignal) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                        ElseIf oCall.GenerateDTMF(Digits, TAPI_DIGITMODE.TAPIDIGITMODE_DTMF) = False Then
                            SetError(m_Res.GetText(TapiManagerRes.Text.CantCreateDTMFSignal) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                        End If
                    End If
                End If
            Catch ex As Exception
                If m_Tapi.ErrCode <> 0 Then
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantCreateDTMFSignal) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString) & vbNewLine & ex.Message)
                Else
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantCreateDTMFSignal) & vbNewLine & ex.Message)
                End If
            End Try
        End If

        KillComObject(oCall)
    End Sub

    ''' <summary>
    ''' Drops the identified call. Unlike the other operations, success is judged by m_Tapi.ErrCode
    ''' after Drop rather than by a return value. A NOTOWNER result leads to the owner-privilege
    ''' retry, and after the retry a NOTOWNER code is still not reported.
    ''' </summary>
    Public Sub DropCall(ByVal oCallItem As CallHistoryItem)
        Dim oCall As TAPICall

        ClearError()

        If IsActive = False Then
            SetError(m_Res.GetText(TapiManagerRes.Text.PleaseActivateTapiManager))
            Exit Sub
        End If

        oCall = GetTapiCallFromCallID(oCallItem.CallID)
        If oCall Is Nothing = False Then
            Try
                oCall.Drop()
                If (m_Tapi.ErrCode = LINEERR.LINEERR_NOTOWNER) Then
                    If oCall.SetCallPrivilege(LINECALLPRIVILEGE.LINECALLPRIVILEGE_OWNER) = False Then
                        SetError(m_Res.GetText(TapiManagerRes.Text.CantDropCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                    Else
                        oCall.Drop()
                        If (m_Tapi.ErrCode <> 0) And (m_Tapi.ErrCode <> LINEERR.LINEERR_NOTOWNER) Then
                            SetError(m_Res.GetText(TapiManagerRes.Text.CantDropCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                        End If
                    End If
                End If
            Catch ex As Exception
                If m_Tapi.ErrCode <> 0 Then
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantDropCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString) & vbNewLine & ex.Message)
                Else
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantDropCall) & vbNewLine & ex.Message)
                End If
            End Try
        End If

        KillComObject(oCall)
    End Sub

    ''' <summary>
    ''' Answers the identified call, using the same owner-privilege retry on NOTOWNER as
    ''' DialDTMFDigits.
    ''' </summary>
    Public Sub AnswerCall(ByVal oCallItem As CallHistoryItem)
        Dim oCall As TAPICall

        ClearError()

        If IsActive = False Then
            SetError(m_Res.GetText(TapiManagerRes.Text.PleaseActivateTapiManager))
            Exit Sub
        End If

        oCall = GetTapiCallFromCallID(oCallItem.CallID)
        If oCall Is Nothing = False Then
            Try
                If oCall.Answer = False Then
                    If (m_Tapi.ErrCode <> LINEERR.LINEERR_NOTOWNER) Then
                        SetError(m_Res.GetText(TapiManagerRes.Text.CantAnswerCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                    Else
                        If oCall.SetCallPrivilege(LINECALLPRIVILEGE.LINECALLPRIVILEGE_OWNER) = False Then
                            SetError(m_Res.GetText(TapiManagerRes.Text.CantAnswerCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                        ElseIf oCall.Answer() = False Then
                            SetError(m_Res.GetText(TapiManagerRes.Text.CantAnswerCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                        End If
                    End If
                End If
            Catch ex As Exception
                If m_Tapi.ErrCode <> 0 Then
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantAnswerCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString) & vbNewLine & ex.Message)
                Else
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantAnswerCall) & vbNewLine & ex.Message)
                End If
            End Try
        End If

        KillComObject(oCall)
    End Sub

    ''' <summary>
    ''' Accepts the identified call, passing Message on to TAPI. It uses the same owner-privilege
    ''' retry on NOTOWNER.
    ''' </summary>
    Public Sub AcceptCall(ByVal oCallItem As CallHistoryItem, ByVal Message As String)
        Dim oCall As TAPICall

        ClearError()

        If IsActive = False Then
            SetError(m_Res.GetText(TapiManagerRes.Text.PleaseActivateTapiManager))
            Exit Sub
        End If

        oCall = GetTapiCallFromCallID(oCallItem.CallID)
        If oCall Is Nothing = False Then
            Try
                If oCall.Accept(Message) = False Then
                    If (m_Tapi.ErrCode <> LINEERR.LINEERR_NOTOWNER) Then
                        SetError(m_Res.GetText(TapiManagerRes.Text.CantAcceptCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                    Else
                        If oCall.SetCallPrivilege(LINECALLPRIVILEGE.LINECALLPRIVILEGE_OWNER) = False Then
                            SetError(m_Res.GetText(TapiManagerRes.Text.CantAcceptCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                        ElseIf oCall.Accept(Message) = False Then
                            SetError(m_Res.GetText(TapiManagerRes.Text.CantAcceptCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                        End If
                    End If
                End If
            Catch ex As Exception
                If m_Tapi.ErrCode <> 0 Then
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantAcceptCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString) & vbNewLine & ex.Message)
                Else
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantAcceptCall) & vbNewLine & ex.Message)
                End If
            End Try
        End If

        KillComObject(oCall)
    End Sub

    ''' <summary>
    ''' Puts the identified call on hold. CanHoldCall reports whether the line supports this.
    ''' </summary>
    Public Sub HoldCall(ByVal oCallItem As CallHistoryItem)
        Dim oCall As TAPICall

        ClearError()

        If IsActive = False Then
            SetError(m_Res.GetText(TapiManagerRes.Text.PleaseActivateTapiManager))
            Exit Sub
        End If

        oCall = GetTapiCallFromCallID(oCallItem.CallID)
        If oCall Is Nothing = False Then
            Try
                If oCall.Hold = False Then
                    If (m_Tapi.ErrCode <> LINEERR.LINEERR_NOTOWNER) Then
                        SetError(m_Res.GetText(TapiManagerRes.Text.CantHoldCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                    Else
                        If oCall.SetCallPrivilege(LINECALLPRIVILEGE.LINECALLPRIVILEGE_OWNER) = False Then
                            SetError(m_Res.GetText(TapiManagerRes.Text.CantHoldCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                        ElseIf oCall.Hold() = False Then
                            SetError(m_Res.GetText(TapiManagerRes.Text.CantHoldCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                        End If
                    End If
                End If
            Catch ex As Exception
                If m_Tapi.ErrCode <> 0 Then
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantHoldCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString) & vbNewLine & ex.Message)
                Else
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantHoldCall) & vbNewLine & ex.Message)
                End If
            End Try
        End If

        KillComObject(oCall)
    End Sub

    ''' <summary>
    ''' Takes the identified call off hold with the same owner-privilege retry on NOTOWNER.
    ''' </summary>
    Public Sub UnHoldCall(ByVal oCallItem As CallHistoryItem)
        Dim oCall As TAPICall

        ClearError()

        If IsActive = False Then
            SetError(m_Res.GetText(TapiManagerRes.Text.PleaseActivateTapiManager))
            Exit Sub
        End If

        oCall = GetTapiCallFromCallID(oCallItem.CallID)
        If oCall Is Nothing = False Then
            Try
                If oCall.UnHold = False Then
                    If (m_Tapi.ErrCode <> LINEERR.LINEERR_NOTOWNER) Then
                        SetError(m_Res.GetText(TapiManagerRes.Text.CantUnHoldCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                    Else
                        If oCall.SetCallPrivilege(LINECALLPRIVILEGE.LINECALLPRIVILEGE_OWNER) = False Then
                            SetError(m_Res.GetText(TapiManagerRes.Text.CantUnHoldCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                        ElseIf oCall.UnHold() = False Then
                            SetError(m_Res.GetText(TapiManagerRes.Text.CantUnHoldCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                        End If
                    End If
                End If
            Catch ex As Exception
                If m_Tapi.ErrCode <> 0 Then
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantUnHoldCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString) & vbNewLine & ex.Message)
                Else
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantUnHoldCall) & vbNewLine & ex.Message)
                End If
            End Try
        End If

        KillComObject(oCall)
    End Sub

    ''' <summary>
    ''' Starts a transfer on the identified call. After a failed SetupTransfer, an error other than
    ''' NOTOWNER is reported, and in every case the owner privilege is then requested and
    ''' SetupTransfer is tried once more.
    ''' </summary>
    Public Sub TransferCall(ByVal oCallItem As CallHistoryItem)
        Dim oCall As TAPICall

        ClearError()

        If IsActive = False Then
            SetError(m_Res.GetText(TapiManagerRes.Text.PleaseActivateTapiManager))
            Exit Sub
        End If

        oCall = GetTapiCallFromCallID(oCallItem.CallID)
        If oCall Is Nothing = False Then
            Try
                If oCall.SetupTransfer = False Then
                    If (m_Tapi.ErrCode <> LINEERR.LINEERR_NOTOWNER) Then
                        SetError(m_Res.GetText(TapiManagerRes.Text.CantTransferCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                    End If
                    If oCall.SetCallPrivilege(LINECALLPRIVILEGE.LINECALLPRIVILEGE_OWNER) = False Then
                        SetError(m_Res.GetText(TapiManagerRes.Text.CantTransferCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                    ElseIf oCall.SetupTransfer = False Then
                        SetError(m_Res.GetText(TapiManagerRes.Text.CantTransferCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                    End If
                End If

            Catch ex As Exception
                If m_Tapi.ErrCode <> 0 Then
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantTransferCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString) & vbNewLine & ex.Message)
                Else
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantTransferCall) & vbNewLine & ex.Message)
                End If
            End Try
        End If

        KillComObject(oCall)
    End Sub

    ''' <summary>
    ''' Transfers the identified call to DestinationAddress without consultation. A blank address
    ''' returns without setting an error. The retry order matches TransferCall: report any
    ''' non-NOTOWNER error, then raise the privilege and try again.
    ''' </summary>
    Public Sub BlindTransferCall(ByVal oCallItem As CallHistoryItem, ByVal DestinationAddress As String)
        Dim oCall As TAPICall

        ClearError()

        If IsActive = False Then
            SetError(m_Res.GetText(TapiManagerRes.Text.PleaseActivateTapiManager))
            Exit Sub
        End If

        oCall = GetTapiCallFromCallID(oCallItem.CallID)
        If oCall Is Nothing = False Then
            If DestinationAddress.Trim = String.Empty Then
                Exit Sub
            End If

            Try
                If oCall.BlindTransfer(DestinationAddress) = False Then
                    If (m_Tapi.ErrCode <> LINEERR.LINEERR_NOTOWNER) Then
                        SetError(m_Res.GetText(TapiManagerRes.Text.CantBlindTransferCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                    End If
                    If oCall.SetCallPrivilege(LINECALLPRIVILEGE.LINECALLPRIVILEGE_OWNER) = False Then
                        SetError(m_Res.GetText(TapiManagerRes.Text.CantBlindTransferCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                    ElseIf oCall.BlindTransfer(DestinationAddress) = False Then
                        SetError(m_Res.GetText(TapiManagerRes.Text.CantBlindTransferCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString))
                    End If
                End If
            Catch ex As Exception
                If m_Tapi.ErrCode <> 0 Then
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantBlindTransferCall) & vbNewLine & m_Res.GetText(TapiManagerRes.Text.TapiError, m_Tapi.ErrCode.ToString, m_Tapi.ErrString) & vbNewLine & ex.Message)
                Else
                    SetError(m_Res.GetText(TapiManagerRes.Text.CantBlindTransferCall) & vbNewLine & ex.Message)
                End If
            End Try
        End If

        KillComObject(oCall)
    End Sub

    ''' <summary>
    ''' Records the identified call through TAPICall.Record. The call object is released directly,
    ''' and any exception from that release is ignored.
    ''' </summary>
    Public Sub RecordCall(ByVal oCallItem As CallHistoryItem)
        Dim oCall As TAPICall

        ClearError()

        If IsActive = False Then
            SetError(m_Res.GetText(TapiManagerRes.Text.PleaseActivateTapiManager))
            Exit Sub
        End If

        oCall = GetTapiCallFromCallID(oCallItem.CallID)
        If oCall Is Nothing = False Then
            If oCall.Record("c:\test.wav") = False Then
                SetError("Fehler beim Aufzeichnen eines Gespräches." & vbNewLine & "TAPI-Fehler: " & CStr(m_Tapi.ErrCode) & " " & m_Tapi.ErrString)
            End If
        End If

        Try
            If oCall Is Nothing = False Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(oCall)
                oCall = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the control's wave device classes, then calls PlaybackFile and Record on the identified
    ''' call with the control's redirect and buffer arguments. A False result from either call is
    ''' reported with the TAPI error.
    ''' </summary>
    Public Sub PlayCall(ByVal oCallItem As CallHistoryItem)
        Dim oICall As TAPICall

        ClearError()

        If IsActive = False Then
            SetError(m_Res.GetText(TapiManagerRes.Text.PleaseActivateTapiManager))
            Exit Sub
        End If

        oICall = GetTapiCallFromCallID(oCallItem.CallID)
        If oICall Is Nothing = False Then
            m_Tapi.WavePlayDeviceClass = "WAVE_MAPPER"
            m_Tapi.WaveRecordDeviceClass = "wave/in"

            Try
                If oICall.PlaybackFile("REDIRECT:FROMWAVEIN") = False Then
                    SetError("Fehler beim Wiedergeben eines Gespräches." & vbNewLine & "TAPI-Fehler: " & CStr(m_Tapi.ErrCode) & " " & m_Tapi.ErrString)
                End If

                If oICall.Record("ACCESS:WAVEINBUFFER") = False Then
                    SetError("Fehler beim Wiedergeben eines Gespräches." & vbNewLine & "TAPI-Fehler: " & CStr(m_Tapi.ErrCode) & " " & m_Tapi.ErrString)
                End If
            Catch ex As Exception
                SetError("Fehler beim Wiedergeben eines Gespräches." & vbNewLine & ex.Message)
            End Try
        End If

        Try
            If oICall Is Nothing = False Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(oICall)
                oICall = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Tapi: Events"
    ''' <summary>
    ''' First event for each call. It gives the call a new Guid in User_Data3 unless it already has
    ''' one; GetTapiCallFromCallID and every later event use this Guid as the CallID. For outbound
    ''' calls, CallNumber is the called number and CallAddress is the own caller number. For inbound
    ''' calls the two are swapped.
    ''' </summary>
    Private Sub m_Tapi_OnNewCall(ByVal sender As Object, ByVal e As AxTAPIEXLib._ITAPIExEvents_OnNewCallEvent) Handles m_Tapi.OnNewCall
        If m_bEventIsRunning = True Then
            Exit Sub
        End If
        ' The flag is set before any CallEvent is raised, so handlers that run meanwhile return
        ' without raising further events.
        m_bEventIsRunning = True

        If e.m_Call.User_Data3 Is Nothing Then
            e.m_Call.User_Data3 = Guid.NewGuid
        End If

        With e.m_Call
            Select Case .CallState
                ' A call still at dial tone raises no event here. OnCallStateChange reports it as
                ' NewOutgoing instead.
                Case TAPI_CALLSTATE.TAPICALLSTATE_DIALTONE
                Case Else
                    Select Case .CallOrigin
                        Case LINECALLORIGIN.LINECALLORIGIN_OUTBOUND
                            RaiseEvent CallEvent(CType(.User_Data3, Guid), .CalledIDNumber, Now, .CallerIDNumber, CallHistoryItemDirection.Outgoing, CallHistoryItemStates.NewOutgoing)
                        Case Else
                            RaiseEvent CallEvent(CType(.User_Data3, Guid), .CallerIDNumber, Now, .CalledIDNumber, CallHistoryItemDirection.Incoming, CallHistoryItemStates.NewIncoming)
                    End Select
            End Select
        End With

        m_bEventIsRunning = False
    End Sub

    Private Sub m_Tapi_OnRequestMakeCall(ByVal sender As Object, ByVal e As AxTAPIEXLib._ITAPIExEvents_OnRequestMakeCallEvent) Handles m_Tapi.OnRequestMakeCall
        With e
        End With
    End Sub

    ''' <summary>
    ''' Reports Connected for the call, choosing the remote and own numbers by CallOrigin as
    ''' OnNewCall does. This handler does not set the flag, but clears it when it finishes.
    ''' </summary>
    Private Sub m_Tapi_OnConnected(ByVal sender As Object, ByVal e As AxTAPIEXLib._ITAPIExEvents_OnConnectedEvent) Handles m_Tapi.OnConnected
        If m_bEventIsRunning = True Then
            Exit Sub
        End If

        With e.m_Call
            Select Case .CallOrigin
                Case LINECALLORIGIN.LINECALLORIGIN_OUTBOUND
                    RaiseEvent CallEvent(CType(.User_Data3, Guid), .CalledIDNumber, Now, .CallerIDNumber, CallHistoryItemDirection.Outgoing, CallHistoryItemStates.Connected)
                Case Else
                    RaiseEvent CallEvent(CType(.User_Data3, Guid), .CallerIDNumber, Now, .CalledIDNumber, CallHistoryItemDirection.Incoming, CallHistoryItemStates.Connected)
            End Select
        End With

        m_bEventIsRunning = False
    End Sub

    ''' <summary>
    ''' Reports Disconnected. For inbound calls the connected number is preferred over the caller
    ''' number when the control has one, for example when the call was answered elsewhere.
    ''' </summary>
    Private Sub m_Tapi_OnDisConnected(ByVal sender As Object, ByVal e As AxTAPIEXLib._ITAPIExEvents_OnDisConnectedEvent) Handles m_Tapi.OnDisConnected
        If m_bEventIsRunning = True Then
            Exit Sub
        End If

        With e.m_Call
            Select Case .CallOrigin
                Case LINECALLORIGIN.LINECALLORIGIN_OUTBOUND
                    RaiseEvent CallEvent(CType(.User_Data3, Guid), .CalledIDNumber, Now, .CallerIDNumber, CallHistoryItemDirection.Outgoing, CallHistoryItemStates.Disconnected)
                Case Else
                    If .ConnectedIDNumber.Length > 0 Then
                        RaiseEvent CallEvent(CType(.User_Data3, Guid), .ConnectedIDNumber, Now, .CalledIDNumber, CallHistoryItemDirection.Incoming, CallHistoryItemStates.Disconnected)
                    Else
                        RaiseEvent CallEvent(CType(.User_Data3, Guid), .CallerIDNumber, Now, .CalledIDNumber, CallHistoryItemDirection.Incoming, CallHistoryItemStates.Disconnected)
                    End If
            End Select
        End With

        m_bEventIsRunning = False
    End Sub

    ''' <summary>
    ''' Dial tone and ringback are reported as NewOutgoing whatever the call's origin, using the
    ''' called number.
    ''' </summary>
    Private Sub m_Tapi_OnCallStateChange(ByVal sender As Object, ByVal e As AxTAPIEXLib._ITAPIExEvents_OnCallStateChangeEvent) Handles m_Tapi.OnCallStateChange
        If m_bEventIsRunning = True Then
            Exit Sub
        End If

        Select Case e.newState
            Case TAPI_CALLSTATE.TAPICALLSTATE_DIALTONE, TAPI_CALLSTATE.TAPICALLSTATE_RINGBACK
                With e.m_Call
                    RaiseEvent CallEvent(CType(.User_Data3, Guid), .CalledIDNumber, Now, .CallerIDNumber, CallHistoryItemDirection.Outgoing, CallHistoryItemStates.NewOutgoing)
                End With

            Case TAPI_CALLSTATE.TAPICALLSTATE_IDLE
                ' Idle is treated as a disconnect only when the configuration asks for it. This
                ' lets setups where OnDisConnected does not fire still end the call in the
                ' history.
                If g_Configuration.Tapi.UseIdleStateAsDisconnectEvent = True Then
                    With e.m_Call
                        Select Case .CallOrigin
                            Case LINECALLORIGIN.LINECALLORIGIN_OUTBOUND
                                RaiseEvent CallEvent(CType(.User_Data3, Guid), .CalledIDNumber, Now, .CallerIDNumber, CallHistoryItemDirection.Outgoing, CallHistoryItemStates.Disconnected)
                            Case Else
                                If .ConnectedIDNumber.Length > 0 Then
                                    RaiseEvent CallEvent(CType(.User_Data3, Guid), .ConnectedIDNumber, Now, .CalledIDNumber, CallHistoryItemDirection.Incoming, CallHistoryItemStates.Disconnected)
                                Else
                                    RaiseEvent CallEvent(CType(.User_Data3, Guid), .CallerIDNumber, Now, .CalledIDNumber, CallHistoryItemDirection.Incoming, CallHistoryItemStates.Disconnected)
                                End If
                        End Select
                    End With
                End If

        End Select

        m_bEventIsRunning = False
    End Sub

    Private Sub m_Tapi_OnCallerID(ByVal sender As Object, ByVal e As AxTAPIEXLib._ITAPIExEvents_OnCallerIDEvent) Handles m_Tapi.OnCallerID
        ' *** EVENT IST UNBRAUCHBAR ***
        ' FEUERT DOPPELT UND IST FALSCH!!!
    End Sub

    ''' <summary>
    ''' Reacts only to calls that already have a Guid. callInfoState is a bit mask, and each of its
    ''' bits is tested separately.
    ''' </summary>
    Private Sub m_Tapi_OnCallInfoChanged(ByVal sender As Object, ByVal e As AxTAPIEXLib._ITAPIExEvents_OnCallInfoChangedEvent) Handles m_Tapi.OnCallInfoChanged
        If m_bEventIsRunning = True Then
            Exit Sub
        End If
        If e.m_Call.User_Data3 Is Nothing = False Then
            Dim oCallid As Guid
            Dim oCallDirection As CallHistoryItemDirection
            Dim bConnected As Boolean
            Dim bOutBound As Boolean
            Dim bInBound As Boolean
            Dim oState As CallHistoryItemStates

            oCallid = CType(e.m_Call.User_Data3, Guid)

            If e.m_Call.CallOrigin = LINECALLORIGIN.LINECALLORIGIN_OUTBOUND Then
                oCallDirection = CallHistoryItemDirection.Outgoing
            Else
                oCallDirection = CallHistoryItemDirection.Incoming
            End If

            ' A changed connected ID reports Connected with the connected number. A changed called
            ' ID on an outbound call reports NewOutgoing, and both can be raised for one change.
            bConnected = CBool(e.callInfoState And LINECALLINFOSTATE.LINECALLINFOSTATE_CONNECTEDID)
            bOutBound = CBool(e.callInfoState And LINECALLINFOSTATE.LINECALLINFOSTATE_CALLEDID)
            bInBound = CBool(e.callInfoState And LINECALLINFOSTATE.LINECALLINFOSTATE_REDIRECTINGID)

            If bConnected = True Then
                oState = CallHistoryItemStates.Connected
                RaiseEvent CallEvent(oCallid, e.m_Call.ConnectedIDNumber, Now, e.m_Call.CallerIDNumber, oCallDirection, oState)
            End If
            If (bOutBound = True) And (oCallDirection = CallHistoryItemDirection.Outgoing) Then
                oState = CallHistoryItemStates.NewOutgoing
                RaiseEvent CallEvent(oCallid, e.m_Call.CalledIDNumber, Now, e.m_Call.CallerIDNumber, oCallDirection, oState)
            End If
        End If

        m_bEventIsRunning = False
    End Sub

    ''' <summary>
    ''' Reports Disconnected only for calls that have a Guid and a non-empty connected number, which
    ''' is used as the remote number in both directions. Unlike the other handlers, it does not
    ''' reset m_bEventIsRunning.
    ''' </summary>
    Private Sub m_Tapi_OnIdle(ByVal sender As Object, ByVal e As AxTAPIEXLib._ITAPIExEvents_OnIdleEvent) Handles m_Tapi.OnIdle
        If m_bEventIsRunning = True Then
            Exit Sub
        End If

        With e.m_Call
            If (.ConnectedIDNumber.Length > 0) And (.User_Data3 Is Nothing = False) Then
                Select Case .CallOrigin
                    Case LINECALLORIGIN.LINECALLORIGIN_OUTBOUND
                        RaiseEvent CallEvent(CType(.User_Data3, Guid), .ConnectedIDNumber, Now, .CallerIDNumber, CallHistoryItemDirection.Outgoing, CallHistoryItemStates.Disconnected)
                    Case Else
                        RaiseEvent CallEvent(CType(.User_Data3, Guid), .ConnectedIDNumber, Now, .CalledIDNumber, CallHistoryItemDirection.Incoming, CallHistoryItemStates.Disconnected)
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reports NewOutgoing for calls that already have a Guid, using the connected number as the
    ''' call number.
    ''' </summary>
    Private Sub m_Tapi_OnDialTone(ByVal sender As Object, ByVal e As AxTAPIEXLib._ITAPIExEvents_OnDialToneEvent) Handles m_Tapi.OnDialTone
        If m_bEventIsRunning = True Then
            Exit Sub
        End If

        With e.m_Call
            If .User_Data3 Is Nothing = False Then
                RaiseEvent CallEvent(CType(.User_Data3, Guid), .ConnectedIDNumber, Now, .CallerIDNumber, CallHistoryItemDirection.Outgoing, CallHistoryItemStates.NewOutgoing)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reports OnHold only for calls that have a Guid and a connected number. The own number is the
    ''' caller number for outbound calls and the called number for inbound ones.
    ''' </summary>
    Private Sub m_Tapi_OnHold(ByVal sender As Object, ByVal e As AxTAPIEXLib._ITAPIExEvents_OnHoldEvent) Handles m_Tapi.OnHold
        If m_bEventIsRunning = True Then
            Exit Sub
        End If

        With e.m_Call
            If (.ConnectedIDNumber.Length > 0) And (.User_Data3 Is Nothing = False) Then
                Select Case .CallOrigin
                    Case LINECALLORIGIN.LINECALLORIGIN_OUTBOUND
                        RaiseEvent CallEvent(CType(.User_Data3, Guid), .ConnectedIDNumber, Now, .CallerIDNumber, CallHistoryItemDirection.Outgoing, CallHistoryItemStates.OnHold)
                    Case Else
                        RaiseEvent CallEvent(CType(.User_Data3, Guid), .ConnectedIDNumber, Now, .CalledIDNumber, CallHistoryItemDirection.Incoming, CallHistoryItemStates.OnHold)
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only calls on m_oLine are searched, compared case-insensitively as Guid strings. A call
    ''' whose User_Data3 is still Nothing (OnNewCall has not given it its Guid) is skipped.
    ''' </summary>
    Private Function GetTapiCallFromCallID(ByVal oCallID As Guid) As TAPICall
        If m_Tapi Is Nothing = True Then
            Return Nothing
        End If
        If m_oLine Is Nothing Then
            Return Nothing
        End If
        Dim i As Integer
        Dim oCall As TAPICall

        For i = 0 To m_oLine.Calls.Count - 1
            oCall = m_oLine.Calls.Item(i)
            If (oCall.User_Data3 Is Nothing = False) AndAlso String.Compare(oCall.User_Data3.ToString, oCallID.ToString, True) = 0 Then
                Return oCall
            End If
        Next i

        Return Nothing
    End Function
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Shows a message and a progress position on the global splash screen. The defaults of 0 of
    ''' 100 reset the bar for plain status messages.
    ''' </summary>
    Private Sub PrintStatus(ByVal Message As String, Optional ByVal CurrentValue As Integer = 0, Optional ByVal MaxValue As Integer = 100)
        If g_frmSplashScreen Is Nothing = True Then
            ' Fenster ist nicht mehr vorhanden.
            Exit Sub
        End If
        ' Maximum is set before Value, so a new value above the previous maximum does not fall
        ' outside the bar's range.
        g_frmSplashScreen.ProgressBar.Maximum = MaxValue
        g_frmSplashScreen.ProgressBar.Value = CurrentValue
        g_frmSplashScreen.PrintStatus(Message)
    End Sub

    ''' <summary>
    ''' Lists the names of all enum members whose bits overlap lValue, separated by spaces. For
    ''' example, with members A = 1, B = 2 and C = 4, the value 5 gives "A C". Members with value 0
    ''' never appear, because ANDing with 0 gives 0, and an empty string means no bits matched.
    ''' </summary>
    Private Function DumpFlags(ByVal lValue As Long, ByVal oEnum As Type) As String
        Dim sName As String = String.Empty
        Dim oValues As System.Array
        Dim sNames() As String
        Dim l As Long
        oValues = System.Enum.GetValues(oEnum)
        sNames = System.Enum.GetNames(oEnum)
        For i As Integer = 0 To oValues.Length - 1
            l = CLng(oValues.GetValue(i))
            If (lValue And l) <> 0 Then
                If sName <> String.Empty Then
                    sName &= " "
                End If
                sName &= sNames(i)
            End If
        Next i
        Return sName
    End Function

    ''' <summary>
    ''' Releases one reference to a COM object that a TAPI call returned. A Nothing argument is
    ''' skipped, and a release failure is stored through SetError.
    ''' </summary>
    Private Sub KillComObject(ByVal oObject As Object)
        Try
            If oObject Is Nothing = False Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(oObject)
                oObject = Nothing
            End If
        Catch ex As Exception
            SetError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Releases references to a COM object repeatedly until ReleaseComObject reports a count of
    ''' zero. Exceptions are not caught here, only passed through the Finally.
    ''' </summary>
    Private Sub ReleaseComObject(ByVal o As Object)
        Try
            If Not o Is Nothing Then
                While System.Runtime.InteropServices.Marshal.ReleaseComObject(o) > 0
                    ' do nothing just release object
                End While
            End If
        Finally
            o = Nothing
        End Try
    End Sub
#End Region

End Class

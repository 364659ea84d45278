' Starts the program as a single instance. It sets the UI culture from the installed-language
' registry value, shows a splash screen, collects fallback folders for assembly loading, checks
' the product registration, and then hands the command line to TipTapApplication. When IamFirst
' reports another instance, this one does not start; it sends its arguments with
' SingletonController.Send instead. MainRemote is handed to IamFirst as the callback; it brings
' the first instance forward and passes up to two arguments on as a command. The AppDomain's
' AssemblyResolve handler searches the collected folders, in order, whenever a referenced DLL
' cannot be loaded normally.
Option Explicit On
Option Strict On

Imports Interop.TAPIEXLib
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Reflection
Imports System.IO
Imports System.Globalization
Imports System.Threading.ApartmentState

Imports DalraRel.ACTRemote.Remote
Imports MSReg3Lib


Imports TipTap2.Configuration
Imports TipTap2.Forms
Imports TipTap2.Extensions.MicrosoftWin32

Module ModuleMain
    Public g_Registration As clMSReg3Lib
    Public g_frmSplashScreen As FormSplashScreen
    Public g_Configuration As TipTapConfiguration
    Public WithEvents g_Tapi As TapiManager
    Public g_CallHistory As CallHistoryManager
    Public g_CallSearch As CallSearchManager
    ''' <summary>
    ''' Set to 1900-01-01 in Main and used as the "no date" value in place of a zero date.
    ''' </summary>
    Public g_dZeroDate As DateTime
    Public g_oMutex As Mutex
    Public g_Res As GlobalRes
    ''' <summary>
    ''' Declared WithEvents so that assigning the current domain in Main attaches
    ''' MainDomain_AssemblyResolve to its AssemblyResolve event.
    ''' </summary>
    Private WithEvents MainDomain As AppDomain
    ''' <summary>
    ''' Ordered list of folders searched by MainDomain_AssemblyResolve. It stays Nothing until
    ''' AddExtraResolveFolder accepts its first folder, and holds no empty entries.
    ''' </summary>
    Private m_aExtraResolveFolders() As String

    Public Enum TipTapLvIcon
        ACTContact = 0
        ACTGroup = 1
        ACTCompany = 2
        StandardCall = 3
    End Enum

    Public Enum TipTapBtnIcon
        IsActivated = 0
        IsDeactivated = 1
        EditConfiguration = 2
        Reset = 3
        CurrentACTContact = 4
        Info = 5
        Show = 6
        DialClipboard = 7
        AnswerCall = 8
        DropCall = 9
        HoldOnCallAktiv = 10
        HoldOnCallDeaktiv = 11
        DialAktiv = 12
        DialDeaktiv = 13
    End Enum

    <STAThread()> _
    Public Sub Main(ByVal Args() As String)
        ' This bit of code addresses an issue that is present in the following environment:
        ' - TipTap2 is running for a language other than the main ACT Installation
        ' ( = Installed Language)
        ' - TipTap2 is being started via a hyperlink that also produces a 
        ' command line argument.
        ' VB will select the CurrentUICulture by evaluating the environment regional 
        ' settings and opens the Form with a library that refers to the wrong cultureinfo
        ' (in this case the regional settings library instead of the Installed Language library).
        Dim ciResource As CultureInfo = GetInstalledCulture()
        Thread.CurrentThread.CurrentUICulture = ciResource
        Application.EnableVisualStyles()
        ' Lets pending window messages run before the single-instance check and splash screen.
        Application.DoEvents()
        ' MainRemote is handed over as the callback. The Else branch only sends the arguments and
        ' never builds any of the globals below.
        If SingletonController.IamFirst(AddressOf MainRemote) Then

            g_Res = New GlobalRes("TipTap2.Global")

            g_dZeroDate = New Date(1900, 1, 1, 0, 0, 0) ' DateTime does not accept 0 value for the year
            g_frmSplashScreen = New FormSplashScreen
            With g_frmSplashScreen
                .lbStatus.Text = g_Res.GetText(GlobalRes.Text.StartingProgram)
                .lbCopyright.Text = g_Res.GetText(GlobalRes.Text.Copyright)
                .Show()
            End With
            Application.DoEvents()
            Application.DoEvents()
            ' Repeated DoEvents calls give the splash screen time to paint before the slower
            ' registration and start-up work blocks the thread.
            Application.DoEvents()

            InitExtraResolveFolders()
            ' Assigning the WithEvents field here hooks the resolve handler. The folder list is
            ' filled just before, so the handler sees all folders from the first failed load.
            MainDomain = System.AppDomain.CurrentDomain

            Try
                ' If registration fails or stays in trial mode, Main returns without running the
                ' application, and only the cleanup below runs.
                If Not RegistrationIsOK() Then
                    Return
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                Return
            End Try

            Dim oApplication As New TipTapApplication
            ' The splash screen is closed only after Run returns.
            oApplication.Run(Args)

            g_frmSplashScreen.Close()
            g_frmSplashScreen = Nothing

        Else
            SingletonController.Send(Args)
        End If
        ' Runs on both paths: after the first instance's application finishes, or right after a
        ' later instance has sent its arguments.
        SingletonController.Cleanup()
    End Sub

    Public Sub MainRemote(ByVal Args() As String)
        SingletonController.ShowFirstInstance()
        ' With no arguments, the first instance is only brought forward. With one argument, the
        ' second command parameter is empty. Arguments after the second are ignored.
        If (Args Is Nothing = False) Then
            Select Case Args.Length
                Case 1
                    SingletonController.MainFormDoCommand(Args(0), String.Empty, False)
                Case Is > 1
                    SingletonController.MainFormDoCommand(Args(0), Args(1), False)
            End Select
        End If

    End Sub

    Private Sub InitExtraResolveFolders()
        Dim sThisAssemblyFolderName As String
        Dim oACT As ACTApplication

        sThisAssemblyFolderName = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)
        ' Used only to query the installation folder, and released at the end of this method.
        oACT = New ACTApplication("")
        ' Call order is search order: shared DalraRel files, then the ACT installation, then its
        ' Plugins folder.
        AddExtraResolveFolder(Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles) & "\DalraRel")
        AddExtraResolveFolder(oACT.GetInstallationFolder)
        AddExtraResolveFolder(oACT.GetInstallationFolder & "\Plugins")
        oACT = Nothing
    End Sub

    ''' <summary>
    ''' Appends a folder only if the name is non-empty and the directory exists. Others are skipped
    ''' silently, so a missing ACT installation adds nothing for that entry.
    ''' </summary>
    Private Sub AddExtraResolveFolder(ByVal sCurrentFolderName As String)
        Dim nUBound As Integer

        If sCurrentFolderName.Length > 0 Then
            If Directory.Exists(sCurrentFolderName) = True Then
                ' Collapses doubled backslashes, for example "C:\\ACT" becomes "C:\ACT".
                sCurrentFolderName = sCurrentFolderName.Replace("\\", "\")
                ' Drops one trailing backslash, so "C:\ACT\" becomes "C:\ACT". The resolve handler
                ' then adds exactly one separator when it builds the file path.
                If sCurrentFolderName(sCurrentFolderName.Length - 1) = "\" Then
                    sCurrentFolderName = sCurrentFolderName.Substring(0, sCurrentFolderName.Length - 1)
                End If
                ' Grows the array by one each call. Example: with 2 folders stored, ReDim Preserve
                ' to upper bound 2 gives length 3, nUBound becomes 3, and the new name lands at
                ' index 2.
                If m_aExtraResolveFolders Is Nothing Then
                    nUBound = 1
                    ReDim m_aExtraResolveFolders(nUBound - 1)
                Else
                    nUBound = m_aExtraResolveFolders.Length
                    ReDim Preserve m_aExtraResolveFolders(nUBound)
                    nUBound += 1
                End If
                m_aExtraResolveFolders(nUBound - 1) = sCurrentFolderName
            End If
        End If
    End Sub

    Private Function MainDomain_AssemblyResolve(ByVal sender As Object, ByVal args As System.ResolveEventArgs) As System.Reflection.Assembly Handles MainDomain.AssemblyResolve
        ' in case an assembly was not found, look for it in the extra folders
        Dim sShortFileName As String
        Dim oFullName() As String
        Dim i As Integer
        Dim sFolderName As String
        Dim sCurrentFileName As String

        oFullName = args.Name.Split(New Char() {","c})
        sShortFileName = oFullName(0)

        If m_aExtraResolveFolders Is Nothing Then
            Return Nothing
        End If
        ' The first folder containing the DLL wins. Returning Nothing lets the runtime raise its
        ' normal load failure.
        For i = 0 To m_aExtraResolveFolders.Length - 1
            sFolderName = m_aExtraResolveFolders(i)
            If sFolderName.Length = 0 Then
                Return Nothing
            End If
            sCurrentFileName = String.Format("{0}\{1}.dll", sFolderName, sShortFileName)
            If File.Exists(sCurrentFileName) Then
                Return Assembly.LoadFile(sCurrentFileName)
            End If
        Next
        Return Nothing
    End Function

    Public Function GetInstalledCulture() As CultureInfo
        ' Get the user interface language from the Installed Language registry value
        Dim ciResource As CultureInfo = Thread.CurrentThread.CurrentUICulture
        Dim sRegPathInstalledLanguage As String = "SOFTWARE\DalraRel\ACTOptimum\Install"
        Dim reg As Microsoft.Win32.RegistryKey
        Dim sInstalledUICulture As String
        Dim sRegnameInstalledLanguage As String = "Culture"

        Try
            reg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sRegPathInstalledLanguage, False)
            If Not reg Is Nothing Then
                sInstalledUICulture = CStr(reg.GetValue(sRegnameInstalledLanguage, String.Empty))
                reg.Close()
                If sInstalledUICulture <> String.Empty Then
                    ' Matching is case-insensitive and maps to neutral cultures only. Example:
                    ' "DE-AT" lowers to "de-at" and yields "de", while "fr" matches no case and
                    ' leaves the default.
                    Select Case sInstalledUICulture.ToLower
                        Case "en", "en-us", "en-uk", "english", "en-ie"
                            ciResource = New CultureInfo("en")
                        Case "de", "de-at", "de-ch", "de-de", "deutsch", "german"
                            ciResource = New CultureInfo("de")
                    End Select
                End If
            End If
        Catch exp As Exception
            ' A registry error is shown to the user but does not stop start-up; the default
            ' culture is still returned.
            MsgBox(exp.Message)
        End Try
        Return ciResource
    End Function

    Private Function RegistrationIsOK() As Boolean
        Dim oAttribute As AssemblyTrademarkAttribute
        Dim sTrademark As String
        Dim sProdukte() As String
        Dim sLizenzen() As String

        oAttribute = CType(System.Attribute.GetCustomAttribute(Assembly.GetExecutingAssembly(), GetType(AssemblyTrademarkAttribute)), AssemblyTrademarkAttribute)
        sTrademark = oAttribute.Trademark
        ' The product names and license strings are paired by position, seven of each.
        sProdukte = New String() {"TipTap2", "ACTOptimum2", "ACTOptimum3", "ACTOptimum4", "ACTOptimum5", "ACTOptimum6", "MSAddOnRentPackage"}
        sLizenzen = New String() {"<PRODUCT_LICENSE_1>", "<PRODUCT_LICENSE_2>", "<PRODUCT_LICENSE_3>", "<PRODUCT_LICENSE_4>", "<PRODUCT_LICENSE_5>", "<PRODUCT_LICENSE_6>", "<PRODUCT_LICENSE_7>"}
        If g_Registration Is Nothing Then
            g_Registration = New clMSReg3Lib
        End If
        With g_Registration
            .ProduktNamen = sProdukte
            .ProduktLizenzen = sLizenzen
            ' Both characters are read as digits: the first gives the start index and the second
            ' the length. Example: a trademark beginning "27" would take 7 characters starting at
            ' index 2.
            .Name = sTrademark.Substring(Val(sTrademark.Chars(0)), Val(sTrademark.Chars(1)))
            .HinweisTestVersion = ""  ' Do not show this message in Beta version
            Try
                .RegistrierungLaden()
            Catch exp As Exception
                ' A load failure is reported with the full exception text and treated as not
                ' registered.
                MsgBox("Es ist ein Fehler bei der DalraRel Registrierung aufgetreten." & vbCrLf & exp.ToString, MsgBoxStyle.Exclamation)
                Return False
            End Try
            ' In trial mode the user gets one chance to enter a registration. Only a mode that is
            ' no longer trial afterwards lets start-up continue.
            If .RegistrierungsModus = clMSReg3Lib.enmRegistrierungsModus.RegistrierungsModusTestVersion Then
                .RegistrierungEingeben()
                If .RegistrierungsModus = clMSReg3Lib.enmRegistrierungsModus.RegistrierungsModusTestVersion Then
                    Return False
                End If
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Compares the trimmed, lower-cased value against German column names and returns the
    ''' localized text for the match. Example: " Datum " gives the dnDate text. Unknown values come
    ''' back exactly as passed, untrimmed.
    ''' </summary>
    Public Function Translate(ByVal sValue As String) As String
        Dim sCurrent As String

        sCurrent = sValue.Trim.ToLower
        If sCurrent = "nummer" Then
            Return g_Res.GetText(GlobalRes.Text.dnNumber)
        End If
        If sCurrent = "datum" Then
            Return g_Res.GetText(GlobalRes.Text.dnDate)
        End If
        If sCurrent = "dauer" Then
            Return g_Res.GetText(GlobalRes.Text.dnDuration)
        End If
        If sCurrent = "richtung" Then
            Return g_Res.GetText(GlobalRes.Text.dnDirection)
        End If
        If sCurrent = "status" Then
            Return g_Res.GetText(GlobalRes.Text.dnStatus)
        End If
        If sCurrent = "adresse" Then
            Return g_Res.GetText(GlobalRes.Text.dnAddress)
        End If
        If sCurrent = "land" Then
            Return g_Res.GetText(GlobalRes.Text.dnCountry)
        End If
        If sCurrent = "region" Then
            Return g_Res.GetText(GlobalRes.Text.dnRegion)
        End If
        If sCurrent = "name" Then
            Return g_Res.GetText(GlobalRes.Text.dnName)
        End If
        If sCurrent = "zusatz" Then
            Return g_Res.GetText(GlobalRes.Text.dnExtra)
        End If
        If sCurrent = "notiz" Then
            Return g_Res.GetText(GlobalRes.Text.dnNote)
        End If
        If sCurrent = "protokolliert" Then
            Return g_Res.GetText(GlobalRes.Text.dnIsProtocolled)
        End If
        If sCurrent = "feld" Then
            Return g_Res.GetText(GlobalRes.Text.dnField)
        End If
        If sCurrent = "quelle" Then
            Return g_Res.GetText(GlobalRes.Text.dnSource)
        End If
        Return sValue
    End Function

End Module


''' <summary>
''' Sorts ListView items by the text of one subitem, parsed according to a DbType, so numbers and
''' dates order by value rather than by characters.
''' </summary>
Public Class ListViewComparer
    Implements IComparer

    ''' <summary>
    ''' Chooses how the subitem text is parsed before comparing; unlisted types fall back to string
    ''' comparison.
    ''' </summary>
    Private m_DataType As DbType
    Private m_Direction As SortOrder
    ''' <summary>
    ''' Index into SubItems; 0 is the item's own text.
    ''' </summary>
    Private m_ColumnIndex As Integer

    Public Property SortDirection() As SortOrder
        Get
            Return m_Direction
        End Get
        Set(ByVal Value As SortOrder)
            m_Direction = Value
        End Set
    End Property

    Public Property DataType() As DbType
        Get
            Return m_DataType
        End Get
        Set(ByVal Value As DbType)
            m_DataType = Value
        End Set
    End Property

    Public Property ColumnIndex() As Integer
        Get
            Return m_ColumnIndex
        End Get
        Set(ByVal Value As Integer)
            m_ColumnIndex = Value
        End Set
    End Property

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
		Dim Item1 As ListViewItem
		Dim Item2 As ListViewItem
		Dim Str1 As String
		Dim Str2 As String

		' Non-ListViewItem arguments count as equal rather than throwing during a sort.
		Try
			Item1 = CType(x, ListViewItem)
			Item2 = CType(y, ListViewItem)
		Catch ex As Exception
			Return 0
		End Try

		' An item with fewer subitems than the column index counts as equal.
		Try
			Str1 = Item1.SubItems(m_ColumnIndex).Text
			Str2 = Item2.SubItems(m_ColumnIndex).Text
		Catch ex As Exception
			Return 0
		End Try

		Select Case m_DataType
			Case DbType.AnsiString, DbType.String, DbType.AnsiStringFixedLength, DbType.StringFixedLength
				' String.CompareTo is culture-sensitive and uses the thread's current culture.
				Compare = Str1.CompareTo(Str2)
			Case DbType.Byte
				Dim ByteValue1 As Byte
				Dim ByteValue2 As Byte
				Try
					ByteValue1 = CByte(Str1)
					Compare = ByteValue1.CompareTo(CByte(Str2))
				Catch ex As Exception
					Return 0
				End Try
			Case DbType.Int16
				Dim ShortValue1 As Short
				Try
					ShortValue1 = CShort(Str1)
					Compare = ShortValue1.CompareTo(CShort(Str2))
				Catch ex As Exception
					Return 0
				End Try
			' Example: "10" vs "9" compares as 10 > 9 and gives a positive result, whereas string
			' comparison would put "10" first.
			Case DbType.Int32
				Dim IntegerValue1 As Integer
				Try
					IntegerValue1 = CInt(Str1)
					Compare = IntegerValue1.CompareTo(CInt(Str2))
				Catch ex As Exception
					' Each typed branch treats a value that fails to convert on either side as
					' equal. Rows with blank or malformed cells therefore keep no defined order
					' relative to others.
					Return 0
				End Try
			Case DbType.Int64
				Dim LongValue1 As Long
				Try
					LongValue1 = CLng(Str1)
					Compare = LongValue1.CompareTo(CLng(Str2))
				Catch ex As Exception
					Return 0
				End Try
			Case DbType.UInt16
				Dim IntegerValue1 As Integer
				Try
					IntegerValue1 = CInt(Str1)
					Compare = IntegerValue1.CompareTo(CInt(Str2))
				Catch ex As Exception
					Return 0
				End Try
			Case DbType.UInt32
				Dim LongValue1 As Long
				Try
					LongValue1 = CLng(Str1)
					Compare = LongValue1.CompareTo(CLng(Str2))
				Catch ex As Exception
					Return 0
				End Try
			Case DbType.UInt64
				Dim DoubleValue1 As Double
				Try
					DoubleValue1 = CDbl(Str1)
					Compare = DoubleValue1.CompareTo(CDbl(Str2))
				Catch ex As Exception
					Return 0
				End Try
			Case DbType.Currency, DbType.Decimal, DbType.Double, DbType.VarNumeric
				Dim DoubleValue1 As Double
				Try
					DoubleValue1 = CDbl(Str1)
					Compare = DoubleValue1.CompareTo(CDbl(Str2))
				Catch ex As Exception
					Return 0
				End Try
			Case DbType.Single
				Dim SingleValue1 As Single
				Try
					SingleValue1 = CSng(Str1)
					Compare = SingleValue1.CompareTo(CSng(Str2))
				Catch ex As Exception
					Return 0
				End Try
			Case DbType.Date, DbType.DateTime
				Dim DateTimeValue1 As DateTime
				Try
					DateTimeValue1 = CDate(Str1)
					Compare = DateTimeValue1.CompareTo(CDate(Str2))
				Catch ex As Exception
					Return 0
				End Try
			Case DbType.Time
				Dim TimeValue1 As TimeSpan
				Try
					TimeValue1 = TimeSpan.Parse(Str1)
					Compare = TimeValue1.CompareTo(TimeSpan.Parse(Str2))
				Catch ex As Exception
					Return 0
				End Try
			Case DbType.Guid
				Dim GUID1 As Guid
				Dim GUID2 As Guid
				Try
					GUID1 = New Guid(Str1)
					GUID2 = New Guid(Str2)
					Compare = GUID1.CompareTo(GUID2)
				Catch ex As Exception
					Return 0
				End Try
            Case Else
                Compare = Str1.CompareTo(Str2)
        End Select

        ' Descending order is produced by negating the ascending result, after the type-specific
        ' comparison, so every data type honours it.
        If m_Direction = SortOrder.Descending Then
            Compare = -Compare
        End If

    End Function

    ''' <summary>
    ''' Data type defaults to String and direction to Ascending. The properties allow either to
    ''' change later, for example when the user clicks the same column again.
    ''' </summary>
    Public Sub New(ByVal ColumnIndex As Integer, Optional ByVal DataType As DbType = DbType.String, Optional ByVal SortDirection As SortOrder = SortOrder.Ascending)
        m_ColumnIndex = ColumnIndex
        m_DataType = DataType
        m_Direction = SortDirection
    End Sub

End Class

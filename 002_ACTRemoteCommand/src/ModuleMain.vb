' Prepares the process and starts the status form. Main first hooks the app domain's
' AssemblyResolve event and fills the list of extra folders that the resolver searches. It then
' sets the UI culture from an install setting in the registry, and finally runs FormStatus with
' the command-line arguments. The resolve handler searches the folders in the order they were
' added.
Imports System.IO
Imports System.Threading
Imports System.Globalization
Imports System.Reflection
Imports Microsoft.Win32
Imports DalraRel.ACTRemote.Com

Module ModuleMain
    '// Allgemeine Routinen, um Assemblies nachzuladen, auch die aus anderen Verzeichnisse

    Private WithEvents MainDomain As AppDomain
    ''' <summary>
    ''' Folders searched by the resolve handler, in the order they were added. It stays Nothing
    ''' until the first folder is added.
    ''' </summary>
    Private m_aExtraResolveFolders() As String

    Private Sub InitExtraResolveFolders()
        '// Sicherstllen, das die Assemblies im Programdir gefunden werden
        '// Dies wird benötigt, da z. Z. keine Assemblies im GAC installiert werden

        Dim ACTEinst As ACTApp

        ACTEinst = New ACTApp

        ' The common program files subfolder is always tried. The two folders reported by ACTApp
        ' are added only when IsInstalled is True.
        AddExtraResolveFolder(Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles) & "\Jalnelia-Solsanor")
        If ACTEinst.IsInstalled = True Then
            AddExtraResolveFolder(ACTEinst.GetFolder(ACTApp.FolderType.ACT7))
            AddExtraResolveFolder(ACTEinst.GetFolder(ACTApp.FolderType.ACT7Bin))
        End If

        ACTEinst = Nothing
    End Sub

    ''' <summary>
    ''' Adds only non-empty paths of folders that exist. Double backslashes are collapsed and a
    ''' trailing backslash is removed, so the resolver's "{0}\{1}.dll" pattern produces a single
    ''' separator.
    ''' </summary>
    Private Sub AddExtraResolveFolder(ByVal sCurrentFolderName As String)
        Dim l_Count As Integer

        If (sCurrentFolderName.Length > 0) AndAlso (Directory.Exists(sCurrentFolderName) = True) Then
            sCurrentFolderName = sCurrentFolderName.Replace("\\", "\")
            If CStr(sCurrentFolderName.Chars(sCurrentFolderName.Length - 1)) = "\" Then
                sCurrentFolderName = sCurrentFolderName.Substring(0, sCurrentFolderName.Length - 1)
            End If

            If m_aExtraResolveFolders Is Nothing Then
                l_Count = 1
                ReDim m_aExtraResolveFolders(l_Count - 1)
            Else
                ' The array grows by one element per call. With 2 entries, l_Count=2, ReDim
                ' Preserve gives indexes 0..2, l_Count becomes 3, and the folder is stored at
                ' index 2.
                l_Count = m_aExtraResolveFolders.Length
                ReDim Preserve m_aExtraResolveFolders(l_Count)
                l_Count += 1
            End If
            m_aExtraResolveFolders(l_Count - 1) = sCurrentFolderName
        End If

    End Sub

    ''' <summary>
    ''' Runs when a normal load fails. It takes the simple name before the first comma (for example
    ''' "Lib, Version=..." gives "Lib") and loads "Lib.dll" from the first folder that has it,
    ''' ignoring version and key. Returning Nothing lets the load fail as usual.
    ''' </summary>
    Private Function MainDomain_AssemblyResolve(ByVal sender As Object, ByVal args As System.ResolveEventArgs) As System.Reflection.Assembly Handles MainDomain.AssemblyResolve
        Dim sAssemblyName As String
        Dim i As Integer
        Dim sFileName As String
        Dim sCurrentFolderName As String

        sAssemblyName = args.Name.Split(","c)(0)

        If m_aExtraResolveFolders Is Nothing Then Return Nothing
        For i = 0 To m_aExtraResolveFolders.Length - 1
            sCurrentFolderName = m_aExtraResolveFolders(i)
            ' An empty entry ends the search and the handler returns Nothing.
            If sCurrentFolderName.Length = 0 Then
                Exit Function
            Else
                '// Search for assembly exact name
                sFileName = String.Format("{0}\{1}.dll", sCurrentFolderName, sAssemblyName)
                If File.Exists(sFileName) = True Then
                    Return Assembly.LoadFile(sFileName)
                End If
            End If
        Next i

        Return Nothing
    End Function

    Sub CultureTest()
        Dim ct As New CultureManager
        ct.DoTest()
    End Sub

    Public Function GetInstalledCulture() As CultureInfo
        Dim strInstalledCulture As String
        Dim LocalCulture As CultureInfo

        ' The current UI culture is the default. It is replaced only when the registry value is
        ' one of the listed English or German spellings.
        LocalCulture = Thread.CurrentThread.CurrentUICulture

        ' This first read only checks whether the value exists. Registry.GetValue returns Nothing
        ' when the key is missing.
        If Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Jalnelia-Solsanor\ACTOptimum\Install", "Culture", String.Empty) Is Nothing Then
            strInstalledCulture = String.Empty
        Else
            strInstalledCulture = Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Jalnelia-Solsanor\ACTOptimum\Install", "Culture", String.Empty).ToString
        End If

        If Not String.IsNullOrEmpty(strInstalledCulture) Then
            ' Regional and spelled-out forms map to the neutral cultures "en" and "de". Any other
            ' value keeps the default culture.
            Select Case strInstalledCulture.ToLower
                Case "en", "en-us", "en-uk", "english", "en-ie"
                    LocalCulture = New CultureInfo("en")

                Case "de", "de-at", "de-ch", "de-de", "deutsch", "german"
                    LocalCulture = New CultureInfo("de")

            End Select
        End If

        Return LocalCulture
    End Function

    <STAThread()> _
    Public Sub Main(ByVal Args() As String)
        ' Assigning the WithEvents field attaches MainDomain_AssemblyResolve, so assemblies from
        ' the extra folders can be found by later loads.
        MainDomain = AppDomain.CurrentDomain
        InitExtraResolveFolders()
        ' The culture is set before the form is created, so the form and the resource texts load
        ' in that language.
        Thread.CurrentThread.CurrentUICulture = GetInstalledCulture()
        Dim frmS As New FormStatus(Args)
        Application.Run(frmS)
    End Sub
End Module

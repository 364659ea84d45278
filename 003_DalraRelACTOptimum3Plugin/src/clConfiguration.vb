' Keeps the plugin's settings and saves them to and loads them from an XML file. Load rebuilds an
' instance from the file, or returns the constructor defaults when the file does not exist. Save
' writes the current instance back, creating the parent folder first. The constructor fills in the
' five add-on configuration objects, six add-on enable and role entries, and the settings form
' size. checkConfigs lets the browser tab configuration repair itself and resets it if that fails.
Imports System.IO
Imports System.Xml.Serialization

<Serializable()> Public Class clConfiguration

    Public conf_AutoNum As AutoNum2.clConfigAutoNum2
    Public conf_SchnellSuche As SchnellSuche5.clConfigSchnellSuche5
    Public conf_BrowserTab As BrowserTab.clConfigBrowserTab
    Public conf_ACTReplace As ACTReplace2.clConfigACTReplace2
    Public conf_ACTRemote As ACTRemote.clConfigACTRemote

    Public asSchnellSuche As clAddonSettings
    Public asAutoNum As clAddonSettings
    Public asACTPlus As clAddonSettings
    Public asBrowserTab As clAddonSettings
    Public asACTReplace As clAddonSettings
    Public asACTRemote As clAddonSettings

    Public ConfigFormWidth As Integer
    Public ConfigFormHeight As Integer

    Public Sub Save(ByVal sPath As String)
        Dim Directory As DirectoryInfo
        Dim sw As StreamWriter = Nothing
        Try
            Directory = IO.Directory.GetParent(sPath)
            If Not Directory.Exists Then
                Directory.Create()
            End If

            Dim xSer As New XmlSerializer(GetType(clConfiguration))
            sw = New StreamWriter(sPath)
            xSer.Serialize(sw, Me)
        Catch ex As Exception
            ' Any failure, from creating the folder to serializing, is rethrown with the path in
            ' the message and the cause as InnerException.
            Throw New Exception("Die Konfigurations Datei '" & sPath & "' konnte nicht gespeichert werden.", ex)
        Finally
            If sw IsNot Nothing Then
                sw.Close()
            End If
        End Try
    End Sub

    Public Shared Function Load(ByVal sPath As String) As clConfiguration
        Dim sr As StreamReader = Nothing
        Try

            ' A missing file is not an error; the caller gets the defaults from the constructor.
            If File.Exists(sPath) Then

                Dim xSer As New XmlSerializer(GetType(clConfiguration))
                sr = New StreamReader(sPath)
                ' XmlSerializer runs the parameterless constructor before reading, so elements
                ' absent from the file keep their constructor defaults.
                Dim configOpt As clConfiguration = CType(xSer.Deserialize(sr), clConfiguration)
                Return configOpt

            Else
                Return New clConfiguration
            End If
        Catch ex As Exception
            Throw New Exception("Die Konfigurationsdatei '" & sPath & "' konnte nicht geladen werden.", ex)
        Finally
            ' The reader is closed here even when the Try block has already returned.
            If sr IsNot Nothing Then
                sr.Close()
            End If
        End Try
    End Function


    Public Sub New()

        conf_AutoNum = New AutoNum2.clConfigAutoNum2
        conf_SchnellSuche = New SchnellSuche5.clConfigSchnellSuche5
        conf_BrowserTab = New BrowserTab.clConfigBrowserTab
        conf_ACTReplace = New ACTReplace2.clConfigACTReplace2
        conf_ACTRemote = New ACTRemote.clConfigACTRemote

        asSchnellSuche = New clAddonSettings
        ' Default roles needed to change each add-on; every add-on starts disabled through the
        ' clAddonSettings constructor.
        asSchnellSuche.changeRole = clRoles.enmRoles.Browse
        asAutoNum = New clAddonSettings
        asAutoNum.changeRole = clRoles.enmRoles.Standard
        asACTPlus = New clAddonSettings
        asACTPlus.changeRole = clRoles.enmRoles.Browse
        asBrowserTab = New clAddonSettings
        asBrowserTab.changeRole = clRoles.enmRoles.Standard
        asACTRemote = New clAddonSettings
        asACTRemote.changeRole = clRoles.enmRoles.Browse
        asACTReplace = New clAddonSettings
        asACTReplace.changeRole = clRoles.enmRoles.Manager

        ConfigFormWidth = 534
        ConfigFormHeight = 584

    End Sub


    Public Function checkConfigs() As Boolean

        checkConfigs = True
        ' If the browser tab settings cannot be repaired, they are replaced with defaults and
        ' False is returned; otherwise the result stays True.
        If Not conf_BrowserTab.repairSettings Then
            conf_BrowserTab = New BrowserTab.clConfigBrowserTab()
            checkConfigs = False
        End If


    End Function

    <Serializable()> Public Class clAddonSettings
        Public enabled As Boolean
        ''' <summary>
        ''' Holds a clRoles.enmRoles value as a plain Integer.
        ''' </summary>
        Public changeRole As Integer

        Public Sub New()
            enabled = False
            changeRole = clRoles.enmRoles.Standard
        End Sub

    End Class

    <Serializable()> Public Class clMenuSettings
        Public ShortcutKeys() As System.Windows.Forms.Keys
    End Class

    <Serializable()> Public Class clHistory
        ''' <summary>
        ''' Index 0 is the newest entry.
        ''' </summary>
        Public History(9) As String '10 Einträge

        Public Sub New()

        End Sub

        Public Sub AddHistory(ByVal sText As String)
            'Ist der Eintrag bereits vorhanden?
            Dim nIndex As Integer = 0
            ' The scan stops at a matching entry or at the last slot, so a new text pushes out the
            ' oldest entry. Adding "c" to {"a","b","c",…} gives nIndex = 2 and ends as
            ' {"c","a","b",…}.
            Do Until History(nIndex) = sText Or nIndex = History.Length - 1
                nIndex += 1
            Loop

            ' Entries are shifted from the bottom up so that each one is copied before it is
            ' overwritten.
            For i As Integer = nIndex - 1 To 0 Step -1
                History(i + 1) = History(i)
            Next
            History(0) = sText
        End Sub
    End Class

End Class

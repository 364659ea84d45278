Option Strict On

Imports System.IO
Imports Microsoft.Win32
Imports System.Xml

Module ModMain

#Region "Delarations"

  'Optionszeichen
  Private Const cOptionMarker As String = "/"
  Private Const cStringOptionApplicationPath As String = "f"
  Private Const cStringOptionUninstallConfigFile As String = "r"

  'Ressource-Manager
  Private m_Res As Res

#End Region

#Region "Enumerationen"

  ''' <summary>
  ''' The member order matters because SetCLRVersionForApplication compares with &gt;= CLR4_0.
  ''' </summary>
  Public Enum enmCLRVersion
    CLR1_1
    CLR2_0
    CLR4_0
  End Enum

#End Region

#Region "Main"

  ''' <summary>
  ''' Hauptfunktion
  ''' </summary>
  ''' <param name="Args"></param>
  ''' <returns></returns>
  ''' <remarks>
  ''' Aufrufbeispiel:
  ''' DotNetCheck /f "Anwendungspfad"
  ''' </remarks>
  <STAThread()> _
  Function Main(ByVal Args() As String) As Integer

    ' --- Resourcen erstellen ---
    m_Res = New Res("DotNetCheck.DotNetCheck")

    ' ### Abarbeitung starten ... ###
    Dim iReturnCode As Integer
    iReturnCode = 0
    DumpTitle()

    DumpMsg(String.Empty)
    If (Args.Length = 0) Then
      DumpInfo(Args)
      DumpEnter()
    Else

      ' ### falls Aufruf mit Erstellen einer App.config, ... ###
      Dim sAppOption As String
      Try
        sAppOption = GetStringOption(Args, cStringOptionApplicationPath)
      Catch ex As Exception
        DumpError(ex.Message)
        iReturnCode = 1
        Return iReturnCode
      End Try

      ' Without a value for /f only the usage is shown, and the return code stays 0.
      If (sAppOption.Length = 0) Then
        DumpInfo(Args)
        DumpEnter()
      ElseIf (OptionExist(Args, cStringOptionUninstallConfigFile) = True) Then

        ' --- Aufruf mit Löschen der Config ---

        Dim sRemoveOption As String
        sRemoveOption = GetStringOption(Args, cStringOptionUninstallConfigFile)
        ' Only "all" (any case) deletes the config file. Any other value shows the usage and
        ' returns 0.
        If (String.Compare(sRemoveOption, "all", True) = 0) Then
          iReturnCode = RemoveConfigFile(sAppOption)
        Else
          DumpInfo(Args)
          DumpEnter()
        End If
      Else

        ' --- Aufruf mit Setzen der Config ---

        'Ermittlung, welche Version von Microsoft .Net Framework benötigt wird
        Dim sACTFolder As String = ""
        sACTFolder = getACTInstallationFolder()
        If (Directory.Exists(sACTFolder) = False) Then
          DumpError(m_Res.GetText(Res.Text.ErrNoACTInstallationFolder))
          iReturnCode = 1
        Else
          DumpMsg(m_Res.GetText(Res.Text.MsgACTInstallPath, sACTFolder))

          Dim sVersion As String = ""
          sVersion = getActVersion(sACTFolder)
          If (sVersion.Length = 0) Then

            DumpError(m_Res.GetText(Res.Text.ErrNoACTApplicationVersion, sACTFolder))
            iReturnCode = 1
          Else
            DumpMsg(m_Res.GetText(Res.Text.MsgACTVersion, sVersion))

            'Aussagen:
            ' - ACT ab Version 9 setzt .Net Framework 2.0 voraus
            If (compareVersion(sVersion, "9") = -1) Then

              ' - ACT erst ab Version 15 kann mit .Net Framework 4.0 betrieben werden
              If (compareVersion(sVersion, "15") = -1) Then
                iReturnCode = SetCLRVersionForApplication(sAppOption, enmCLRVersion.CLR4_0)
              Else

                ' - Allerdings läuft ACT ab Version 9 bis Version 14 nicht mit .Net Framework 4.0
                '   Deshalb kann das .Net Framework 2.0 nicht durch das 40 ersetzt sondern nur erweitert werden
                iReturnCode = SetCLRVersionForApplication(sAppOption, enmCLRVersion.CLR2_0)
              End If
            Else

              ' - alle anderen Versionen laufen mit .Net Framework 1.1
              iReturnCode = SetCLRVersionForApplication(sAppOption, enmCLRVersion.CLR1_1)
            End If
          End If
        End If
      End If
    End If

    ' Errors have already paused in DumpError, so only a successful run pauses here before
    ' exiting.
    If (iReturnCode = 0) Then
      System.Threading.Thread.Sleep(1000)
    End If

    ' ### Ergebnis ausgeben und Abarbeitung beenden... ###
    Return iReturnCode

  End Function

#End Region

#Region "CmdLine-Argument Analyse-Funktionen"

  Private Function GetStringOption(ByVal Args() As String, ByVal OptionChar As String) As String

    'StringOption auswerten
    For i As Integer = 0 To Args.Length - 1
      ' An option must be exactly two characters and start with "/"; the letter is matched
      ' case-insensitively.
      If (Args(i).IndexOf(cOptionMarker) = 0) Then
        If (Args(i).Length = 2) Then
          Dim sOptionchar As String
          sOptionchar = Args(i)(1)
          If (sOptionchar.ToLower = OptionChar.ToLower) Then
            ' The next argument is returned as the value, even if it is another option. A trailing
            ' option without a value counts as missing and yields an empty string.
            If (i < Args.Length - 1) Then
              Dim sOptionString As String
              sOptionString = Args(i + 1)
              Return sOptionString
            End If
          End If
        End If
      End If
    Next
    Return String.Empty

  End Function

  Private Function OptionExist(ByVal Args() As String, ByVal OptionChar As String) As Boolean

    For i As Integer = 0 To Args.Length - 1
      If (Args(i).IndexOf(cOptionMarker) = 0) Then
        If (Args(i).Length = 2) Then
          Dim sOptionchar As String
          sOptionchar = Args(i)(1)
          If (sOptionchar.ToLower = OptionChar.ToLower) Then
            Return True
          End If
        End If
      End If
    Next
    Return False

  End Function

#End Region

#Region "Anzeige-Funktionen"

  Private Sub DumpMsg(ByVal MessageText As String)
    Console.WriteLine()
    Console.WriteLine(MessageText)
  End Sub

  Private Sub DumpError(ByVal ErrorText As String)
    Console.WriteLine()
    ' After the message it waits 1 s, then another 3 s in DumpEnter. No key press is read.
    Console.WriteLine(m_Res.GetText(Res.Text.WordError) & ": {0}", ErrorText)
    Console.WriteLine()
    System.Threading.Thread.Sleep(1000)

    DumpEnter()
  End Sub

  Private Sub DumpTitle()
    Console.WriteLine()
    Console.WriteLine("DotNetCheck © 2007-2013 by DalraRel")
    System.Threading.Thread.Sleep(500)
  End Sub

  Private Sub DumpInfo(ByVal Args() As String)

    Console.Write("Command: DotNetCheck ")
    ' Command() returns the raw argument string of the process.
    Console.WriteLine(Command())
    Console.WriteLine(String.Empty)

    Console.WriteLine("Example: DotNetCheck /F ""ApplicationPath"" [/R ALL]")

  End Sub

  ''' <summary>
  ''' Prints dots for 6 × 500 ms = 3 s instead of waiting for input.
  ''' </summary>
  Private Sub DumpEnter()
    Console.WriteLine(String.Empty)
    Console.Write("Wait.")
    For i As Integer = 1 To 6
      Console.Write(".")
      System.Threading.Thread.Sleep(500)
    Next

  End Sub

#End Region

#Region "Hilfsfunktionen"

  ''' <summary>
  ''' Funktion entfernt die App.config einer übergebenen Anwendung
  ''' </summary>
  ''' <param name="sExeFile"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function RemoveConfigFile(ByVal sExeFile As String) As Integer

    Dim iResult As Integer

    Dim sConfigFile As String
    ' The config file name is the full executable path plus ".config". For example,
    ' "C:\App\Tool.exe" becomes "C:\App\Tool.exe.config".
    sConfigFile = sExeFile & ".config"
    ' A missing config file counts as an error (code 1), not as already removed.
    If (File.Exists(sConfigFile) = False) Then

      DumpError(m_Res.GetText(Res.Text.ErrFileNotFound, sConfigFile))
      iResult = 1
    Else

      DumpMsg(m_Res.GetText(Res.Text.MsgFileExist, sConfigFile))

      'Config-Datei löschen
      Try
        File.Delete(sConfigFile)
      Catch ex As Exception
        DumpError(ex.Message)
        iResult = 1
        Return iResult
      End Try

      DumpMsg(m_Res.GetText(Res.Text.MsgConfigFileRemoved, sConfigFile))

      System.Threading.Thread.Sleep(1000)
      iResult = 0
    End If

    Return iResult

  End Function

  ''' <summary>
  ''' Funktion stellt in der *.config der Anwendung eine CLR-Versionsnummer zu dieser Anwendung ein.
  ''' </summary>
  ''' <param name="sFileApplication">Anwendungsdatei, für die die .Net-Version eingestellt werden soll</param>
  ''' <param name="CLRVersion">CLR-Version, die zur Anwendung gehört</param>
  ''' <returns>0 = ok bzw. 1 = Fehler</returns>
  ''' <remarks>
  ''' ACT ab Version 9 unterstützt die Versionen .Net 1.1, 2.0 und 4.0
  ''' </remarks>
  Private Function SetCLRVersionForApplication(ByVal sFileApplication As String, _
                                               ByVal CLRVersion As enmCLRVersion) As Integer

    ' The application file itself must exist, even though only its .config is written.
    If (File.Exists(sFileApplication) = False) Then
      DumpError(m_Res.GetText(Res.Text.ErrFileNotFound, sFileApplication))
      Return 1
    Else

      Dim sFileConfig As String = sFileApplication & ".config"
      Dim xmlConfig As New XmlDocument
      Dim xmlParentNode As XmlNode = Nothing

      'Config anpassen
      If (File.Exists(sFileConfig) = True) Then

        'Configurationsdatei laden
        Try
          ' An unreadable or invalid config aborts with code 1 and nothing is written.
          xmlConfig.Load(sFileConfig)
        Catch ex As Exception
          DumpError(m_Res.GetText(Res.Text.ErrLoadFile, sFileConfig))
          Return 1
        End Try
      Else

        'Configurationsdatei neu anlegen und Grundgerüst erzeugen:
        ' <configuration></configuration>
        xmlConfig = New XmlDocument
        xmlParentNode = xmlConfig.CreateElement("configuration")
        xmlConfig.AppendChild(xmlParentNode)
      End If

      'Node "configuration/startup/supportedRuntime" suchen oder erzeugen:
      ' <configuration>
      '   <startup useLegacyV2RuntimeActivationPolicy="true">
      '     <supportedRuntime version="v4.0"/>
      '   </startup>
      ' </configuration>

      '<supportedRuntime>-Knoten suchen:
      'Config-XML-Tag "/configuration/startup/supportedRuntime" suchen
      Dim xmlFindNode As XmlNode
      ' Only the first supportedRuntime element is found and changed; any further ones stay as
      ' they are.
      xmlFindNode = xmlConfig.SelectSingleNode("configuration/startup/supportedRuntime")
      If (xmlFindNode Is Nothing) = True Then

        'supportedRuntime-Knoten nicht gefunden

        '<startup>-Knoten suchen (oder erzeugen):
        'Config-XML-Tag "/configuration/startup" suchen
        Dim xmlAttribute As XmlAttribute
        xmlFindNode = xmlConfig.SelectSingleNode("configuration/startup")
        If (xmlFindNode Is Nothing) = True Then
          'Fehlenden Node "startup" anlegen
          xmlFindNode = xmlConfig.CreateElement("startup")

          'Attribut "useLegacyV2RuntimeActivationPolicy" anhängen:
          ' <startup useLegacyV2RuntimeActivationPolicy="true">
          If (CLRVersion >= enmCLRVersion.CLR4_0) Then
            xmlAttribute = xmlConfig.CreateAttribute("useLegacyV2RuntimeActivationPolicy")
            xmlAttribute.Value = "true"
            xmlFindNode.Attributes.Append(xmlAttribute)
          End If

          'an XML-Datei anhängen
          If (xmlParentNode Is Nothing) Then
            ' A loaded file did not set xmlParentNode, so the root is looked up here; for a new
            ' document it is the element created above.
            xmlParentNode = xmlConfig.SelectSingleNode("configuration")
          End If
          xmlParentNode.AppendChild(xmlFindNode)
        End If

        'Node "supportedRuntime" anlegen und anfügen:
        ' <supportedRuntime>
        xmlParentNode = xmlFindNode
        xmlFindNode = xmlConfig.CreateElement("supportedRuntime")

        'Node "supportedRuntime" an XML-Datei anhängen
        xmlParentNode.AppendChild(xmlFindNode)
      End If

      'Attribut "version" für Knoten "supportedRuntime" einstellen oder anlegen:
      ' <supportedRuntime version="v1.1.4322" />
      Dim xmlAttributVersion As XmlAttribute
      xmlAttributVersion = xmlFindNode.Attributes("version")
      If (xmlAttributVersion Is Nothing) = True Then

        'Attribut anlegen und anhängen
        xmlAttributVersion = xmlConfig.CreateAttribute("version")
        xmlFindNode.Attributes.Append(xmlAttributVersion)
      End If

      'Wert einstellen
      Dim sVersion As String = ""
      Select Case CLRVersion
        Case enmCLRVersion.CLR1_1 : sVersion = "v1.1.4322"
        Case enmCLRVersion.CLR2_0 : sVersion = "v2.0.50727"
        Case enmCLRVersion.CLR4_0 : sVersion = "v4.0"
      End Select
      DumpMsg(m_Res.GetText(Res.Text.MsgNETCLRVersion, sFileConfig, sVersion))
      System.Threading.Thread.Sleep(1000)

      ' A newly created attribute starts empty, so a new config file is always written. An
      ' existing file that already holds this version is left untouched.
      If (xmlAttributVersion.Value = sVersion) = False Then
        xmlAttributVersion.Value = sVersion

        'Configurationsdatei speichern
        Try
          xmlConfig.Save(sFileConfig)
        Catch ex As Exception
          DumpError(m_Res.GetText(Res.Text.ErrSaveFile, sFileConfig) & vbCrLf & ex.Message)
          Return 1
        End Try
      End If
    End If

    'Alles ok:
    Return 0
  End Function

  Private Function getACTInstallationFolder() As String

    'Pfad feststellen, wo ACT! installiert ist
    Dim oRegKey As RegistryKey
    Dim sRegKeyPath As String = "SOFTWARE\ACT\Install"
    Dim sRegValueName As String = "InstallPath"
    ' Returns "" if the key or the value is missing. Main then fails on Directory.Exists.
    oRegKey = Registry.LocalMachine.OpenSubKey(sRegKeyPath)
    If (oRegKey Is Nothing = False) Then
      'übergebene Registry war korrekt geöffnet worden und nicht Nothing
      Dim sInstallPath As String = CType(oRegKey.GetValue(sRegValueName, ""), String)
      oRegKey.Close()
      Return sInstallPath
    End If

    Return ""

  End Function

  Private Function getActVersion(ByVal sActPath As String) As String

    ' The path is joined by plain concatenation, so it needs a trailing backslash.
    If (Not sActPath.EndsWith("\")) Then
      sActPath = sActPath & "\"
    End If

    ' The executables are checked in this order and the first one found supplies the version.
    If (File.Exists(sActPath & "Act7.exe") = True) Then
      Return FileVersionInfo.GetVersionInfo(sActPath & "Act7.exe").FileVersion
    ElseIf (File.Exists(sActPath & "Act8.exe") = True) Then
      Return FileVersionInfo.GetVersionInfo(sActPath & "Act8.exe").FileVersion
    ElseIf (File.Exists(sActPath & "ActSage.exe") = True) Then
      Return FileVersionInfo.GetVersionInfo(sActPath & "ActSage.exe").FileVersion
    Else
      Return ""
    End If

  End Function

  ''' <summary>
  ''' Returns -1 if sVersion1 is higher, 1 if sVersion2 is higher, 0 if equal, and -127 if a part
  ''' within the shorter length is not numeric. Only the first min(length) parts are compared
  ''' numerically; then the longer version wins. Example: "15.0.1" against "15" gives -1, and "8.0"
  ''' against "9" gives 1.
  ''' </summary>
  Private Function compareVersion(ByVal sVersion1 As String, ByVal sVersion2 As String) As Integer

    Dim arrVersionNo1() As String = sVersion1.Split(New Char() {"."c})
    Dim arrVersionNo2() As String = sVersion2.Split(New Char() {"."c})
    Dim j As Integer
    Dim iTmp As Integer
    Dim iMaxIndex As Integer
    If (arrVersionNo1.GetLength(0) < arrVersionNo2.GetLength(0)) Then
      iMaxIndex = arrVersionNo1.GetLength(0) - 1
    Else
      iMaxIndex = arrVersionNo2.GetLength(0) - 1
    End If

    For i As Integer = 0 To iMaxIndex

      If (IsNumeric(arrVersionNo1(i)) And IsNumeric(arrVersionNo2(i))) Then

        iTmp = (CType(arrVersionNo2(i), System.Int32) - CType((arrVersionNo1(i)), System.Int32))

        'Vergleich..
        ' kleiner = OldVersion < NewVersion (-1)
        If (iTmp < 0) Then
          Return -1
          ' größer = OldVersion > NewVersion (1)
        ElseIf (iTmp > 0) Then
          Return 1
        End If
      Else
        Return -127
      End If
    Next

    'Alle verglichenen Werte sind identisch...

    'Unterschiedliche Länge der Versionsnummern vergleichen...
    j = arrVersionNo2.GetLength(0) - arrVersionNo1.GetLength(0)
    ' kleiner = OldVersion < NewVersion (-1)
    If (j < 0) Then
      Return -1
      ' größer = OldVersion > NewVersion (1)
    ElseIf (j > 0) Then
      Return 1
      ' identisch = OldVersion = NewVersion (0)
    ElseIf (j = 0) Then
      Return 0
    End If

  End Function

#End Region

End Module

''' <summary>
''' Looks up localized strings from a ResourceManager, using the name of a Text enum member as the
''' key. XStr fetches the raw text, and GetText formats it with the caller's arguments. A failed
''' lookup shows a message box and yields the placeholder "ResourceText(key)", so callers still get
''' printable text.
''' </summary>
Public Class Res

#Region "Resourcen"

  Private m_ResMan As Resources.ResourceManager

#End Region

#Region "Resourcen-Enumerationen"

  ''' <summary>
  ''' Each member's name, via ToString, is the resource key, so renaming a member needs a matching
  ''' resource entry.
  ''' </summary>
  Public Enum Text
    WordError

    FoldernamePlugins
    ErrFileNotFound
    ErrLoadFile
    ErrSaveFile
    ErrNoACTInstallationFolder
    ErrNoACTApplicationVersion
    ErrNoACTPluginFolder
    ErrACTApplicationIsRunning
    ErrCopyPluginFile
    ErrRemovePluginFile
    MsgFileAlreadyRemoved
    MsgPressEnter
    MsgFileInstalled
    MsgInstallingPlugin
    MsgRemovingPlugin
    MsgFileRemoved
    MsgACTInstallPath
    MsgACTVersion
    MsgNETCLRVersion
    MsgFileExist
    MsgConfigFileRemoved
  End Enum

  Public Enum enmResBitmap
    Leer
  End Enum

  Public Enum enmResIcon
    icoMSLogo
    icoPlugin
  End Enum

#End Region

#Region "Konstruktoren / Destruktoren"

  Public Sub New(ByVal ResName As String)
    ' The base name is resolved against the assembly that holds this object's runtime type.
    m_ResMan = New Resources.ResourceManager(ResName, Me.GetType.Assembly)

  End Sub

#End Region

#Region "Resourcen-Ausgabefunktion(en)"

  Public Function GetText(ByVal ResText As Text, ByVal ParamArray arg() As String) As String
    Dim sReturnVal As String

    Dim sResTxt As String
    sResTxt = XStr(ResText)

    Try
      ' Each placeholder {n} in the resource text takes arg(n); with no arguments, the text is
      ' returned as stored.
      sReturnVal = String.Format(sResTxt, arg)
    Catch ex As System.Exception
      MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & Environment.NewLine & Environment.NewLine & ex.ToString)
      Exit Try
    End Try

    Return sReturnVal
  End Function

#End Region

#Region "Resourcen-Verwaltung"

  Private Function XStr(ByVal ResText As Text) As String
    Dim sKey As String
    sKey = ResText.ToString
    Try
      ' A missing key makes GetObject return Nothing, so ToString throws and the catch below
      ' supplies the placeholder.
      Return m_ResMan.GetObject(sKey).ToString
    Catch ex As System.Exception
      MsgBox("Fehler bei ResourceText '" & sKey & "'." & Environment.NewLine & ex.ToString())
      Return "ResourceText(" & sKey & ")"
    End Try

  End Function

#End Region

End Class

' Looks up localized texts, icons and bitmaps in one resource set, using each enum member's name
' as the resource key. GetText fetches the string through XStr and fills its {n} placeholders with
' the given arguments. GetIcon and GetBitmap read an object and cast it to the image type. Every
' failure shows a message box instead of throwing, so callers always get on with a fallback text
' or Nothing.
Imports System.Resources

Public Class GlobalRes
  ' Klasse zur Bereitstellung von länderabhängigen
  ' Strings, Bitmaps und Icons
  Dim m_ResMan As ResourceManager

  ' Hier folgen die Enumerationen für die Resourcendaten.
  ' Dabei muß genau auf die Reihenfolge geachtet werden.

  Enum Bitmap
    Leer
  End Enum

  Enum Icon
    Leer
  End Enum

  ''' <summary>
  ''' Keys come from the member names through ToString, so a member's name must match the key in the
  ''' resource file exactly.
  ''' </summary>
  Enum Text
    State_Unknown
    State_NewOutgoing
    State_NewIncoming
    State_Connected
    State_Disconnected
    State_OnHold
    Call_NoResult
    Call_Attempted
    Call_Completed
    Call_Received
    Call_Ignored
    Call_Answer
    Call_Drop
    Call_Hold
    Call_Unhold
    Direction_Unknown
    Direction_Incoming
    Direction_Outgoing
    [Call]
    Unknown
    PleaseStartACTFirst
    PleaseOpenACTDatabase
    ACTRecordDatabaseIsNotCurrentDatabase
    ShouldTryShowACTRecord
    ShouldTryCreateHistory
    CreateACTHistory
    BeforeActivateTAPISelectTAPIDevice
    NoDatatSourceForSearchCacheDefined
    DoYouWantToAddDataSources
    PleaseRestartTipTap2
    ACTHistoryAlreadyCreated
    GettingCurrentACTContact
    DeletingItems
    Copyright
    StartingProgram
    dnNumber
    dnDate
    dnDuration
    dnDirection
    dnStatus
    dnAddress
    dnCountry
    dnRegion
    dnName
    dnExtra
    dnNote
    dnIsProtocolled
    dnField
    dnSource
    txtComment
    txtCopyright
    txtInfoAbout
    txtLicenseNumber
    txtLicenseRunsUntil
    txtLicenseType
    txtRegistrationCode
    txtRemainingDuration
    txtRemainingExecutions
    txtSystemNumber
    txtVersion
    txtInstallationIsCurrentVersion
    txtANewerVersionExists
    txtOpenWebPageToDownloadNewerVersion
    txtNoNewerVersionFound
    txtTheValueWasCopiedInTheClipboard
    txtExternalCommand
    txtUnknownCommand
    ACTOpeningDatabase
  End Enum

  Public Sub New(ByVal ResName As String)
    ' The base name is searched in the assembly that holds this class; lookups without a culture
    ' use the current UI culture.
    m_ResMan = New ResourceManager(ResName, Me.GetType.Assembly)
  End Sub

  Public Function GetText(ByVal ResText As Text, ByVal ParamArray arg() As String) As String
    ' TextRessource ermitteln
    Dim sResText As String
    Dim sText As String
    ' XStr never throws. For a missing key it returns "ResourceText(key)", which has no braces, so
    ' the following Format call leaves it unchanged.
    sResText = XStr(ResText)
    Try
      ' A format error, such as "{1}" with one argument, is shown as a message, and the function
      ' then returns the unformatted text.
      sText = String.Format(sResText, arg)
    Catch ex As Exception
      MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & System.Environment.NewLine & System.Environment.NewLine & ex.ToString)
      sText = sResText
    End Try
    Return sText
  End Function

  Public Function GetIcon(ByVal ResIcon As Icon) As System.Drawing.Icon
    Dim sResName As String
    sResName = ResIcon.ToString
    Try
      ' A missing key or an object of another type ends in the Catch. The function then falls off
      ' its end and returns Nothing.
      Return CType(m_ResMan.GetObject(sResName), Drawing.Icon)
    Catch ex As Exception
      MsgBox("Fehler bei ResourceIcon '" & sResName & "'." & System.Environment.NewLine & System.Environment.NewLine & ex.ToString)
    End Try
  End Function

  Public Function GetBitmap(ByVal ResIcon As Icon) As System.Drawing.Bitmap
    Dim RS As String
    RS = ResIcon.ToString
    Try
      Return CType(m_ResMan.GetObject(RS), Drawing.Bitmap)
    Catch ex As Exception
      MsgBox("Fehler bei ResourceBitmap '" & RS & "'." & System.Environment.NewLine & System.Environment.NewLine & ex.ToString)
    End Try
  End Function

  Private Function XStr(ByVal ResText As Text) As String
    Dim sKey As String
    sKey = ResText.ToString
    Try
      ' GetObject yields Nothing for an unknown key, so ToString throws here and the Catch
      ' supplies the placeholder.
      Return m_ResMan.GetObject(sKey).ToString
    Catch ex As Exception
      MsgBox("Fehler bei ResourceText '" & sKey & "'." & System.Environment.NewLine & ex.ToString)
      Return "ResourceText(" & sKey & ")"
    End Try
  End Function

End Class

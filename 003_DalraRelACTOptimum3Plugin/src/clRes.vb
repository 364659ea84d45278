''' <summary>
''' Loads texts, icons and bitmaps through one ResourceManager for each resource kind, and each
''' kind's keys come from its own enum. The constructor builds the managers in the order of
''' sResType, so enmResType values index m_ResMan directly and the two lists must stay aligned. Each
''' GetText function fetches its text through the XStr overload for its enum type and then fills
''' placeholders with String.Format; GetIcon and GetBitmap fetch objects directly. Lookup failures
''' are shown to the user in a message box instead of being thrown, and callers get a placeholder
''' text or Nothing.
''' </summary>
Public Class clRes

   ''' <summary>
   ''' Each entry is the last part of one resource base name, and its position must equal the
   ''' matching enmResType value.
   ''' </summary>
   Public sResType() As String = {"TextURN", "TextMenu", "TextToolTip", "TextMsg", "TextConst", "TextText", "Icon", "Bitmap"}
   Private m_ResMan() As Resources.ResourceManager
   ''' <summary>
   ''' The values index m_ResMan, so this order must match sResType. For example, Icon is 6 and
   ''' selects the manager built from sResType(6) = "Icon".
   ''' </summary>
   Public Enum enmResType
      TextURN
      TextMenu
      TextToolTip
      TextMsg
      TextConst
      TextText
      Icon
      Bitmap
   End Enum

   ' TextURN ==================================
   Public Enum enmResTextURN
      ''' <summary>
      ''' In this enum and the ones below, member names are turned into resource keys with ToString.
      ''' Renaming a member therefore needs the same key renamed in that kind's resources, or the
      ''' lookup falls back to the placeholder text.
      ''' </summary>
      ACTEditMenu
      ACTGroupMenu
      ACTHelpMenu
      ACTLookupMenu
      ACTToolsMenu
      MSAbout
      MSAboutPlugin
      MSAutoNumPlugin
      MSAutoNumPluginConfig
      MSAutoNumPluginStarten
      MSSchnellSuchePlugin
      MSACTOptimumAbout
      MSACTOptimumConfig
      MSACTReplacePlugin
   End Enum

   ' TextMenu ==================================
   Public Enum enmResTextMenu
''' <summary>
''' Several names also appear in other enums. Each one is looked up only in its own kind's
''' resources, so equal names do not clash.
''' </summary>
MSAbout
MSSchnellSuchePlugin
SearchNotSelectedGroups
GetContactsCompany
SearchSelectedGroups
SearchNotSelectedCompanies
SearchSelectedCompanies
GetContactsGroup
MSAutoNumPluginConfig
MSAutoNumPlugin
MSAutoNumPluginStarten
MSAboutPlugin
MSACTOptimumAbout
MSACTOptimumConfig
MSACTReplace
End Enum

   ' TextToolTip ================================
   Public Enum enmResTextToolTip
      MSAboutPlugin
      MSSchnellSuchePlugin
      MSAbout
      MSAutoNumPluginConfig
      MSAutoNumPlugin
      MSAutoNumPluginStarten
      MSACTOptimumAbout
      MSACTOptimumConfig
      MSACTReplace
   End Enum

   ' TextMsg ====================================
   Public Enum enmResTextMsg
''' <summary>
''' Texts for message boxes. Any {n} placeholders are filled from the arg values passed to
''' GetTextMsg.
''' </summary>
MinEinFeld
NichtsGefunden
KonfigurationNichtGespeichert
KonfigurationNichtGeladen
DemoHinweisACTPlus
KeineRechte
DemoHinweisAutoNum
ZuWenigStellen
FeldAuswaehlen
DemoAbbruchAutoNum
DemoHinweisSchnellSuche
     FalschSortiert
BTErrorFieldUnknown
BTErrorS
BTErrorP
ARDisabled
DemoHinweisACTOptimum
DemoHinweisBrowserTab
DemoHinweisACTRemote
ListeNichtGeladen
ACTReplaceField
ACTReplaceSuchbegriff
ACTReplaceSuchbereich
ACTReplaceSeparator
DemoAbbruchACTReplace
DemoHinweisACTReplace
MsgKeineRemoteInitialisierung
ACTRemotePortRange
ACTPlusNotPhysicalField
ACTReplacePlatzhalter
End Enum

   ' TextConst ================================
   Public Enum enmResTextConst
      constGroupListView
      constCompanyListView
      constFieldCompanyName
      constFieldGroupName
   End Enum

   ' TextText ===================================
   Public Enum enmResTextText
TextNichtRegistriert
     Text_of_
     TextContactS
     TextContactP
     TextContactList
     TextGroupS
     TextGroupP
     TextGroupList
     TextCompanyS
     TextCompanyP
     TextCompanyList
     infoSchnellSuche
     infoAutoNum
     infoACTPlus
     infoBrowserTab
infoACTRemote
     infoACTReplace
     TextProgramS
     TextFieldKindS
     TextFieldS
     TextSiteLoading
     TextAddress
     BrowserTabDemoLabel
   End Enum

   ' Icon ========================================
   Public Enum enmResIcon
     icoACTOptimum
     icoACTPlus
     icoAutoNum2
     icoMSLogo
     icoSchnellsuche5
icoACTReplace
   End Enum

   ' Image ========================================
   Public Enum enmResBitmap
      ''' <summary>
      ''' This is the only key GetBitmap can request.
      ''' </summary>
      Leer
   End Enum

#Region "New"

   Public Sub New(ByVal ResName As String)
      Dim i As Integer
      Dim sRes As String
      Dim sType As String
      ' UBound gives the last index, so m_ResMan gets exactly one slot for each of the eight names
      ' in sResType, indices 0 to 7.
      ReDim m_ResMan(UBound(sResType))
      For i = 0 To UBound(m_ResMan)
         ' Object.ToString gives the full type name. Cutting it at ".clRes" leaves the
         ' namespace, so "DalraRel.ACTOptimum3.Plugin.clRes" with ResName "Res" gives base names
         ' such as "DalraRel.ACTOptimum3.Plugin.Res.TextMenu".
         sRes = MyBase.ToString.Substring(0, MyBase.ToString.IndexOf(".clRes"))
         sType = sResType(i)
         ' A ResourceManager does not read anything until its first lookup. A wrong base name
         ' therefore shows up only later, as an exception caught in XStr, GetIcon or GetBitmap.
         m_ResMan(i) = New Resources.ResourceManager(sRes & "." & ResName & "." & sType, MyBase.GetType().Assembly)
      Next
   End Sub

#End Region

#Region "Public"

   ''' <summary>
   ''' All GetText functions work alike. A missing key shows a message and yields the text
   ''' "ResourceText(key)". If the text has more placeholders than arg supplies, String.Format
   ''' throws; the user sees a message and the function returns the unformatted text.
   ''' </summary>
   Public Function GetTextURN(ByVal ResText As enmResTextURN, ByVal ParamArray arg() As String) As String
      ' The enum type of ResText decides at compile time which XStr overload runs, and so which
      ' manager is searched.
      Dim sResText As String = XStr(ResText)
      Try
         ' With no arg values, the text comes back unchanged unless it contains braces. A literal
         ' brace in a resource text must be written twice, or Format throws and the Catch below
         ' takes over.
         Return (String.Format(sResText, arg))
      Catch ex As Exception
         ' For a missing key, XStr has already shown one message and returned "ResourceText(key)".
         ' That text has no braces, so it formats without a second message.
         MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & ControlChars.NewLine & ControlChars.NewLine & ex.ToString)
         Return sResText
      End Try
   End Function

   Public Function GetTextMenu(ByVal ResText As enmResTextMenu, ByVal ParamArray arg() As String) As String
      Dim sResText As String = XStr(ResText)
      Try
         Return (String.Format(sResText, arg))
      Catch ex As Exception
         MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & ControlChars.NewLine & ControlChars.NewLine & ex.ToString)
         Return sResText
      End Try
   End Function

   Public Function GetTextToolTip(ByVal ResText As enmResTextToolTip, ByVal ParamArray arg() As String) As String
      Dim sResText As String = XStr(ResText)
      Try
         Return (String.Format(sResText, arg))
      Catch ex As Exception
         MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & ControlChars.NewLine & ControlChars.NewLine & ex.ToString)
         Return sResText
      End Try
   End Function

   Public Function GetTextMsg(ByVal ResText As enmResTextMsg, ByVal ParamArray arg() As String) As String
      Dim sResText As String = XStr(ResText)
      Try
         Return (String.Format(sResText, arg))
      Catch ex As Exception
         MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & ControlChars.NewLine & ControlChars.NewLine & ex.ToString)
         Return sResText
      End Try
   End Function

   Public Function GetTextConst(ByVal ResText As enmResTextConst, ByVal ParamArray arg() As String) As String
      Dim sResText As String = XStr(ResText)
      Try
         Return (String.Format(sResText, arg))
      Catch ex As Exception
         MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & ControlChars.NewLine & ControlChars.NewLine & ex.ToString)
         Return sResText
      End Try
   End Function

   Public Function GetTextText(ByVal ResText As enmResTextText, ByVal ParamArray arg() As String) As String
      Dim sResText As String = XStr(ResText)
      Try
         Return (String.Format(sResText, arg))
      Catch ex As Exception
         MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & ControlChars.NewLine & ControlChars.NewLine & ex.ToString)
         Return sResText
      End Try
   End Function

   Public Function GetIcon(ByVal ResIcon As enmResIcon) As Drawing.Icon
      Dim sResIcon As String = ResIcon.ToString
      Try
         ' A missing key makes GetObject return Nothing, and CType passes that through without an
         ' exception, so the caller gets Nothing and sees no message. After a caught exception the
         ' function also ends without a Return and yields Nothing.
         Return CType(m_ResMan(enmResType.Icon).GetObject(sResIcon), Drawing.Icon)
      Catch ex As Exception
         MsgBox("Fehler bei ResourceIcon '" & sResIcon & "'." & ControlChars.NewLine & ControlChars.NewLine & ex.ToString)
      End Try
   End Function

   Public Function GetBitmap(ByVal ResBitmap As enmResBitmap) As Drawing.Bitmap
      Dim sResBitmap As String = ResBitmap.ToString
      Try
         ' This behaves like GetIcon: a missing key or a caught exception both leave the caller
         ' with Nothing.
         Return CType(m_ResMan(enmResType.Bitmap).GetObject(sResBitmap), Drawing.Bitmap)
      Catch ex As Exception
         MsgBox("Fehler bei ResourceBitmap '" & sResBitmap & "'." & ControlChars.NewLine & ControlChars.NewLine & ex.ToString)
      End Try
   End Function

#End Region

#Region "Private"

   Private Function XStr(ByVal ResText As enmResTextURN) As String
      Dim sResText As String = ResText.ToString
      Try
         ' GetObject returns Nothing for an unknown key, so ToString throws and the Catch supplies
         ' the placeholder. The same path handles a resource file that cannot be found for this
         ' base name.
         Return (m_ResMan(enmResType.TextURN).GetObject(sResText).ToString)
      Catch ex As Exception
         MsgBox("Fehler bei ResourceText '" & sResText & "'." & ControlChars.NewLine & ex.ToString)
         Return "ResourceText(" & sResText & ")"
      End Try
   End Function

   Private Function XStr(ByVal ResText As enmResTextMenu) As String
      Dim sResText As String = ResText.ToString
      Try
         Return (m_ResMan(enmResType.TextMenu).GetObject(sResText).ToString)
      Catch ex As Exception
         MsgBox("Fehler bei ResourceText '" & sResText & "'." & ControlChars.NewLine & ex.ToString)
         Return "ResourceText(" & sResText & ")"
      End Try
   End Function

   Private Function XStr(ByVal ResText As enmResTextToolTip) As String
      Dim sResText As String = ResText.ToString
      Try
         Return (m_ResMan(enmResType.TextToolTip).GetObject(sResText).ToString)
      Catch ex As Exception
         MsgBox("Fehler bei ResourceText '" & sResText & "'." & ControlChars.NewLine & ex.ToString)
         Return "ResourceText(" & sResText & ")"
      End Try
   End Function

   Private Function XStr(ByVal ResText As enmResTextMsg) As String
      Dim sResText As String = ResText.ToString
      Try
         Return (m_ResMan(enmResType.TextMsg).GetObject(sResText).ToString)
      Catch ex As Exception
         MsgBox("Fehler bei ResourceText '" & sResText & "'." & ControlChars.NewLine & ex.ToString)
         Return "ResourceText(" & sResText & ")"
      End Try
   End Function

   Private Function XStr(ByVal ResText As enmResTextConst) As String
      Dim sResText As String = ResText.ToString
      Try
         Return (m_ResMan(enmResType.TextConst).GetObject(sResText).ToString)
      Catch ex As Exception
         MsgBox("Fehler bei ResourceText '" & sResText & "'." & ControlChars.NewLine & ex.ToString)
         Return "ResourceText(" & sResText & ")"
      End Try
   End Function

   Private Function XStr(ByVal ResText As enmResTextText) As String
      Dim sResText As String = ResText.ToString
      Try
         Return (m_ResMan(enmResType.TextText).GetObject(sResText).ToString)
      Catch ex As Exception
         MsgBox("Fehler bei ResourceText '" & sResText & "'." & ControlChars.NewLine & ex.ToString)
         Return "ResourceText(" & sResText & ")"
      End Try
   End Function

#End Region

End Class

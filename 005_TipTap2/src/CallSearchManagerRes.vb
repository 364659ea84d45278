' Looks up localized texts, icons and bitmaps from a resource set bound in the constructor, using
' enum member names as resource keys. GetText gets the raw text through XStr and fills its
' {0}-style placeholders with the given arguments. Each lookup shows a message box on failure
' instead of throwing, and returns a fallback value or Nothing.
Imports System.Reflection
Imports System.Resources
Imports System.Environment
Imports System.Drawing

Public Class CallSearchManagerRes

#Region "Declarations"

  Dim m_ResMan As ResourceManager

#End Region


  Public Enum Text
    CantGetACTData
    ErrorWhileGettingACTData
    ErrorWhileSettingFilterForSearchCache
    BadEnumerationValueInField
  End Enum

  Public Enum Icon
    Leer
  End Enum

  Public Enum Bitmap
    Leer
  End Enum

#Region "Constructors"

  Public Sub New(ByVal ResName As String)
    MyBase.New()
    ' The resource set is searched in the assembly that holds this class, under the base name
    ' passed in; every lookup below goes through this manager.
    m_ResMan = New ResourceManager(ResName, MyBase.GetType.Assembly)
  End Sub

#End Region


  Public Function GetText(ByVal ResText As CallSearchManagerRes.Text, ByVal ParamArray arg() As String) As String
    Dim sResourceText As String
    Dim sFormatedText As String

    sResourceText = XStr(ResText)
    Try
      ' Formatieren des Strings
      sFormatedText = String.Format(sResourceText, arg)

    Catch exp As Exception
      MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & NewLine & NewLine & exp.ToString())
      ' With too few arguments for the placeholders, for example "{0} in {1}" with one argument,
      ' String.Format throws, so the unformatted text is returned instead.
      sFormatedText = sResourceText
    End Try

    Return sFormatedText
  End Function

  Public Function GetIcon(ByVal ResIcon As CallSearchManagerRes.Icon) As System.Drawing.Icon
    Dim sResourceName As String
    Dim oResIcon As System.Drawing.Icon

    sResourceName = ResIcon.ToString
    Try
      oResIcon = CType(m_ResMan.GetObject(sResourceName), System.Drawing.Icon)
    Catch exp As Exception
      MsgBox("Fehler bei ResourceIcon '" & sResourceName & "'." & NewLine & NewLine & exp.ToString())
    End Try
    Return oResIcon
  End Function

  Public Function GetBitmap(ByVal ResIcon As CallSearchManagerRes.Icon) As System.Drawing.Bitmap
    Dim sResourceName As String
    Dim oResBitmap As System.Drawing.Bitmap

    sResourceName = ResIcon.ToString
    Try
      oResBitmap = CType(m_ResMan.GetObject(sResourceName), System.Drawing.Bitmap)
    Catch exp As Exception
      MsgBox("Fehler bei ResourceBitmap '" & sResourceName & "'." & NewLine & NewLine & exp.ToString())
    End Try
    Return oResBitmap
  End Function


  Private Function XStr(ByVal ResText As CallSearchManagerRes.Text) As String
    Dim sResourceName As String
    Dim sResourceText As String

    ' The enum member name is the resource key, so Text.CantGetACTData looks up the entry named
    ' CantGetACTData.
    sResourceName = ResText.ToString
    Try
      sResourceText = m_ResMan.GetObject(sResourceName).ToString
    Catch exp As Exception
      MsgBox("Fehler bei ResourceText '" & sResourceName & "'." & NewLine & exp.ToString())
      ' A missing key makes GetObject return Nothing, and ToString then throws, so the caller gets
      ' a visible marker such as ResourceText(CantGetACTData) instead.
      sResourceText = "ResourceText(" & sResourceName & ")"
    End Try
    Return sResourceText
  End Function

End Class

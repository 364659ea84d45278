Imports Microsoft.VisualBasic.CompilerServices

Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Xml
Imports System.Xml.Serialization
Namespace Configuration
''' <summary>
''' This formular is used to edit the application settings of TipTap.
''' Include: TAPI-Configuration, SpeedDial contacts
''' </summary>
Partial Public Class FormConfiguration
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' This procedure checks the number of DataSources and disables the "Add"-Button if
  ''' nor more DataSources are allowed. 
  ''' </summary>
  Private Sub CheckDataSourceCount()
    ' Add is disabled only once the list holds more than 10 entries. At exactly 10 it stays
    ' enabled, so one more can be added.
    If Me.lvDataSources.Items.Count > 10 Then
      Me.cmdAddDataSource.Enabled = False
    Else
      Me.cmdAddDataSource.Enabled = True
    End If
  End Sub

  ''' <summary>
  ''' This procedure resizes the columns to the best width displaying the data
  ''' in the listview on this formular.
  ''' </summary>
  Private Sub AutoSizeListViewColumns()
    Dim iColumnCounter As Int32
    Dim iItemCounter As Int32

    With Me.lvDataSources
      For iColumnCounter = 0 To .Columns.Count - 1
        For iItemCounter = 0 To .Items.Count - 1
          Try
            ' A column is auto-sized as soon as one item's text is longer than its header. Columns
            ' whose header is longer than every item keep their current width.
            If .Items.Item(iItemCounter).SubItems(iColumnCounter).Text.Length > .Columns.Item(iColumnCounter).Text.Length Then
              ' A width of -1 makes the ListView size the column to its longest item.
              .Columns.Item(iColumnCounter).Width = -1
              Exit For
            End If
          Catch ex As Exception
          End Try
        Next
      Next
    End With
  End Sub

  Private Sub cmdOpenLogFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpenLogFile.Click
    Dim oStartInfo As New System.Diagnostics.ProcessStartInfo

    With oStartInfo
      .FileName = "Notepad.exe"
      .Arguments = g_Tapi.LogFile
      .WindowStyle = ProcessWindowStyle.Normal
      ' An empty log file path shows a message, and Notepad is never started.
      If .Arguments.Length = 0 Then
        MsgBox(m_Res.GetText(TipTapConfigurationRes.Text.CantFindLogFile))
        Exit Sub
      End If
    End With
    System.Diagnostics.Process.Start(oStartInfo)
  End Sub

  Private Sub cmdDeleteLogFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeleteLogFile.Click
    Dim sLogFile As String = g_Tapi.LogFile

    If sLogFile.Length > 0 Then
      Try
        ' File.Delete does not throw when the file is already gone, so the "deleted" message also
        ' appears in that case.
        System.IO.File.Delete(sLogFile)
        MsgBox(m_Res.GetText(TipTapConfigurationRes.Text.LogFileDeleted))
      Catch ex As Exception
        MsgBox(ex.Message)
      End Try
    Else
      MsgBox(m_Res.GetText(TipTapConfigurationRes.Text.CantFindLogFile))
    End If
  End Sub

  Private Sub ckRemoveOldCalls_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckRemoveOldCalls.CheckedChanged
    Me.cbxRemoveOldCalls.Enabled = Me.ckRemoveOldCalls.Checked
  End Sub

  Private Sub cmdShowTAPIInfos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShowTAPIInfos.Click
    g_Tapi.ShowInfos(Me.cbxTAPIDevice.Text)
    ' Failures from ShowInfos are reported through HasAnError and ErrorMessage, not as exceptions.
    If g_Tapi.HasAnError Then
      MsgBox(g_Tapi.ErrorMessage)
    End If
  End Sub

  Private Sub ckPopupPopupOnOutgoingCalls_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckPopupPopupOnOutgoingCalls.CheckedChanged
    ' Both popup handlers use the same expression, so the automatic option stays enabled while
    ' either popup box is checked.
    Me.ckPopupShowInACTAutomatic.Enabled = Me.ckPopupPopupOnOutgoingCalls.Checked Or Me.ckPopupPopupOnIncomingCall.Checked
  End Sub

  Private Sub ckPopupPopupOnIncomingCall_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckPopupPopupOnIncomingCall.CheckedChanged
    Me.ckPopupShowInACTAutomatic.Enabled = Me.ckPopupPopupOnOutgoingCalls.Checked Or Me.ckPopupPopupOnIncomingCall.Checked
  End Sub

  Private Sub ckUseOwnDialSettings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckUseOwnDialSettings.CheckedChanged
    Me.lbDialPrefix.Enabled = Me.ckUseOwnDialSettings.Checked
    Me.txbDialPrefix.Enabled = Me.ckUseOwnDialSettings.Checked
  End Sub

End Class

''' <summary>
''' This class contains the whole configuration od TipTap.
''' </summary>
Public Class TipTapConfiguration

  ''' <summary>
  ''' XmlSerializer writes these public fields as XML elements. Renaming one stops existing files
  ''' from loading its value.
  ''' </summary>
  Public Tapi As Settings.TAPI
  Public FormTipTap As Settings.FormTipTap
  Public FormPopup As Settings.FormPopup
  Public ACTSQL As Settings.ACTSQL
  Public LVCallHistory As Settings.ListView
  Public DataSourceList As Settings.DataSourceList
  Public ACTRemote As Settings.ACTRemote
  Public SpeedDialList As Settings.SpeedDialList

  ''' <summary>
  ''' This must match the base name of the embedded resource file, or every text lookup falls back
  ''' to its placeholder.
  ''' </summary>
  Private Const cResourceName As String = "TipTap2.Configuration.TipTapConfiguration"

  ''' <summary>
  ''' This sub serializes and saves the configuration of TipTap.
  ''' </summary>
  ''' <param name="sPath">This is the path of the configuration file.</param>
  Public Sub Save(ByVal sPath As String)
    Dim oResource As TipTapConfigurationRes = Nothing
    Dim oFile As System.IO.StreamWriter = Nothing

    Try
      oResource = New TipTapConfigurationRes(cResourceName)
      ' Create also builds any missing parent directories.
      Dim oDirectory As System.IO.DirectoryInfo = System.IO.Directory.GetParent(sPath)
      If oDirectory.Exists = False Then
        ' Create all directories
        oDirectory.Create()
      End If

      Dim oSerializer As System.Xml.Serialization.XmlSerializer
      oSerializer = New XmlSerializer(GetType(TipTapConfiguration))
      ' The writer replaces an existing file rather than appending to it.
      oFile = New System.IO.StreamWriter(sPath)
      oSerializer.Serialize(oFile, Me)
    Catch ex As System.Exception
      ' Errors are shown to the user and not rethrown, so callers cannot tell whether the save
      ' succeeded.
      MsgBox(oResource.GetText(TipTapConfigurationRes.Text.CantSaveConfiguration, sPath) & ControlChars.NewLine & ex.ToString, MsgBoxStyle.Information)
    Finally
      ' The writer is closed after success and after failure, so the file handle is always
      ' released.
      If oFile IsNot Nothing Then
        oFile.Close()
      End If
    End Try
  End Sub

  ''' <summary>
  ''' This shared function loads the TipTap configuration.
  ''' </summary>
  ''' <param name="sPath">Filename where the configuration is be saved.</param>
  ''' <returns>If the configuration was successfully loaded the function will returns
  ''' the configuration. In an error case it returns a new configuration.</returns>
  Public Shared Function Load(ByVal sPath As String) As TipTapConfiguration
    Dim oResource As TipTapConfigurationRes = Nothing
    Dim oFile As System.IO.StreamReader = Nothing

    Try
      oResource = New TipTapConfigurationRes(cResourceName)
      ' A missing file silently gives the defaults from New. Only read or parse errors show a
      ' message.
      If System.IO.File.Exists(sPath) = False Then
        Return New TipTapConfiguration
      End If

      Dim oSerializer As System.Xml.Serialization.XmlSerializer
      oSerializer = New XmlSerializer(GetType(TipTapConfiguration))
      oFile = New System.IO.StreamReader(sPath)
      Return CType(oSerializer.Deserialize(oFile), TipTapConfiguration)
    Catch ex As System.Exception
      MsgBox(oResource.GetText(TipTapConfigurationRes.Text.CantLoadConfiguration, sPath) & ControlChars.NewLine & ex.Message, MsgBoxStyle.Information)
      ' Any load failure also gives the defaults, so Load never returns Nothing.
      Return New TipTapConfiguration
    Finally
      If oFile IsNot Nothing Then
        oFile.Close()
      End If
    End Try
  End Function

  ''' <summary>
  ''' Standard New
  ''' </summary>
  Public Sub New()
    ' XmlSerializer runs this constructor before filling fields from the file. Sections missing
    ' from an older file keep these defaults.
    MyBase.New()
    Me.Tapi = New Settings.TAPI
    Me.FormTipTap = New Settings.FormTipTap
    Me.ACTSQL = New Settings.ACTSQL
    Me.LVCallHistory = New Settings.ListView
    Me.FormPopup = New Settings.FormPopup
    Me.DataSourceList = New Settings.DataSourceList
    Me.ACTRemote = New Settings.ACTRemote
    Me.SpeedDialList = New Settings.SpeedDialList
  End Sub

  ''' <summary>
  '''   Check that all the columns are shown in the 'LVCallHistory'
  '''   If application has any new columns, then they are added at end of list
  '''   and displayed.  This saves both having to reset the columns or
  '''   manually bring them in.
  ''' </summary>
  Public Sub CheckColumns()
    Dim bAlreadyThere As Boolean
    Dim oCallHistoryItem As New CallHistoryItem
    Dim oProperty As PropertyInfo

    With Me.LVCallHistory
      For Each oProperty In oCallHistoryItem.GetType.GetProperties
        Dim oAttribute As AttributeDataMapping = GetAttributeDataMappingFromProperty(oProperty)
        ' Properties without the attribute get a default AttributeDataMapping.
        If oAttribute.IsDisplay = True Then
          bAlreadyThere = False
          For Each column As Settings.ColumnItem In .Columns
            ' Columns are matched by property name only. Existing columns keep their order and
            ' visibility, and columns for removed properties stay in the list.
            If column.Name = oProperty.Name Then
              bAlreadyThere = True
              Exit For
            End If
          Next

          If bAlreadyThere = False Then
            ' New columns go to the end and are visible.
            Me.LVCallHistory.Columns.Add( _
              New Settings.ColumnItem(oProperty.Name, Translate(oAttribute.DisplayName), True))
          End If
        End If
      Next
    End With
  End Sub

  ''' <summary>
  ''' This function returns to the named property the relevant Attribute
  ''' </summary>
  Private Function GetAttributeDataMappingFromProperty(ByVal oProperty As PropertyInfo) As AttributeDataMapping
    ' Only attributes declared directly on the property are found, not inherited ones.
    Dim vAttributes As Object() = oProperty.GetCustomAttributes(GetType(AttributeDataMapping), False)
    If vAttributes.Length > 0 Then
      ' Es sollte nur ein Attribute gefunden werden
      Return CType(vAttributes(0), AttributeDataMapping)
    Else
      Return New AttributeDataMapping
    End If

  End Function

End Class

''' <summary>
''' Class for reading from TipTapConfiguration resource
''' </summary>
Public Class TipTapConfigurationRes

#Region " Enum Definitions "

  Public Enum Icon
    Leer
  End Enum

  Public Enum Bitmap
    Leer
  End Enum

  ' Hier werden die Strings eingetragen

  Public Enum Text
    ''' <summary>
    ''' Each member's name is used as the resource key, so renaming a member means renaming its
    ''' resource entry too.
    ''' </summary>
    CantLoadConfiguration
    CantSaveConfiguration
    DataSourceAlreadyExist
    LogFileDeleted
    CantFindLogFile
    txtOneDay
    txt7Days
    txt4Weeks
    txtRemoveAll
  End Enum

#End Region

  Private m_ResMan As System.Resources.ResourceManager

  Public Sub New(ByVal ResName As String)
    m_ResMan = New System.Resources.ResourceManager(ResName, Me.GetType.Assembly)
  End Sub

  Public Function GetText(ByVal ResText As Text, ByVal ParamArray arg() As String) As String
    Dim sResText As String = Me.XStr(ResText)

    Try
      ' If formatting fails, a message is shown and the function returns the unformatted text.
      GetText = String.Format(sResText, arg)
    Catch ex As System.Exception
      MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & System.Environment.NewLine & System.Environment.NewLine & ex.ToString)
      GetText = sResText
    End Try
  End Function

  Public Function GetIcon(ByVal ResIcon As Icon) As System.Drawing.Icon
    Dim sIcon As String = ResIcon.ToString

    Try
      GetIcon = CType(m_ResMan.GetObject(sIcon), System.Drawing.Icon)
    Catch ex As System.Exception
      MsgBox("Fehler bei ResourceIcon '" & sIcon & "'." & System.Environment.NewLine & System.Environment.NewLine & ex.ToString)
    End Try
  End Function

  Public Function GetBitmap(ByVal ResIcon As Icon) As System.Drawing.Bitmap
    Dim sBitmap As String = ResIcon.ToString

    Try
      GetBitmap = CType(m_ResMan.GetObject(sBitmap), System.Drawing.Bitmap)
    Catch ex As System.Exception
      MsgBox("Fehler bei ResourceBitmap '" & sBitmap & "'." & System.Environment.NewLine & System.Environment.NewLine & ex.ToString)
    End Try
  End Function

  Private Function XStr(ByVal ResText As Text) As String
    Dim sKey As String = ResText.ToString

    Try
      ' A missing key gives Nothing from GetObject. ToString then throws, and the placeholder
      ' below is returned instead.
      XStr = m_ResMan.GetObject(sKey).ToString
    Catch ex As System.Exception
      MsgBox("Fehler bei ResourceText '" & sKey & "'." & System.Environment.NewLine & ex.ToString)
      ' Callers still get readable text that names the missing key.
      XStr = "ResourceText(" & sKey & ")"
    End Try
  End Function

End Class

End Namespace

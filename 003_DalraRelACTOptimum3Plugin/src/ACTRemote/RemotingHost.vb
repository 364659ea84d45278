Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp
Imports Microsoft.Win32
Imports Act.UI
Imports Act.Framework
Imports Act.Framework.MutableEntities
Imports Act.Shared
Imports System.Runtime.Serialization.Formatters
Imports DalraRel.ACTRemote

Namespace ACTRemote

Public Class RemotingHost

  Inherits BaseErrorMessage

#Region "Konstanten"
  Const sRegKeyBasis As String = "SOFTWARE\DalraRel\Remoting"
  Const sRegValueRemotingURL As String = "RemotingURL"

#End Region 'Konstanten

#Region "Membervariablen"
  Private m_sRemotingName As String = ""
  Private m_sRemotingURL As String = ""
  Private m_oServerChannel As TcpServerChannel = Nothing
  Private m_sServerChannelName As String = ""
  Private m_sRemotingServerObjectName As String = ""
  Private m_oRemotingObject As Remote.ACTApp = Nothing
  Private m_oRemotingObjectRef As ObjRef = Nothing

#End Region 'Membervariablen

#Region "Konstruktoren"
  Sub New()

  End Sub

  Sub New(ByVal RemotingName As String _
          , ByVal RemotingObject As Remote.ACTApp)

    Me.New()
    m_sRemotingName = RemotingName
    m_oRemotingObject = RemotingObject
    m_sRemotingServerObjectName = String.Format("{0}_{1}", m_sRemotingName, FilteredUsername())
    m_sServerChannelName = String.Format("ServerChannel_{0}_{1}", m_sRemotingName, FilteredUsername())

  End Sub

#End Region 'Konstruktoren

#Region "Methoden"
  Public Sub Activate(ByVal lPortNumber As Integer)

    If m_sRemotingName <> "" AndAlso m_oRemotingObject IsNot Nothing Then

      ClearError()

      Dim oServerProv As New BinaryServerFormatterSinkProvider()
      oServerProv.TypeFilterLevel = TypeFilterLevel.Low

      Try
        'Erst einmal den ServerChannel für das Remoting erstellen
        m_oServerChannel = New TcpServerChannel(m_sServerChannelName, lPortNumber, oServerProv)
      Catch ex As Exception
        'Die Methode SetError hat Sicherheitsnetzabfragen. Der übergebene Wert
        'wird nur in [Me.MessageText] übernommen, wenn [Me.ErrorOccured] = False
        SetError(String.Format("Es ist ein Fehler beim Erstellen des TcpServerChannels für das Remoting-Objekt von '{0}' aufgetreten.", m_sRemotingName) & vbCrLf & vbCrLf & ex.Message)
        GoTo RemotingObjectCloseup
      End Try

      Try
        'Den erstellten ServerChannel für das Remoting registrieren
        ChannelServices.RegisterChannel(m_oServerChannel)
      Catch ex As Exception
        'Die Methode SetError hat Sicherheitsnetzabfragen. Der übergebene Wert
        'wird nur in [Me.MessageText] übernommen, wenn [Me.ErrorOccured] = False
        SetError(String.Format("Es ist ein Fehler beim Registrieren des TcpServerChannels für das Remoting-Objekt von '{0}' aufgetreten.", m_sRemotingName) & vbCrLf & vbCrLf & ex.Message)
        GoTo RemotingObjectCloseup
      End Try

      Try
        'Objekt-Referenz für Marshaling und somit Verfügbarkeit dieses hier
        'erstellten Objektes aus anderer Instanz heraus
        m_oRemotingObjectRef = RemotingServices.Marshal(m_oRemotingObject, m_sRemotingServerObjectName)
      Catch ex As Exception
        'Die Methode SetError hat Sicherheitsnetzabfragen. Der übergebene Wert
        'wird nur in [Me.MessageText] übernommen, wenn [Me.ErrorOccured] = False
        SetError(String.Format("Es ist ein Fehler beim Marshaling für das Remoting-Objekt von '{0}' aufgetreten.", m_sRemotingName) & vbCrLf & vbCrLf & ex.Message)
        GoTo RemotingObjectCloseup
      End Try

      'Die URL für dieses Remoting basteln
      m_sRemotingURL = String.Format("{0}/{1}", m_oServerChannel.GetChannelUri, m_sRemotingServerObjectName)
      SetRemotingURLInRegistry()

      Return

    End If

RemotingObjectCloseup:

    If m_oRemotingObjectRef IsNot Nothing Then
      RemotingServices.Disconnect(m_oRemotingObject)
      m_oRemotingObjectRef = Nothing
    End If

    If m_oServerChannel IsNot Nothing Then
      If ChannelServices.GetChannel(m_sServerChannelName) IsNot Nothing Then
        Try
          ChannelServices.UnregisterChannel(m_oServerChannel)
        Catch ex As Exception
        End Try
      End If
      m_oServerChannel = Nothing
    End If

  End Sub

  Public Sub Deactivate()

    If Me.IsActive Then

      If m_oRemotingObjectRef IsNot Nothing Then
        RemotingServices.Disconnect(m_oRemotingObject)
        m_oRemotingObjectRef = Nothing
      End If

      If m_oServerChannel IsNot Nothing Then
        If ChannelServices.GetChannel(m_sServerChannelName) IsNot Nothing Then
          ChannelServices.UnregisterChannel(m_oServerChannel)
        End If
        m_oServerChannel = Nothing
      End If

    End If

  End Sub

  Private Sub SetRemotingURLInRegistry()

    Dim oRegKey As RegistryKey
    Dim sRegKey As String = String.Format("{0}\{1}", sRegKeyBasis, m_sRemotingName)

    Try
      oRegKey = Registry.CurrentUser.CreateSubKey(sRegKey)
      oRegKey.SetValue(sRegValueRemotingURL, m_sRemotingURL)
      oRegKey.Close()
    Catch ex As Exception
      'Die Methode SetError hat Sicherheitsnetzabfragen. Der übergebene Wert
      'wird nur in [Me.MessageText] übernommen, wenn [Me.ErrorOccured] = False
      SetError(String.Format("Es konnte nicht der Wert '{0}' in der Registry unter 'HKCU\{1}\{2}' gesetzt werden.", m_sRemotingURL, sRegKey, sRegValueRemotingURL) & vbCrLf & vbCrLf & ex.Message)
    End Try


  End Sub

  Private Function FilteredUsername() As String
    Dim sAllowed As String = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
    Dim sResult As String = ""
    For i As Integer = 0 To Environment.UserName.Length - 1
      If sAllowed.IndexOf(Environment.UserName.Chars(i)) >= 0 Then
        sResult &= Environment.UserName.Chars(i)
      End If
    Next
    Return sResult
  End Function

#End Region 'Methoden

#Region "Properties"
  Public ReadOnly Property IsActive() As Boolean
    Get

      If m_sRemotingName.Length = 0 Then
        Return False
      End If

      If m_sServerChannelName.Length = 0 Then
        Return False
      End If

      'Wenn das zu remotende Objekt nicht da ist, war das Hosten auch nicht aktiv
      If m_oRemotingObject Is Nothing Then
        Return False
      End If

      'Wenn kein ServerChannel vorhanden ist, war das Hosten auch nicht aktiv
      If m_oServerChannel Is Nothing Then
        Return False
      End If

      'Nach [m_oServerChannel] ggf. auch noch vom [ChannelServices] aktiv
      'die Abfrage stellen, ob dieser auch da ist, bevor wir ihn unterstellen
      If ChannelServices.GetChannel(m_sServerChannelName) Is Nothing Then
        Return False
      End If

      'Sicher ist sicher ;-)
      If RemotingServices.GetObjectUri(m_oRemotingObject).Length = 0 Then
        Return False
      End If

      'Objekt-Referenz für Marshaling
      If m_oRemotingObjectRef Is Nothing Then
        Return False
      End If

      'Ansonsten lief es wohl, denken wir uns mal und sagen ja
      Return True

    End Get
  End Property


  Public ReadOnly Property URL() As String
    Get
      Return m_sRemotingURL
    End Get
  End Property


  Public ReadOnly Property Name() As String
    Get
      Return m_sRemotingName
    End Get
  End Property


  Public ReadOnly Property ServerChannelInfo() As String
    Get

      Dim sResult As String = ""

      If Me.IsActive Then

        sResult &= "ServerChannel" & vbCrLf
        sResult &= "Name: " & m_oServerChannel.ChannelName & vbCrLf
        sResult &= "Data: " & m_oServerChannel.ChannelData.ToString & vbCrLf
        sResult &= "Priority: " & m_oServerChannel.ChannelPriority.ToString & vbCrLf
        sResult &= "Uri: " & m_oServerChannel.GetChannelUri & vbCrLf

        For Each oUrl As String In m_oServerChannel.GetUrlsForUri(m_oServerChannel.GetChannelUri)
          sResult &= "Url: " & oUrl & vbCrLf
        Next

      End If

      Return sResult

    End Get
  End Property


#End Region 'Properties


  Public Function GetRemotingURL() As String
    Dim oRegKey As RegistryKey
    Dim sRegKey As String = String.Format("{0}\{1}", sRegKeyBasis, m_sRemotingName)
    oRegKey = Registry.CurrentUser.OpenSubKey(sRegKey)
    If Not oRegKey Is Nothing Then
      Dim sValue As String = oRegKey.GetValue(sRegValueRemotingURL, "")
      oRegKey.Close()
      Return sValue
    Else
      Return ""
    End If

  End Function

End Class

End Namespace

' Wraps a separately running desktop application and a .NET Remoting object that exposes its
' state, so callers can check the installation, find and raise its window, read its server,
' database and view, show contact, company and group lists, record history and read history type
' settings. Most public members first call CreateRemotingObject, which builds the proxy once and
' caches it in m_oACTApp for all later calls. Errors are mostly reported through SetError from
' BaseErrorMessage, with an empty string, -1, False or Nothing as the return value. The process
' lookup tries WMI with an owner check first and falls back to the plain process list.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Diagnostics
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Management

Public Class ACTApplication
    Inherits BaseErrorMessage

    'Resource dll for messages
    Private m_Res As ACTApplicationRes

    Private m_sACTSQLInstanceName As String
    ''' <summary>
    ''' Cached remoting proxy. It is Nothing until CreateRemotingObject succeeds, and it is reset to
    ''' Nothing when the probe call fails, so the next call tries to build it again.
    ''' </summary>
    Private m_oACTApp As DalraRel.ACTRemote.Remote.ACTApp
    ''' <summary>
    ''' When non-empty, this value overrides the registry lookup in GetRemotingURL.
    ''' </summary>
    Private m_sRemotingURL As String

    Private Const cACTSQLInstanceName As String = "ACT7"

    ''' <summary>
    ''' WQL condition inserted into the Win32_Process query in GetProcessID.
    ''' </summary>
    Private Const cACTProcessQueryCondition As String = "Name = ""act7.exe"" or Name = ""act8.exe"" or Name = ""act!.exe"" or Name = ""actsage.exe"""
    ''' <summary>
    ''' GetProcessIDSimple searches this comma-separated list with a case-insensitive substring
    ''' test, so it should name the same executables as cACTProcessQueryCondition.
    ''' </summary>
    Private Const cACTProcessNameList As String = "act7.exe,act8.exe,act!.exe,actsage.exe"

    Private Const cACTInstallationRegKey As String = "SOFTWARE\ACT\Install"
    Private Const cACTInstallationRegValue As String = "InstallPath"
    ''' <summary>
    ''' IsInstalled accepts the registry folder only when this file is present inside it.
    ''' </summary>
    Private Const cACTInstallationSampleFile As String = "act.ui.dll"

    Private Const cACTRemoteServerName As String = "ACTOptimum.ACTRemote"
    ''' <summary>
    ''' {0} receives the remoting name. For cACTRemoteServerName the key becomes
    ''' SOFTWARE\DalraRel\Remoting\ACTOptimum.ACTRemote under the current user hive.
    ''' </summary>
    Private Const cACTRemoteRegistryKeyRemoteHostURL As String = "SOFTWARE\DalraRel\Remoting\{0}"
    Private Const cACTRemoteRegistryValueRemoteHostURL As String = "RemotingURL"


    ''' <summary>
    ''' An empty RemotingURL makes GetRemotingURL read the URL from the registry on the first remote
    ''' call. The proxy itself is not built here.
    ''' </summary>
    Public Sub New(Optional ByVal RemotingURL As String = "")
        m_sRemotingURL = RemotingURL
        m_Res = New ACTApplicationRes("TipTap2.ACTApplication")
        ClearError()
    End Sub

    ''' <summary>
    ''' Reads the install path from the local machine hive. It returns an empty string when the key
    ''' or the value is missing, and the key is closed before returning.
    ''' </summary>
    Public Function GetInstallationFolder() As String
        Dim key As RegistryKey

        key = Registry.LocalMachine.OpenSubKey(cACTInstallationRegKey)

        If Not key Is Nothing Then
            Dim sFolder As String = CType(key.GetValue(cACTInstallationRegValue, ""), String)
            key.Close()
            Return sFolder
        End If

        Return ""
    End Function

    Public Function IsInstalled() As Boolean
        Dim sFolder As String

        sFolder = GetInstallationFolder()

        ' For example, a folder value of D:\App passes only if D:\App exists and D:\App\act.ui.dll
        ' exists. AndAlso stops at the first failed check, so an empty value never reaches the
        ' file system.
        If sFolder <> "" AndAlso IO.Directory.Exists(sFolder) AndAlso IO.File.Exists(sFolder & "\" & cACTInstallationSampleFile) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' The error is cleared first, so afterwards HasAnError reflects only this lookup. A process ID
    ''' of 0 means no matching process was found.
    ''' </summary>
    Public Function IsACTRunning() As Boolean
        ClearError()
        Return (GetACTProcessID() <> 0)
    End Function

    Private Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As System.IntPtr) As Integer
    Private Declare Auto Function IsIconic Lib "user32" (ByVal hwnd As System.IntPtr) As Integer
    Private Declare Auto Function OpenIcon Lib "user32" (ByVal hwnd As System.IntPtr) As Integer

    ''' <summary>
    ''' Finds the process through GetACTProcess and raises its main window. When no process is found
    ''' it returns silently, unless a lookup step has already shown a message box.
    ''' </summary>
    Public Sub BringToFront()
        Dim proc As Process
        Dim hwnd As IntPtr
        Dim iReturn As Integer

        ClearError()

        proc = GetACTProcess()
        If proc Is Nothing Then
            Exit Sub
        End If

        hwnd = proc.MainWindowHandle
        ' A nonzero IsIconic result means the window is minimized. OpenIcon restores it before
        ' SetForegroundWindow, which on its own would not un-minimize it. Both return values are
        ' ignored.
        If IsIconic(hwnd) <> 0 Then
            iReturn = OpenIcon(hwnd)
        End If

        iReturn = SetForegroundWindow(hwnd)
    End Sub

    ''' <summary>
    ''' Like the other remote-backed properties, this has no Try block, so an exception raised by
    ''' the remote call reaches the caller.
    ''' </summary>
    Public ReadOnly Property CurrentServer() As String
        Get
            If Not CreateRemotingObject() Then
                Return ""
            End If

            Return m_oACTApp.CurrentServer
        End Get
    End Property

    Public ReadOnly Property CurrentDatabase() As String
        Get
            If Not CreateRemotingObject() Then
                Return ""
            End If

            Return m_oACTApp.CurrentDatabase
        End Get
    End Property

    ''' <summary>
    ''' Runs a query through an ACTSQL connection to the server and database currently reported by
    ''' the remote object. Errors from connecting or querying are copied into this object with
    ''' SetError.
    ''' </summary>
    Public Function GetSQLQuery(ByVal Query As String) As String
        Dim Result As String
        Dim SQL As ACTSQL

        If Not CreateRemotingObject() Then
            Return ""
        End If

        SQL = New ACTSQL
        Result = Nothing

        With SQL
            .Database = CurrentDatabase
            .Server = CurrentServer

            ' When either value is empty, the method returns an empty string without connecting.
            If (.Database.Length = 0) Or (.Server.Length = 0) Then
                Return ""
            End If

            ' The connection is opened for this single query and closed again at Disconnect. It is
            ' closed even when the query reported an error.
            .Connect()
            If .IsConnected Then
                Result = .GetSQLQueryAsString(Query)
                If .HasAnError Then
                    SetError(.ErrorMessage)
                End If
                .Disconnect()
            Else
                SetError(.ErrorMessage)
            End If
        End With

        ' The result stays Nothing when the connection could not be opened.
        Return Result
    End Function

    Public ReadOnly Property CurrentView() As DalraRel.ACTRemote.Remote.ACTApp.enmACTViews
        Get
            If Not CreateRemotingObject() Then
                Return DalraRel.ACTRemote.Remote.ACTApp.enmACTViews.Unknown
            End If

            Return m_oACTApp.CurrentView
        End Get
    End Property

    Public ReadOnly Property CurrentViewDisplayName() As String
        Get
            If Not CreateRemotingObject() Then
                Return ""
            End If

            Return m_oACTApp.CurrentViewDisplayName
        End Get
    End Property

    Public Function ChangeCurrentView(ByVal View As DalraRel.ACTRemote.Remote.ACTApp.enmACTViews) As Boolean
        If Not CreateRemotingObject() Then
            Return False
        End If

        Return m_oACTApp.ChangeCurrentView(View)
    End Function

    Public Sub RefreshCurrentView()
        If Not CreateRemotingObject() Then
            Exit Sub
        End If

        m_oACTApp.RefreshCurrentView()
    End Sub

    ''' <summary>
    ''' Needs an open database, shows the given contacts and then raises the window. Remote errors
    ''' are read from HasAnError after the window has been raised.
    ''' </summary>
    Public Sub CreateContactList(ByVal GuidList() As Guid)
        If Not CreateRemotingObject() Then
            Exit Sub
        End If

        Try
            If Not m_oACTApp.DatabaseIsOpen Then
                SetError(m_Res.GetText(ACTApplicationRes.Text.NoACTDatabaseOpen))
                Exit Sub
            End If

            m_oACTApp.ShowContactList(GuidList)

            BringToFront()

            ' The remote object reports failures through HasAnError rather than exceptions. The
            ' window is still brought to front when such an error occurred.
            If m_oACTApp.HasAnError Then
                SetError(m_Res.GetText(ACTApplicationRes.Text.ErrorWhileCreatingContactList) & vbNewLine & m_oACTApp.LastErrorMessage)
            End If
        Catch ex As Exception
            SetError(m_Res.GetText(ACTApplicationRes.Text.ErrorWhileCreatingContactList) & vbNewLine & ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Each early Exit Function returns Nothing. Callers must therefore handle Nothing as well as
    ''' the GUID string.
    ''' </summary>
    Public Function GetCurrentGUID() As String
        If Not CreateRemotingObject() Then
            Exit Function
        End If

        Try
            If Not m_oACTApp.DatabaseIsOpen Then
                SetError(m_Res.GetText(ACTApplicationRes.Text.NoACTDatabaseOpen))
                Exit Function
            End If

            Return m_oACTApp.GetGUID()
        Catch ex As Exception
            SetError(m_Res.GetText(ACTApplicationRes.Text.ErrorWhileGettingCurrentGuid) & vbNewLine & ex.Message)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Only exceptions are reported here. The remote HasAnError flag is not read after
    ''' RecordHistory.
    ''' </summary>
    Public Sub RecordContactHistory(ByVal ContactGuid As Guid, ByVal Duration As TimeSpan)
        If Not CreateRemotingObject() Then
            Exit Sub
        End If

        Try
            If Not m_oACTApp.DatabaseIsOpen Then
                SetError(m_Res.GetText(ACTApplicationRes.Text.NoACTDatabaseOpen))
                Exit Sub
            End If

            m_oACTApp.RecordHistory(ContactGuid, Duration)
        Catch ex As Exception
            SetError(m_Res.GetText(ACTApplicationRes.Text.ErrorWhileCreatingContactHistory) & vbNewLine & ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The error is cleared first, so the state afterwards covers only this call. Failures are
    ''' taken both from exceptions and from the remote HasAnError flag together with
    ''' LastErrorMessage.
    ''' </summary>
    Public Sub CreateContactHistory(ByVal ContactGuid As Guid, ByVal HistoryTypeID As Integer, ByVal StartDate As Date, ByVal EndDate As Date, ByVal Regarding As String, Optional ByVal Details As String = "")
        ClearError()

        If Not CreateRemotingObject() Then
            Exit Sub
        End If

        Try
            If Not m_oACTApp.DatabaseIsOpen Then
                SetError(m_Res.GetText(ACTApplicationRes.Text.NoACTDatabaseOpen))
                Exit Sub
            End If

            m_oACTApp.CreateContactHistory(ContactGuid, HistoryTypeID, StartDate, EndDate, Regarding, Details)

            If m_oACTApp.HasAnError Then
                SetError(m_Res.GetText(ACTApplicationRes.Text.ErrorWhileCreatingContactHistory) & vbNewLine & m_oACTApp.LastErrorMessage)
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Fehler bei CreateContactHiostory")
            SetError(m_Res.GetText(ACTApplicationRes.Text.ErrorWhileCreatingContactHistory) & vbNewLine & ex.Message)
            Exit Sub
        End Try
    End Sub

#Region "ACT History Type Settings"

    ''' <summary>
    ''' Every history type accessor passes Index straight to the remote object, after the same two
    ''' checks for a proxy and an open database. Index bounds are not checked here;
    ''' GetHistoryTypesCount gives the count.
    ''' </summary>
    Public Function GetHistoryTypeName(ByVal Index As Integer) As String
        If Not CreateRemotingObject() Then
            Return ""
        End If

        Try
            If Not m_oACTApp.DatabaseIsOpen Then
                SetError(m_Res.GetText(ACTApplicationRes.Text.NoACTDatabaseOpen))
                Return ""
            End If

            Return m_oACTApp.GetHistoryTypeName(Index)
        Catch ex As Exception
            SetError("GetHistoryTypeName" & vbNewLine & ex.Message)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' -1 means no remote object, no open database or a failed remote call.
    ''' </summary>
    Public Function GetHistoryTypeID(ByVal Index As Integer) As Integer
        If Not CreateRemotingObject() Then
            Return -1
        End If

        Try
            If Not m_oACTApp.DatabaseIsOpen Then
                SetError(m_Res.GetText(ACTApplicationRes.Text.NoACTDatabaseOpen))
                Return -1
            End If

            Return m_oACTApp.GetHistoryTypeID(Index)
        Catch ex As Exception
            SetError("GetHistoryTypeID" & vbNewLine & ex.Message)
            Return -1
        End Try
    End Function

    Public Function GetHistoryTypesCount() As Integer
        If Not CreateRemotingObject() Then
            Return -1
        End If

        Try
            If Not m_oACTApp.DatabaseIsOpen Then
                SetError(m_Res.GetText(ACTApplicationRes.Text.NoACTDatabaseOpen))
                Return -1
            End If

            Return m_oACTApp.GetHistoryTypesCount()
        Catch ex As Exception
            SetError("GetHistoryTypesCount" & vbNewLine & ex.Message)
            Exit Function
        End Try
    End Function

    Public Function GetHistoryTypeActivityName(ByVal Index As Integer) As String
        If Not CreateRemotingObject() Then
            Return ""
        End If

        Try
            If Not m_oACTApp.DatabaseIsOpen Then
                SetError(m_Res.GetText(ACTApplicationRes.Text.NoACTDatabaseOpen))
                Return ""
            End If

            Return m_oACTApp.GetHistoryTypeActivityName(Index)
        Catch ex As Exception
            SetError("GetHistoryTypeActivityName" & vbNewLine & ex.Message)
            Exit Function
        End Try
    End Function

    Public Function GetHistoryTypeActivityID(ByVal Index As Integer) As Integer
        If Not CreateRemotingObject() Then
            Return -1
        End If

        Try
            If Not m_oACTApp.DatabaseIsOpen Then
                SetError(m_Res.GetText(ACTApplicationRes.Text.NoACTDatabaseOpen))
                Return -1
            End If

            Return m_oACTApp.GetHistoryTypeActivityID(Index)
        Catch ex As Exception
            SetError("GetHistoryTypeActivityID" & vbNewLine & ex.Message)
            Return -1
        End Try
    End Function

    Public Function IsHistoryTypeUserRecordable(ByVal Index As Integer) As Boolean
        If Not CreateRemotingObject() Then
            Return False
        End If

        Try
            If Not m_oACTApp.DatabaseIsOpen Then
                SetError(m_Res.GetText(ACTApplicationRes.Text.NoACTDatabaseOpen))
                Return False
            End If

            Return m_oACTApp.IsHistoryTypeUserRecordable(Index)
        Catch ex As Exception
            SetError("IsHistoryTypeUserRecordable" & vbNewLine & ex.Message)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing when there is no proxy, no open database or the remote call threw.
    ''' </summary>
    Public Function GetHistoryTypePickListValues(ByVal Index As Integer) As String()
        If Not CreateRemotingObject() Then
            Return Nothing
        End If

        Try
            If Not m_oACTApp.DatabaseIsOpen Then
                SetError(m_Res.GetText(ACTApplicationRes.Text.NoACTDatabaseOpen))
                Return Nothing
            End If

            Return m_oACTApp.GetHistoryTypePickListValues(Index)
        Catch ex As Exception
            SetError("GetHistoryTypePickListValues" & vbNewLine & ex.Message)
            Exit Function
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Shows the given companies, but only when a company view is active or can be switched to.
    ''' Otherwise it asks the user to change the view manually and returns without showing anything.
    ''' </summary>
    Public Sub CreateCompanyList(ByVal GuidList() As Guid)
        If Not CreateRemotingObject() Then
            Exit Sub
        End If

        Try
            If Not m_oACTApp.DatabaseIsOpen Then
                SetError(m_Res.GetText(ACTApplicationRes.Text.NoACTDatabaseOpen))
                Exit Sub
            End If

            ' Both the company list view and the recent-company view count as suitable, so no
            ' switch is attempted from either of them.
            If (m_oACTApp.CurrentView <> DalraRel.ACTRemote.Remote.ACTApp.enmACTViews.CompanyList) And _
                (m_oACTApp.CurrentView <> DalraRel.ACTRemote.Remote.ACTApp.enmACTViews.RecentCompany) Then

                ' When ChangeCurrentView returns False, DoEvents lets pending window messages run,
                ' and then the view is read again. A switch that completed anyway is accepted.
                ' After this point only CompanyList passes, not RecentCompany.
                If Not m_oACTApp.ChangeCurrentView(DalraRel.ACTRemote.Remote.ACTApp.enmACTViews.CompanyList) Then
                    Application.DoEvents()
                    If m_oACTApp.CurrentView <> DalraRel.ACTRemote.Remote.ACTApp.enmACTViews.CompanyList Then
                        ' The window is raised after the message so that the user can change the
                        ' view there.
                        MsgBox(m_Res.GetText(ACTApplicationRes.Text.PleaseChangeToCompanyListView), MsgBoxStyle.Information)
                        BringToFront()
                        Exit Sub
                    End If
                End If
            End If

            m_oACTApp.ShowCompanyList(GuidList)

            BringToFront()
        Catch ex As Exception
            SetError(m_Res.GetText(ACTApplicationRes.Text.ErrorWhileCreatingCompanyList) & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as CreateCompanyList, using the group list and recent-group views and
    ''' ShowGroupList.
    ''' </summary>
    Public Sub CreateGroupList(ByVal GuidList() As Guid)
        If Not CreateRemotingObject() Then
            Exit Sub
        End If

        Try
            If Not m_oACTApp.DatabaseIsOpen Then
                SetError(m_Res.GetText(ACTApplicationRes.Text.NoACTDatabaseOpen))
                Exit Sub
            End If

            If (m_oACTApp.CurrentView <> DalraRel.ACTRemote.Remote.ACTApp.enmACTViews.GroupList) And _
                (m_oACTApp.CurrentView <> DalraRel.ACTRemote.Remote.ACTApp.enmACTViews.RecentGroup) Then

                If Not m_oACTApp.ChangeCurrentView(DalraRel.ACTRemote.Remote.ACTApp.enmACTViews.GroupList) Then
                    Application.DoEvents()
                    If m_oACTApp.CurrentView <> DalraRel.ACTRemote.Remote.ACTApp.enmACTViews.GroupList Then
                        MsgBox(m_Res.GetText(ACTApplicationRes.Text.PleaseChangeToGroupListView), MsgBoxStyle.Information)
                        BringToFront()
                        Exit Sub
                    End If
                End If
            End If

            m_oACTApp.ShowGroupList(GuidList)

            BringToFront()
        Catch ex As Exception
            SetError(m_Res.GetText(ACTApplicationRes.Text.ErrorWhileCreatingGroupList) & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the process ID of a matching executable, or 0. The WMI search is limited to
    ''' processes owned by the current Windows user, but the fallback search is not.
    ''' </summary>
    Private Function GetACTProcessID() As Integer
        Dim iID As Integer

        'Alten Test per WMI
        iID = GetProcessID(cACTProcessQueryCondition, System.Environment.UserName)

        ' Fall back to the plain process list only when the WMI path reported an error. A WMI
        ' search that simply finds no matching process owned by this user returns 0 without an
        ' error, so the fallback does not run. GetResultFromWMIQuery returning Nothing shows a
        ' message box and sets the error, so the fallback runs in that case.
        If iID = 0 AndAlso HasAnError Then
            iID = GetProcessIDSimple(cACTProcessNameList)
            If iID <> 0 Then
                ' A successful fallback clears the error left by the WMI attempt, so callers see a
                ' clean result.
                ClearError()
            End If
        End If

        Return iID
    End Function

    ''' <summary>
    ''' Turns the ID into a Process object. Each failure shows a message box and returns Nothing, so
    ''' BringToFront simply stops.
    ''' </summary>
    Private Function GetACTProcess() As Process
        Dim iID As Integer
        Dim sProcName As String
        Dim proc As Process

        iID = GetACTProcessID()

        If iID = 0 Then
            Return Nothing
        End If

        Try
            proc = Process.GetProcessById(iID)
        Catch ex As Exception
            MsgBox(String.Format("Fehler beim Zugriff auf ACT!-Prozess mit der ID {0}.", iID) & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
            Return Nothing
        End Try

        If proc Is Nothing Then
            MsgBox(String.Format("Der ACT!-Prozess mit der ID {0} wurde nicht gefunden.", iID), MsgBoxStyle.Exclamation)
            Return Nothing
        End If

        ' Reading ProcessName is a probe. It can throw when the account is not allowed to query
        ' the process, and the message then points to a user group membership on terminal servers.
        Try
            sProcName = proc.ProcessName
        Catch ex As Exception
            MsgBox(String.Format("Fehler beim Zugriff auf den ACT!-Prozess mit der ID {0}.", iID) & vbNewLine & ex.Message & vbNewLine & vbNewLine & String.Format("Auf einem Terminal-Server kann es helfen, den Windows-Benutzer '{0}' der Windows-Benutzergruppe 'Systemmonitorbenutzer' hinzuzufügen.", System.Environment.UserName), MsgBoxStyle.Information)
            Return Nothing
        End Try

        Return proc
    End Function

    ''' <summary>
    ''' Returns the ID of the first process whose executable file name appears in ProcessNames, or
    ''' 0. It sets an error only when the process list itself cannot be read.
    ''' </summary>
    Private Function GetProcessIDSimple(ByVal ProcessNames As String) As Integer
        Dim colMProcesses() As Process
        Dim i As Integer
        Dim sProcessName As String

        Try
            colMProcesses = Process.GetProcesses
        Catch ex As Exception
            SetError("Es ist ein Fehler bei der Methode 'GetProcessIDSimple' aufgetreten." & vbNewLine & ex.Message)
            Return 0
        End Try

        For i = 0 To colMProcesses.Length - 1
            Try
                ' MainModule can throw for processes this account may not inspect. Such processes
                ' get an empty name and are skipped.
                sProcessName = colMProcesses(i).MainModule.FileName
                sProcessName = System.IO.Path.GetFileName(sProcessName)
            Catch ex As Exception
                sProcessName = ""
            End Try
            ' For example, a module path ending in Act8.EXE becomes act8.exe, which is found
            ' inside the lowercased list, so that process ID is returned.
            If sProcessName.Length > 0 AndAlso ProcessNames.ToLower.IndexOf(sProcessName.ToLower) >= 0 Then
                Return colMProcesses(i).Id
            End If
        Next i

        Return 0
    End Function

    ''' <summary>
    ''' Runs the query against the local machine. On failure it shows a message box, sets the same
    ''' text as the error and returns Nothing, which GetACTProcessID uses as its signal to fall
    ''' back.
    ''' </summary>
    Private Function GetResultFromWMIQuery(ByVal WMIQuery As String) As ManagementObjectCollection
        Dim colMProcesses As ManagementObjectCollection
        Dim objOptions As ConnectionOptions
        Dim objScope As ManagementScope
        Dim objQuery As ObjectQuery
        Dim objSearcher As ManagementObjectSearcher

        Try
            objOptions = New ConnectionOptions()
            objScope = New ManagementScope("\\localhost", objOptions)

            objQuery = New ObjectQuery(WMIQuery)

            objSearcher = New ManagementObjectSearcher(objScope, objQuery)
            ' The collection may be read lazily, so errors can also occur later during
            ' enumeration. GetProcessID catches them with its outer Try.
            colMProcesses = objSearcher.Get()
        Catch ex As Exception
            Dim sMessage As String = String.Format("Es ist ein Fehler bei der WMI-Abfrage '{0}' aufgetreten.", WMIQuery) & vbNewLine & ex.Message
            MsgBox(sMessage, MsgBoxStyle.Exclamation)
            SetError(sMessage)
            Return Nothing
        End Try

        Return colMProcesses
    End Function

    ''' <summary>
    ''' Builds the query "select * from Win32_Process where " followed by sWhereClause. It returns
    ''' the ProcessId of the first match whose owner account name equals UserName, ignoring case,
    ''' and 0 otherwise.
    ''' </summary>
    Private Function GetProcessID(ByVal sWhereClause As String, ByVal UserName As String) As Integer
        Dim colMProcess As ManagementObjectCollection
        Dim oMProcess As ManagementObject
        ' Three slots are allocated. GetOwner writes its out values back into this array, with the
        ' user name in index 0 and the domain in index 1.
        Dim NameArr As String() = New String(2) {}
        Dim sQuery As String = "select * from Win32_Process where {0}"

        colMProcess = GetResultFromWMIQuery(String.Format(sQuery, sWhereClause))

        If colMProcess Is Nothing Then
            Return 0
        End If

        Try
            For Each oMProcess In colMProcess
                Try
                    ' The array is shared across loop iterations and is not reset, and a failed
                    ' GetOwner only shows a message box before the comparison runs.
                    oMProcess.InvokeMethod("GetOwner", NameArr)
                Catch ex As Exception
                    MsgBox("Fehler bei Methode GetProcessID (GetOwner):" & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
                End Try
                If NameArr(0) Is Nothing Then
                    NameArr(0) = ""
                End If
                If NameArr(1) Is Nothing Then
                    NameArr(1) = ""
                End If
                ' Only the user name is compared; the domain is ignored. An empty owner name never
                ' matches, even when UserName is empty.
                If (NameArr(0).ToLower = UserName.ToLower) And NameArr(0).Length > 0 Then
                    Return Convert.ToInt32(oMProcess.GetPropertyValue("ProcessId"))
                End If
            Next
        Catch exp As System.Exception
            SetError("Es ist ein Fehler bei der Methode GetProcessID (colMProcesses) aufgetreten." & vbNewLine & exp.ToString & vbNewLine & "Query: " & String.Format(sQuery, sWhereClause))
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' The constructor URL takes priority. Otherwise the URL is read from the current user hive,
    ''' and an empty string is returned when the key or value is missing.
    ''' </summary>
    Private Function GetRemotingURL(ByVal RemotingName As String) As String
        Dim key As RegistryKey
        Dim sKey As String
        Dim sValue As String

        If m_sRemotingURL.Length > 0 Then
            Return m_sRemotingURL
        End If

        sKey = String.Format(cACTRemoteRegistryKeyRemoteHostURL, RemotingName)
        sValue = cACTRemoteRegistryValueRemoteHostURL

        key = Registry.CurrentUser.OpenSubKey(sKey)

        If Not key Is Nothing Then
            Dim sURL As String = CType(key.GetValue(sValue, ""), String)
            key.Close()
            Return sURL
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Returns True at once when the proxy is already cached; in that case the connection is not
    ''' checked again. Otherwise it resolves the URL, builds the proxy, casts it and probes it, and
    ''' each failing step sets a specific error and returns False.
    ''' </summary>
    Private Function CreateRemotingObject() As Boolean
        Dim obj As Object
        Dim sRemotingURL As String

        If Not m_oACTApp Is Nothing Then
            Return True
        End If

        sRemotingURL = GetRemotingURL(cACTRemoteServerName)

        If sRemotingURL.Length = 0 Then
            SetError("Es konnte keine URL für das ACTRemote-Objekt ermittelt werden.")
            Return False
        End If

        Try
            ' Activator.GetObject only creates a client proxy and does not contact the server. A
            ' wrong URL or a stopped host therefore usually shows up only at the probe call below.
            obj = Activator.GetObject(GetType(DalraRel.ACTRemote.Remote.ACTApp), sRemotingURL)
        Catch ex As Exception
            SetError("Es konnte kein ACTRemote-Objekt erstellt werden (GetObject)." & vbNewLine & ex.Message)
            Return False
        End Try

        Try
            m_oACTApp = CType(obj, DalraRel.ACTRemote.Remote.ACTApp)
        Catch ex As Exception
            SetError("Es konnte kein ACTRemote-Objekt erstellt werden (DirectCast)." & vbNewLine & ex.Message)
            Return False
        End Try

        If m_oACTApp Is Nothing Then
            SetError("Es konnte kein ACTRemote-Objekt erstellt werden.")
            Return False
        End If

        Try
            ' Reading Name forces a real round trip to the remote host. On failure the proxy is
            ' discarded so that it is not cached in a broken state.
            m_oACTApp.Name()
        Catch ex As Exception
            m_oACTApp = Nothing
            SetError("Es konnte kein ACTRemote-Objekt erstellt werden (Property Name)." & vbNewLine & ex.Message & vbNewLine & vbNewLine & "Bitte überprüfen Sie, ob ACTOptimum installiert ist, und in den Einstellungen von ACTOptimum die Funktion 'ACTRemote' aktiviert ist." & vbNewLine & vbNewLine & "Verwendete URL: " & sRemotingURL)
            Return False
        End Try

        ' Clears errors left by earlier failed attempts, so a successful connection starts with a
        ' clean error state.
        ClearError()

        Return True
    End Function

End Class

' Stand-in for the TAPIEx ActiveX control as the Windows Forms designer wraps it (AxTAPIEXLib.AxTAPIExCtl):
' country list and dialling location from TAPIEX.ini (next to this assembly), one phone line, events
' raised on the UI thread.
'
' The line is driven from outside through the control folder: $TAPIEX_DIR, else <temp>/TAPIEx.
' Write commands, one per line, into the file "commands" there (it is read and deleted every 100 ms):
'   ring <caller number> [<called number>]   an incoming call rings
'   connect [<call no>]                      the call is connected (the other end answers)
'   hangup [<call no>]                       the other end hangs up
' Without a call number the latest call is meant. Everything the line does and every request of the
' program (open, dial, answer, accept, drop, hold, unhold, dtmf, transfer, close) is appended to
' "line.log" in that folder, one line each: "<time> <request> <call no> [<number>]".
Imports System.ComponentModel
Imports System.Drawing
Imports System.Text
Imports TAPIEXLib

Namespace AxTAPIEXLib

    Public Class _ITAPIExEvents_CallEvent
        Public m_Call As TAPICall
        Public Sub New(ByVal oCall As TAPICall)
            m_Call = oCall
        End Sub
    End Class
    Public Class _ITAPIExEvents_OnNewCallEvent
        Inherits _ITAPIExEvents_CallEvent
        Public Sub New(ByVal oCall As TAPICall)
            MyBase.New(oCall)
        End Sub
    End Class
    Public Class _ITAPIExEvents_OnRequestMakeCallEvent
        Public DestAddress As String
        Public Sub New(ByVal Address As String)
            DestAddress = Address
        End Sub
    End Class
    Public Class _ITAPIExEvents_OnConnectedEvent
        Inherits _ITAPIExEvents_CallEvent
        Public Sub New(ByVal oCall As TAPICall)
            MyBase.New(oCall)
        End Sub
    End Class
    Public Class _ITAPIExEvents_OnDisConnectedEvent
        Inherits _ITAPIExEvents_CallEvent
        Public Sub New(ByVal oCall As TAPICall)
            MyBase.New(oCall)
        End Sub
    End Class
    Public Class _ITAPIExEvents_OnCallStateChangeEvent
        Inherits _ITAPIExEvents_CallEvent
        Public newState As TAPI_CALLSTATE
        Public Sub New(ByVal oCall As TAPICall, ByVal State As TAPI_CALLSTATE)
            MyBase.New(oCall)
            newState = State
        End Sub
    End Class
    Public Class _ITAPIExEvents_OnCallerIDEvent
        Inherits _ITAPIExEvents_CallEvent
        Public Sub New(ByVal oCall As TAPICall)
            MyBase.New(oCall)
        End Sub
    End Class
    Public Class _ITAPIExEvents_OnCallInfoChangedEvent
        Inherits _ITAPIExEvents_CallEvent
        Public callInfoState As Integer
        Public Sub New(ByVal oCall As TAPICall, ByVal State As Integer)
            MyBase.New(oCall)
            callInfoState = State
        End Sub
    End Class
    Public Class _ITAPIExEvents_OnIdleEvent
        Inherits _ITAPIExEvents_CallEvent
        Public Sub New(ByVal oCall As TAPICall)
            MyBase.New(oCall)
        End Sub
    End Class
    Public Class _ITAPIExEvents_OnDialToneEvent
        Inherits _ITAPIExEvents_CallEvent
        Public Sub New(ByVal oCall As TAPICall)
            MyBase.New(oCall)
        End Sub
    End Class
    Public Class _ITAPIExEvents_OnHoldEvent
        Inherits _ITAPIExEvents_CallEvent
        Public Sub New(ByVal oCall As TAPICall)
            MyBase.New(oCall)
        End Sub
    End Class

    Public Delegate Sub _ITAPIExEvents_OnNewCallEventHandler(ByVal sender As Object, ByVal e As _ITAPIExEvents_OnNewCallEvent)
    Public Delegate Sub _ITAPIExEvents_OnRequestMakeCallEventHandler(ByVal sender As Object, ByVal e As _ITAPIExEvents_OnRequestMakeCallEvent)
    Public Delegate Sub _ITAPIExEvents_OnConnectedEventHandler(ByVal sender As Object, ByVal e As _ITAPIExEvents_OnConnectedEvent)
    Public Delegate Sub _ITAPIExEvents_OnDisConnectedEventHandler(ByVal sender As Object, ByVal e As _ITAPIExEvents_OnDisConnectedEvent)
    Public Delegate Sub _ITAPIExEvents_OnCallStateChangeEventHandler(ByVal sender As Object, ByVal e As _ITAPIExEvents_OnCallStateChangeEvent)
    Public Delegate Sub _ITAPIExEvents_OnCallerIDEventHandler(ByVal sender As Object, ByVal e As _ITAPIExEvents_OnCallerIDEvent)
    Public Delegate Sub _ITAPIExEvents_OnCallInfoChangedEventHandler(ByVal sender As Object, ByVal e As _ITAPIExEvents_OnCallInfoChangedEvent)
    Public Delegate Sub _ITAPIExEvents_OnIdleEventHandler(ByVal sender As Object, ByVal e As _ITAPIExEvents_OnIdleEvent)
    Public Delegate Sub _ITAPIExEvents_OnDialToneEventHandler(ByVal sender As Object, ByVal e As _ITAPIExEvents_OnDialToneEvent)
    Public Delegate Sub _ITAPIExEvents_OnHoldEventHandler(ByVal sender As Object, ByVal e As _ITAPIExEvents_OnHoldEvent)

    ''' <summary>
    ''' Derives from Control, whereas the designer-made wrapper derives from AxHost, so no ActiveX
    ''' control is created behind it and OcxState below is only a stored value.
    ''' </summary>
    Public Class AxTAPIExCtl
        Inherits Control
        Implements ISupportInitialize

        Public Event OnNewCall As _ITAPIExEvents_OnNewCallEventHandler
        Public Event OnRequestMakeCall As _ITAPIExEvents_OnRequestMakeCallEventHandler
        Public Event OnConnected As _ITAPIExEvents_OnConnectedEventHandler
        Public Event OnDisConnected As _ITAPIExEvents_OnDisConnectedEventHandler
        Public Event OnCallStateChange As _ITAPIExEvents_OnCallStateChangeEventHandler
        Public Event OnCallerID As _ITAPIExEvents_OnCallerIDEventHandler
        Public Event OnCallInfoChanged As _ITAPIExEvents_OnCallInfoChangedEventHandler
        Public Event OnIdle As _ITAPIExEvents_OnIdleEventHandler
        Public Event OnDialTone As _ITAPIExEvents_OnDialToneEventHandler
        Public Event OnHold As _ITAPIExEvents_OnHoldEventHandler

        Private ReadOnly m_Countries As New List(Of KeyValuePair(Of Integer, String))
        Private ReadOnly m_Locations As New List(Of LocationInfo)
        Private ReadOnly m_Lines As New TAPILines
        Private ReadOnly m_Events As New Queue(Of Action)
        Private m_Timer As Timer
        Private m_sFolder As String = ""
        Private m_iCurrentLocationID As Integer
        Private m_iErrCode As Integer
        Private m_sErrString As String = ""

        Public Property AboutUserName As String = ""
        Public Property AboutSerialNumber As String = ""
        Public Property WriteLogFile As Boolean
        Public Property WavePlayDeviceClass As String = ""
        Public Property WaveRecordDeviceClass As String = ""
        Public Property OcxState As AxHost.State
        Public Shadows Property RightToLeft As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>The folder that drives the line and holds line.log.</summary>
        Public ReadOnly Property ControlFolder As String
            Get
                Return m_sFolder
            End Get
        End Property

        ''' <summary>Reads TAPIEX.ini, offers its line and starts watching the control folder.</summary>
        Public Sub initialize()
            Dim sSection As String = ""
            Dim sLineName As String = "TAPIEx Line 1"
            Dim sLineNumber As String = ""
            Dim oLocation As New LocationInfo
            ' The folder the assembly was loaded from (CodeBase: test runners load a shadow copy).
            Dim sIni As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(AxTAPIExCtl).Assembly.CodeBase).LocalPath), "TAPIEX.ini")
            m_Countries.Clear()
            m_Locations.Clear()
            For Each sLine As String In File.ReadAllLines(sIni, Encoding.UTF8)
                sLine = sLine.Trim
                If sLine = "" OrElse sLine.StartsWith(";") Then Continue For
                If sLine.StartsWith("[") Then
                    sSection = sLine.Trim("["c, "]"c).ToLower
                    Continue For
                End If
                Dim iPos As Integer = sLine.IndexOf("="c)
                If iPos < 0 Then Continue For
                Dim sKey As String = sLine.Substring(0, iPos).Trim
                Dim sValue As String = sLine.Substring(iPos + 1).Trim
                Select Case sSection & "." & sKey.ToLower
                    Case "line.name" : sLineName = sValue
                    Case "line.number" : sLineNumber = sValue
                    Case "location.id" : oLocation.PermanentLocationID = CInt(sValue)
                    Case "location.name" : oLocation.LocationName = sValue
                    Case "location.countrycode" : oLocation.CountryCode = CInt(sValue)
                    Case "location.citycode" : oLocation.CityCode = sValue
                    Case "location.localaccesscode" : oLocation.LocalAccessCode = sValue
                    Case "location.longdistanceaccesscode" : oLocation.LongDistanceAccessCode = sValue
                    Case Else
                        If sSection = "countries" Then m_Countries.Add(New KeyValuePair(Of Integer, String)(CInt(sKey), sValue))
                End Select
            Next
            m_Locations.Add(oLocation)
            m_iCurrentLocationID = oLocation.PermanentLocationID
            If m_Lines.Count = 0 Then m_Lines.Add(New TAPILine(Me, sLineName, sLineNumber))

            m_sFolder = Environment.GetEnvironmentVariable("TAPIEX_DIR")
            If String.IsNullOrEmpty(m_sFolder) Then m_sFolder = Path.Combine(Path.GetTempPath(), "TAPIEx")
            Directory.CreateDirectory(m_sFolder)
            If m_Timer Is Nothing Then
                m_Timer = New Timer
                m_Timer.Interval = 100
                AddHandler m_Timer.Tick, AddressOf Timer_Tick
                m_Timer.Start()
            End If
        End Sub

        Public ReadOnly Property NumberOfCountries As Integer
            Get
                Return m_Countries.Count
            End Get
        End Property

        Public Function GetCountryName(ByVal Index As Integer) As String
            Return m_Countries(Index).Value
        End Function

        Public Function GetCountryCode(ByVal Index As Integer) As Integer
            Return m_Countries(Index).Key
        End Function

        Public ReadOnly Property Locations As List(Of LocationInfo)
            Get
                Return m_Locations
            End Get
        End Property

        Public ReadOnly Property CurrentLocationID As Integer
            Get
                Return m_iCurrentLocationID
            End Get
        End Property

        Public ReadOnly Property Lines As TAPILines
            Get
                Return m_Lines
            End Get
        End Property

        Public ReadOnly Property ErrCode As Integer
            Get
                Return m_iErrCode
            End Get
        End Property

        Public ReadOnly Property ErrString As String
            Get
                Return m_sErrString
            End Get
        End Property

        Public Sub CloseAll()
            For i As Integer = 0 To m_Lines.Count - 1
                m_Lines(i).Close()
            Next
        End Sub

        Friend Sub SetErr(ByVal Code As Integer, ByVal Text As String)
            m_iErrCode = Code
            m_sErrString = Text
        End Sub

        ''' <summary>Appends one line to line.log (and to TAPIEx_log.txt of the program when WriteLogFile is on).</summary>
        Friend Sub Log(ByVal Text As String)
            Dim sLine As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss.fff") & " " & Text & Environment.NewLine
            Try
                File.AppendAllText(Path.Combine(m_sFolder, "line.log"), sLine)
                If WriteLogFile Then File.AppendAllText(Path.Combine(Application.StartupPath, "TAPIEx_log.txt"), sLine)
            Catch ex As IOException
            End Try
        End Sub

        ''' <summary>Queues an event of the call; it is raised on the UI thread at the next tick.</summary>
        Friend Sub QueueEvent(ByVal Name As String, ByVal oCall As TAPICallClass, Optional ByVal State As TAPI_CALLSTATE = 0)
            m_Events.Enqueue(Sub() Raise(Name, oCall.Wrapper, State))
        End Sub

        Friend Sub QueueRemove(ByVal Line As TAPILine, ByVal oCall As TAPICallClass)
            m_Events.Enqueue(Sub() Line.Calls.Remove(oCall))
        End Sub

        Private Sub Raise(ByVal Name As String, ByVal oCall As TAPICall, ByVal State As TAPI_CALLSTATE)
            Select Case Name
                Case "OnNewCall" : RaiseEvent OnNewCall(Me, New _ITAPIExEvents_OnNewCallEvent(oCall))
                Case "OnConnected" : RaiseEvent OnConnected(Me, New _ITAPIExEvents_OnConnectedEvent(oCall))
                Case "OnDisConnected" : RaiseEvent OnDisConnected(Me, New _ITAPIExEvents_OnDisConnectedEvent(oCall))
                Case "OnCallStateChange" : RaiseEvent OnCallStateChange(Me, New _ITAPIExEvents_OnCallStateChangeEvent(oCall, State))
                Case "OnCallerID" : RaiseEvent OnCallerID(Me, New _ITAPIExEvents_OnCallerIDEvent(oCall))
                Case "OnIdle" : RaiseEvent OnIdle(Me, New _ITAPIExEvents_OnIdleEvent(oCall))
                Case "OnHold" : RaiseEvent OnHold(Me, New _ITAPIExEvents_OnHoldEvent(oCall))
            End Select
        End Sub

        Private Sub Timer_Tick(ByVal sender As Object, ByVal e As EventArgs)
            ReadCommands()
            Do While m_Events.Count > 0
                m_Events.Dequeue().Invoke()
            Loop
        End Sub

        ''' <summary>Runs the commands a tester wrote into the control folder's "commands" file.</summary>
        Private Sub ReadCommands()
            Dim sFile As String = Path.Combine(m_sFolder, "commands")
            Dim sWork As String = sFile & ".work"
            If Not File.Exists(sFile) Then Exit Sub
            Try
                File.Delete(sWork)
                File.Move(sFile, sWork)
            Catch ex As IOException
                Exit Sub
            End Try
            For Each sLine As String In File.ReadAllLines(sWork)
                RunCommand(sLine.Trim)
            Next
            File.Delete(sWork)
        End Sub

        Private Sub RunCommand(ByVal Command As String)
            If Command = "" Then Exit Sub
            Dim sParts() As String = Command.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim oLine As TAPILine = m_Lines(0)
            Dim iCall As Integer = 0
            If Not oLine.IsOpen Then
                Log("ignored (line closed): " & Command)
                Exit Sub
            End If
            Select Case sParts(0).ToLower
                Case "ring"
                    If sParts.Length < 2 Then
                        Log("ignored (no caller number): " & Command)
                    Else
                        oLine.Ring(sParts(1), If(sParts.Length > 2, sParts(2), ""))
                    End If
                Case "connect", "hangup"
                    If sParts.Length > 1 Then Integer.TryParse(sParts(1), iCall)
                    Dim oCall As TAPICallClass = oLine.Calls.Find(iCall)
                    If oCall Is Nothing Then
                        Log("ignored (no such call): " & Command)
                    ElseIf sParts(0).ToLower = "connect" Then
                        Log("connect " & oCall.Number & If(oCall.Connect(), "", " ignored (" & oCall.CallState.ToString & ")"))
                    Else
                        Log("hangup " & oCall.Number & If(oCall.HangUp(), "", " ignored (" & oCall.CallState.ToString & ")"))
                    End If
                Case Else
                    Log("ignored (unknown command): " & Command)
            End Select
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso m_Timer IsNot Nothing Then
                m_Timer.Dispose()
                m_Timer = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace

' Stand-in for the TAPIEx ActiveX control's type library (TAPIEXLib): the line, its calls, the
' dialling location and the TAPI constants, as TipTap2's TapiManager uses them. The line is driven
' from a control folder (see AxTAPIExCtl.vb); what the program asks of it is written to a log.
Namespace TAPIEXLib

    Public Enum TAPI_CALLSTATE
        TAPICALLSTATE_IDLE = 1
        TAPICALLSTATE_OFFERING = 2
        TAPICALLSTATE_ACCEPTED = 4
        TAPICALLSTATE_DIALTONE = 8
        TAPICALLSTATE_DIALING = 16
        TAPICALLSTATE_RINGBACK = 32
        TAPICALLSTATE_CONNECTED = 256
        TAPICALLSTATE_ONHOLD = 1024
        TAPICALLSTATE_DISCONNECTED = 16384
    End Enum

    Public Enum LINECALLORIGIN
        LINECALLORIGIN_OUTBOUND = 1
        LINECALLORIGIN_INBOUND = 4
    End Enum

    <Flags()> Public Enum LINECALLPRIVILEGE
        LINECALLPRIVILEGE_NONE = 1
        LINECALLPRIVILEGE_MONITOR = 2
        LINECALLPRIVILEGE_OWNER = 4
    End Enum

    <Flags()> Public Enum LINECALLINFOSTATE
        LINECALLINFOSTATE_CALLERID = 1
        LINECALLINFOSTATE_CALLEDID = 2
        LINECALLINFOSTATE_CONNECTEDID = 4
        LINECALLINFOSTATE_REDIRECTINGID = 8
    End Enum

    <Flags()> Public Enum LINECALLFEATURE
        LINECALLFEATURE_ACCEPT = 1
        LINECALLFEATURE_ANSWER = 2
        LINECALLFEATURE_BLINDTRANSFER = 4
        LINECALLFEATURE_DROP = 8
        LINECALLFEATURE_GENERATEDIGITS = 16
        LINECALLFEATURE_HOLD = 32
        LINECALLFEATURE_UNHOLD = 64
    End Enum

    <Flags()> Public Enum LINECALLPARTYID
        LINECALLPARTYID_ADDRESS = 1
        LINECALLPARTYID_UNAVAIL = 2
    End Enum

    <Flags()> Public Enum TAPI_DIGITMODE
        TAPIDIGITMODE_DTMF = 2
    End Enum

    <Flags()> Public Enum TAPI_TONEMODE
        TAPITONEMODE_BEEP = 8
    End Enum

    Public Enum LINEERR
        LINEERR_INVALCALLSTATE = 1
        LINEERR_NOTOWNER = 2
        LINEERR_OPERATIONUNAVAIL = 3
        LINEERR_LINECLOSED = 4
    End Enum

    ''' <summary>The dialling location (Windows dialling rules) the control reports.</summary>
    Public Class LocationInfo
        Public Property PermanentLocationID As Integer
        Public Property LocationName As String = ""
        Public Property CountryCode As Integer
        Public Property CityCode As String = ""
        Public Property LocalAccessCode As String = ""
        Public Property LongDistanceAccessCode As String = ""
    End Class

    Public Interface ITAPICall
        Function Accept(ByVal UserUserInfo As String) As Boolean
    End Interface

    Public Interface TAPICall
        Inherits ITAPICall
        Property User_Data3 As Object
        ReadOnly Property CallState As TAPI_CALLSTATE
        ReadOnly Property CallOrigin As LINECALLORIGIN
        ReadOnly Property CalledIDNumber As String
        ReadOnly Property CallerIDNumber As String
        ReadOnly Property ConnectedIDNumber As String
        Function Answer() As Boolean
        Function Drop() As Boolean
        Function Hold() As Boolean
        Function UnHold() As Boolean
        Function GenerateDTMF(ByVal Digits As String, ByVal DigitMode As TAPI_DIGITMODE) As Boolean
        Function SetCallPrivilege(ByVal Privilege As LINECALLPRIVILEGE) As Boolean
        Function SetupTransfer() As Boolean
        Function BlindTransfer(ByVal DestinationAddress As String) As Boolean
        Function Record(ByVal FileName As String) As Boolean
        Function PlaybackFile(ByVal FileName As String) As Boolean
    End Interface

    Public Interface ILineCaps
        ReadOnly Property Address_Capability_Flag_Str As String
        ReadOnly Property Address_Features_Str As String
        ReadOnly Property Address_Type_Str As String
        ReadOnly Property Call_Features As Integer
        ReadOnly Property Call_Features_Str As String
        ReadOnly Property CallStates_Str As String
        ReadOnly Property Line_Features_Str As String
        ReadOnly Property Bearer_Modes_str As String
        ReadOnly Property Media_Modes_Str As String
        ReadOnly Property Negotiated_Version As String
        ReadOnly Property Provider_Info As String
        ReadOnly Property Supports As String
        ReadOnly Property Switch_Info As String
        ReadOnly Property CallerIDFlags As Integer
        ReadOnly Property GenerateDigitModes As Integer
        ReadOnly Property MonitorDigitModes As Integer
        ReadOnly Property GenerateToneModes As Integer
        ReadOnly Property Max_active_calls As Integer
        ReadOnly Property Max_conferenced_calls As Integer
        ReadOnly Property Max_held_calls As Integer
        ReadOnly Property Max_Data_Rate As Integer
    End Interface

    ''' <summary>What the stand-in line can do: answer, drop, hold, blind transfer, DTMF.</summary>
    Friend Class LineCaps
        Implements ILineCaps
        Private Const cFeatures As Integer = LINECALLFEATURE.LINECALLFEATURE_ACCEPT Or LINECALLFEATURE.LINECALLFEATURE_ANSWER Or LINECALLFEATURE.LINECALLFEATURE_BLINDTRANSFER Or LINECALLFEATURE.LINECALLFEATURE_DROP Or LINECALLFEATURE.LINECALLFEATURE_GENERATEDIGITS Or LINECALLFEATURE.LINECALLFEATURE_HOLD Or LINECALLFEATURE.LINECALLFEATURE_UNHOLD
        Public ReadOnly Property Address_Capability_Flag_Str As String = "" Implements ILineCaps.Address_Capability_Flag_Str
        Public ReadOnly Property Address_Features_Str As String = "" Implements ILineCaps.Address_Features_Str
        Public ReadOnly Property Address_Type_Str As String = "PhoneNumber" Implements ILineCaps.Address_Type_Str
        Public ReadOnly Property Call_Features As Integer = cFeatures Implements ILineCaps.Call_Features
        Public ReadOnly Property Call_Features_Str As String = CType(cFeatures, LINECALLFEATURE).ToString Implements ILineCaps.Call_Features_Str
        Public ReadOnly Property CallStates_Str As String = "IDLE OFFERING ACCEPTED DIALING RINGBACK CONNECTED ONHOLD DISCONNECTED" Implements ILineCaps.CallStates_Str
        Public ReadOnly Property Line_Features_Str As String = "MAKECALL" Implements ILineCaps.Line_Features_Str
        Public ReadOnly Property Bearer_Modes_str As String = "VOICE" Implements ILineCaps.Bearer_Modes_str
        Public ReadOnly Property Media_Modes_Str As String = "INTERACTIVEVOICE" Implements ILineCaps.Media_Modes_Str
        Public ReadOnly Property Negotiated_Version As String = "2.0" Implements ILineCaps.Negotiated_Version
        Public ReadOnly Property Provider_Info As String = "TAPIEx line stand-in" Implements ILineCaps.Provider_Info
        Public ReadOnly Property Supports As String = "" Implements ILineCaps.Supports
        Public ReadOnly Property Switch_Info As String = "" Implements ILineCaps.Switch_Info
        Public ReadOnly Property CallerIDFlags As Integer = LINECALLPARTYID.LINECALLPARTYID_ADDRESS Implements ILineCaps.CallerIDFlags
        Public ReadOnly Property GenerateDigitModes As Integer = TAPI_DIGITMODE.TAPIDIGITMODE_DTMF Implements ILineCaps.GenerateDigitModes
        Public ReadOnly Property MonitorDigitModes As Integer = 0 Implements ILineCaps.MonitorDigitModes
        Public ReadOnly Property GenerateToneModes As Integer = 0 Implements ILineCaps.GenerateToneModes
        Public ReadOnly Property Max_active_calls As Integer = 1 Implements ILineCaps.Max_active_calls
        Public ReadOnly Property Max_conferenced_calls As Integer = 0 Implements ILineCaps.Max_conferenced_calls
        Public ReadOnly Property Max_held_calls As Integer = 1 Implements ILineCaps.Max_held_calls
        Public ReadOnly Property Max_Data_Rate As Integer = 0 Implements ILineCaps.Max_Data_Rate
    End Class

    Public Class TAPILines
        Private ReadOnly m_Lines As New List(Of TAPILine)
        Friend Sub Add(ByVal Line As TAPILine)
            m_Lines.Add(Line)
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return m_Lines.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal Index As Integer) As TAPILine
            Get
                Return m_Lines(Index)
            End Get
        End Property
    End Class

    Public Class TAPICalls
        Private ReadOnly m_Calls As New List(Of TAPICallClass)
        Friend Sub Add(ByVal oCall As TAPICallClass)
            m_Calls.Add(oCall)
        End Sub
        Friend Sub Remove(ByVal oCall As TAPICallClass)
            m_Calls.Remove(oCall)
        End Sub
        Friend Sub Clear()
            m_Calls.Clear()
        End Sub
        ''' <summary>The call with that number; 0 = the latest call.</summary>
        Friend Function Find(ByVal Number As Integer) As TAPICallClass
            If Number = 0 Then Return If(m_Calls.Count = 0, Nothing, m_Calls(m_Calls.Count - 1))
            Return m_Calls.Find(Function(c) c.Number = Number)
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return m_Calls.Count
            End Get
        End Property
        ''' <summary>The call as a COM object (see Interop.TAPIEXLib.ComObjects).</summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As TAPICall
            Get
                Return m_Calls(Index).Wrapper
            End Get
        End Property
    End Class

    ''' <summary>The one phone line of the stand-in.</summary>
    Public Class TAPILine
        Private ReadOnly m_Ctl As AxTAPIEXLib.AxTAPIExCtl
        Private ReadOnly m_sName As String
        Private ReadOnly m_sNumber As String
        Private ReadOnly m_Calls As New TAPICalls
        Private ReadOnly m_Caps As New LineCaps
        Private m_bOpen As Boolean
        Private m_Privilege As LINECALLPRIVILEGE = LINECALLPRIVILEGE.LINECALLPRIVILEGE_NONE

        Friend Sub New(ByVal Ctl As AxTAPIEXLib.AxTAPIExCtl, ByVal Name As String, ByVal Number As String)
            m_Ctl = Ctl
            m_sName = Name
            m_sNumber = Number
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return m_sName
            End Get
        End Property

        ''' <summary>The line's own number (caller ID of the calls made on it).</summary>
        Friend ReadOnly Property Number As String
            Get
                Return m_sNumber
            End Get
        End Property

        Friend ReadOnly Property IsOpen As Boolean
            Get
                Return m_bOpen
            End Get
        End Property

        ''' <summary>
        ''' Always returns True and only marks the line open and logs it; opening a real TAPI line
        ''' goes through the service provider and can fail.
        ''' </summary>
        Public Function Open() As Boolean
            m_bOpen = True
            m_Ctl.Log("open """ & m_sName & """")
            Return True
        End Function

        Friend Sub Close()
            If m_bOpen Then m_Ctl.Log("close """ & m_sName & """")
            m_bOpen = False
            m_Calls.Clear()
        End Sub

        Public Property Privilege As LINECALLPRIVILEGE
            Get
                Return m_Privilege
            End Get
            Set(ByVal value As LINECALLPRIVILEGE)
                ' Only stored; no method of the stub acts on it.
                m_Privilege = value
            End Set
        End Property

        Public ReadOnly Property Caps As ILineCaps
            Get
                Return m_Caps
            End Get
        End Property

        Public ReadOnly Property Calls As TAPICalls
            Get
                Return m_Calls
            End Get
        End Property

        ''' <summary>
        ''' Shows only a message box with the line's name, number and control folder, and ignores
        ''' hWnd and DeviceClass, where TAPI's lineConfigDialog opens the service provider's own
        ''' settings dialog.
        ''' </summary>
        Public Sub ConfigDlg(ByVal hWnd As Integer, ByVal DeviceClass As String)
            MsgBox("TAPI-Leitung: " & m_sName & vbNewLine & "Eigene Nummer: " & m_sNumber & vbNewLine & "Steuerordner: " & m_Ctl.ControlFolder, MsgBoxStyle.Information, m_sName)
        End Sub

        ''' <summary>Dials Number: a new outgoing call that rings at the other end.</summary>
        Public Function MakeCall(ByVal Number As String) As ITAPICall
            ' Nothing is dialled: the call starts in DIALING and goes straight to RINGBACK, with
            ' none of the dial-tone or proceeding states a TAPI provider may report in between.
            If Not m_bOpen Then
                m_Ctl.SetErr(LINEERR.LINEERR_LINECLOSED, "Line is closed.")
                Return Nothing
            End If
            Dim oCall As New TAPICallClass(Me, LINECALLORIGIN.LINECALLORIGIN_OUTBOUND, m_sNumber, Number, TAPI_CALLSTATE.TAPICALLSTATE_DIALING)
            m_Calls.Add(oCall)
            m_Ctl.SetErr(0, "")
            m_Ctl.Log("dial " & oCall.Number & " " & Number)
            m_Ctl.QueueEvent("OnNewCall", oCall)
            oCall.ChangeState(TAPI_CALLSTATE.TAPICALLSTATE_RINGBACK)
            Return oCall.Wrapper
        End Function

        ''' <summary>An incoming call rings on the line.</summary>
        Friend Sub Ring(ByVal CallerNumber As String, ByVal CalledNumber As String)
            ' Rings whether the line is open or not and whatever its Privilege, while TAPI offers
            ' incoming calls only on a line opened with owner or monitor privilege.
            Dim oCall As New TAPICallClass(Me, LINECALLORIGIN.LINECALLORIGIN_INBOUND, CallerNumber, If(CalledNumber = "", m_sNumber, CalledNumber), TAPI_CALLSTATE.TAPICALLSTATE_OFFERING)
            m_Calls.Add(oCall)
            m_Ctl.Log("ring " & oCall.Number & " " & CallerNumber)
            m_Ctl.QueueEvent("OnNewCall", oCall)
            m_Ctl.QueueEvent("OnCallStateChange", oCall, TAPI_CALLSTATE.TAPICALLSTATE_OFFERING)
            m_Ctl.QueueEvent("OnCallerID", oCall)
        End Sub

        Friend ReadOnly Property Control As AxTAPIEXLib.AxTAPIExCtl
            Get
                Return m_Ctl
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One call on the line. The program gets it as a COM object (Wrapper), so that
    ''' Marshal.ReleaseComObject accepts it; the calls go to this object.
    ''' </summary>
    Public Class TAPICallClass
        Inherits ContextBoundObject
        Implements TAPICall

        Private Shared s_iLastNumber As Integer
        Private ReadOnly m_Line As TAPILine
        Private ReadOnly m_Origin As LINECALLORIGIN
        Private ReadOnly m_sCaller As String
        Private ReadOnly m_sCalled As String
        Private m_sConnected As String = ""
        Private m_State As TAPI_CALLSTATE
        Private m_oUserData3 As Object
        Private m_oWrapper As TAPICall

        Friend ReadOnly Number As Integer

        Friend Sub New(ByVal Line As TAPILine, ByVal Origin As LINECALLORIGIN, ByVal Caller As String, ByVal Called As String, ByVal State As TAPI_CALLSTATE)
            s_iLastNumber += 1
            Number = s_iLastNumber
            m_Line = Line
            m_Origin = Origin
            m_sCaller = Caller
            m_sCalled = Called
            m_State = State
        End Sub

        Friend ReadOnly Property Wrapper As TAPICall
            Get
                If m_oWrapper Is Nothing Then m_oWrapper = CType(Global.Interop.TAPIEXLib.ComObjects.Wrap(Me), TAPICall)
                Return m_oWrapper
            End Get
        End Property

        Public Property User_Data3 As Object Implements TAPICall.User_Data3
            Get
                Return m_oUserData3
            End Get
            Set(ByVal value As Object)
                m_oUserData3 = value
            End Set
        End Property

        Public ReadOnly Property CallState As TAPI_CALLSTATE Implements TAPICall.CallState
            Get
                Return m_State
            End Get
        End Property

        Public ReadOnly Property CallOrigin As LINECALLORIGIN Implements TAPICall.CallOrigin
            Get
                Return m_Origin
            End Get
        End Property

        Public ReadOnly Property CalledIDNumber As String Implements TAPICall.CalledIDNumber
            Get
                Return m_sCalled
            End Get
        End Property

        Public ReadOnly Property CallerIDNumber As String Implements TAPICall.CallerIDNumber
            Get
                Return m_sCaller
            End Get
        End Property

        Public ReadOnly Property ConnectedIDNumber As String Implements TAPICall.ConnectedIDNumber
            Get
                Return m_sConnected
            End Get
        End Property

        ''' <summary>Sets the state and queues the state change (and the event of that state).</summary>
        Friend Sub ChangeState(ByVal State As TAPI_CALLSTATE)
            m_State = State
            Dim oCtl As AxTAPIEXLib.AxTAPIExCtl = m_Line.Control
            oCtl.QueueEvent("OnCallStateChange", Me, State)
            Select Case State
                Case TAPI_CALLSTATE.TAPICALLSTATE_CONNECTED
                    oCtl.QueueEvent("OnConnected", Me)
                Case TAPI_CALLSTATE.TAPICALLSTATE_ONHOLD
                    oCtl.QueueEvent("OnHold", Me)
                Case TAPI_CALLSTATE.TAPICALLSTATE_DISCONNECTED
                    oCtl.QueueEvent("OnDisConnected", Me)
                Case TAPI_CALLSTATE.TAPICALLSTATE_IDLE
                    oCtl.QueueEvent("OnIdle", Me)
            End Select
        End Sub

        ''' <summary>The call is connected (answered here or at the other end).</summary>
        Friend Function Connect() As Boolean
            If m_State = TAPI_CALLSTATE.TAPICALLSTATE_CONNECTED OrElse m_State = TAPI_CALLSTATE.TAPICALLSTATE_ONHOLD OrElse m_State = TAPI_CALLSTATE.TAPICALLSTATE_IDLE OrElse m_State = TAPI_CALLSTATE.TAPICALLSTATE_DISCONNECTED Then Return False
            m_sConnected = If(m_Origin = LINECALLORIGIN.LINECALLORIGIN_OUTBOUND, m_sCalled, m_sCaller)
            ChangeState(TAPI_CALLSTATE.TAPICALLSTATE_CONNECTED)
            Return True
        End Function

        ''' <summary>The call ends: disconnected, then idle; it leaves the line's call list.</summary>
        Friend Function HangUp() As Boolean
            If m_State = TAPI_CALLSTATE.TAPICALLSTATE_IDLE Then Return False
            ChangeState(TAPI_CALLSTATE.TAPICALLSTATE_DISCONNECTED)
            ChangeState(TAPI_CALLSTATE.TAPICALLSTATE_IDLE)
            m_Line.Control.QueueRemove(m_Line, Me)
            Return True
        End Function

        Private Function Request(ByVal Text As String, ByVal Ok As Boolean, Optional ByVal Argument As String = "") As Boolean
            Dim State As TAPI_CALLSTATE = m_State
            m_Line.Control.Log(Text & " " & Number & If(Argument = "", "", " " & Argument) & If(Ok, "", " refused (" & State.ToString & ")"))
            If Ok Then
                m_Line.Control.SetErr(0, "")
            Else
                m_Line.Control.SetErr(LINEERR.LINEERR_INVALCALLSTATE, "Invalid call state " & State.ToString)
            End If
            Return Ok
        End Function

        Public Function Accept(ByVal UserUserInfo As String) As Boolean Implements ITAPICall.Accept
            Dim bOk As Boolean = (m_State = TAPI_CALLSTATE.TAPICALLSTATE_OFFERING)
            ' Only the state changes here: unlike ChangeState, no OnCallStateChange is queued for
            ' ACCEPTED, whereas TAPI reports the accepted state with a call-state message.
            If bOk Then m_State = TAPI_CALLSTATE.TAPICALLSTATE_ACCEPTED
            Return Request("accept", bOk)
        End Function

        Public Function Answer() As Boolean Implements TAPICall.Answer
            Dim bOk As Boolean = (m_Origin = LINECALLORIGIN.LINECALLORIGIN_INBOUND) AndAlso (m_State = TAPI_CALLSTATE.TAPICALLSTATE_OFFERING OrElse m_State = TAPI_CALLSTATE.TAPICALLSTATE_ACCEPTED)
            Request("answer", bOk)
            If bOk Then Connect()
            Return bOk
        End Function

        Public Function Drop() As Boolean Implements TAPICall.Drop
            Dim bOk As Boolean = (m_State <> TAPI_CALLSTATE.TAPICALLSTATE_IDLE)
            Request("drop", bOk)
            If bOk Then HangUp()
            Return bOk
        End Function

        Public Function Hold() As Boolean Implements TAPICall.Hold
            Dim bOk As Boolean = (m_State = TAPI_CALLSTATE.TAPICALLSTATE_CONNECTED)
            Request("hold", bOk)
            If bOk Then ChangeState(TAPI_CALLSTATE.TAPICALLSTATE_ONHOLD)
            Return bOk
        End Function

        Public Function UnHold() As Boolean Implements TAPICall.UnHold
            Dim bOk As Boolean = (m_State = TAPI_CALLSTATE.TAPICALLSTATE_ONHOLD)
            Request("unhold", bOk)
            If bOk Then ChangeState(TAPI_CALLSTATE.TAPICALLSTATE_CONNECTED)
            Return bOk
        End Function

        Public Function GenerateDTMF(ByVal Digits As String, ByVal DigitMode As TAPI_DIGITMODE) As Boolean Implements TAPICall.GenerateDTMF
            ' Nothing is sent and DigitMode is ignored; the digits only reach the log, and the
            ' result depends only on the call being connected.
            Return Request("dtmf", m_State = TAPI_CALLSTATE.TAPICALLSTATE_CONNECTED, Digits)
        End Function

        ''' <summary>
        ''' Ignores Privilege and always succeeds without changing anything, while TAPI's
        ''' lineSetCallPrivilege changes the application's privilege on the call, for instance from
        ''' owner to monitor.
        ''' </summary>
        Public Function SetCallPrivilege(ByVal Privilege As LINECALLPRIVILEGE) As Boolean Implements TAPICall.SetCallPrivilege
            m_Line.Control.SetErr(0, "")
            Return True
        End Function

        ''' <summary>
        ''' Always refused with LINEERR_OPERATIONUNAVAIL, whatever the call's state.
        ''' </summary>
        Public Function SetupTransfer() As Boolean Implements TAPICall.SetupTransfer
            m_Line.Control.Log("setuptransfer " & Number & " refused (not offered by the line)")
            m_Line.Control.SetErr(LINEERR.LINEERR_OPERATIONUNAVAIL, "Operation unavailable")
            Return False
        End Function

        ''' <summary>
        ''' Nothing is transferred: a connected call is only logged with DestinationAddress and hung
        ''' up here, so the program sees DISCONNECTED and IDLE as for a drop.
        ''' </summary>
        Public Function BlindTransfer(ByVal DestinationAddress As String) As Boolean Implements TAPICall.BlindTransfer
            Dim bOk As Boolean = (m_State = TAPI_CALLSTATE.TAPICALLSTATE_CONNECTED)
            Request("transfer", bOk, DestinationAddress)
            If bOk Then HangUp()
            Return bOk
        End Function

        ''' <summary>
        ''' Always refused with LINEERR_OPERATIONUNAVAIL, since the stub carries no audio; FileName
        ''' only goes to the log and no file is written.
        ''' </summary>
        Public Function Record(ByVal FileName As String) As Boolean Implements TAPICall.Record
            m_Line.Control.Log("record " & Number & " " & FileName & " refused (no audio on the line)")
            m_Line.Control.SetErr(LINEERR.LINEERR_OPERATIONUNAVAIL, "Operation unavailable")
            Return False
        End Function

        ''' <summary>
        ''' Refused the same way as Record: FileName is only logged and never read.
        ''' </summary>
        Public Function PlaybackFile(ByVal FileName As String) As Boolean Implements TAPICall.PlaybackFile
            m_Line.Control.Log("playback " & Number & " " & FileName & " refused (no audio on the line)")
            m_Line.Control.SetErr(LINEERR.LINEERR_OPERATIONUNAVAIL, "Operation unavailable")
            Return False
        End Function
    End Class

End Namespace

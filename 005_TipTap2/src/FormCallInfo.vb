Option Strict On
Option Explicit On 

Public Class FormCallInfo

#Region " Constructor"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call


        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' Setting Color.Transparent without the style above throws ArgumentException.
        Me.BackColor = Color.Transparent

        ' IsActive stays False until PopUp runs.
        m_BlendPhase = BlendPhase.End

    End Sub

#End Region '"Constructor"

#Region " Windows API Declarations"
    Private Declare Function SetForegroundWindow Lib "user32" Alias "SetForegroundWindow" (ByVal hwnd As IntPtr) As Integer
    Private Declare Function ShowWindow Lib "user32.dll" Alias "ShowWindow" (ByVal hwnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    Private Declare Function SetWindowPos Lib "user32" Alias "SetWindowPos" (ByVal hwnd As IntPtr, ByVal hwndInsertAfter As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Private Declare Function GetForegroundWindow Lib "user32" Alias "GetForegroundWindow" () As IntPtr
    Private Declare Function GetWindowThreadProcessId Lib "user32" Alias "GetWindowThreadProcessId" (ByVal hwnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer
    Private Declare Function AttachThreadInput Lib "user32" Alias "AttachThreadInput" (ByVal idAttach As Integer, ByVal idAttachTo As Integer, ByVal fAttach As Integer) As Integer
#End Region 'Windows API Declarations

#Region " Members"
    Private m_lVisibleTop As Integer
    Private m_lVisibleLeft As Integer
    Private m_lHideTop As Integer
    Private m_lHideLeft As Integer

    Public Event UserClicked() 'Anwender hat das Anruf-Popup angeklickt
    Public Event PoppedUp()

#End Region '"Members"

#Region " Properties"

    'Property BlendPhase 
    Private Enum BlendPhase
        Start
        MoveIn
        [Stop]
        MoveOut
        [End]
    End Enum
    Private m_BlendPhase As BlendPhase
    Public ReadOnly Property IsActive() As Boolean
        Get
            Return m_BlendPhase <> BlendPhase.End
        End Get
    End Property

    'Property CallItem 
    ReadOnly Property CallItem() As CallHistoryItem
        Get
            Return m_oCallItem
        End Get
    End Property

#End Region '"Properties"

    ''' <summary>Zeigt das Anruf-Popup an.</summary>
    ''' <remarks>Aufrufliste:
    ''' <list>
    ''' <item>ModuleMain.md_cmdPopUp</item>
    ''' <item>ModuleMain.md_cmdPopupShow</item>
    ''' <item>CallTaskPane.FormCallInfo_PoppedUp</item>
    ''' </list></remarks>
    Public Sub PopUp(ByVal oCallItem As CallHistoryItem)

        m_oCallItem = oCallItem
        ' Each hold tick lasts 500 ms, so the duration in seconds is doubled into a tick count.
        ' For example, 5 s gives 10 ticks, and the cap of 30 ticks is 15 s.
        m_lDisplaySeconds = 2 * g_Configuration.FormPopup.PopupDuration

        ' A duration of zero or less shows nothing: no timer starts and the phase stays as it was.
        If m_lDisplaySeconds <= 0 Then Exit Sub
        If m_lDisplaySeconds >= 30 Then m_lDisplaySeconds = 30

        'Das Anruf-Popup auf den Anfang der Fensterliste setzen
        SendToTopOfDesktop(Me, False)

        'Positionen berechnen
        m_lVisibleLeft = System.Windows.Forms.SystemInformation.PrimaryMonitorSize.Width - Me.Width
        ' This reduces to WorkingArea.Height - Me.Height. For example, 1040 - 120 = 920 puts the
        ' bottom edge on the working area's lower border.
        m_lVisibleTop = System.Windows.Forms.SystemInformation.PrimaryMonitorSize.Height - (System.Windows.Forms.SystemInformation.PrimaryMonitorSize.Height - System.Windows.Forms.SystemInformation.WorkingArea.Height) - Me.Height
        m_lHideLeft = System.Windows.Forms.SystemInformation.PrimaryMonitorSize.Width - Me.Width
        ' Screen height plus form height leaves the form fully below the screen.
        m_lHideTop = System.Windows.Forms.SystemInformation.PrimaryMonitorSize.Height + Me.Height
        m_BlendPhase = BlendPhase.Start

        '===> Phase 1 vorbereiten: Hochfliegen
        'Erst mal ein nettes Array erstellen, um die Animation zu unterstützen.
        'Hier gibt es yValue-Werte, die die Funktion y = x ^ 1/e abbilden.
        ReDim m_aPosition(cMaxCountPositions - 1)
        Dim yIndex As Double = m_lHideTop
        Dim cMaxPosIndex As Double = cMaxCountPositions
        Dim dExponent As Double = 1 / 2
        Dim xValue As Double = 1
        Dim yDelta As Double = m_lHideTop - m_lVisibleTop
        ' This loop borrows m_lIndex, and the Start phase resets it to 0.
        For m_lIndex = 0 To cMaxCountPositions - 1
            ' Top = hideTop - sqrt(i/10) * delta gives fast steps that slow near the top. With
            ' hideTop 1200 and delta 280, i=1 gives 1111 and i=9 gives 934. No entry equals
            ' m_lVisibleTop, and the hold phase sets that position.
            m_aPosition(m_lIndex) = CInt(yIndex - (System.Math.Pow(m_lIndex / (xValue * cMaxPosIndex), dExponent) * yDelta))
        Next

        'Anruf-Icon anzeigen
        Dim oText As New System.Text.StringBuilder
        oText.Append(g_Res.GetText(GlobalRes.Text.Call))
        oText.Append(" ")
        oText.Append(m_oCallItem.CallDirectionString())
        oText.Append(ControlChars.NewLine)
        ' With no number, only the unknown text follows, and name and location are skipped.
        If m_oCallItem.CallNumber.Length = 0 Then
            oText.Append(g_Res.GetText(GlobalRes.Text.Unknown))
        Else
            oText.Append(m_oCallItem.CallNumber())
            If m_oCallItem.RecordName.Length > 0 Then
                oText.Append(ControlChars.NewLine)
                oText.Append(m_oCallItem.RecordName)
            Else
                oText.Append(ControlChars.NewLine)
                oText.Append(g_Res.GetText(GlobalRes.Text.State_Unknown))
            End If
            If m_oCallItem.RecordLocation.Length > 0 Then
                oText.Append(ControlChars.NewLine)
                oText.Append(m_oCallItem.RecordLocation)
            End If
        End If

        Me.lbInfo.Text = oText.ToString
        ' RecordType must be a valid index into ilRecordType, or the image lookup throws.
        Me.picRecordType.Image = ilRecordType.Images(m_oCallItem.RecordType)

        Me.TimerPopUp.Interval = 100
        Me.TimerPopUp.Enabled = True

        'Das Anruf-Popup auf ganz oben setzen.
        'Sonst geht es teilweise hinter anderen Anwendungsfenster verloren.
        SendToTopOfDesktop(Me, True)

    End Sub

    ''' <summary>Dieses sorgt dafür, dass ein Windows Form oben liegt.</summary>
    ''' <remarks>Aufrufliste:
    ''' <list>
    ''' <item>GetForegroundWindow</item>
    ''' <item>CallInfo.PopUp</item>
    ''' </list>
    ''' </remarks>
    Private Function SendToTopOfDesktop(ByVal oForm As System.Windows.Forms.Form, ByVal TopMost As Boolean) As Boolean

        Dim hForegroundWindow As IntPtr 'Benötigt für Attachthread function
        Dim hThisWindow As IntPtr = oForm.Handle
        Dim lForegroundThreadID As Integer  'Thread ID of the foreground window
        Dim lThisThreadID As Integer    'Process ID of the process we're assigning hwnd to
        Dim blnReturn As Boolean        'return value

        lThisThreadID = GetWindowThreadProcessId(hThisWindow, 0)
        hForegroundWindow = GetForegroundWindow()
        lForegroundThreadID = GetWindowThreadProcessId(hForegroundWindow, 0)

        ' SetForegroundWindow is refused for a thread that does not own the foreground input.
        ' Attaching to that thread lets the call through, and detaching follows right after.
        If lForegroundThreadID = lThisThreadID Then
            blnReturn = CBool(SetForegroundWindow(hThisWindow))
        Else
            'Die beiden Threads an einander hängen
            AttachThreadInput(lForegroundThreadID, lThisThreadID, -1)
            'Foreground Window holen
            blnReturn = CBool(SetForegroundWindow(hThisWindow))
            'Die Threads wieder voneinander trennen
            AttachThreadInput(lForegroundThreadID, lThisThreadID, 0)
        End If


        Dim HWND_TOPMOST As System.IntPtr = New System.IntPtr(-1)

        Dim HWND_BOTTOM As System.IntPtr = New System.IntPtr(1)

        Dim HWND_NOTOPMOST As System.IntPtr = New System.IntPtr(-2)

        Dim HWND_TOP As System.IntPtr = New System.IntPtr(0)

        Const SWP_NOSIZE As Integer = 1
        Const SWP_NOMOVE As Integer = 2

        If TopMost Then
            ' SWP_NOMOVE and SWP_NOSIZE ignore the zero coordinates, so only the z-order changes.
            SetWindowPos(oForm.Handle, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
        Else
            SetWindowPos(oForm.Handle, HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
        End If

        Return blnReturn

    End Function

    Private Sub TimerPopUp_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerPopUp.Tick

        ' The timer stays off while a phase runs and is only re-enabled at the end if the phase is
        ' not End.
        Me.TimerPopUp.Enabled = False

        Select Case m_BlendPhase

            'Set the form dimensions
            Case BlendPhase.Start
                'Switch to the hidden start position
                Me.Top = m_lHideTop
                Me.Left = m_lHideLeft

                'Change phases and timer speed
                Me.TimerPopUp.Interval = 100
                m_lIndex = 0
                m_BlendPhase = BlendPhase.MoveIn

            Case BlendPhase.MoveIn
                'In der MoveIn-Phase TOP Position setzen und
                ' m_lIndex hochzählen (max. Array-Länge).
                Me.Top = m_aPosition(m_lIndex)
                m_lIndex += 1
                If m_lIndex >= cMaxCountPositions Then
                    Me.TimerPopUp.Interval = 100
                    m_BlendPhase = BlendPhase.Stop
                    ' PoppedUp fires once, when the slide-in ends and before the hold time starts.
                    RaiseEvent PoppedUp()
                Else
                    Me.TimerPopUp.Interval = cMoveIntervall
                    m_BlendPhase = BlendPhase.MoveIn
                End If

            Case BlendPhase.Stop
                ' The label shows whole seconds left: 10 ticks shows 5, and 9 ticks shows 4.
                Me.lbSeconds.Text = (m_lDisplaySeconds \ 2).ToString
                'Switch to the top position
                Me.Top = m_lVisibleTop
                Me.TimerPopUp.Interval = 500

                'Nach der vorgegebenen Zeit, die ein Icon angezeigt werden soll,
                'auch gleich den Ausblendvorgang starten.
                m_lDisplaySeconds -= 1
                ' PopUp keeps the count between 1 and 30, so the count-down always reaches 0.
                If m_lDisplaySeconds = 0 Then
                    ' Slide-out replays the slide-in positions from last to first.
                    m_lIndex = cMaxCountPositions - 1
                    m_BlendPhase = BlendPhase.MoveOut
                End If

            Case BlendPhase.MoveOut
                'In der MoveOut-Phase TOP Position setzen und m_lIndex runterzählen.
                Me.Top = m_aPosition(m_lIndex)
                m_lIndex -= 1
                If m_lIndex <= -1 Then
                    Me.TimerPopUp.Interval = 100
                    m_BlendPhase = BlendPhase.End
                Else
                    Me.TimerPopUp.Interval = cMoveIntervall
                    m_BlendPhase = BlendPhase.MoveOut
                End If

            ' The timer only runs here when it is started while the phase is already End, as a
            ' click after slide-out does.
            Case BlendPhase.End
                Me.Top = m_lHideTop
                SendToTopOfDesktop(Me, False)

        End Select

        'Should we kill the timer?
        If m_BlendPhase <> BlendPhase.End Then Me.TimerPopUp.Enabled = True

    End Sub

    Private Sub FormCallInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_BlendPhase = BlendPhase.End
    End Sub

    Private Sub User_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbInfo.Click, lbSeconds.Click, lbTitle.Click, picRecordType.Click
        Me.TimerPopUp.Stop()
        ' This relies on the enum order Start < MoveIn < Stop. A click in any of these jumps to
        ' slide-out, while a click during MoveOut lets it continue.
        If m_BlendPhase <= BlendPhase.Stop Then
            m_lIndex = cMaxCountPositions - 1
            m_BlendPhase = BlendPhase.MoveOut
            Me.TimerPopUp.Interval = 100
        End If
        Me.TimerPopUp.Start()
        RaiseEvent UserClicked()
    End Sub

#Region " TimerPopUp and Blend Members"

    'Number of max. positions ( should be same as TimerPopUp.Interval )
    Private m_lIndex As Integer
    ''' <summary>
    ''' This is the array length and the number of slide steps, each cMoveIntervall ms apart.
    ''' </summary>
    Private cMaxCountPositions As Integer = 10
    Private cMoveIntervall As Integer = 50


    'Array to hold the start positions of the blend
    Private m_aPosition() As Integer

    Private m_lDisplaySeconds As Integer = 3
    Private m_oCallItem As CallHistoryItem

#End Region

End Class

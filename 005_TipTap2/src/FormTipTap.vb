' Defines the main telephony window, declaring its controls: toolbar, status bar panels, call
' history and search list views, timers, image lists, a tray notify icon with context menus, and
' the TAPIEx ActiveX control. The constructor first builds the controls through
' InitializeComponent, then wraps TAPIEx in a TapiManager. That manager is stored both in the
' shared g_Tapi and in the event-bound m_Tapi, so other code and this form's handlers reach the
' same object. Dispose releases the designer component container before the base form tears down
' its controls.
Partial Public Class FormTipTap
    Inherits System.Windows.Forms.Form

#Region " Windows Form-Designer generierter Code "

    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents panelCallHistory As System.Windows.Forms.Panel
    Friend WithEvents Splitter As System.Windows.Forms.Splitter
    Friend WithEvents panelOtherCalls As System.Windows.Forms.Panel
    Friend WithEvents grpCallHistory As System.Windows.Forms.GroupBox
    Friend WithEvents grpOtherCalls As System.Windows.Forms.GroupBox
    Friend WithEvents ilButtonIcons As System.Windows.Forms.ImageList
    Friend WithEvents btnActivate As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnEditConfiguration As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' ActiveX control handed to the TapiManager constructor, so it must already exist, which is
    ''' why InitializeComponent runs first in New.
    ''' </summary>
    Friend WithEvents TAPIEx As AxTAPIEXLib.AxTAPIExCtl
    Friend WithEvents ilExtendedColumnHeader As System.Windows.Forms.ImageList
    Friend WithEvents TimerBlinker As System.Windows.Forms.Timer
    Friend WithEvents ilBlinker As System.Windows.Forms.ImageList
    Friend WithEvents plStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents plCallBuffer As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TimerCallPuffer As System.Windows.Forms.Timer
    Friend WithEvents ilCallState As System.Windows.Forms.ImageList
    Friend WithEvents ilRecordType As System.Windows.Forms.ImageList
    Friend WithEvents PopUp As System.Windows.Forms.ToolTip
    Friend WithEvents InfoNotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents lvCallSearch As System.Windows.Forms.ListView
    Friend WithEvents cmnuListView As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuRemoveCallItem As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCallNumber As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopyNumber As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemoveAllCallItems As System.Windows.Forms.MenuItem
    Friend WithEvents plCallingNumbers As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuEditConfigration As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep05 As System.Windows.Forms.MenuItem
    Friend WithEvents plCallHistorieSize As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnSpeedDial7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnInfo As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSearchCache As System.Windows.Forms.Button
    Friend WithEvents btnSpeedDial6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents clmGUID As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmDirection As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmCalledNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSep01 As System.Windows.Forms.ToolBarButton
    Friend WithEvents clmDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuSearchNumber As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowNumbersOfCurrentACTContact As System.Windows.Forms.MenuItem
    Friend WithEvents btnCurrentACTContact As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSep02 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSpeedDial8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuResetSearchCache As System.Windows.Forms.MenuItem
    Friend WithEvents btnSpeedDial5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents lvCallHistory As System.Windows.Forms.ListView
    Friend WithEvents txbDescription As System.Windows.Forms.TextBox
    Friend WithEvents mnuSep04 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCreateACTHistory As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditNote As System.Windows.Forms.MenuItem
    Friend WithEvents btnTest As System.Windows.Forms.ToolBarButton
    Friend WithEvents plSearchCacheSize As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuShowInfo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep03 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRefreshSearchCache As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditPreferences As System.Windows.Forms.MenuItem
    Friend WithEvents btnSpeedDial9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSpeedDial4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuShowCallHistory As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuNotifyIcon As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuShowCallItem As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep02 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep01 As System.Windows.Forms.MenuItem
    Friend WithEvents btnDialClipboard As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuRemoveCallItemOlderThan4Weeks As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemoveCallItemOlderThan7Days As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemoveCallItemOlderThan1Day As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemoveOldCallItems As System.Windows.Forms.MenuItem
    Friend WithEvents TimerPopupClick As System.Windows.Forms.Timer
    Friend WithEvents btnReset As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSpeedDial3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSep05 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuCopyRegion As System.Windows.Forms.MenuItem
    Friend WithEvents txbSearchCache As System.Windows.Forms.TextBox
    Friend WithEvents btnSpeedDial2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSep03 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnAnswerOrDropCall As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSep04 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuCopyCountry As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDialNumber As System.Windows.Forms.MenuItem
    Friend WithEvents Sep03 As System.Windows.Forms.MenuItem
    Friend WithEvents btnSpeedDial1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnHoldOrUnholdCall As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSpeedDial0 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Sep06 As System.Windows.Forms.MenuItem
#End Region

    ''' <summary>
    ''' Container for non-control components the designer creates, such as timers, image lists and
    ''' the tooltip; released together in Dispose.
    ''' </summary>
    Private components As System.ComponentModel.IContainer


#Region " Private Member "
    Private m_TapiEventAktiv As Boolean
    Private m_bIsDataOperationActive As Boolean
    Private m_CallBuffer As CallHistoryList
    Private m_lMissedCallEventCounter As Integer
    Private m_NumberAnalyzer As NumberAnalyzer
    Private m_oPopupCallItem As CallHistoryItem
    ' The icons of the calling numbers panel (numbers, none), each made once from ilStatusbar.
    Private m_aCallingNumbersIcons() As System.Drawing.Icon
    ''' <summary>
    ''' Declared WithEvents so handlers written with Handles m_Tapi receive its events; no events
    ''' arrive until New assigns it, and none at all if that assignment is Nothing.
    ''' </summary>
    Private WithEvents m_Tapi As TapiManager
#End Region

    Friend WithEvents ilStatusbar As System.Windows.Forms.ImageList

#Region " Win32 API "

    ''' <summary>
    ''' Win32 call that brings the window with the given handle to the foreground; a nonzero result
    ''' means the request was carried out.
    ''' </summary>
    Private Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As IntPtr) As Integer

#End Region

#Region " Public Property "

    ''' <summary>
    ''' The order matters: controls are created first, then the TapiManager is built on TAPIEx, then
    ''' its error text is checked, and only then is it attached to the event-bound field.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' If building the TapiManager throws, the full exception text is shown and the form still
        ' opens; g_Tapi is not assigned in that case and keeps its earlier value.
        Try
            g_Tapi = New TapiManager(TAPIEx) 'Übergabe des TapiManagers an globale Variable
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        ' IsNot Nothing is checked first and AndAlso short-circuits, so a missing manager never
        ' has ErrorMessage read; the Length is used as a Boolean, so any non-empty message, for
        ' example one of length 12, counts as True.
        If g_Tapi IsNot Nothing AndAlso g_Tapi.ErrorMessage.Length Then

            ' A reported error only warns with an exclamation icon and an OK button; construction
            ' carries on and the manager is still assigned below.
            MsgBox(g_Tapi.ErrorMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly)

        End If

        ' Assigning the WithEvents field wires this form's handlers to the same object that g_Tapi
        ' holds, so events raised through either reference reach them.
        m_Tapi = g_Tapi ' Übergabe des TapiManagers als Private Variable

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, not during finalization, and
        ' components stays Nothing when the designer added no components, so both are checked
        ' before releasing it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form disposes its child controls, including the TAPIEx host, after the
        ' component container has been released.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class

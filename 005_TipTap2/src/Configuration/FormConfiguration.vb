' Holds the designer-declared controls and the per-form state of a tabbed settings dialog built on
' Windows Forms. Its tabs cover a TAPI device, form behaviour, popups, data sources, a remote
' connection and speed-dial entries. Construction runs in a fixed order: base form, then control
' creation, then the resource wrapper. Dispose releases the component container before handing off
' to the base form. The four Boolean fields start False when an instance is created, as Visual
' Basic defaults them.
Option Strict Off
Option Explicit On 
Namespace Configuration
Partial Public Class FormConfiguration
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' Controls are built by InitializeComponent before m_Res is assigned. Anything that runs
	''' during InitializeComponent and reads m_Res therefore still sees Nothing.
	''' </summary>
	Public Sub New()
		MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        m_Res = New TipTapConfigurationRes("TipTap2.Configuration.TipTapConfiguration")
    End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True when Dispose() is called explicitly and False on the finalizer path.
		' Managed components are released only in the first case, since other managed objects may
		' already be finalized in the second.
		If Disposing Then
			' components stays Nothing unless a designer component was given a container, so the
			' check avoids a null reference on forms without one.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs whether or not Disposing is True, so the form's own handle and child
		' controls are always released.
		MyBase.Dispose(Disposing)
	End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend WithEvents lets handlers attach through Handles clauses. Assigning a new control to
    ''' one of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents ckPopUpOnIncomingCall As System.Windows.Forms.CheckBox
    Friend WithEvents lbSpeedDial4 As System.Windows.Forms.Label
    Friend WithEvents txbSpeedDialDescription2 As System.Windows.Forms.TextBox
    Friend WithEvents txbSpeedDialDescription1 As System.Windows.Forms.TextBox
    Friend WithEvents txbSpeedDialDescription5 As System.Windows.Forms.TextBox
    Friend WithEvents txbSpeedDialNumber2 As System.Windows.Forms.TextBox
	Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents txbSpeedDialNumber4 As System.Windows.Forms.TextBox
	Friend WithEvents tabTAPI As System.Windows.Forms.TabPage
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdAccept As System.Windows.Forms.Button
	Friend WithEvents grpTAPIDevice As System.Windows.Forms.GroupBox
    Friend WithEvents cbxTAPIDevice As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A single ToolTip component can serve hover text for any number of controls on the form.
    ''' </summary>
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' ErrorProvider shows its icon beside a control only while that control's error text is
    ''' non-empty. Setting the text back to an empty string hides the icon.
    ''' </summary>
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
	Friend WithEvents tabForm As System.Windows.Forms.TabPage
	Friend WithEvents grpFormOptions As System.Windows.Forms.GroupBox
    Friend WithEvents lbSpeedDial5 As System.Windows.Forms.Label
    Friend WithEvents txbSpeedDialDescription4 As System.Windows.Forms.TextBox
	Friend WithEvents ckShowInTaskbar As System.Windows.Forms.CheckBox
	Friend WithEvents ckStartMinimized As System.Windows.Forms.CheckBox
	Friend WithEvents ckTAPILogging As System.Windows.Forms.CheckBox
	Friend WithEvents tabPopup As System.Windows.Forms.TabPage
	Friend WithEvents grpPopupOptions As System.Windows.Forms.GroupBox
	Friend WithEvents lbPopupDuration As System.Windows.Forms.Label
	Friend WithEvents cbxPopupDuration As System.Windows.Forms.ComboBox
    Friend WithEvents ckPopupPopupOnIncomingCall As System.Windows.Forms.CheckBox
    Friend WithEvents ckPopupPopupOnOutgoingCalls As System.Windows.Forms.CheckBox
	Friend WithEvents grpPopupMouseClick As System.Windows.Forms.GroupBox
    Friend WithEvents optPopUpClickShowInACT As System.Windows.Forms.RadioButton
    Friend WithEvents lbSpeedDial3 As System.Windows.Forms.Label
    Friend WithEvents txbSpeedDialDescription6 As System.Windows.Forms.TextBox
    Friend WithEvents optPopupClickShowCallHistory As System.Windows.Forms.RadioButton
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents tabSearchCache As System.Windows.Forms.TabPage
	Friend WithEvents grpDataSources As System.Windows.Forms.GroupBox
	''' <summary>
	''' In details view, the two ColumnHeader fields clmName and clmTag become this list's columns.
	''' The ImageList ilDataSource can supply its item icons.
	''' </summary>
	Friend WithEvents lvDataSources As System.Windows.Forms.ListView
	Friend WithEvents cmdRemoveDataSource As System.Windows.Forms.Button
	Friend WithEvents clmName As System.Windows.Forms.ColumnHeader
	Friend WithEvents cmdAddDataSource As System.Windows.Forms.Button
	Friend WithEvents ilDataSource As System.Windows.Forms.ImageList
    Friend WithEvents cmdTAPIProperties As System.Windows.Forms.Button
    Friend WithEvents txbSpeedDialNumber3 As System.Windows.Forms.TextBox
    Friend WithEvents tabACTRemote As System.Windows.Forms.TabPage
    Friend WithEvents txbSpeedDialNumber6 As System.Windows.Forms.TextBox
    Friend WithEvents grpACTRemoteConnection As System.Windows.Forms.GroupBox
    Friend WithEvents optACTRemoteConnectionStandard As System.Windows.Forms.RadioButton
    Friend WithEvents txbACTRemoteURL As System.Windows.Forms.TextBox
    Friend WithEvents optACTRemoteConnectionCustom As System.Windows.Forms.RadioButton
    Friend WithEvents grpCallHistoryColumns As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A CheckedListBox keeps a checked state for each item apart from its position. Moving an item
    ''' with the up and down buttons means carrying that state along explicitly.
    ''' </summary>
    Friend WithEvents lstCallHistoryColumns As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdMoveCallHistoryColumnUp As System.Windows.Forms.Button
    Friend WithEvents cmdMoveCallHistoryColumnDown As System.Windows.Forms.Button
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch the controls
    ''' directly without marshalling.
    ''' </summary>
    Friend WithEvents TimerClipboard As System.Windows.Forms.Timer
    Friend WithEvents grpIncomingCall As System.Windows.Forms.GroupBox
    Friend WithEvents ckIncomingCallRemovePrefix As System.Windows.Forms.CheckBox
    Friend WithEvents lbSpeedDial6 As System.Windows.Forms.Label
    Friend WithEvents txbSpeedDialDescription3 As System.Windows.Forms.TextBox
    Friend WithEvents ckUseIdleStateAsDisconnectEvent As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOpenLogFile As System.Windows.Forms.Button
    Friend WithEvents txbSpeedDialNumber1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdDeleteLogFile As System.Windows.Forms.Button
    Friend WithEvents ckOutgoingCallRemovePrefix As System.Windows.Forms.CheckBox
    Friend WithEvents lbRemovePrefix As System.Windows.Forms.Label
    Friend WithEvents clmTag As System.Windows.Forms.ColumnHeader
    Friend WithEvents lbAddPrefix As System.Windows.Forms.Label
    Friend WithEvents txbIncomingCallAddPrefix As System.Windows.Forms.TextBox
    Friend WithEvents ckOutgoingCallAddPrefix As System.Windows.Forms.CheckBox
    Friend WithEvents ckIncomingCallAddPrefix As System.Windows.Forms.CheckBox
    Friend WithEvents txbOutgoingCallRemovePrefix As System.Windows.Forms.TextBox
    Friend WithEvents txbIncomingCallRemovePrefix As System.Windows.Forms.TextBox
    Friend WithEvents ckDataSourceAddZeroToNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents txbOutgoingCallAddPrefix As System.Windows.Forms.TextBox
    Friend WithEvents ckRemoveOldCalls As System.Windows.Forms.CheckBox
    Friend WithEvents lbSpeedDial2 As System.Windows.Forms.Label
    Friend WithEvents cbxRemoveOldCalls As System.Windows.Forms.ComboBox
    Friend WithEvents tabSpeedDialButtons As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbSpeedDial1 As System.Windows.Forms.Label
#End Region 

#Region "Declarations"
    ''' <summary>
    ''' These change flags, like every Boolean field, start False on each new instance of the form.
    ''' </summary>
    Private m_bColumnsChanged As Boolean
    Private m_bSearchCacheChanged As Boolean
    Private m_bTAPIProtocolChanged As Boolean
    Private m_bShowInTaskbarChanged As Boolean
    ''' <summary>
    ''' m_Res holds the object built from the fixed name string at the end of the constructor, and
    ''' stays Nothing until then.
    ''' </summary>
    Private m_Res As TipTapConfigurationRes
#End Region

End Class
End Namespace

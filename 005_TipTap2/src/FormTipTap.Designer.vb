Partial Public Class FormTipTap
	Inherits System.Windows.Forms.Form

#Region " Windows Code "
	'
	' ******************************************************************************************
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormTipTap))
		Me.StatusBar = New System.Windows.Forms.StatusBar()
		Me.plStatus = New System.Windows.Forms.StatusBarPanel()
		Me.plCallingNumbers = New System.Windows.Forms.StatusBarPanel()
		Me.plCallBuffer = New System.Windows.Forms.StatusBarPanel()
		Me.plSearchCacheSize = New System.Windows.Forms.StatusBarPanel()
		Me.plCallHistorieSize = New System.Windows.Forms.StatusBarPanel()
		Me.ToolBar = New System.Windows.Forms.ToolBar()
		Me.btnActivate = New System.Windows.Forms.ToolBarButton()
		Me.btnEditConfiguration = New System.Windows.Forms.ToolBarButton()
		Me.btnReset = New System.Windows.Forms.ToolBarButton()
		Me.btnSep01 = New System.Windows.Forms.ToolBarButton()
		Me.btnCurrentACTContact = New System.Windows.Forms.ToolBarButton()
		Me.btnDialClipboard = New System.Windows.Forms.ToolBarButton()
		Me.btnTest = New System.Windows.Forms.ToolBarButton()
		Me.btnSep02 = New System.Windows.Forms.ToolBarButton()
		Me.btnSpeedDial1 = New System.Windows.Forms.ToolBarButton()
		Me.btnSpeedDial2 = New System.Windows.Forms.ToolBarButton()
		Me.btnSpeedDial3 = New System.Windows.Forms.ToolBarButton()
		Me.btnSpeedDial4 = New System.Windows.Forms.ToolBarButton()
		Me.btnSpeedDial5 = New System.Windows.Forms.ToolBarButton()
		Me.btnSep03 = New System.Windows.Forms.ToolBarButton()
		Me.btnSpeedDial6 = New System.Windows.Forms.ToolBarButton()
		Me.btnSpeedDial7 = New System.Windows.Forms.ToolBarButton()
		Me.btnSpeedDial8 = New System.Windows.Forms.ToolBarButton()
		Me.btnSpeedDial9 = New System.Windows.Forms.ToolBarButton()
		Me.btnSpeedDial0 = New System.Windows.Forms.ToolBarButton()
		Me.btnSep04 = New System.Windows.Forms.ToolBarButton()
		Me.btnInfo = New System.Windows.Forms.ToolBarButton()
		Me.btnSep05 = New System.Windows.Forms.ToolBarButton()
		Me.btnAnswerOrDropCall = New System.Windows.Forms.ToolBarButton()
		Me.btnHoldOrUnholdCall = New System.Windows.Forms.ToolBarButton()
		Me.ilButtonIcons = New System.Windows.Forms.ImageList(Me.components)
		Me.panelMain = New System.Windows.Forms.Panel()
		Me.panelOtherCalls = New System.Windows.Forms.Panel()
		Me.grpOtherCalls = New System.Windows.Forms.GroupBox()
		Me.txbSearchCache = New System.Windows.Forms.TextBox()
		Me.lvCallSearch = New System.Windows.Forms.ListView()
		Me.cmnuListView = New System.Windows.Forms.ContextMenu()
		Me.mnuShowCallItem = New System.Windows.Forms.MenuItem()
		Me.mnuEditNote = New System.Windows.Forms.MenuItem()
		Me.mnuSep01 = New System.Windows.Forms.MenuItem()
		Me.mnuCopyNumber = New System.Windows.Forms.MenuItem()
		Me.mnuCopyRegion = New System.Windows.Forms.MenuItem()
		Me.mnuCopyCountry = New System.Windows.Forms.MenuItem()
		Me.mnuSep02 = New System.Windows.Forms.MenuItem()
		Me.mnuCallNumber = New System.Windows.Forms.MenuItem()
		Me.mnuDialNumber = New System.Windows.Forms.MenuItem()
		Me.Sep03 = New System.Windows.Forms.MenuItem()
		Me.mnuSearchNumber = New System.Windows.Forms.MenuItem()
		Me.mnuShowNumbersOfCurrentACTContact = New System.Windows.Forms.MenuItem()
		Me.mnuSep04 = New System.Windows.Forms.MenuItem()
		Me.mnuCreateACTHistory = New System.Windows.Forms.MenuItem()
		Me.mnuSep05 = New System.Windows.Forms.MenuItem()
		Me.mnuRemoveCallItem = New System.Windows.Forms.MenuItem()
		Me.mnuRemoveOldCallItems = New System.Windows.Forms.MenuItem()
		Me.mnuRemoveCallItemOlderThan1Day = New System.Windows.Forms.MenuItem()
		Me.mnuRemoveCallItemOlderThan7Days = New System.Windows.Forms.MenuItem()
		Me.mnuRemoveCallItemOlderThan4Weeks = New System.Windows.Forms.MenuItem()
		Me.mnuRemoveAllCallItems = New System.Windows.Forms.MenuItem()
		Me.Sep06 = New System.Windows.Forms.MenuItem()
		Me.mnuEditConfigration = New System.Windows.Forms.MenuItem()
		Me.mnuResetSearchCache = New System.Windows.Forms.MenuItem()
		Me.btnSearchCache = New System.Windows.Forms.Button()
		Me.Splitter = New System.Windows.Forms.Splitter()
		Me.panelCallHistory = New System.Windows.Forms.Panel()
		Me.grpCallHistory = New System.Windows.Forms.GroupBox()
		Me.lvCallHistory = New System.Windows.Forms.ListView()
		Me.clmNumber = New System.Windows.Forms.ColumnHeader()
		Me.clmDate = New System.Windows.Forms.ColumnHeader()
		Me.clmCalledNumber = New System.Windows.Forms.ColumnHeader()
		Me.clmDirection = New System.Windows.Forms.ColumnHeader()
		Me.clmGUID = New System.Windows.Forms.ColumnHeader()
		Me.ilCallState = New System.Windows.Forms.ImageList(Me.components)
		Me.txbDescription = New System.Windows.Forms.TextBox()
		Me.InfoNotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
		Me.cmnuNotifyIcon = New System.Windows.Forms.ContextMenu()
		Me.mnuShowCallHistory = New System.Windows.Forms.MenuItem()
		Me.mnuEditPreferences = New System.Windows.Forms.MenuItem()
		Me.mnuRefreshSearchCache = New System.Windows.Forms.MenuItem()
		Me.mnuSep03 = New System.Windows.Forms.MenuItem()
		Me.mnuShowInfo = New System.Windows.Forms.MenuItem()
		Me.ilRecordType = New System.Windows.Forms.ImageList(Me.components)
		Me.TAPIEx = New AxTAPIEXLib.AxTAPIExCtl()
		Me.ilExtendedColumnHeader = New System.Windows.Forms.ImageList(Me.components)
		Me.TimerBlinker = New System.Windows.Forms.Timer(Me.components)
		Me.ilBlinker = New System.Windows.Forms.ImageList(Me.components)
		Me.TimerCallPuffer = New System.Windows.Forms.Timer(Me.components)
		Me.PopUp = New System.Windows.Forms.ToolTip(Me.components)
		Me.TimerPopupClick = New System.Windows.Forms.Timer(Me.components)
		Me.ilStatusbar = New System.Windows.Forms.ImageList(Me.components)
		CType(Me.plStatus, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.plCallingNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.plCallBuffer, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.plSearchCacheSize, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.plCallHistorieSize, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panelMain.SuspendLayout()
		Me.panelOtherCalls.SuspendLayout()
		Me.grpOtherCalls.SuspendLayout()
		Me.panelCallHistory.SuspendLayout()
		Me.grpCallHistory.SuspendLayout()
		CType(Me.TAPIEx, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'StatusBar
		'
		Me.StatusBar.AccessibleDescription = resources.GetString("StatusBar.AccessibleDescription")
		Me.StatusBar.AccessibleName = resources.GetString("StatusBar.AccessibleName")
		Me.StatusBar.Anchor = CType(resources.GetObject("StatusBar.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.StatusBar.BackgroundImage = CType(resources.GetObject("StatusBar.BackgroundImage"), System.Drawing.Image)
		Me.StatusBar.Dock = CType(resources.GetObject("StatusBar.Dock"), System.Windows.Forms.DockStyle)
		Me.StatusBar.Enabled = CType(resources.GetObject("StatusBar.Enabled"), Boolean)
		Me.StatusBar.Font = CType(resources.GetObject("StatusBar.Font"), System.Drawing.Font)
		Me.StatusBar.ImeMode = CType(resources.GetObject("StatusBar.ImeMode"), System.Windows.Forms.ImeMode)
		Me.StatusBar.Location = CType(resources.GetObject("StatusBar.Location"), System.Drawing.Point)
		Me.StatusBar.Name = "StatusBar"
		Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.plStatus, Me.plCallingNumbers, Me.plCallBuffer, Me.plSearchCacheSize, Me.plCallHistorieSize})
		Me.StatusBar.RightToLeft = CType(resources.GetObject("StatusBar.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.StatusBar.ShowPanels = True
		Me.StatusBar.Size = CType(resources.GetObject("StatusBar.Size"), System.Drawing.Size)
		Me.StatusBar.TabIndex = CType(resources.GetObject("StatusBar.TabIndex"), Integer)
		Me.StatusBar.Text = resources.GetString("StatusBar.Text")
		Me.PopUp.SetToolTip(Me.StatusBar, resources.GetString("StatusBar.ToolTip"))
		Me.StatusBar.Visible = CType(resources.GetObject("StatusBar.Visible"), Boolean)
		'
		'plStatus
		'
		Me.plStatus.Alignment = CType(resources.GetObject("plStatus.Alignment"), System.Windows.Forms.HorizontalAlignment)
		Me.plStatus.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
		Me.plStatus.Icon = CType(resources.GetObject("plStatus.Icon"), System.Drawing.Icon)
		Me.plStatus.MinWidth = CType(resources.GetObject("plStatus.MinWidth"), Integer)
		Me.plStatus.Text = resources.GetString("plStatus.Text")
		Me.plStatus.ToolTipText = resources.GetString("plStatus.ToolTipText")
		Me.plStatus.Width = CType(resources.GetObject("plStatus.Width"), Integer)
		'
		'plCallingNumbers
		'
		Me.plCallingNumbers.Alignment = CType(resources.GetObject("plCallingNumbers.Alignment"), System.Windows.Forms.HorizontalAlignment)
		Me.plCallingNumbers.Icon = CType(resources.GetObject("plCallingNumbers.Icon"), System.Drawing.Icon)
		Me.plCallingNumbers.MinWidth = CType(resources.GetObject("plCallingNumbers.MinWidth"), Integer)
		Me.plCallingNumbers.Text = resources.GetString("plCallingNumbers.Text")
		Me.plCallingNumbers.ToolTipText = resources.GetString("plCallingNumbers.ToolTipText")
		Me.plCallingNumbers.Width = CType(resources.GetObject("plCallingNumbers.Width"), Integer)
		'
		'plCallBuffer
		'
		Me.plCallBuffer.Alignment = CType(resources.GetObject("plCallBuffer.Alignment"), System.Windows.Forms.HorizontalAlignment)
		Me.plCallBuffer.Icon = CType(resources.GetObject("plCallBuffer.Icon"), System.Drawing.Icon)
		Me.plCallBuffer.MinWidth = CType(resources.GetObject("plCallBuffer.MinWidth"), Integer)
		Me.plCallBuffer.Text = resources.GetString("plCallBuffer.Text")
		Me.plCallBuffer.ToolTipText = resources.GetString("plCallBuffer.ToolTipText")
		Me.plCallBuffer.Width = CType(resources.GetObject("plCallBuffer.Width"), Integer)
		'
		'plSearchCacheSize
		'
		Me.plSearchCacheSize.Alignment = CType(resources.GetObject("plSearchCacheSize.Alignment"), System.Windows.Forms.HorizontalAlignment)
		Me.plSearchCacheSize.Icon = CType(resources.GetObject("plSearchCacheSize.Icon"), System.Drawing.Icon)
		Me.plSearchCacheSize.MinWidth = CType(resources.GetObject("plSearchCacheSize.MinWidth"), Integer)
		Me.plSearchCacheSize.Text = resources.GetString("plSearchCacheSize.Text")
		Me.plSearchCacheSize.ToolTipText = resources.GetString("plSearchCacheSize.ToolTipText")
		Me.plSearchCacheSize.Width = CType(resources.GetObject("plSearchCacheSize.Width"), Integer)
		'
		'plCallHistorieSize
		'
		Me.plCallHistorieSize.Alignment = CType(resources.GetObject("plCallHistorieSize.Alignment"), System.Windows.Forms.HorizontalAlignment)
		Me.plCallHistorieSize.Icon = CType(resources.GetObject("plCallHistorieSize.Icon"), System.Drawing.Icon)
		Me.plCallHistorieSize.MinWidth = CType(resources.GetObject("plCallHistorieSize.MinWidth"), Integer)
		Me.plCallHistorieSize.Text = resources.GetString("plCallHistorieSize.Text")
		Me.plCallHistorieSize.ToolTipText = resources.GetString("plCallHistorieSize.ToolTipText")
		Me.plCallHistorieSize.Width = CType(resources.GetObject("plCallHistorieSize.Width"), Integer)
		'
		'ToolBar
		'
		Me.ToolBar.AccessibleDescription = resources.GetString("ToolBar.AccessibleDescription")
		Me.ToolBar.AccessibleName = resources.GetString("ToolBar.AccessibleName")
		Me.ToolBar.Anchor = CType(resources.GetObject("ToolBar.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.ToolBar.Appearance = CType(resources.GetObject("ToolBar.Appearance"), System.Windows.Forms.ToolBarAppearance)
		Me.ToolBar.AutoSize = CType(resources.GetObject("ToolBar.AutoSize"), Boolean)
		Me.ToolBar.BackgroundImage = CType(resources.GetObject("ToolBar.BackgroundImage"), System.Drawing.Image)
		Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnActivate, Me.btnEditConfiguration, Me.btnReset, Me.btnSep01, Me.btnCurrentACTContact, Me.btnDialClipboard, Me.btnTest, Me.btnSep02, Me.btnSpeedDial1, Me.btnSpeedDial2, Me.btnSpeedDial3, Me.btnSpeedDial4, Me.btnSpeedDial5, Me.btnSep03, Me.btnSpeedDial6, Me.btnSpeedDial7, Me.btnSpeedDial8, Me.btnSpeedDial9, Me.btnSpeedDial0, Me.btnSep04, Me.btnInfo, Me.btnSep05, Me.btnAnswerOrDropCall, Me.btnHoldOrUnholdCall})
		Me.ToolBar.ButtonSize = CType(resources.GetObject("ToolBar.ButtonSize"), System.Drawing.Size)
		Me.ToolBar.Dock = CType(resources.GetObject("ToolBar.Dock"), System.Windows.Forms.DockStyle)
		Me.ToolBar.DropDownArrows = CType(resources.GetObject("ToolBar.DropDownArrows"), Boolean)
		Me.ToolBar.Enabled = CType(resources.GetObject("ToolBar.Enabled"), Boolean)
		Me.ToolBar.Font = CType(resources.GetObject("ToolBar.Font"), System.Drawing.Font)
		Me.ToolBar.ImageList = Me.ilButtonIcons
		Me.ToolBar.ImeMode = CType(resources.GetObject("ToolBar.ImeMode"), System.Windows.Forms.ImeMode)
		Me.ToolBar.Location = CType(resources.GetObject("ToolBar.Location"), System.Drawing.Point)
		Me.ToolBar.Name = "ToolBar"
		Me.ToolBar.RightToLeft = CType(resources.GetObject("ToolBar.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.ToolBar.ShowToolTips = CType(resources.GetObject("ToolBar.ShowToolTips"), Boolean)
		Me.ToolBar.Size = CType(resources.GetObject("ToolBar.Size"), System.Drawing.Size)
		Me.ToolBar.TabIndex = CType(resources.GetObject("ToolBar.TabIndex"), Integer)
		Me.ToolBar.TextAlign = CType(resources.GetObject("ToolBar.TextAlign"), System.Windows.Forms.ToolBarTextAlign)
		Me.PopUp.SetToolTip(Me.ToolBar, resources.GetString("ToolBar.ToolTip"))
		Me.ToolBar.Visible = CType(resources.GetObject("ToolBar.Visible"), Boolean)
		Me.ToolBar.Wrappable = CType(resources.GetObject("ToolBar.Wrappable"), Boolean)
		'
		'btnActivate
		'
		Me.btnActivate.Enabled = CType(resources.GetObject("btnActivate.Enabled"), Boolean)
		Me.btnActivate.ImageIndex = CType(resources.GetObject("btnActivate.ImageIndex"), Integer)
		Me.btnActivate.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
		Me.btnActivate.Text = resources.GetString("btnActivate.Text")
		Me.btnActivate.ToolTipText = resources.GetString("btnActivate.ToolTipText")
		Me.btnActivate.Visible = CType(resources.GetObject("btnActivate.Visible"), Boolean)
		'
		'btnEditConfiguration
		'
		Me.btnEditConfiguration.Enabled = CType(resources.GetObject("btnEditConfiguration.Enabled"), Boolean)
		Me.btnEditConfiguration.ImageIndex = CType(resources.GetObject("btnEditConfiguration.ImageIndex"), Integer)
		Me.btnEditConfiguration.Text = resources.GetString("btnEditConfiguration.Text")
		Me.btnEditConfiguration.ToolTipText = resources.GetString("btnEditConfiguration.ToolTipText")
		Me.btnEditConfiguration.Visible = CType(resources.GetObject("btnEditConfiguration.Visible"), Boolean)
		'
		'btnReset
		'
		Me.btnReset.Enabled = CType(resources.GetObject("btnReset.Enabled"), Boolean)
		Me.btnReset.ImageIndex = CType(resources.GetObject("btnReset.ImageIndex"), Integer)
		Me.btnReset.Text = resources.GetString("btnReset.Text")
		Me.btnReset.ToolTipText = resources.GetString("btnReset.ToolTipText")
		Me.btnReset.Visible = CType(resources.GetObject("btnReset.Visible"), Boolean)
		'
		'btnSep01
		'
		Me.btnSep01.Enabled = CType(resources.GetObject("btnSep01.Enabled"), Boolean)
		Me.btnSep01.ImageIndex = CType(resources.GetObject("btnSep01.ImageIndex"), Integer)
		Me.btnSep01.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		Me.btnSep01.Text = resources.GetString("btnSep01.Text")
		Me.btnSep01.ToolTipText = resources.GetString("btnSep01.ToolTipText")
		Me.btnSep01.Visible = CType(resources.GetObject("btnSep01.Visible"), Boolean)
		'
		'btnCurrentACTContact
		'
		Me.btnCurrentACTContact.Enabled = CType(resources.GetObject("btnCurrentACTContact.Enabled"), Boolean)
		Me.btnCurrentACTContact.ImageIndex = CType(resources.GetObject("btnCurrentACTContact.ImageIndex"), Integer)
		Me.btnCurrentACTContact.Text = resources.GetString("btnCurrentACTContact.Text")
		Me.btnCurrentACTContact.ToolTipText = resources.GetString("btnCurrentACTContact.ToolTipText")
		Me.btnCurrentACTContact.Visible = CType(resources.GetObject("btnCurrentACTContact.Visible"), Boolean)
		'
		'btnDialClipboard
		'
		Me.btnDialClipboard.Enabled = CType(resources.GetObject("btnDialClipboard.Enabled"), Boolean)
		Me.btnDialClipboard.ImageIndex = CType(resources.GetObject("btnDialClipboard.ImageIndex"), Integer)
		Me.btnDialClipboard.Text = resources.GetString("btnDialClipboard.Text")
		Me.btnDialClipboard.ToolTipText = resources.GetString("btnDialClipboard.ToolTipText")
		Me.btnDialClipboard.Visible = CType(resources.GetObject("btnDialClipboard.Visible"), Boolean)
		'
		'btnTest
		'
		Me.btnTest.Enabled = CType(resources.GetObject("btnTest.Enabled"), Boolean)
		Me.btnTest.ImageIndex = CType(resources.GetObject("btnTest.ImageIndex"), Integer)
		Me.btnTest.Text = resources.GetString("btnTest.Text")
		Me.btnTest.ToolTipText = resources.GetString("btnTest.ToolTipText")
		Me.btnTest.Visible = CType(resources.GetObject("btnTest.Visible"), Boolean)
		'
		'btnSep02
		'
		Me.btnSep02.Enabled = CType(resources.GetObject("btnSep02.Enabled"), Boolean)
		Me.btnSep02.ImageIndex = CType(resources.GetObject("btnSep02.ImageIndex"), Integer)
		Me.btnSep02.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		Me.btnSep02.Text = resources.GetString("btnSep02.Text")
		Me.btnSep02.ToolTipText = resources.GetString("btnSep02.ToolTipText")
		Me.btnSep02.Visible = CType(resources.GetObject("btnSep02.Visible"), Boolean)
		'
		'btnSpeedDial1
		'
		Me.btnSpeedDial1.Enabled = CType(resources.GetObject("btnSpeedDial1.Enabled"), Boolean)
		Me.btnSpeedDial1.ImageIndex = CType(resources.GetObject("btnSpeedDial1.ImageIndex"), Integer)
		Me.btnSpeedDial1.Text = resources.GetString("btnSpeedDial1.Text")
		Me.btnSpeedDial1.ToolTipText = resources.GetString("btnSpeedDial1.ToolTipText")
		Me.btnSpeedDial1.Visible = CType(resources.GetObject("btnSpeedDial1.Visible"), Boolean)
		'
		'btnSpeedDial2
		'
		Me.btnSpeedDial2.Enabled = CType(resources.GetObject("btnSpeedDial2.Enabled"), Boolean)
		Me.btnSpeedDial2.ImageIndex = CType(resources.GetObject("btnSpeedDial2.ImageIndex"), Integer)
		Me.btnSpeedDial2.Text = resources.GetString("btnSpeedDial2.Text")
		Me.btnSpeedDial2.ToolTipText = resources.GetString("btnSpeedDial2.ToolTipText")
		Me.btnSpeedDial2.Visible = CType(resources.GetObject("btnSpeedDial2.Visible"), Boolean)
		'
		'btnSpeedDial3
		'
		Me.btnSpeedDial3.Enabled = CType(resources.GetObject("btnSpeedDial3.Enabled"), Boolean)
		Me.btnSpeedDial3.ImageIndex = CType(resources.GetObject("btnSpeedDial3.ImageIndex"), Integer)
		Me.btnSpeedDial3.Text = resources.GetString("btnSpeedDial3.Text")
		Me.btnSpeedDial3.ToolTipText = resources.GetString("btnSpeedDial3.ToolTipText")
		Me.btnSpeedDial3.Visible = CType(resources.GetObject("btnSpeedDial3.Visible"), Boolean)
		'
		'btnSpeedDial4
		'
		Me.btnSpeedDial4.Enabled = CType(resources.GetObject("btnSpeedDial4.Enabled"), Boolean)
		Me.btnSpeedDial4.ImageIndex = CType(resources.GetObject("btnSpeedDial4.ImageIndex"), Integer)
		Me.btnSpeedDial4.Text = resources.GetString("btnSpeedDial4.Text")
		Me.btnSpeedDial4.ToolTipText = resources.GetString("btnSpeedDial4.ToolTipText")
		Me.btnSpeedDial4.Visible = CType(resources.GetObject("btnSpeedDial4.Visible"), Boolean)
		'
		'btnSpeedDial5
		'
		Me.btnSpeedDial5.Enabled = CType(resources.GetObject("btnSpeedDial5.Enabled"), Boolean)
		Me.btnSpeedDial5.ImageIndex = CType(resources.GetObject("btnSpeedDial5.ImageIndex"), Integer)
		Me.btnSpeedDial5.Text = resources.GetString("btnSpeedDial5.Text")
		Me.btnSpeedDial5.ToolTipText = resources.GetString("btnSpeedDial5.ToolTipText")
		Me.btnSpeedDial5.Visible = CType(resources.GetObject("btnSpeedDial5.Visible"), Boolean)
		'
		'btnSep03
		'
		Me.btnSep03.Enabled = CType(resources.GetObject("btnSep03.Enabled"), Boolean)
		Me.btnSep03.ImageIndex = CType(resources.GetObject("btnSep03.ImageIndex"), Integer)
		Me.btnSep03.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		Me.btnSep03.Text = resources.GetString("btnSep03.Text")
		Me.btnSep03.ToolTipText = resources.GetString("btnSep03.ToolTipText")
		Me.btnSep03.Visible = CType(resources.GetObject("btnSep03.Visible"), Boolean)
		'
		'btnSpeedDial6
		'
		Me.btnSpeedDial6.Enabled = CType(resources.GetObject("btnSpeedDial6.Enabled"), Boolean)
		Me.btnSpeedDial6.ImageIndex = CType(resources.GetObject("btnSpeedDial6.ImageIndex"), Integer)
		Me.btnSpeedDial6.Text = resources.GetString("btnSpeedDial6.Text")
		Me.btnSpeedDial6.ToolTipText = resources.GetString("btnSpeedDial6.ToolTipText")
		Me.btnSpeedDial6.Visible = CType(resources.GetObject("btnSpeedDial6.Visible"), Boolean)
		'
		'btnSpeedDial7
		'
		Me.btnSpeedDial7.Enabled = CType(resources.GetObject("btnSpeedDial7.Enabled"), Boolean)
		Me.btnSpeedDial7.ImageIndex = CType(resources.GetObject("btnSpeedDial7.ImageIndex"), Integer)
		Me.btnSpeedDial7.Text = resources.GetString("btnSpeedDial7.Text")
		Me.btnSpeedDial7.ToolTipText = resources.GetString("btnSpeedDial7.ToolTipText")
		Me.btnSpeedDial7.Visible = CType(resources.GetObject("btnSpeedDial7.Visible"), Boolean)
		'
		'btnSpeedDial8
		'
		Me.btnSpeedDial8.Enabled = CType(resources.GetObject("btnSpeedDial8.Enabled"), Boolean)
		Me.btnSpeedDial8.ImageIndex = CType(resources.GetObject("btnSpeedDial8.ImageIndex"), Integer)
		Me.btnSpeedDial8.Text = resources.GetString("btnSpeedDial8.Text")
		Me.btnSpeedDial8.ToolTipText = resources.GetString("btnSpeedDial8.ToolTipText")
		Me.btnSpeedDial8.Visible = CType(resources.GetObject("btnSpeedDial8.Visible"), Boolean)
		'
		'btnSpeedDial9
		'
		Me.btnSpeedDial9.Enabled = CType(resources.GetObject("btnSpeedDial9.Enabled"), Boolean)
		Me.btnSpeedDial9.ImageIndex = CType(resources.GetObject("btnSpeedDial9.ImageIndex"), Integer)
		Me.btnSpeedDial9.Text = resources.GetString("btnSpeedDial9.Text")
		Me.btnSpeedDial9.ToolTipText = resources.GetString("btnSpeedDial9.ToolTipText")
		Me.btnSpeedDial9.Visible = CType(resources.GetObject("btnSpeedDial9.Visible"), Boolean)
		'
		'btnSpeedDial0
		'
		Me.btnSpeedDial0.Enabled = CType(resources.GetObject("btnSpeedDial0.Enabled"), Boolean)
		Me.btnSpeedDial0.ImageIndex = CType(resources.GetObject("btnSpeedDial0.ImageIndex"), Integer)
		Me.btnSpeedDial0.Text = resources.GetString("btnSpeedDial0.Text")
		Me.btnSpeedDial0.ToolTipText = resources.GetString("btnSpeedDial0.ToolTipText")
		Me.btnSpeedDial0.Visible = CType(resources.GetObject("btnSpeedDial0.Visible"), Boolean)
		'
		'btnSep04
		'
		Me.btnSep04.Enabled = CType(resources.GetObject("btnSep04.Enabled"), Boolean)
		Me.btnSep04.ImageIndex = CType(resources.GetObject("btnSep04.ImageIndex"), Integer)
		Me.btnSep04.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		Me.btnSep04.Text = resources.GetString("btnSep04.Text")
		Me.btnSep04.ToolTipText = resources.GetString("btnSep04.ToolTipText")
		Me.btnSep04.Visible = CType(resources.GetObject("btnSep04.Visible"), Boolean)
		'
		'btnInfo
		'
		Me.btnInfo.Enabled = CType(resources.GetObject("btnInfo.Enabled"), Boolean)
		Me.btnInfo.ImageIndex = CType(resources.GetObject("btnInfo.ImageIndex"), Integer)
		Me.btnInfo.Text = resources.GetString("btnInfo.Text")
		Me.btnInfo.ToolTipText = resources.GetString("btnInfo.ToolTipText")
		Me.btnInfo.Visible = CType(resources.GetObject("btnInfo.Visible"), Boolean)
		'
		'btnSep05
		'
		Me.btnSep05.Enabled = CType(resources.GetObject("btnSep05.Enabled"), Boolean)
		Me.btnSep05.ImageIndex = CType(resources.GetObject("btnSep05.ImageIndex"), Integer)
		Me.btnSep05.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		Me.btnSep05.Text = resources.GetString("btnSep05.Text")
		Me.btnSep05.ToolTipText = resources.GetString("btnSep05.ToolTipText")
		Me.btnSep05.Visible = CType(resources.GetObject("btnSep05.Visible"), Boolean)
		'
		'btnAnswerOrDropCall
		'
		Me.btnAnswerOrDropCall.Enabled = CType(resources.GetObject("btnAnswerOrDropCall.Enabled"), Boolean)
		Me.btnAnswerOrDropCall.ImageIndex = CType(resources.GetObject("btnAnswerOrDropCall.ImageIndex"), Integer)
		Me.btnAnswerOrDropCall.Text = resources.GetString("btnAnswerOrDropCall.Text")
		Me.btnAnswerOrDropCall.ToolTipText = resources.GetString("btnAnswerOrDropCall.ToolTipText")
		Me.btnAnswerOrDropCall.Visible = CType(resources.GetObject("btnAnswerOrDropCall.Visible"), Boolean)
		'
		'btnHoldOrUnholdCall
		'
		Me.btnHoldOrUnholdCall.Enabled = CType(resources.GetObject("btnHoldOrUnholdCall.Enabled"), Boolean)
		Me.btnHoldOrUnholdCall.ImageIndex = CType(resources.GetObject("btnHoldOrUnholdCall.ImageIndex"), Integer)
		Me.btnHoldOrUnholdCall.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
		Me.btnHoldOrUnholdCall.Text = resources.GetString("btnHoldOrUnholdCall.Text")
		Me.btnHoldOrUnholdCall.ToolTipText = resources.GetString("btnHoldOrUnholdCall.ToolTipText")
		Me.btnHoldOrUnholdCall.Visible = CType(resources.GetObject("btnHoldOrUnholdCall.Visible"), Boolean)
		'
		'ilButtonIcons
		'
		Me.ilButtonIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
		Me.ilButtonIcons.ImageSize = CType(resources.GetObject("ilButtonIcons.ImageSize"), System.Drawing.Size)
		Me.ilButtonIcons.ImageStream = CType(resources.GetObject("ilButtonIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ilButtonIcons.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
		'
		'panelMain
		'
		Me.panelMain.AccessibleDescription = resources.GetString("panelMain.AccessibleDescription")
		Me.panelMain.AccessibleName = resources.GetString("panelMain.AccessibleName")
		Me.panelMain.Anchor = CType(resources.GetObject("panelMain.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.panelMain.AutoScroll = CType(resources.GetObject("panelMain.AutoScroll"), Boolean)
		Me.panelMain.AutoScrollMargin = CType(resources.GetObject("panelMain.AutoScrollMargin"), System.Drawing.Size)
		Me.panelMain.AutoScrollMinSize = CType(resources.GetObject("panelMain.AutoScrollMinSize"), System.Drawing.Size)
		Me.panelMain.BackgroundImage = CType(resources.GetObject("panelMain.BackgroundImage"), System.Drawing.Image)
		Me.panelMain.Controls.Add(Me.panelOtherCalls)
		Me.panelMain.Controls.Add(Me.Splitter)
		Me.panelMain.Controls.Add(Me.panelCallHistory)
		Me.panelMain.Dock = CType(resources.GetObject("panelMain.Dock"), System.Windows.Forms.DockStyle)
		Me.panelMain.Enabled = CType(resources.GetObject("panelMain.Enabled"), Boolean)
		Me.panelMain.Font = CType(resources.GetObject("panelMain.Font"), System.Drawing.Font)
		Me.panelMain.ImeMode = CType(resources.GetObject("panelMain.ImeMode"), System.Windows.Forms.ImeMode)
		Me.panelMain.Location = CType(resources.GetObject("panelMain.Location"), System.Drawing.Point)
		Me.panelMain.Name = "panelMain"
		Me.panelMain.RightToLeft = CType(resources.GetObject("panelMain.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.panelMain.Size = CType(resources.GetObject("panelMain.Size"), System.Drawing.Size)
		Me.panelMain.TabIndex = CType(resources.GetObject("panelMain.TabIndex"), Integer)
		Me.panelMain.Text = resources.GetString("panelMain.Text")
		Me.PopUp.SetToolTip(Me.panelMain, resources.GetString("panelMain.ToolTip"))
		Me.panelMain.Visible = CType(resources.GetObject("panelMain.Visible"), Boolean)
		'
		'panelOtherCalls
		'
		Me.panelOtherCalls.AccessibleDescription = resources.GetString("panelOtherCalls.AccessibleDescription")
		Me.panelOtherCalls.AccessibleName = resources.GetString("panelOtherCalls.AccessibleName")
		Me.panelOtherCalls.Anchor = CType(resources.GetObject("panelOtherCalls.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.panelOtherCalls.AutoScroll = CType(resources.GetObject("panelOtherCalls.AutoScroll"), Boolean)
		Me.panelOtherCalls.AutoScrollMargin = CType(resources.GetObject("panelOtherCalls.AutoScrollMargin"), System.Drawing.Size)
		Me.panelOtherCalls.AutoScrollMinSize = CType(resources.GetObject("panelOtherCalls.AutoScrollMinSize"), System.Drawing.Size)
		Me.panelOtherCalls.BackgroundImage = CType(resources.GetObject("panelOtherCalls.BackgroundImage"), System.Drawing.Image)
		Me.panelOtherCalls.Controls.Add(Me.grpOtherCalls)
		Me.panelOtherCalls.Dock = CType(resources.GetObject("panelOtherCalls.Dock"), System.Windows.Forms.DockStyle)
		Me.panelOtherCalls.Enabled = CType(resources.GetObject("panelOtherCalls.Enabled"), Boolean)
		Me.panelOtherCalls.Font = CType(resources.GetObject("panelOtherCalls.Font"), System.Drawing.Font)
		Me.panelOtherCalls.ImeMode = CType(resources.GetObject("panelOtherCalls.ImeMode"), System.Windows.Forms.ImeMode)
		Me.panelOtherCalls.Location = CType(resources.GetObject("panelOtherCalls.Location"), System.Drawing.Point)
		Me.panelOtherCalls.Name = "panelOtherCalls"
		Me.panelOtherCalls.RightToLeft = CType(resources.GetObject("panelOtherCalls.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.panelOtherCalls.Size = CType(resources.GetObject("panelOtherCalls.Size"), System.Drawing.Size)
		Me.panelOtherCalls.TabIndex = CType(resources.GetObject("panelOtherCalls.TabIndex"), Integer)
		Me.panelOtherCalls.Text = resources.GetString("panelOtherCalls.Text")
		Me.PopUp.SetToolTip(Me.panelOtherCalls, resources.GetString("panelOtherCalls.ToolTip"))
		Me.panelOtherCalls.Visible = CType(resources.GetObject("panelOtherCalls.Visible"), Boolean)
		'
		'grpOtherCalls
		'
		Me.grpOtherCalls.AccessibleDescription = resources.GetString("grpOtherCalls.AccessibleDescription")
		Me.grpOtherCalls.AccessibleName = resources.GetString("grpOtherCalls.AccessibleName")
		Me.grpOtherCalls.Anchor = CType(resources.GetObject("grpOtherCalls.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.grpOtherCalls.BackgroundImage = CType(resources.GetObject("grpOtherCalls.BackgroundImage"), System.Drawing.Image)
		Me.grpOtherCalls.Controls.Add(Me.txbSearchCache)
		Me.grpOtherCalls.Controls.Add(Me.lvCallSearch)
		Me.grpOtherCalls.Controls.Add(Me.btnSearchCache)
		Me.grpOtherCalls.Dock = CType(resources.GetObject("grpOtherCalls.Dock"), System.Windows.Forms.DockStyle)
		Me.grpOtherCalls.Enabled = CType(resources.GetObject("grpOtherCalls.Enabled"), Boolean)
		Me.grpOtherCalls.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grpOtherCalls.Font = CType(resources.GetObject("grpOtherCalls.Font"), System.Drawing.Font)
		Me.grpOtherCalls.ImeMode = CType(resources.GetObject("grpOtherCalls.ImeMode"), System.Windows.Forms.ImeMode)
		Me.grpOtherCalls.Location = CType(resources.GetObject("grpOtherCalls.Location"), System.Drawing.Point)
		Me.grpOtherCalls.Name = "grpOtherCalls"
		Me.grpOtherCalls.RightToLeft = CType(resources.GetObject("grpOtherCalls.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.grpOtherCalls.Size = CType(resources.GetObject("grpOtherCalls.Size"), System.Drawing.Size)
		Me.grpOtherCalls.TabIndex = CType(resources.GetObject("grpOtherCalls.TabIndex"), Integer)
		Me.grpOtherCalls.TabStop = False
		Me.grpOtherCalls.Text = resources.GetString("grpOtherCalls.Text")
		Me.PopUp.SetToolTip(Me.grpOtherCalls, resources.GetString("grpOtherCalls.ToolTip"))
		Me.grpOtherCalls.Visible = CType(resources.GetObject("grpOtherCalls.Visible"), Boolean)
		'
		'txbSearchCache
		'
		Me.txbSearchCache.AccessibleDescription = resources.GetString("txbSearchCache.AccessibleDescription")
		Me.txbSearchCache.AccessibleName = resources.GetString("txbSearchCache.AccessibleName")
		Me.txbSearchCache.Anchor = CType(resources.GetObject("txbSearchCache.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.txbSearchCache.AutoSize = CType(resources.GetObject("txbSearchCache.AutoSize"), Boolean)
		Me.txbSearchCache.BackgroundImage = CType(resources.GetObject("txbSearchCache.BackgroundImage"), System.Drawing.Image)
		Me.txbSearchCache.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txbSearchCache.Dock = CType(resources.GetObject("txbSearchCache.Dock"), System.Windows.Forms.DockStyle)
		Me.txbSearchCache.Enabled = CType(resources.GetObject("txbSearchCache.Enabled"), Boolean)
		Me.txbSearchCache.Font = CType(resources.GetObject("txbSearchCache.Font"), System.Drawing.Font)
		Me.txbSearchCache.ImeMode = CType(resources.GetObject("txbSearchCache.ImeMode"), System.Windows.Forms.ImeMode)
		Me.txbSearchCache.Location = CType(resources.GetObject("txbSearchCache.Location"), System.Drawing.Point)
		Me.txbSearchCache.MaxLength = CType(resources.GetObject("txbSearchCache.MaxLength"), Integer)
		Me.txbSearchCache.Multiline = CType(resources.GetObject("txbSearchCache.Multiline"), Boolean)
		Me.txbSearchCache.Name = "txbSearchCache"
		Me.txbSearchCache.PasswordChar = CType(resources.GetObject("txbSearchCache.PasswordChar"), Char)
		Me.txbSearchCache.RightToLeft = CType(resources.GetObject("txbSearchCache.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.txbSearchCache.ScrollBars = CType(resources.GetObject("txbSearchCache.ScrollBars"), System.Windows.Forms.ScrollBars)
		Me.txbSearchCache.Size = CType(resources.GetObject("txbSearchCache.Size"), System.Drawing.Size)
		Me.txbSearchCache.TabIndex = CType(resources.GetObject("txbSearchCache.TabIndex"), Integer)
		Me.txbSearchCache.Text = resources.GetString("txbSearchCache.Text")
		Me.txbSearchCache.TextAlign = CType(resources.GetObject("txbSearchCache.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.PopUp.SetToolTip(Me.txbSearchCache, resources.GetString("txbSearchCache.ToolTip"))
		Me.txbSearchCache.Visible = CType(resources.GetObject("txbSearchCache.Visible"), Boolean)
		Me.txbSearchCache.WordWrap = CType(resources.GetObject("txbSearchCache.WordWrap"), Boolean)
		'
		'lvCallSearch
		'
		Me.lvCallSearch.AccessibleDescription = resources.GetString("lvCallSearch.AccessibleDescription")
		Me.lvCallSearch.AccessibleName = resources.GetString("lvCallSearch.AccessibleName")
		Me.lvCallSearch.Alignment = CType(resources.GetObject("lvCallSearch.Alignment"), System.Windows.Forms.ListViewAlignment)
		Me.lvCallSearch.Anchor = CType(resources.GetObject("lvCallSearch.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.lvCallSearch.BackgroundImage = CType(resources.GetObject("lvCallSearch.BackgroundImage"), System.Drawing.Image)
		Me.lvCallSearch.ContextMenu = Me.cmnuListView
		Me.lvCallSearch.Dock = CType(resources.GetObject("lvCallSearch.Dock"), System.Windows.Forms.DockStyle)
		Me.lvCallSearch.Enabled = CType(resources.GetObject("lvCallSearch.Enabled"), Boolean)
		Me.lvCallSearch.Font = CType(resources.GetObject("lvCallSearch.Font"), System.Drawing.Font)
		Me.lvCallSearch.ImeMode = CType(resources.GetObject("lvCallSearch.ImeMode"), System.Windows.Forms.ImeMode)
		Me.lvCallSearch.LabelWrap = CType(resources.GetObject("lvCallSearch.LabelWrap"), Boolean)
		Me.lvCallSearch.Location = CType(resources.GetObject("lvCallSearch.Location"), System.Drawing.Point)
		Me.lvCallSearch.Name = "lvCallSearch"
		Me.lvCallSearch.RightToLeft = CType(resources.GetObject("lvCallSearch.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.lvCallSearch.Size = CType(resources.GetObject("lvCallSearch.Size"), System.Drawing.Size)
		Me.lvCallSearch.TabIndex = CType(resources.GetObject("lvCallSearch.TabIndex"), Integer)
		Me.lvCallSearch.Text = resources.GetString("lvCallSearch.Text")
		Me.PopUp.SetToolTip(Me.lvCallSearch, resources.GetString("lvCallSearch.ToolTip"))
		Me.lvCallSearch.Visible = CType(resources.GetObject("lvCallSearch.Visible"), Boolean)
		'
		'cmnuListView
		'
		Me.cmnuListView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowCallItem, Me.mnuEditNote, Me.mnuSep01, Me.mnuCopyNumber, Me.mnuCopyRegion, Me.mnuCopyCountry, Me.mnuSep02, Me.mnuCallNumber, Me.mnuDialNumber, Me.Sep03, Me.mnuSearchNumber, Me.mnuShowNumbersOfCurrentACTContact, Me.mnuSep04, Me.mnuCreateACTHistory, Me.mnuSep05, Me.mnuRemoveCallItem, Me.mnuRemoveOldCallItems, Me.Sep06, Me.mnuEditConfigration, Me.mnuResetSearchCache})
		Me.cmnuListView.RightToLeft = CType(resources.GetObject("cmnuListView.RightToLeft"), System.Windows.Forms.RightToLeft)
		'
		'mnuShowCallItem
		'
		Me.mnuShowCallItem.Enabled = CType(resources.GetObject("mnuShowCallItem.Enabled"), Boolean)
		Me.mnuShowCallItem.Index = 0
		Me.mnuShowCallItem.Shortcut = CType(resources.GetObject("mnuShowCallItem.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuShowCallItem.ShowShortcut = CType(resources.GetObject("mnuShowCallItem.ShowShortcut"), Boolean)
		Me.mnuShowCallItem.Text = resources.GetString("mnuShowCallItem.Text")
		Me.mnuShowCallItem.Visible = CType(resources.GetObject("mnuShowCallItem.Visible"), Boolean)
		'
		'mnuEditNote
		'
		Me.mnuEditNote.Enabled = CType(resources.GetObject("mnuEditNote.Enabled"), Boolean)
		Me.mnuEditNote.Index = 1
		Me.mnuEditNote.Shortcut = CType(resources.GetObject("mnuEditNote.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuEditNote.ShowShortcut = CType(resources.GetObject("mnuEditNote.ShowShortcut"), Boolean)
		Me.mnuEditNote.Text = resources.GetString("mnuEditNote.Text")
		Me.mnuEditNote.Visible = CType(resources.GetObject("mnuEditNote.Visible"), Boolean)
		'
		'mnuSep01
		'
		Me.mnuSep01.Enabled = CType(resources.GetObject("mnuSep01.Enabled"), Boolean)
		Me.mnuSep01.Index = 2
		Me.mnuSep01.Shortcut = CType(resources.GetObject("mnuSep01.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuSep01.ShowShortcut = CType(resources.GetObject("mnuSep01.ShowShortcut"), Boolean)
		Me.mnuSep01.Text = resources.GetString("mnuSep01.Text")
		Me.mnuSep01.Visible = CType(resources.GetObject("mnuSep01.Visible"), Boolean)
		'
		'mnuCopyNumber
		'
		Me.mnuCopyNumber.Enabled = CType(resources.GetObject("mnuCopyNumber.Enabled"), Boolean)
		Me.mnuCopyNumber.Index = 3
		Me.mnuCopyNumber.Shortcut = CType(resources.GetObject("mnuCopyNumber.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuCopyNumber.ShowShortcut = CType(resources.GetObject("mnuCopyNumber.ShowShortcut"), Boolean)
		Me.mnuCopyNumber.Text = resources.GetString("mnuCopyNumber.Text")
		Me.mnuCopyNumber.Visible = CType(resources.GetObject("mnuCopyNumber.Visible"), Boolean)
		'
		'mnuCopyRegion
		'
		Me.mnuCopyRegion.Enabled = CType(resources.GetObject("mnuCopyRegion.Enabled"), Boolean)
		Me.mnuCopyRegion.Index = 4
		Me.mnuCopyRegion.Shortcut = CType(resources.GetObject("mnuCopyRegion.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuCopyRegion.ShowShortcut = CType(resources.GetObject("mnuCopyRegion.ShowShortcut"), Boolean)
		Me.mnuCopyRegion.Text = resources.GetString("mnuCopyRegion.Text")
		Me.mnuCopyRegion.Visible = CType(resources.GetObject("mnuCopyRegion.Visible"), Boolean)
		'
		'mnuCopyCountry
		'
		Me.mnuCopyCountry.Enabled = CType(resources.GetObject("mnuCopyCountry.Enabled"), Boolean)
		Me.mnuCopyCountry.Index = 5
		Me.mnuCopyCountry.Shortcut = CType(resources.GetObject("mnuCopyCountry.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuCopyCountry.ShowShortcut = CType(resources.GetObject("mnuCopyCountry.ShowShortcut"), Boolean)
		Me.mnuCopyCountry.Text = resources.GetString("mnuCopyCountry.Text")
		Me.mnuCopyCountry.Visible = CType(resources.GetObject("mnuCopyCountry.Visible"), Boolean)
		'
		'mnuSep02
		'
		Me.mnuSep02.Enabled = CType(resources.GetObject("mnuSep02.Enabled"), Boolean)
		Me.mnuSep02.Index = 6
		Me.mnuSep02.Shortcut = CType(resources.GetObject("mnuSep02.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuSep02.ShowShortcut = CType(resources.GetObject("mnuSep02.ShowShortcut"), Boolean)
		Me.mnuSep02.Text = resources.GetString("mnuSep02.Text")
		Me.mnuSep02.Visible = CType(resources.GetObject("mnuSep02.Visible"), Boolean)
		'
		'mnuCallNumber
		'
		Me.mnuCallNumber.Enabled = CType(resources.GetObject("mnuCallNumber.Enabled"), Boolean)
		Me.mnuCallNumber.Index = 7
		Me.mnuCallNumber.Shortcut = CType(resources.GetObject("mnuCallNumber.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuCallNumber.ShowShortcut = CType(resources.GetObject("mnuCallNumber.ShowShortcut"), Boolean)
		Me.mnuCallNumber.Text = resources.GetString("mnuCallNumber.Text")
		Me.mnuCallNumber.Visible = CType(resources.GetObject("mnuCallNumber.Visible"), Boolean)
		'
		'mnuDialNumber
		'
		Me.mnuDialNumber.Enabled = CType(resources.GetObject("mnuDialNumber.Enabled"), Boolean)
		Me.mnuDialNumber.Index = 8
		Me.mnuDialNumber.Shortcut = CType(resources.GetObject("mnuDialNumber.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuDialNumber.ShowShortcut = CType(resources.GetObject("mnuDialNumber.ShowShortcut"), Boolean)
		Me.mnuDialNumber.Text = resources.GetString("mnuDialNumber.Text")
		Me.mnuDialNumber.Visible = CType(resources.GetObject("mnuDialNumber.Visible"), Boolean)
		'
		'Sep03
		'
		Me.Sep03.Enabled = CType(resources.GetObject("Sep03.Enabled"), Boolean)
		Me.Sep03.Index = 9
		Me.Sep03.Shortcut = CType(resources.GetObject("Sep03.Shortcut"), System.Windows.Forms.Shortcut)
		Me.Sep03.ShowShortcut = CType(resources.GetObject("Sep03.ShowShortcut"), Boolean)
		Me.Sep03.Text = resources.GetString("Sep03.Text")
		Me.Sep03.Visible = CType(resources.GetObject("Sep03.Visible"), Boolean)
		'
		'mnuSearchNumber
		'
		Me.mnuSearchNumber.Enabled = CType(resources.GetObject("mnuSearchNumber.Enabled"), Boolean)
		Me.mnuSearchNumber.Index = 10
		Me.mnuSearchNumber.Shortcut = CType(resources.GetObject("mnuSearchNumber.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuSearchNumber.ShowShortcut = CType(resources.GetObject("mnuSearchNumber.ShowShortcut"), Boolean)
		Me.mnuSearchNumber.Text = resources.GetString("mnuSearchNumber.Text")
		Me.mnuSearchNumber.Visible = CType(resources.GetObject("mnuSearchNumber.Visible"), Boolean)
		'
		'mnuShowNumbersOfCurrentACTContact
		'
		Me.mnuShowNumbersOfCurrentACTContact.Enabled = CType(resources.GetObject("mnuShowNumbersOfCurrentACTContact.Enabled"), Boolean)
		Me.mnuShowNumbersOfCurrentACTContact.Index = 11
		Me.mnuShowNumbersOfCurrentACTContact.Shortcut = CType(resources.GetObject("mnuShowNumbersOfCurrentACTContact.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuShowNumbersOfCurrentACTContact.ShowShortcut = CType(resources.GetObject("mnuShowNumbersOfCurrentACTContact.ShowShortcut"), Boolean)
		Me.mnuShowNumbersOfCurrentACTContact.Text = resources.GetString("mnuShowNumbersOfCurrentACTContact.Text")
		Me.mnuShowNumbersOfCurrentACTContact.Visible = CType(resources.GetObject("mnuShowNumbersOfCurrentACTContact.Visible"), Boolean)
		'
		'mnuSep04
		'
		Me.mnuSep04.Enabled = CType(resources.GetObject("mnuSep04.Enabled"), Boolean)
		Me.mnuSep04.Index = 12
		Me.mnuSep04.Shortcut = CType(resources.GetObject("mnuSep04.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuSep04.ShowShortcut = CType(resources.GetObject("mnuSep04.ShowShortcut"), Boolean)
		Me.mnuSep04.Text = resources.GetString("mnuSep04.Text")
		Me.mnuSep04.Visible = CType(resources.GetObject("mnuSep04.Visible"), Boolean)
		'
		'mnuCreateACTHistory
		'
		Me.mnuCreateACTHistory.Enabled = CType(resources.GetObject("mnuCreateACTHistory.Enabled"), Boolean)
		Me.mnuCreateACTHistory.Index = 13
		Me.mnuCreateACTHistory.Shortcut = CType(resources.GetObject("mnuCreateACTHistory.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuCreateACTHistory.ShowShortcut = CType(resources.GetObject("mnuCreateACTHistory.ShowShortcut"), Boolean)
		Me.mnuCreateACTHistory.Text = resources.GetString("mnuCreateACTHistory.Text")
		Me.mnuCreateACTHistory.Visible = CType(resources.GetObject("mnuCreateACTHistory.Visible"), Boolean)
		'
		'mnuSep05
		'
		Me.mnuSep05.Enabled = CType(resources.GetObject("mnuSep05.Enabled"), Boolean)
		Me.mnuSep05.Index = 14
		Me.mnuSep05.Shortcut = CType(resources.GetObject("mnuSep05.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuSep05.ShowShortcut = CType(resources.GetObject("mnuSep05.ShowShortcut"), Boolean)
		Me.mnuSep05.Text = resources.GetString("mnuSep05.Text")
		Me.mnuSep05.Visible = CType(resources.GetObject("mnuSep05.Visible"), Boolean)
		'
		'mnuRemoveCallItem
		'
		Me.mnuRemoveCallItem.Enabled = CType(resources.GetObject("mnuRemoveCallItem.Enabled"), Boolean)
		Me.mnuRemoveCallItem.Index = 15
		Me.mnuRemoveCallItem.Shortcut = CType(resources.GetObject("mnuRemoveCallItem.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuRemoveCallItem.ShowShortcut = CType(resources.GetObject("mnuRemoveCallItem.ShowShortcut"), Boolean)
		Me.mnuRemoveCallItem.Text = resources.GetString("mnuRemoveCallItem.Text")
		Me.mnuRemoveCallItem.Visible = CType(resources.GetObject("mnuRemoveCallItem.Visible"), Boolean)
		'
		'mnuRemoveOldCallItems
		'
		Me.mnuRemoveOldCallItems.Enabled = CType(resources.GetObject("mnuRemoveOldCallItems.Enabled"), Boolean)
		Me.mnuRemoveOldCallItems.Index = 16
		Me.mnuRemoveOldCallItems.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRemoveCallItemOlderThan1Day, Me.mnuRemoveCallItemOlderThan7Days, Me.mnuRemoveCallItemOlderThan4Weeks, Me.mnuRemoveAllCallItems})
		Me.mnuRemoveOldCallItems.Shortcut = CType(resources.GetObject("mnuRemoveOldCallItems.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuRemoveOldCallItems.ShowShortcut = CType(resources.GetObject("mnuRemoveOldCallItems.ShowShortcut"), Boolean)
		Me.mnuRemoveOldCallItems.Text = resources.GetString("mnuRemoveOldCallItems.Text")
		Me.mnuRemoveOldCallItems.Visible = CType(resources.GetObject("mnuRemoveOldCallItems.Visible"), Boolean)
		'
		'mnuRemoveCallItemOlderThan1Day
		'
		Me.mnuRemoveCallItemOlderThan1Day.Enabled = CType(resources.GetObject("mnuRemoveCallItemOlderThan1Day.Enabled"), Boolean)
		Me.mnuRemoveCallItemOlderThan1Day.Index = 0
		Me.mnuRemoveCallItemOlderThan1Day.Shortcut = CType(resources.GetObject("mnuRemoveCallItemOlderThan1Day.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuRemoveCallItemOlderThan1Day.ShowShortcut = CType(resources.GetObject("mnuRemoveCallItemOlderThan1Day.ShowShortcut"), Boolean)
		Me.mnuRemoveCallItemOlderThan1Day.Text = resources.GetString("mnuRemoveCallItemOlderThan1Day.Text")
		Me.mnuRemoveCallItemOlderThan1Day.Visible = CType(resources.GetObject("mnuRemoveCallItemOlderThan1Day.Visible"), Boolean)
		'
		'mnuRemoveCallItemOlderThan7Days
		'
		Me.mnuRemoveCallItemOlderThan7Days.Enabled = CType(resources.GetObject("mnuRemoveCallItemOlderThan7Days.Enabled"), Boolean)
		Me.mnuRemoveCallItemOlderThan7Days.Index = 1
		Me.mnuRemoveCallItemOlderThan7Days.Shortcut = CType(resources.GetObject("mnuRemoveCallItemOlderThan7Days.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuRemoveCallItemOlderThan7Days.ShowShortcut = CType(resources.GetObject("mnuRemoveCallItemOlderThan7Days.ShowShortcut"), Boolean)
		Me.mnuRemoveCallItemOlderThan7Days.Text = resources.GetString("mnuRemoveCallItemOlderThan7Days.Text")
		Me.mnuRemoveCallItemOlderThan7Days.Visible = CType(resources.GetObject("mnuRemoveCallItemOlderThan7Days.Visible"), Boolean)
		'
		'mnuRemoveCallItemOlderThan4Weeks
		'
		Me.mnuRemoveCallItemOlderThan4Weeks.Enabled = CType(resources.GetObject("mnuRemoveCallItemOlderThan4Weeks.Enabled"), Boolean)
		Me.mnuRemoveCallItemOlderThan4Weeks.Index = 2
		Me.mnuRemoveCallItemOlderThan4Weeks.Shortcut = CType(resources.GetObject("mnuRemoveCallItemOlderThan4Weeks.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuRemoveCallItemOlderThan4Weeks.ShowShortcut = CType(resources.GetObject("mnuRemoveCallItemOlderThan4Weeks.ShowShortcut"), Boolean)
		Me.mnuRemoveCallItemOlderThan4Weeks.Text = resources.GetString("mnuRemoveCallItemOlderThan4Weeks.Text")
		Me.mnuRemoveCallItemOlderThan4Weeks.Visible = CType(resources.GetObject("mnuRemoveCallItemOlderThan4Weeks.Visible"), Boolean)
		'
		'mnuRemoveAllCallItems
		'
		Me.mnuRemoveAllCallItems.Enabled = CType(resources.GetObject("mnuRemoveAllCallItems.Enabled"), Boolean)
		Me.mnuRemoveAllCallItems.Index = 3
		Me.mnuRemoveAllCallItems.Shortcut = CType(resources.GetObject("mnuRemoveAllCallItems.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuRemoveAllCallItems.ShowShortcut = CType(resources.GetObject("mnuRemoveAllCallItems.ShowShortcut"), Boolean)
		Me.mnuRemoveAllCallItems.Text = resources.GetString("mnuRemoveAllCallItems.Text")
		Me.mnuRemoveAllCallItems.Visible = CType(resources.GetObject("mnuRemoveAllCallItems.Visible"), Boolean)
		'
		'Sep06
		'
		Me.Sep06.Enabled = CType(resources.GetObject("Sep06.Enabled"), Boolean)
		Me.Sep06.Index = 17
		Me.Sep06.Shortcut = CType(resources.GetObject("Sep06.Shortcut"), System.Windows.Forms.Shortcut)
		Me.Sep06.ShowShortcut = CType(resources.GetObject("Sep06.ShowShortcut"), Boolean)
		Me.Sep06.Text = resources.GetString("Sep06.Text")
		Me.Sep06.Visible = CType(resources.GetObject("Sep06.Visible"), Boolean)
		'
		'mnuEditConfigration
		'
		Me.mnuEditConfigration.Enabled = CType(resources.GetObject("mnuEditConfigration.Enabled"), Boolean)
		Me.mnuEditConfigration.Index = 18
		Me.mnuEditConfigration.Shortcut = CType(resources.GetObject("mnuEditConfigration.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuEditConfigration.ShowShortcut = CType(resources.GetObject("mnuEditConfigration.ShowShortcut"), Boolean)
		Me.mnuEditConfigration.Text = resources.GetString("mnuEditConfigration.Text")
		Me.mnuEditConfigration.Visible = CType(resources.GetObject("mnuEditConfigration.Visible"), Boolean)
		'
		'mnuResetSearchCache
		'
		Me.mnuResetSearchCache.Enabled = CType(resources.GetObject("mnuResetSearchCache.Enabled"), Boolean)
		Me.mnuResetSearchCache.Index = 19
		Me.mnuResetSearchCache.Shortcut = CType(resources.GetObject("mnuResetSearchCache.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuResetSearchCache.ShowShortcut = CType(resources.GetObject("mnuResetSearchCache.ShowShortcut"), Boolean)
		Me.mnuResetSearchCache.Text = resources.GetString("mnuResetSearchCache.Text")
		Me.mnuResetSearchCache.Visible = CType(resources.GetObject("mnuResetSearchCache.Visible"), Boolean)
		'
		'btnSearchCache
		'
		Me.btnSearchCache.AccessibleDescription = resources.GetString("btnSearchCache.AccessibleDescription")
		Me.btnSearchCache.AccessibleName = resources.GetString("btnSearchCache.AccessibleName")
		Me.btnSearchCache.Anchor = CType(resources.GetObject("btnSearchCache.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.btnSearchCache.BackgroundImage = CType(resources.GetObject("btnSearchCache.BackgroundImage"), System.Drawing.Image)
		Me.btnSearchCache.Dock = CType(resources.GetObject("btnSearchCache.Dock"), System.Windows.Forms.DockStyle)
		Me.btnSearchCache.Enabled = CType(resources.GetObject("btnSearchCache.Enabled"), Boolean)
		Me.btnSearchCache.FlatStyle = CType(resources.GetObject("btnSearchCache.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.btnSearchCache.Font = CType(resources.GetObject("btnSearchCache.Font"), System.Drawing.Font)
		Me.btnSearchCache.Image = CType(resources.GetObject("btnSearchCache.Image"), System.Drawing.Image)
		Me.btnSearchCache.ImageAlign = CType(resources.GetObject("btnSearchCache.ImageAlign"), System.Drawing.ContentAlignment)
		Me.btnSearchCache.ImageIndex = CType(resources.GetObject("btnSearchCache.ImageIndex"), Integer)
		Me.btnSearchCache.ImeMode = CType(resources.GetObject("btnSearchCache.ImeMode"), System.Windows.Forms.ImeMode)
		Me.btnSearchCache.Location = CType(resources.GetObject("btnSearchCache.Location"), System.Drawing.Point)
		Me.btnSearchCache.Name = "btnSearchCache"
		Me.btnSearchCache.RightToLeft = CType(resources.GetObject("btnSearchCache.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.btnSearchCache.Size = CType(resources.GetObject("btnSearchCache.Size"), System.Drawing.Size)
		Me.btnSearchCache.TabIndex = CType(resources.GetObject("btnSearchCache.TabIndex"), Integer)
		Me.btnSearchCache.Text = resources.GetString("btnSearchCache.Text")
		Me.btnSearchCache.TextAlign = CType(resources.GetObject("btnSearchCache.TextAlign"), System.Drawing.ContentAlignment)
		Me.PopUp.SetToolTip(Me.btnSearchCache, resources.GetString("btnSearchCache.ToolTip"))
		Me.btnSearchCache.Visible = CType(resources.GetObject("btnSearchCache.Visible"), Boolean)
		'
		'Splitter
		'
		Me.Splitter.AccessibleDescription = resources.GetString("Splitter.AccessibleDescription")
		Me.Splitter.AccessibleName = resources.GetString("Splitter.AccessibleName")
		Me.Splitter.Anchor = CType(resources.GetObject("Splitter.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.Splitter.BackgroundImage = CType(resources.GetObject("Splitter.BackgroundImage"), System.Drawing.Image)
		Me.Splitter.Dock = CType(resources.GetObject("Splitter.Dock"), System.Windows.Forms.DockStyle)
		Me.Splitter.Enabled = CType(resources.GetObject("Splitter.Enabled"), Boolean)
		Me.Splitter.Font = CType(resources.GetObject("Splitter.Font"), System.Drawing.Font)
		Me.Splitter.ImeMode = CType(resources.GetObject("Splitter.ImeMode"), System.Windows.Forms.ImeMode)
		Me.Splitter.Location = CType(resources.GetObject("Splitter.Location"), System.Drawing.Point)
		Me.Splitter.MinExtra = CType(resources.GetObject("Splitter.MinExtra"), Integer)
		Me.Splitter.MinSize = CType(resources.GetObject("Splitter.MinSize"), Integer)
		Me.Splitter.Name = "Splitter"
		Me.Splitter.RightToLeft = CType(resources.GetObject("Splitter.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.Splitter.Size = CType(resources.GetObject("Splitter.Size"), System.Drawing.Size)
		Me.Splitter.TabIndex = CType(resources.GetObject("Splitter.TabIndex"), Integer)
		Me.Splitter.TabStop = False
		Me.PopUp.SetToolTip(Me.Splitter, resources.GetString("Splitter.ToolTip"))
		Me.Splitter.Visible = CType(resources.GetObject("Splitter.Visible"), Boolean)
		'
		'panelCallHistory
		'
		Me.panelCallHistory.AccessibleDescription = resources.GetString("panelCallHistory.AccessibleDescription")
		Me.panelCallHistory.AccessibleName = resources.GetString("panelCallHistory.AccessibleName")
		Me.panelCallHistory.Anchor = CType(resources.GetObject("panelCallHistory.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.panelCallHistory.AutoScroll = CType(resources.GetObject("panelCallHistory.AutoScroll"), Boolean)
		Me.panelCallHistory.AutoScrollMargin = CType(resources.GetObject("panelCallHistory.AutoScrollMargin"), System.Drawing.Size)
		Me.panelCallHistory.AutoScrollMinSize = CType(resources.GetObject("panelCallHistory.AutoScrollMinSize"), System.Drawing.Size)
		Me.panelCallHistory.BackgroundImage = CType(resources.GetObject("panelCallHistory.BackgroundImage"), System.Drawing.Image)
		Me.panelCallHistory.Controls.Add(Me.grpCallHistory)
		Me.panelCallHistory.Dock = CType(resources.GetObject("panelCallHistory.Dock"), System.Windows.Forms.DockStyle)
		Me.panelCallHistory.Enabled = CType(resources.GetObject("panelCallHistory.Enabled"), Boolean)
		Me.panelCallHistory.Font = CType(resources.GetObject("panelCallHistory.Font"), System.Drawing.Font)
		Me.panelCallHistory.ImeMode = CType(resources.GetObject("panelCallHistory.ImeMode"), System.Windows.Forms.ImeMode)
		Me.panelCallHistory.Location = CType(resources.GetObject("panelCallHistory.Location"), System.Drawing.Point)
		Me.panelCallHistory.Name = "panelCallHistory"
		Me.panelCallHistory.RightToLeft = CType(resources.GetObject("panelCallHistory.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.panelCallHistory.Size = CType(resources.GetObject("panelCallHistory.Size"), System.Drawing.Size)
		Me.panelCallHistory.TabIndex = CType(resources.GetObject("panelCallHistory.TabIndex"), Integer)
		Me.panelCallHistory.Text = resources.GetString("panelCallHistory.Text")
		Me.PopUp.SetToolTip(Me.panelCallHistory, resources.GetString("panelCallHistory.ToolTip"))
		Me.panelCallHistory.Visible = CType(resources.GetObject("panelCallHistory.Visible"), Boolean)
		'
		'grpCallHistory
		'
		Me.grpCallHistory.AccessibleDescription = resources.GetString("grpCallHistory.AccessibleDescription")
		Me.grpCallHistory.AccessibleName = resources.GetString("grpCallHistory.AccessibleName")
		Me.grpCallHistory.Anchor = CType(resources.GetObject("grpCallHistory.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.grpCallHistory.BackgroundImage = CType(resources.GetObject("grpCallHistory.BackgroundImage"), System.Drawing.Image)
		Me.grpCallHistory.Controls.Add(Me.lvCallHistory)
		Me.grpCallHistory.Controls.Add(Me.txbDescription)
		Me.grpCallHistory.Dock = CType(resources.GetObject("grpCallHistory.Dock"), System.Windows.Forms.DockStyle)
		Me.grpCallHistory.Enabled = CType(resources.GetObject("grpCallHistory.Enabled"), Boolean)
		Me.grpCallHistory.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grpCallHistory.Font = CType(resources.GetObject("grpCallHistory.Font"), System.Drawing.Font)
		Me.grpCallHistory.ImeMode = CType(resources.GetObject("grpCallHistory.ImeMode"), System.Windows.Forms.ImeMode)
		Me.grpCallHistory.Location = CType(resources.GetObject("grpCallHistory.Location"), System.Drawing.Point)
		Me.grpCallHistory.Name = "grpCallHistory"
		Me.grpCallHistory.RightToLeft = CType(resources.GetObject("grpCallHistory.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.grpCallHistory.Size = CType(resources.GetObject("grpCallHistory.Size"), System.Drawing.Size)
		Me.grpCallHistory.TabIndex = CType(resources.GetObject("grpCallHistory.TabIndex"), Integer)
		Me.grpCallHistory.TabStop = False
		Me.grpCallHistory.Text = resources.GetString("grpCallHistory.Text")
		Me.PopUp.SetToolTip(Me.grpCallHistory, resources.GetString("grpCallHistory.ToolTip"))
		Me.grpCallHistory.Visible = CType(resources.GetObject("grpCallHistory.Visible"), Boolean)
		'
		'lvCallHistory
		'
		Me.lvCallHistory.AccessibleDescription = resources.GetString("lvCallHistory.AccessibleDescription")
		Me.lvCallHistory.AccessibleName = resources.GetString("lvCallHistory.AccessibleName")
		Me.lvCallHistory.Alignment = CType(resources.GetObject("lvCallHistory.Alignment"), System.Windows.Forms.ListViewAlignment)
		Me.lvCallHistory.Anchor = CType(resources.GetObject("lvCallHistory.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.lvCallHistory.BackgroundImage = CType(resources.GetObject("lvCallHistory.BackgroundImage"), System.Drawing.Image)
		Me.lvCallHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmNumber, Me.clmDate, Me.clmCalledNumber, Me.clmDirection, Me.clmGUID})
		Me.lvCallHistory.ContextMenu = Me.cmnuListView
		Me.lvCallHistory.Dock = CType(resources.GetObject("lvCallHistory.Dock"), System.Windows.Forms.DockStyle)
		Me.lvCallHistory.Enabled = CType(resources.GetObject("lvCallHistory.Enabled"), Boolean)
		Me.lvCallHistory.Font = CType(resources.GetObject("lvCallHistory.Font"), System.Drawing.Font)
		Me.lvCallHistory.FullRowSelect = True
		Me.lvCallHistory.ImeMode = CType(resources.GetObject("lvCallHistory.ImeMode"), System.Windows.Forms.ImeMode)
		Me.lvCallHistory.LabelWrap = CType(resources.GetObject("lvCallHistory.LabelWrap"), Boolean)
		Me.lvCallHistory.Location = CType(resources.GetObject("lvCallHistory.Location"), System.Drawing.Point)
		Me.lvCallHistory.Name = "lvCallHistory"
		Me.lvCallHistory.RightToLeft = CType(resources.GetObject("lvCallHistory.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.lvCallHistory.Size = CType(resources.GetObject("lvCallHistory.Size"), System.Drawing.Size)
		Me.lvCallHistory.StateImageList = Me.ilCallState
		Me.lvCallHistory.TabIndex = CType(resources.GetObject("lvCallHistory.TabIndex"), Integer)
		Me.lvCallHistory.Text = resources.GetString("lvCallHistory.Text")
		Me.PopUp.SetToolTip(Me.lvCallHistory, resources.GetString("lvCallHistory.ToolTip"))
		Me.lvCallHistory.View = System.Windows.Forms.View.Details
		Me.lvCallHistory.Visible = CType(resources.GetObject("lvCallHistory.Visible"), Boolean)
		'
		'clmNumber
		'
		Me.clmNumber.Text = resources.GetString("clmNumber.Text")
		Me.clmNumber.TextAlign = CType(resources.GetObject("clmNumber.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.clmNumber.Width = CType(resources.GetObject("clmNumber.Width"), Integer)
		'
		'clmDate
		'
		Me.clmDate.Text = resources.GetString("clmDate.Text")
		Me.clmDate.TextAlign = CType(resources.GetObject("clmDate.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.clmDate.Width = CType(resources.GetObject("clmDate.Width"), Integer)
		'
		'clmCalledNumber
		'
		Me.clmCalledNumber.Text = resources.GetString("clmCalledNumber.Text")
		Me.clmCalledNumber.TextAlign = CType(resources.GetObject("clmCalledNumber.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.clmCalledNumber.Width = CType(resources.GetObject("clmCalledNumber.Width"), Integer)
		'
		'clmDirection
		'
		Me.clmDirection.Text = resources.GetString("clmDirection.Text")
		Me.clmDirection.TextAlign = CType(resources.GetObject("clmDirection.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.clmDirection.Width = CType(resources.GetObject("clmDirection.Width"), Integer)
		'
		'clmGUID
		'
		Me.clmGUID.Text = resources.GetString("clmGUID.Text")
		Me.clmGUID.TextAlign = CType(resources.GetObject("clmGUID.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.clmGUID.Width = CType(resources.GetObject("clmGUID.Width"), Integer)
		'
		'ilCallState
		'
		Me.ilCallState.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
		Me.ilCallState.ImageSize = CType(resources.GetObject("ilCallState.ImageSize"), System.Drawing.Size)
		Me.ilCallState.ImageStream = CType(resources.GetObject("ilCallState.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ilCallState.TransparentColor = System.Drawing.Color.White
		'
		'txbDescription
		'
		Me.txbDescription.AccessibleDescription = resources.GetString("txbDescription.AccessibleDescription")
		Me.txbDescription.AccessibleName = resources.GetString("txbDescription.AccessibleName")
		Me.txbDescription.Anchor = CType(resources.GetObject("txbDescription.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.txbDescription.AutoSize = CType(resources.GetObject("txbDescription.AutoSize"), Boolean)
		Me.txbDescription.BackColor = System.Drawing.SystemColors.Control
		Me.txbDescription.BackgroundImage = CType(resources.GetObject("txbDescription.BackgroundImage"), System.Drawing.Image)
		Me.txbDescription.Dock = CType(resources.GetObject("txbDescription.Dock"), System.Windows.Forms.DockStyle)
		Me.txbDescription.Enabled = CType(resources.GetObject("txbDescription.Enabled"), Boolean)
		Me.txbDescription.Font = CType(resources.GetObject("txbDescription.Font"), System.Drawing.Font)
		Me.txbDescription.ImeMode = CType(resources.GetObject("txbDescription.ImeMode"), System.Windows.Forms.ImeMode)
		Me.txbDescription.Location = CType(resources.GetObject("txbDescription.Location"), System.Drawing.Point)
		Me.txbDescription.MaxLength = CType(resources.GetObject("txbDescription.MaxLength"), Integer)
		Me.txbDescription.Multiline = CType(resources.GetObject("txbDescription.Multiline"), Boolean)
		Me.txbDescription.Name = "txbDescription"
		Me.txbDescription.PasswordChar = CType(resources.GetObject("txbDescription.PasswordChar"), Char)
		Me.txbDescription.RightToLeft = CType(resources.GetObject("txbDescription.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.txbDescription.ScrollBars = CType(resources.GetObject("txbDescription.ScrollBars"), System.Windows.Forms.ScrollBars)
		Me.txbDescription.Size = CType(resources.GetObject("txbDescription.Size"), System.Drawing.Size)
		Me.txbDescription.TabIndex = CType(resources.GetObject("txbDescription.TabIndex"), Integer)
		Me.txbDescription.Text = resources.GetString("txbDescription.Text")
		Me.txbDescription.TextAlign = CType(resources.GetObject("txbDescription.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.PopUp.SetToolTip(Me.txbDescription, resources.GetString("txbDescription.ToolTip"))
		Me.txbDescription.Visible = CType(resources.GetObject("txbDescription.Visible"), Boolean)
		Me.txbDescription.WordWrap = CType(resources.GetObject("txbDescription.WordWrap"), Boolean)
		'
		'InfoNotifyIcon
		'
		Me.InfoNotifyIcon.ContextMenu = Me.cmnuNotifyIcon
		Me.InfoNotifyIcon.Icon = CType(resources.GetObject("InfoNotifyIcon.Icon"), System.Drawing.Icon)
		Me.InfoNotifyIcon.Text = resources.GetString("InfoNotifyIcon.Text")
		Me.InfoNotifyIcon.Visible = CType(resources.GetObject("InfoNotifyIcon.Visible"), Boolean)
		'
		'cmnuNotifyIcon
		'
		Me.cmnuNotifyIcon.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowCallHistory, Me.mnuEditPreferences, Me.mnuRefreshSearchCache, Me.mnuSep03, Me.mnuShowInfo})
		Me.cmnuNotifyIcon.RightToLeft = CType(resources.GetObject("cmnuNotifyIcon.RightToLeft"), System.Windows.Forms.RightToLeft)
		'
		'mnuShowCallHistory
		'
		Me.mnuShowCallHistory.Enabled = CType(resources.GetObject("mnuShowCallHistory.Enabled"), Boolean)
		Me.mnuShowCallHistory.Index = 0
		Me.mnuShowCallHistory.Shortcut = CType(resources.GetObject("mnuShowCallHistory.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuShowCallHistory.ShowShortcut = CType(resources.GetObject("mnuShowCallHistory.ShowShortcut"), Boolean)
		Me.mnuShowCallHistory.Text = resources.GetString("mnuShowCallHistory.Text")
		Me.mnuShowCallHistory.Visible = CType(resources.GetObject("mnuShowCallHistory.Visible"), Boolean)
		'
		'mnuEditPreferences
		'
		Me.mnuEditPreferences.Enabled = CType(resources.GetObject("mnuEditPreferences.Enabled"), Boolean)
		Me.mnuEditPreferences.Index = 1
		Me.mnuEditPreferences.Shortcut = CType(resources.GetObject("mnuEditPreferences.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuEditPreferences.ShowShortcut = CType(resources.GetObject("mnuEditPreferences.ShowShortcut"), Boolean)
		Me.mnuEditPreferences.Text = resources.GetString("mnuEditPreferences.Text")
		Me.mnuEditPreferences.Visible = CType(resources.GetObject("mnuEditPreferences.Visible"), Boolean)
		'
		'mnuRefreshSearchCache
		'
		Me.mnuRefreshSearchCache.Enabled = CType(resources.GetObject("mnuRefreshSearchCache.Enabled"), Boolean)
		Me.mnuRefreshSearchCache.Index = 2
		Me.mnuRefreshSearchCache.Shortcut = CType(resources.GetObject("mnuRefreshSearchCache.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuRefreshSearchCache.ShowShortcut = CType(resources.GetObject("mnuRefreshSearchCache.ShowShortcut"), Boolean)
		Me.mnuRefreshSearchCache.Text = resources.GetString("mnuRefreshSearchCache.Text")
		Me.mnuRefreshSearchCache.Visible = CType(resources.GetObject("mnuRefreshSearchCache.Visible"), Boolean)
		'
		'mnuSep03
		'
		Me.mnuSep03.Enabled = CType(resources.GetObject("mnuSep03.Enabled"), Boolean)
		Me.mnuSep03.Index = 3
		Me.mnuSep03.Shortcut = CType(resources.GetObject("mnuSep03.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuSep03.ShowShortcut = CType(resources.GetObject("mnuSep03.ShowShortcut"), Boolean)
		Me.mnuSep03.Text = resources.GetString("mnuSep03.Text")
		Me.mnuSep03.Visible = CType(resources.GetObject("mnuSep03.Visible"), Boolean)
		'
		'mnuShowInfo
		'
		Me.mnuShowInfo.Enabled = CType(resources.GetObject("mnuShowInfo.Enabled"), Boolean)
		Me.mnuShowInfo.Index = 4
		Me.mnuShowInfo.Shortcut = CType(resources.GetObject("mnuShowInfo.Shortcut"), System.Windows.Forms.Shortcut)
		Me.mnuShowInfo.ShowShortcut = CType(resources.GetObject("mnuShowInfo.ShowShortcut"), Boolean)
		Me.mnuShowInfo.Text = resources.GetString("mnuShowInfo.Text")
		Me.mnuShowInfo.Visible = CType(resources.GetObject("mnuShowInfo.Visible"), Boolean)
		'
		'ilRecordType
		'
		Me.ilRecordType.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
		Me.ilRecordType.ImageSize = CType(resources.GetObject("ilRecordType.ImageSize"), System.Drawing.Size)
		Me.ilRecordType.ImageStream = CType(resources.GetObject("ilRecordType.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ilRecordType.TransparentColor = System.Drawing.Color.White
		'
		'TAPIEx
		'
		Me.TAPIEx.AccessibleDescription = resources.GetString("TAPIEx.AccessibleDescription")
		Me.TAPIEx.AccessibleName = resources.GetString("TAPIEx.AccessibleName")
		Me.TAPIEx.Anchor = CType(resources.GetObject("TAPIEx.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.TAPIEx.BackgroundImage = CType(resources.GetObject("TAPIEx.BackgroundImage"), System.Drawing.Image)
		Me.TAPIEx.Dock = CType(resources.GetObject("TAPIEx.Dock"), System.Windows.Forms.DockStyle)
		Me.TAPIEx.Enabled = CType(resources.GetObject("TAPIEx.Enabled"), Boolean)
		Me.TAPIEx.Font = CType(resources.GetObject("TAPIEx.Font"), System.Drawing.Font)
		Me.TAPIEx.ImeMode = CType(resources.GetObject("TAPIEx.ImeMode"), System.Windows.Forms.ImeMode)
		Me.TAPIEx.Location = CType(resources.GetObject("TAPIEx.Location"), System.Drawing.Point)
		Me.TAPIEx.Name = "TAPIEx"
		Me.TAPIEx.OcxState = CType(resources.GetObject("TAPIEx.OcxState"), System.Windows.Forms.AxHost.State)
		Me.TAPIEx.RightToLeft = CType(resources.GetObject("TAPIEx.RightToLeft"), Boolean)
		Me.TAPIEx.Size = CType(resources.GetObject("TAPIEx.Size"), System.Drawing.Size)
		Me.TAPIEx.TabIndex = CType(resources.GetObject("TAPIEx.TabIndex"), Integer)
		Me.TAPIEx.Text = resources.GetString("TAPIEx.Text")
		Me.PopUp.SetToolTip(Me.TAPIEx, resources.GetString("TAPIEx.ToolTip"))
		Me.TAPIEx.Visible = CType(resources.GetObject("TAPIEx.Visible"), Boolean)
		'
		'ilExtendedColumnHeader
		'
		Me.ilExtendedColumnHeader.ImageSize = CType(resources.GetObject("ilExtendedColumnHeader.ImageSize"), System.Drawing.Size)
		Me.ilExtendedColumnHeader.ImageStream = CType(resources.GetObject("ilExtendedColumnHeader.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ilExtendedColumnHeader.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
		'
		'ilBlinker
		'
		Me.ilBlinker.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
		Me.ilBlinker.ImageSize = CType(resources.GetObject("ilBlinker.ImageSize"), System.Drawing.Size)
		Me.ilBlinker.ImageStream = CType(resources.GetObject("ilBlinker.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ilBlinker.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
		'
		'TimerCallPuffer
		'
		Me.TimerCallPuffer.Interval = 250
		'
		'ilStatusbar
		'
		Me.ilStatusbar.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
		Me.ilStatusbar.ImageSize = CType(resources.GetObject("ilStatusbar.ImageSize"), System.Drawing.Size)
		Me.ilStatusbar.ImageStream = CType(resources.GetObject("ilStatusbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ilStatusbar.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
		'
		'FormTipTap
		'
		Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
		Me.AccessibleName = resources.GetString("$this.AccessibleName")
		Me.AutoScale = False
		Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
		Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
		Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
		Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
		Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
		Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
		Me.Controls.Add(Me.TAPIEx)
		Me.Controls.Add(Me.panelMain)
		Me.Controls.Add(Me.ToolBar)
		Me.Controls.Add(Me.StatusBar)
		Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
		Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
		Me.KeyPreview = True
		Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
		Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
		Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
		Me.Name = "FormTipTap"
		Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
		Me.Text = resources.GetString("$this.Text")
		Me.PopUp.SetToolTip(Me, resources.GetString("$this.ToolTip"))
		CType(Me.plStatus, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.plCallingNumbers, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.plCallBuffer, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.plSearchCacheSize, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.plCallHistorieSize, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panelMain.ResumeLayout(False)
		Me.panelOtherCalls.ResumeLayout(False)
		Me.grpOtherCalls.ResumeLayout(False)
		Me.panelCallHistory.ResumeLayout(False)
		Me.grpCallHistory.ResumeLayout(False)
		CType(Me.TAPIEx, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region

End Class

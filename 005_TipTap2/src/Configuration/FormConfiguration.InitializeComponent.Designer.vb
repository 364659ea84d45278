Namespace Configuration
    Partial Public Class FormConfiguration
        Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container
            Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormConfiguration))
            Me.TabControl = New System.Windows.Forms.TabControl
            Me.tabTAPI = New System.Windows.Forms.TabPage
            Me.grpIncomingCall = New System.Windows.Forms.GroupBox
            Me.txbOutgoingCallAddPrefix = New System.Windows.Forms.TextBox
            Me.txbIncomingCallAddPrefix = New System.Windows.Forms.TextBox
            Me.ckOutgoingCallAddPrefix = New System.Windows.Forms.CheckBox
            Me.ckIncomingCallAddPrefix = New System.Windows.Forms.CheckBox
            Me.lbAddPrefix = New System.Windows.Forms.Label
            Me.txbOutgoingCallRemovePrefix = New System.Windows.Forms.TextBox
            Me.lbRemovePrefix = New System.Windows.Forms.Label
            Me.ckOutgoingCallRemovePrefix = New System.Windows.Forms.CheckBox
            Me.txbIncomingCallRemovePrefix = New System.Windows.Forms.TextBox
            Me.ckIncomingCallRemovePrefix = New System.Windows.Forms.CheckBox
            Me.grpTAPIDevice = New System.Windows.Forms.GroupBox
            Me.lbDialPrefix = New System.Windows.Forms.Label
            Me.txbDialPrefix = New System.Windows.Forms.TextBox
            Me.ckUseOwnDialSettings = New System.Windows.Forms.CheckBox
            Me.cmdShowTAPIInfos = New System.Windows.Forms.Button
            Me.cmdDeleteLogFile = New System.Windows.Forms.Button
            Me.cmdOpenLogFile = New System.Windows.Forms.Button
            Me.ckUseIdleStateAsDisconnectEvent = New System.Windows.Forms.CheckBox
            Me.cmdTAPIProperties = New System.Windows.Forms.Button
            Me.ckTAPILogging = New System.Windows.Forms.CheckBox
            Me.cbxTAPIDevice = New System.Windows.Forms.ComboBox
            Me.tabForm = New System.Windows.Forms.TabPage
            Me.grpCallHistoryColumns = New System.Windows.Forms.GroupBox
            Me.cmdMoveCallHistoryColumnDown = New System.Windows.Forms.Button
            Me.cmdMoveCallHistoryColumnUp = New System.Windows.Forms.Button
            Me.lstCallHistoryColumns = New System.Windows.Forms.CheckedListBox
            Me.grpFormOptions = New System.Windows.Forms.GroupBox
            Me.cbxRemoveOldCalls = New System.Windows.Forms.ComboBox
            Me.ckRemoveOldCalls = New System.Windows.Forms.CheckBox
            Me.ckPopUpOnIncomingCall = New System.Windows.Forms.CheckBox
            Me.ckStartMinimized = New System.Windows.Forms.CheckBox
            Me.ckShowInTaskbar = New System.Windows.Forms.CheckBox
            Me.tabPopup = New System.Windows.Forms.TabPage
            Me.grpPopupMouseClick = New System.Windows.Forms.GroupBox
            Me.ckPopupClickAnswerDropCall = New System.Windows.Forms.CheckBox
            Me.optPopupClickShowCallHistory = New System.Windows.Forms.RadioButton
            Me.optPopUpClickShowInACT = New System.Windows.Forms.RadioButton
            Me.grpPopupOptions = New System.Windows.Forms.GroupBox
            Me.ckPopupShowInACTAutomatic = New System.Windows.Forms.CheckBox
            Me.ckPopupPopupOnOutgoingCalls = New System.Windows.Forms.CheckBox
            Me.ckPopupPopupOnIncomingCall = New System.Windows.Forms.CheckBox
            Me.lbPopupDuration = New System.Windows.Forms.Label
            Me.cbxPopupDuration = New System.Windows.Forms.ComboBox
            Me.tabSearchCache = New System.Windows.Forms.TabPage
            Me.ckDataSourceAddZeroToNumbers = New System.Windows.Forms.CheckBox
            Me.grpDataSources = New System.Windows.Forms.GroupBox
            Me.cmdRemoveDataSource = New System.Windows.Forms.Button
            Me.cmdAddDataSource = New System.Windows.Forms.Button
            Me.lvDataSources = New System.Windows.Forms.ListView
            Me.clmName = New System.Windows.Forms.ColumnHeader
            Me.clmTag = New System.Windows.Forms.ColumnHeader
            Me.ilDataSource = New System.Windows.Forms.ImageList(Me.components)
            Me.tabACTRemote = New System.Windows.Forms.TabPage
            Me.grpACTRemoteConnection = New System.Windows.Forms.GroupBox
            Me.txbACTRemoteURL = New System.Windows.Forms.TextBox
            Me.optACTRemoteConnectionCustom = New System.Windows.Forms.RadioButton
            Me.optACTRemoteConnectionStandard = New System.Windows.Forms.RadioButton
            Me.tabSpeedDialButtons = New System.Windows.Forms.TabPage
            Me.GroupBox1 = New System.Windows.Forms.GroupBox
            Me.lbDescription = New System.Windows.Forms.Label
            Me.lbPhonenumber = New System.Windows.Forms.Label
            Me.txbSpeedDialDescription0 = New System.Windows.Forms.TextBox
            Me.txbSpeedDialNumber0 = New System.Windows.Forms.TextBox
            Me.lbSpeedDialel0 = New System.Windows.Forms.Label
            Me.txbSpeedDialDescription9 = New System.Windows.Forms.TextBox
            Me.txbSpeedDialNumber9 = New System.Windows.Forms.TextBox
            Me.lbSpeedDial9 = New System.Windows.Forms.Label
            Me.txbSpeedDialDescription8 = New System.Windows.Forms.TextBox
            Me.txbSpeedDialNumber8 = New System.Windows.Forms.TextBox
            Me.lbSpeedDial8 = New System.Windows.Forms.Label
            Me.txbSpeedDialDescription7 = New System.Windows.Forms.TextBox
            Me.txbSpeedDialNumber7 = New System.Windows.Forms.TextBox
            Me.lbSpeedDial7 = New System.Windows.Forms.Label
            Me.txbSpeedDialDescription6 = New System.Windows.Forms.TextBox
            Me.txbSpeedDialNumber6 = New System.Windows.Forms.TextBox
            Me.lbSpeedDial6 = New System.Windows.Forms.Label
            Me.txbSpeedDialDescription5 = New System.Windows.Forms.TextBox
            Me.txbSpeedDialNumber5 = New System.Windows.Forms.TextBox
            Me.lbSpeedDial5 = New System.Windows.Forms.Label
            Me.txbSpeedDialDescription4 = New System.Windows.Forms.TextBox
            Me.txbSpeedDialNumber4 = New System.Windows.Forms.TextBox
            Me.lbSpeedDial4 = New System.Windows.Forms.Label
            Me.txbSpeedDialDescription3 = New System.Windows.Forms.TextBox
            Me.txbSpeedDialNumber3 = New System.Windows.Forms.TextBox
            Me.lbSpeedDial3 = New System.Windows.Forms.Label
            Me.txbSpeedDialDescription2 = New System.Windows.Forms.TextBox
            Me.txbSpeedDialNumber2 = New System.Windows.Forms.TextBox
            Me.lbSpeedDial2 = New System.Windows.Forms.Label
            Me.txbSpeedDialDescription1 = New System.Windows.Forms.TextBox
            Me.txbSpeedDialNumber1 = New System.Windows.Forms.TextBox
            Me.lbSpeedDial1 = New System.Windows.Forms.Label
            Me.cmdCancel = New System.Windows.Forms.Button
            Me.cmdOK = New System.Windows.Forms.Button
            Me.cmdAccept = New System.Windows.Forms.Button
            Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
            Me.PictureBox1 = New System.Windows.Forms.PictureBox
            Me.ErrorProvider = New System.Windows.Forms.ErrorProvider
            Me.TimerClipboard = New System.Windows.Forms.Timer(Me.components)
            Me.TabControl.SuspendLayout()
            Me.tabTAPI.SuspendLayout()
            Me.grpIncomingCall.SuspendLayout()
            Me.grpTAPIDevice.SuspendLayout()
            Me.tabForm.SuspendLayout()
            Me.grpCallHistoryColumns.SuspendLayout()
            Me.grpFormOptions.SuspendLayout()
            Me.tabPopup.SuspendLayout()
            Me.grpPopupMouseClick.SuspendLayout()
            Me.grpPopupOptions.SuspendLayout()
            Me.tabSearchCache.SuspendLayout()
            Me.grpDataSources.SuspendLayout()
            Me.tabACTRemote.SuspendLayout()
            Me.grpACTRemoteConnection.SuspendLayout()
            Me.tabSpeedDialButtons.SuspendLayout()
            Me.GroupBox1.SuspendLayout()
            Me.SuspendLayout()
            '
            'TabControl
            '
            Me.TabControl.AccessibleDescription = resources.GetString("TabControl.AccessibleDescription")
            Me.TabControl.AccessibleName = resources.GetString("TabControl.AccessibleName")
            Me.TabControl.Alignment = CType(resources.GetObject("TabControl.Alignment"), System.Windows.Forms.TabAlignment)
            Me.TabControl.Anchor = CType(resources.GetObject("TabControl.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.TabControl.Appearance = CType(resources.GetObject("TabControl.Appearance"), System.Windows.Forms.TabAppearance)
            Me.TabControl.BackgroundImage = CType(resources.GetObject("TabControl.BackgroundImage"), System.Drawing.Image)
            Me.TabControl.Controls.Add(Me.tabTAPI)
            Me.TabControl.Controls.Add(Me.tabForm)
            Me.TabControl.Controls.Add(Me.tabPopup)
            Me.TabControl.Controls.Add(Me.tabSearchCache)
            Me.TabControl.Controls.Add(Me.tabACTRemote)
            Me.TabControl.Controls.Add(Me.tabSpeedDialButtons)
            Me.TabControl.Dock = CType(resources.GetObject("TabControl.Dock"), System.Windows.Forms.DockStyle)
            Me.TabControl.Enabled = CType(resources.GetObject("TabControl.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.TabControl, resources.GetString("TabControl.Error"))
            Me.TabControl.Font = CType(resources.GetObject("TabControl.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.TabControl, CType(resources.GetObject("TabControl.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.TabControl, CType(resources.GetObject("TabControl.IconPadding"), Integer))
            Me.TabControl.ImeMode = CType(resources.GetObject("TabControl.ImeMode"), System.Windows.Forms.ImeMode)
            Me.TabControl.ItemSize = CType(resources.GetObject("TabControl.ItemSize"), System.Drawing.Size)
            Me.TabControl.Location = CType(resources.GetObject("TabControl.Location"), System.Drawing.Point)
            Me.TabControl.Name = "TabControl"
            Me.TabControl.Padding = CType(resources.GetObject("TabControl.Padding"), System.Drawing.Point)
            Me.TabControl.RightToLeft = CType(resources.GetObject("TabControl.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.TabControl.SelectedIndex = 0
            Me.TabControl.ShowToolTips = CType(resources.GetObject("TabControl.ShowToolTips"), Boolean)
            Me.TabControl.Size = CType(resources.GetObject("TabControl.Size"), System.Drawing.Size)
            Me.TabControl.TabIndex = CType(resources.GetObject("TabControl.TabIndex"), Integer)
            Me.TabControl.Text = resources.GetString("TabControl.Text")
            Me.ToolTip.SetToolTip(Me.TabControl, resources.GetString("TabControl.ToolTip"))
            Me.TabControl.Visible = CType(resources.GetObject("TabControl.Visible"), Boolean)
            '
            'tabTAPI
            '
            Me.tabTAPI.AccessibleDescription = resources.GetString("tabTAPI.AccessibleDescription")
            Me.tabTAPI.AccessibleName = resources.GetString("tabTAPI.AccessibleName")
            Me.tabTAPI.Anchor = CType(resources.GetObject("tabTAPI.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.tabTAPI.AutoScroll = CType(resources.GetObject("tabTAPI.AutoScroll"), Boolean)
            Me.tabTAPI.AutoScrollMargin = CType(resources.GetObject("tabTAPI.AutoScrollMargin"), System.Drawing.Size)
            Me.tabTAPI.AutoScrollMinSize = CType(resources.GetObject("tabTAPI.AutoScrollMinSize"), System.Drawing.Size)
            Me.tabTAPI.BackgroundImage = CType(resources.GetObject("tabTAPI.BackgroundImage"), System.Drawing.Image)
            Me.tabTAPI.Controls.Add(Me.grpIncomingCall)
            Me.tabTAPI.Controls.Add(Me.grpTAPIDevice)
            Me.tabTAPI.Dock = CType(resources.GetObject("tabTAPI.Dock"), System.Windows.Forms.DockStyle)
            Me.tabTAPI.Enabled = CType(resources.GetObject("tabTAPI.Enabled"), Boolean)
            Me.tabTAPI.Font = CType(resources.GetObject("tabTAPI.Font"), System.Drawing.Font)
            Me.tabTAPI.ImageIndex = CType(resources.GetObject("tabTAPI.ImageIndex"), Integer)
            Me.tabTAPI.ImeMode = CType(resources.GetObject("tabTAPI.ImeMode"), System.Windows.Forms.ImeMode)
            Me.tabTAPI.Location = CType(resources.GetObject("tabTAPI.Location"), System.Drawing.Point)
            Me.tabTAPI.Name = "tabTAPI"
            Me.tabTAPI.RightToLeft = CType(resources.GetObject("tabTAPI.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.tabTAPI.Size = CType(resources.GetObject("tabTAPI.Size"), System.Drawing.Size)
            Me.tabTAPI.TabIndex = CType(resources.GetObject("tabTAPI.TabIndex"), Integer)
            Me.tabTAPI.Text = resources.GetString("tabTAPI.Text")
            Me.ToolTip.SetToolTip(Me.tabTAPI, resources.GetString("tabTAPI.ToolTip"))
            Me.tabTAPI.ToolTipText = resources.GetString("tabTAPI.ToolTipText")
            Me.tabTAPI.Visible = CType(resources.GetObject("tabTAPI.Visible"), Boolean)
            '
            'grpIncomingCall
            '
            Me.grpIncomingCall.AccessibleDescription = resources.GetString("grpIncomingCall.AccessibleDescription")
            Me.grpIncomingCall.AccessibleName = resources.GetString("grpIncomingCall.AccessibleName")
            Me.grpIncomingCall.Anchor = CType(resources.GetObject("grpIncomingCall.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.grpIncomingCall.BackgroundImage = CType(resources.GetObject("grpIncomingCall.BackgroundImage"), System.Drawing.Image)
            Me.grpIncomingCall.Controls.Add(Me.txbOutgoingCallAddPrefix)
            Me.grpIncomingCall.Controls.Add(Me.txbIncomingCallAddPrefix)
            Me.grpIncomingCall.Controls.Add(Me.ckOutgoingCallAddPrefix)
            Me.grpIncomingCall.Controls.Add(Me.ckIncomingCallAddPrefix)
            Me.grpIncomingCall.Controls.Add(Me.lbAddPrefix)
            Me.grpIncomingCall.Controls.Add(Me.txbOutgoingCallRemovePrefix)
            Me.grpIncomingCall.Controls.Add(Me.lbRemovePrefix)
            Me.grpIncomingCall.Controls.Add(Me.ckOutgoingCallRemovePrefix)
            Me.grpIncomingCall.Controls.Add(Me.txbIncomingCallRemovePrefix)
            Me.grpIncomingCall.Controls.Add(Me.ckIncomingCallRemovePrefix)
            Me.grpIncomingCall.Dock = CType(resources.GetObject("grpIncomingCall.Dock"), System.Windows.Forms.DockStyle)
            Me.grpIncomingCall.Enabled = CType(resources.GetObject("grpIncomingCall.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.grpIncomingCall, resources.GetString("grpIncomingCall.Error"))
            Me.grpIncomingCall.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.grpIncomingCall.Font = CType(resources.GetObject("grpIncomingCall.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.grpIncomingCall, CType(resources.GetObject("grpIncomingCall.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.grpIncomingCall, CType(resources.GetObject("grpIncomingCall.IconPadding"), Integer))
            Me.grpIncomingCall.ImeMode = CType(resources.GetObject("grpIncomingCall.ImeMode"), System.Windows.Forms.ImeMode)
            Me.grpIncomingCall.Location = CType(resources.GetObject("grpIncomingCall.Location"), System.Drawing.Point)
            Me.grpIncomingCall.Name = "grpIncomingCall"
            Me.grpIncomingCall.RightToLeft = CType(resources.GetObject("grpIncomingCall.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.grpIncomingCall.Size = CType(resources.GetObject("grpIncomingCall.Size"), System.Drawing.Size)
            Me.grpIncomingCall.TabIndex = CType(resources.GetObject("grpIncomingCall.TabIndex"), Integer)
            Me.grpIncomingCall.TabStop = False
            Me.grpIncomingCall.Text = resources.GetString("grpIncomingCall.Text")
            Me.ToolTip.SetToolTip(Me.grpIncomingCall, resources.GetString("grpIncomingCall.ToolTip"))
            Me.grpIncomingCall.Visible = CType(resources.GetObject("grpIncomingCall.Visible"), Boolean)
            '
            'txbOutgoingCallAddPrefix
            '
            Me.txbOutgoingCallAddPrefix.AccessibleDescription = resources.GetString("txbOutgoingCallAddPrefix.AccessibleDescription")
            Me.txbOutgoingCallAddPrefix.AccessibleName = resources.GetString("txbOutgoingCallAddPrefix.AccessibleName")
            Me.txbOutgoingCallAddPrefix.Anchor = CType(resources.GetObject("txbOutgoingCallAddPrefix.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.txbOutgoingCallAddPrefix.AutoSize = CType(resources.GetObject("txbOutgoingCallAddPrefix.AutoSize"), Boolean)
            Me.txbOutgoingCallAddPrefix.BackgroundImage = CType(resources.GetObject("txbOutgoingCallAddPrefix.BackgroundImage"), System.Drawing.Image)
            Me.txbOutgoingCallAddPrefix.Dock = CType(resources.GetObject("txbOutgoingCallAddPrefix.Dock"), System.Windows.Forms.DockStyle)
            Me.txbOutgoingCallAddPrefix.Enabled = CType(resources.GetObject("txbOutgoingCallAddPrefix.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.txbOutgoingCallAddPrefix, resources.GetString("txbOutgoingCallAddPrefix.Error"))
            Me.txbOutgoingCallAddPrefix.Font = CType(resources.GetObject("txbOutgoingCallAddPrefix.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.txbOutgoingCallAddPrefix, CType(resources.GetObject("txbOutgoingCallAddPrefix.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.txbOutgoingCallAddPrefix, CType(resources.GetObject("txbOutgoingCallAddPrefix.IconPadding"), Integer))
            Me.txbOutgoingCallAddPrefix.ImeMode = CType(resources.GetObject("txbOutgoingCallAddPrefix.ImeMode"), System.Windows.Forms.ImeMode)
            Me.txbOutgoingCallAddPrefix.Location = CType(resources.GetObject("txbOutgoingCallAddPrefix.Location"), System.Drawing.Point)
            Me.txbOutgoingCallAddPrefix.MaxLength = CType(resources.GetObject("txbOutgoingCallAddPrefix.MaxLength"), Integer)
            Me.txbOutgoingCallAddPrefix.Multiline = CType(resources.GetObject("txbOutgoingCallAddPrefix.Multiline"), Boolean)
            Me.txbOutgoingCallAddPrefix.Name = "txbOutgoingCallAddPrefix"
            Me.txbOutgoingCallAddPrefix.PasswordChar = CType(resources.GetObject("txbOutgoingCallAddPrefix.PasswordChar"), Char)
            Me.txbOutgoingCallAddPrefix.RightToLeft = CType(resources.GetObject("txbOutgoingCallAddPrefix.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.txbOutgoingCallAddPrefix.ScrollBars = CType(resources.GetObject("txbOutgoingCallAddPrefix.ScrollBars"), System.Windows.Forms.ScrollBars)
            Me.txbOutgoingCallAddPrefix.Size = CType(resources.GetObject("txbOutgoingCallAddPrefix.Size"), System.Drawing.Size)
            Me.txbOutgoingCallAddPrefix.TabIndex = CType(resources.GetObject("txbOutgoingCallAddPrefix.TabIndex"), Integer)
            Me.txbOutgoingCallAddPrefix.Text = resources.GetString("txbOutgoingCallAddPrefix.Text")
            Me.txbOutgoingCallAddPrefix.TextAlign = CType(resources.GetObject("txbOutgoingCallAddPrefix.TextAlign"), System.Windows.Forms.HorizontalAlignment)
            Me.ToolTip.SetToolTip(Me.txbOutgoingCallAddPrefix, resources.GetString("txbOutgoingCallAddPrefix.ToolTip"))
            Me.txbOutgoingCallAddPrefix.Visible = CType(resources.GetObject("txbOutgoingCallAddPrefix.Visible"), Boolean)
            Me.txbOutgoingCallAddPrefix.WordWrap = CType(resources.GetObject("txbOutgoingCallAddPrefix.WordWrap"), Boolean)
            '
            'txbIncomingCallAddPrefix
            '
            Me.txbIncomingCallAddPrefix.AccessibleDescription = resources.GetString("txbIncomingCallAddPrefix.AccessibleDescription")
            Me.txbIncomingCallAddPrefix.AccessibleName = resources.GetString("txbIncomingCallAddPrefix.AccessibleName")
            Me.txbIncomingCallAddPrefix.Anchor = CType(resources.GetObject("txbIncomingCallAddPrefix.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.txbIncomingCallAddPrefix.AutoSize = CType(resources.GetObject("txbIncomingCallAddPrefix.AutoSize"), Boolean)
            Me.txbIncomingCallAddPrefix.BackgroundImage = CType(resources.GetObject("txbIncomingCallAddPrefix.BackgroundImage"), System.Drawing.Image)
            Me.txbIncomingCallAddPrefix.Dock = CType(resources.GetObject("txbIncomingCallAddPrefix.Dock"), System.Windows.Forms.DockStyle)
            Me.txbIncomingCallAddPrefix.Enabled = CType(resources.GetObject("txbIncomingCallAddPrefix.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.txbIncomingCallAddPrefix, resources.GetString("txbIncomingCallAddPrefix.Error"))
            Me.txbIncomingCallAddPrefix.Font = CType(resources.GetObject("txbIncomingCallAddPrefix.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.txbIncomingCallAddPrefix, CType(resources.GetObject("txbIncomingCallAddPrefix.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.txbIncomingCallAddPrefix, CType(resources.GetObject("txbIncomingCallAddPrefix.IconPadding"), Integer))
            Me.txbIncomingCallAddPrefix.ImeMode = CType(resources.GetObject("txbIncomingCallAddPrefix.ImeMode"), System.Windows.Forms.ImeMode)
            Me.txbIncomingCallAddPrefix.Location = CType(resources.GetObject("txbIncomingCallAddPrefix.Location"), System.Drawing.Point)
            Me.txbIncomingCallAddPrefix.MaxLength = CType(resources.GetObject("txbIncomingCallAddPrefix.MaxLength"), Integer)
            Me.txbIncomingCallAddPrefix.Multiline = CType(resources.GetObject("txbIncomingCallAddPrefix.Multiline"), Boolean)
            Me.txbIncomingCallAddPrefix.Name = "txbIncomingCallAddPrefix"
            Me.txbIncomingCallAddPrefix.PasswordChar = CType(resources.GetObject("txbIncomingCallAddPrefix.PasswordChar"), Char)
            Me.txbIncomingCallAddPrefix.RightToLeft = CType(resources.GetObject("txbIncomingCallAddPrefix.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.txbIncomingCallAddPrefix.ScrollBars = CType(resources.GetObject("txbIncomingCallAddPrefix.ScrollBars"), System.Windows.Forms.ScrollBars)
            Me.txbIncomingCallAddPrefix.Size = CType(resources.GetObject("txbIncomingCallAddPrefix.Size"), System.Drawing.Size)
            Me.txbIncomingCallAddPrefix.TabIndex = CType(resources.GetObject("txbIncomingCallAddPrefix.TabIndex"), Integer)
            Me.txbIncomingCallAddPrefix.Text = resources.GetString("txbIncomingCallAddPrefix.Text")
            Me.txbIncomingCallAddPrefix.TextAlign = CType(resources.GetObject("txbIncomingCallAddPrefix.TextAlign"), System.Windows.Forms.HorizontalAlignment)
            Me.ToolTip.SetToolTip(Me.txbIncomingCallAddPrefix, resources.GetString("txbIncomingCallAddPrefix.ToolTip"))
            Me.txbIncomingCallAddPrefix.Visible = CType(resources.GetObject("txbIncomingCallAddPrefix.Visible"), Boolean)
            Me.txbIncomingCallAddPrefix.WordWrap = CType(resources.GetObject("txbIncomingCallAddPrefix.WordWrap"), Boolean)
            '
            'ckOutgoingCallAddPrefix
            '
            Me.ckOutgoingCallAddPrefix.AccessibleDescription = resources.GetString("ckOutgoingCallAddPrefix.AccessibleDescription")
            Me.ckOutgoingCallAddPrefix.AccessibleName = resources.GetString("ckOutgoingCallAddPrefix.AccessibleName")
            Me.ckOutgoingCallAddPrefix.Anchor = CType(resources.GetObject("ckOutgoingCallAddPrefix.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.ckOutgoingCallAddPrefix.Appearance = CType(resources.GetObject("ckOutgoingCallAddPrefix.Appearance"), System.Windows.Forms.Appearance)
            Me.ckOutgoingCallAddPrefix.BackgroundImage = CType(resources.GetObject("ckOutgoingCallAddPrefix.BackgroundImage"), System.Drawing.Image)
            Me.ckOutgoingCallAddPrefix.CheckAlign = CType(resources.GetObject("ckOutgoingCallAddPrefix.CheckAlign"), System.Drawing.ContentAlignment)
            Me.ckOutgoingCallAddPrefix.Dock = CType(resources.GetObject("ckOutgoingCallAddPrefix.Dock"), System.Windows.Forms.DockStyle)
            Me.ckOutgoingCallAddPrefix.Enabled = CType(resources.GetObject("ckOutgoingCallAddPrefix.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.ckOutgoingCallAddPrefix, resources.GetString("ckOutgoingCallAddPrefix.Error"))
            Me.ckOutgoingCallAddPrefix.FlatStyle = CType(resources.GetObject("ckOutgoingCallAddPrefix.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.ckOutgoingCallAddPrefix.Font = CType(resources.GetObject("ckOutgoingCallAddPrefix.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.ckOutgoingCallAddPrefix, CType(resources.GetObject("ckOutgoingCallAddPrefix.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.ckOutgoingCallAddPrefix, CType(resources.GetObject("ckOutgoingCallAddPrefix.IconPadding"), Integer))
            Me.ckOutgoingCallAddPrefix.Image = CType(resources.GetObject("ckOutgoingCallAddPrefix.Image"), System.Drawing.Image)
            Me.ckOutgoingCallAddPrefix.ImageAlign = CType(resources.GetObject("ckOutgoingCallAddPrefix.ImageAlign"), System.Drawing.ContentAlignment)
            Me.ckOutgoingCallAddPrefix.ImageIndex = CType(resources.GetObject("ckOutgoingCallAddPrefix.ImageIndex"), Integer)
            Me.ckOutgoingCallAddPrefix.ImeMode = CType(resources.GetObject("ckOutgoingCallAddPrefix.ImeMode"), System.Windows.Forms.ImeMode)
            Me.ckOutgoingCallAddPrefix.Location = CType(resources.GetObject("ckOutgoingCallAddPrefix.Location"), System.Drawing.Point)
            Me.ckOutgoingCallAddPrefix.Name = "ckOutgoingCallAddPrefix"
            Me.ckOutgoingCallAddPrefix.RightToLeft = CType(resources.GetObject("ckOutgoingCallAddPrefix.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.ckOutgoingCallAddPrefix.Size = CType(resources.GetObject("ckOutgoingCallAddPrefix.Size"), System.Drawing.Size)
            Me.ckOutgoingCallAddPrefix.TabIndex = CType(resources.GetObject("ckOutgoingCallAddPrefix.TabIndex"), Integer)
            Me.ckOutgoingCallAddPrefix.Text = resources.GetString("ckOutgoingCallAddPrefix.Text")
            Me.ckOutgoingCallAddPrefix.TextAlign = CType(resources.GetObject("ckOutgoingCallAddPrefix.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.ckOutgoingCallAddPrefix, resources.GetString("ckOutgoingCallAddPrefix.ToolTip"))
            Me.ckOutgoingCallAddPrefix.Visible = CType(resources.GetObject("ckOutgoingCallAddPrefix.Visible"), Boolean)
            '
            'ckIncomingCallAddPrefix
            '
            Me.ckIncomingCallAddPrefix.AccessibleDescription = resources.GetString("ckIncomingCallAddPrefix.AccessibleDescription")
            Me.ckIncomingCallAddPrefix.AccessibleName = resources.GetString("ckIncomingCallAddPrefix.AccessibleName")
            Me.ckIncomingCallAddPrefix.Anchor = CType(resources.GetObject("ckIncomingCallAddPrefix.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.ckIncomingCallAddPrefix.Appearance = CType(resources.GetObject("ckIncomingCallAddPrefix.Appearance"), System.Windows.Forms.Appearance)
            Me.ckIncomingCallAddPrefix.BackgroundImage = CType(resources.GetObject("ckIncomingCallAddPrefix.BackgroundImage"), System.Drawing.Image)
            Me.ckIncomingCallAddPrefix.CheckAlign = CType(resources.GetObject("ckIncomingCallAddPrefix.CheckAlign"), System.Drawing.ContentAlignment)
            Me.ckIncomingCallAddPrefix.Dock = CType(resources.GetObject("ckIncomingCallAddPrefix.Dock"), System.Windows.Forms.DockStyle)
            Me.ckIncomingCallAddPrefix.Enabled = CType(resources.GetObject("ckIncomingCallAddPrefix.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.ckIncomingCallAddPrefix, resources.GetString("ckIncomingCallAddPrefix.Error"))
            Me.ckIncomingCallAddPrefix.FlatStyle = CType(resources.GetObject("ckIncomingCallAddPrefix.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.ckIncomingCallAddPrefix.Font = CType(resources.GetObject("ckIncomingCallAddPrefix.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.ckIncomingCallAddPrefix, CType(resources.GetObject("ckIncomingCallAddPrefix.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.ckIncomingCallAddPrefix, CType(resources.GetObject("ckIncomingCallAddPrefix.IconPadding"), Integer))
            Me.ckIncomingCallAddPrefix.Image = CType(resources.GetObject("ckIncomingCallAddPrefix.Image"), System.Drawing.Image)
            Me.ckIncomingCallAddPrefix.ImageAlign = CType(resources.GetObject("ckIncomingCallAddPrefix.ImageAlign"), System.Drawing.ContentAlignment)
            Me.ckIncomingCallAddPrefix.ImageIndex = CType(resources.GetObject("ckIncomingCallAddPrefix.ImageIndex"), Integer)
            Me.ckIncomingCallAddPrefix.ImeMode = CType(resources.GetObject("ckIncomingCallAddPrefix.ImeMode"), System.Windows.Forms.ImeMode)
            Me.ckIncomingCallAddPrefix.Location = CType(resources.GetObject("ckIncomingCallAddPrefix.Location"), System.Drawing.Point)
            Me.ckIncomingCallAddPrefix.Name = "ckIncomingCallAddPrefix"
            Me.ckIncomingCallAddPrefix.RightToLeft = CType(resources.GetObject("ckIncomingCallAddPrefix.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.ckIncomingCallAddPrefix.Size = CType(resources.GetObject("ckIncomingCallAddPrefix.Size"), System.Drawing.Size)
            Me.ckIncomingCallAddPrefix.TabIndex = CType(resources.GetObject("ckIncomingCallAddPrefix.TabIndex"), Integer)
            Me.ckIncomingCallAddPrefix.Text = resources.GetString("ckIncomingCallAddPrefix.Text")
            Me.ckIncomingCallAddPrefix.TextAlign = CType(resources.GetObject("ckIncomingCallAddPrefix.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.ckIncomingCallAddPrefix, resources.GetString("ckIncomingCallAddPrefix.ToolTip"))
            Me.ckIncomingCallAddPrefix.Visible = CType(resources.GetObject("ckIncomingCallAddPrefix.Visible"), Boolean)
            '
            'lbAddPrefix
            '
            Me.lbAddPrefix.AccessibleDescription = resources.GetString("lbAddPrefix.AccessibleDescription")
            Me.lbAddPrefix.AccessibleName = resources.GetString("lbAddPrefix.AccessibleName")
            Me.lbAddPrefix.Anchor = CType(resources.GetObject("lbAddPrefix.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.lbAddPrefix.AutoSize = CType(resources.GetObject("lbAddPrefix.AutoSize"), Boolean)
            Me.lbAddPrefix.Dock = CType(resources.GetObject("lbAddPrefix.Dock"), System.Windows.Forms.DockStyle)
            Me.lbAddPrefix.Enabled = CType(resources.GetObject("lbAddPrefix.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.lbAddPrefix, resources.GetString("lbAddPrefix.Error"))
            Me.lbAddPrefix.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lbAddPrefix.Font = CType(resources.GetObject("lbAddPrefix.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.lbAddPrefix, CType(resources.GetObject("lbAddPrefix.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.lbAddPrefix, CType(resources.GetObject("lbAddPrefix.IconPadding"), Integer))
            Me.lbAddPrefix.Image = CType(resources.GetObject("lbAddPrefix.Image"), System.Drawing.Image)
            Me.lbAddPrefix.ImageAlign = CType(resources.GetObject("lbAddPrefix.ImageAlign"), System.Drawing.ContentAlignment)
            Me.lbAddPrefix.ImageIndex = CType(resources.GetObject("lbAddPrefix.ImageIndex"), Integer)
            Me.lbAddPrefix.ImeMode = CType(resources.GetObject("lbAddPrefix.ImeMode"), System.Windows.Forms.ImeMode)
            Me.lbAddPrefix.Location = CType(resources.GetObject("lbAddPrefix.Location"), System.Drawing.Point)
            Me.lbAddPrefix.Name = "lbAddPrefix"
            Me.lbAddPrefix.RightToLeft = CType(resources.GetObject("lbAddPrefix.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.lbAddPrefix.Size = CType(resources.GetObject("lbAddPrefix.Size"), System.Drawing.Size)
            Me.lbAddPrefix.TabIndex = CType(resources.GetObject("lbAddPrefix.TabIndex"), Integer)
            Me.lbAddPrefix.Text = resources.GetString("lbAddPrefix.Text")
            Me.lbAddPrefix.TextAlign = CType(resources.GetObject("lbAddPrefix.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.lbAddPrefix, resources.GetString("lbAddPrefix.ToolTip"))
            Me.lbAddPrefix.Visible = CType(resources.GetObject("lbAddPrefix.Visible"), Boolean)
            '
            'txbOutgoingCallRemovePrefix
            '
            Me.txbOutgoingCallRemovePrefix.AccessibleDescription = resources.GetString("txbOutgoingCallRemovePrefix.AccessibleDescription")
            Me.txbOutgoingCallRemovePrefix.AccessibleName = resources.GetString("txbOutgoingCallRemovePrefix.AccessibleName")
            Me.txbOutgoingCallRemovePrefix.Anchor = CType(resources.GetObject("txbOutgoingCallRemovePrefix.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.txbOutgoingCallRemovePrefix.AutoSize = CType(resources.GetObject("txbOutgoingCallRemovePrefix.AutoSize"), Boolean)
            Me.txbOutgoingCallRemovePrefix.BackgroundImage = CType(resources.GetObject("txbOutgoingCallRemovePrefix.BackgroundImage"), System.Drawing.Image)
            Me.txbOutgoingCallRemovePrefix.Dock = CType(resources.GetObject("txbOutgoingCallRemovePrefix.Dock"), System.Windows.Forms.DockStyle)
            Me.txbOutgoingCallRemovePrefix.Enabled = CType(resources.GetObject("txbOutgoingCallRemovePrefix.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.txbOutgoingCallRemovePrefix, resources.GetString("txbOutgoingCallRemovePrefix.Error"))
            Me.txbOutgoingCallRemovePrefix.Font = CType(resources.GetObject("txbOutgoingCallRemovePrefix.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.txbOutgoingCallRemovePrefix, CType(resources.GetObject("txbOutgoingCallRemovePrefix.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.txbOutgoingCallRemovePrefix, CType(resources.GetObject("txbOutgoingCallRemovePrefix.IconPadding"), Integer))
            Me.txbOutgoingCallRemovePrefix.ImeMode = CType(resources.GetObject("txbOutgoingCallRemovePrefix.ImeMode"), System.Windows.Forms.ImeMode)
            Me.txbOutgoingCallRemovePrefix.Location = CType(resources.GetObject("txbOutgoingCallRemovePrefix.Location"), System.Drawing.Point)
            Me.txbOutgoingCallRemovePrefix.MaxLength = CType(resources.GetObject("txbOutgoingCallRemovePrefix.MaxLength"), Integer)
            Me.txbOutgoingCallRemovePrefix.Multiline = CType(resources.GetObject("txbOutgoingCallRemovePrefix.Multiline"), Boolean)
            Me.txbOutgoingCallRemovePrefix.Name = "txbOutgoingCallRemovePrefix"
            Me.txbOutgoingCallRemovePrefix.PasswordChar = CType(resources.GetObject("txbOutgoingCallRemovePrefix.PasswordChar"), Char)
            Me.txbOutgoingCallRemovePrefix.RightToLeft = CType(resources.GetObject("txbOutgoingCallRemovePrefix.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.txbOutgoingCallRemovePrefix.ScrollBars = CType(resources.GetObject("txbOutgoingCallRemovePrefix.ScrollBars"), System.Windows.Forms.ScrollBars)
            Me.txbOutgoingCallRemovePrefix.Size = CType(resources.GetObject("txbOutgoingCallRemovePrefix.Size"), System.Drawing.Size)
            Me.txbOutgoingCallRemovePrefix.TabIndex = CType(resources.GetObject("txbOutgoingCallRemovePrefix.TabIndex"), Integer)
            Me.txbOutgoingCallRemovePrefix.Text = resources.GetString("txbOutgoingCallRemovePrefix.Text")
            Me.txbOutgoingCallRemovePrefix.TextAlign = CType(resources.GetObject("txbOutgoingCallRemovePrefix.TextAlign"), System.Windows.Forms.HorizontalAlignment)
            Me.ToolTip.SetToolTip(Me.txbOutgoingCallRemovePrefix, resources.GetString("txbOutgoingCallRemovePrefix.ToolTip"))
            Me.txbOutgoingCallRemovePrefix.Visible = CType(resources.GetObject("txbOutgoingCallRemovePrefix.Visible"), Boolean)
            Me.txbOutgoingCallRemovePrefix.WordWrap = CType(resources.GetObject("txbOutgoingCallRemovePrefix.WordWrap"), Boolean)
            '
            'lbRemovePrefix
            '
            Me.lbRemovePrefix.AccessibleDescription = resources.GetString("lbRemovePrefix.AccessibleDescription")
            Me.lbRemovePrefix.AccessibleName = resources.GetString("lbRemovePrefix.AccessibleName")
            Me.lbRemovePrefix.Anchor = CType(resources.GetObject("lbRemovePrefix.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.lbRemovePrefix.AutoSize = CType(resources.GetObject("lbRemovePrefix.AutoSize"), Boolean)
            Me.lbRemovePrefix.Dock = CType(resources.GetObject("lbRemovePrefix.Dock"), System.Windows.Forms.DockStyle)
            Me.lbRemovePrefix.Enabled = CType(resources.GetObject("lbRemovePrefix.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.lbRemovePrefix, resources.GetString("lbRemovePrefix.Error"))
            Me.lbRemovePrefix.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lbRemovePrefix.Font = CType(resources.GetObject("lbRemovePrefix.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.lbRemovePrefix, CType(resources.GetObject("lbRemovePrefix.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.lbRemovePrefix, CType(resources.GetObject("lbRemovePrefix.IconPadding"), Integer))
            Me.lbRemovePrefix.Image = CType(resources.GetObject("lbRemovePrefix.Image"), System.Drawing.Image)
            Me.lbRemovePrefix.ImageAlign = CType(resources.GetObject("lbRemovePrefix.ImageAlign"), System.Drawing.ContentAlignment)
            Me.lbRemovePrefix.ImageIndex = CType(resources.GetObject("lbRemovePrefix.ImageIndex"), Integer)
            Me.lbRemovePrefix.ImeMode = CType(resources.GetObject("lbRemovePrefix.ImeMode"), System.Windows.Forms.ImeMode)
            Me.lbRemovePrefix.Location = CType(resources.GetObject("lbRemovePrefix.Location"), System.Drawing.Point)
            Me.lbRemovePrefix.Name = "lbRemovePrefix"
            Me.lbRemovePrefix.RightToLeft = CType(resources.GetObject("lbRemovePrefix.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.lbRemovePrefix.Size = CType(resources.GetObject("lbRemovePrefix.Size"), System.Drawing.Size)
            Me.lbRemovePrefix.TabIndex = CType(resources.GetObject("lbRemovePrefix.TabIndex"), Integer)
            Me.lbRemovePrefix.Text = resources.GetString("lbRemovePrefix.Text")
            Me.lbRemovePrefix.TextAlign = CType(resources.GetObject("lbRemovePrefix.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.lbRemovePrefix, resources.GetString("lbRemovePrefix.ToolTip"))
            Me.lbRemovePrefix.Visible = CType(resources.GetObject("lbRemovePrefix.Visible"), Boolean)
            '
            'ckOutgoingCallRemovePrefix
            '
            Me.ckOutgoingCallRemovePrefix.AccessibleDescription = resources.GetString("ckOutgoingCallRemovePrefix.AccessibleDescription")
            Me.ckOutgoingCallRemovePrefix.AccessibleName = resources.GetString("ckOutgoingCallRemovePrefix.AccessibleName")
            Me.ckOutgoingCallRemovePrefix.Anchor = CType(resources.GetObject("ckOutgoingCallRemovePrefix.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.ckOutgoingCallRemovePrefix.Appearance = CType(resources.GetObject("ckOutgoingCallRemovePrefix.Appearance"), System.Windows.Forms.Appearance)
            Me.ckOutgoingCallRemovePrefix.BackgroundImage = CType(resources.GetObject("ckOutgoingCallRemovePrefix.BackgroundImage"), System.Drawing.Image)
            Me.ckOutgoingCallRemovePrefix.CheckAlign = CType(resources.GetObject("ckOutgoingCallRemovePrefix.CheckAlign"), System.Drawing.ContentAlignment)
            Me.ckOutgoingCallRemovePrefix.Dock = CType(resources.GetObject("ckOutgoingCallRemovePrefix.Dock"), System.Windows.Forms.DockStyle)
            Me.ckOutgoingCallRemovePrefix.Enabled = CType(resources.GetObject("ckOutgoingCallRemovePrefix.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.ckOutgoingCallRemovePrefix, resources.GetString("ckOutgoingCallRemovePrefix.Error"))
            Me.ckOutgoingCallRemovePrefix.FlatStyle = CType(resources.GetObject("ckOutgoingCallRemovePrefix.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.ckOutgoingCallRemovePrefix.Font = CType(resources.GetObject("ckOutgoingCallRemovePrefix.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.ckOutgoingCallRemovePrefix, CType(resources.GetObject("ckOutgoingCallRemovePrefix.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.ckOutgoingCallRemovePrefix, CType(resources.GetObject("ckOutgoingCallRemovePrefix.IconPadding"), Integer))
            Me.ckOutgoingCallRemovePrefix.Image = CType(resources.GetObject("ckOutgoingCallRemovePrefix.Image"), System.Drawing.Image)
            Me.ckOutgoingCallRemovePrefix.ImageAlign = CType(resources.GetObject("ckOutgoingCallRemovePrefix.ImageAlign"), System.Drawing.ContentAlignment)
            Me.ckOutgoingCallRemovePrefix.ImageIndex = CType(resources.GetObject("ckOutgoingCallRemovePrefix.ImageIndex"), Integer)
            Me.ckOutgoingCallRemovePrefix.ImeMode = CType(resources.GetObject("ckOutgoingCallRemovePrefix.ImeMode"), System.Windows.Forms.ImeMode)
            Me.ckOutgoingCallRemovePrefix.Location = CType(resources.GetObject("ckOutgoingCallRemovePrefix.Location"), System.Drawing.Point)
            Me.ckOutgoingCallRemovePrefix.Name = "ckOutgoingCallRemovePrefix"
            Me.ckOutgoingCallRemovePrefix.RightToLeft = CType(resources.GetObject("ckOutgoingCallRemovePrefix.RightToLeft"), System.Windows.Forms.RightToLeft)
            InitializeComponentPart2()
            InitializeComponentPart3()
            InitializeComponentPart4()
            InitializeComponentPart5()
            InitializeComponentPart6()
            InitializeComponentPart7()
            InitializeComponentPart8()
        End Sub

#End Region

    End Class
End Namespace

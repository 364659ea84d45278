Partial Public Class frmConfig
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form Designer generierter Code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmConfig))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdUebernehmen = New System.Windows.Forms.Button
        Me.ilIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.ilBrowserTab = New System.Windows.Forms.ImageList(Me.components)
        Me.lblACTOptimumTitle = New System.Windows.Forms.Label
        Me.ilBanner = New System.Windows.Forms.ImageList(Me.components)
        Me.picBanner = New System.Windows.Forms.PictureBox
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.tcACTOptimum = New System.Windows.Forms.TabControl
        Me.tpAllgemein = New System.Windows.Forms.TabPage
        Me.lblSecurityLevelACTReplace = New System.Windows.Forms.Label
        Me.lblACTReplace = New System.Windows.Forms.Label
        Me.lblLineACTReplace = New System.Windows.Forms.Label
        Me.icoACTReplace = New System.Windows.Forms.PictureBox
        Me.cbACTReplace = New System.Windows.Forms.ComboBox
        Me.chkACTReplace = New System.Windows.Forms.CheckBox
        Me.lblENDE = New System.Windows.Forms.Label
        Me.lblSecurityLevelACTRemote = New System.Windows.Forms.Label
        Me.cbACTRemote = New System.Windows.Forms.ComboBox
        Me.chkACTRemote = New System.Windows.Forms.CheckBox
        Me.icoACTRemote = New System.Windows.Forms.PictureBox
        Me.lblACTRemote = New System.Windows.Forms.Label
        Me.lblLineACTRemote = New System.Windows.Forms.Label
        Me.lblSecurityLevelBrowserTab = New System.Windows.Forms.Label
        Me.cbBrowserTab = New System.Windows.Forms.ComboBox
        Me.chkBrowserTab = New System.Windows.Forms.CheckBox
        Me.icoBrowserTab = New System.Windows.Forms.PictureBox
        Me.lblBrowserTab = New System.Windows.Forms.Label
        Me.lblLineBrowserTab = New System.Windows.Forms.Label
        Me.lblSecurityLevelACTPlus = New System.Windows.Forms.Label
        Me.lblSecurityLevelAutoNum2 = New System.Windows.Forms.Label
        Me.lblSecurityLevelSchnellSuche5 = New System.Windows.Forms.Label
        Me.cbACTPlus = New System.Windows.Forms.ComboBox
        Me.chkACTPlus = New System.Windows.Forms.CheckBox
        Me.icoACTPlus = New System.Windows.Forms.PictureBox
        Me.lblACTPlus = New System.Windows.Forms.Label
        Me.lblLineACTPlus = New System.Windows.Forms.Label
        Me.cbAutoNum = New System.Windows.Forms.ComboBox
        Me.chkAutoNum = New System.Windows.Forms.CheckBox
        Me.icoAutoNum = New System.Windows.Forms.PictureBox
        Me.lblAutoNum = New System.Windows.Forms.Label
        Me.lblLineAutoNum = New System.Windows.Forms.Label
        Me.cbSchnellSuche = New System.Windows.Forms.ComboBox
        Me.chkSchnellSuche = New System.Windows.Forms.CheckBox
        Me.icoSchnellSuche = New System.Windows.Forms.PictureBox
        Me.lblSchnellSuche5 = New System.Windows.Forms.Label
        Me.lblLineSchnellSuche5 = New System.Windows.Forms.Label
        Me.tpAutoNum2 = New System.Windows.Forms.TabPage
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.tcAutoNum = New System.Windows.Forms.TabControl
        Me.tpCommon = New System.Windows.Forms.TabPage
        Me.gbMessages = New System.Windows.Forms.GroupBox
        Me.chkMeldung = New System.Windows.Forms.CheckBox
        Me.gbConfigLevelAutoNum = New System.Windows.Forms.GroupBox
        Me.cbAutoNumConfigRights = New System.Windows.Forms.ComboBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.gbActableContact = New System.Windows.Forms.GroupBox
        Me.chkModus3Contact = New System.Windows.Forms.CheckBox
        Me.chkModus2Contact = New System.Windows.Forms.CheckBox
        Me.chkModus1Contact = New System.Windows.Forms.CheckBox
        Me.gbAdjustNumbersContact = New System.Windows.Forms.GroupBox
        Me.lblAdjustNumbersContact = New System.Windows.Forms.Label
        Me.cmdAnpassenContact = New System.Windows.Forms.Button
        Me.gbFieldContact = New System.Windows.Forms.GroupBox
        Me.cbFieldContact = New System.Windows.Forms.ComboBox
        Me.gbNumStyleContact = New System.Windows.Forms.GroupBox
        Me.nStellenContact = New System.Windows.Forms.NumericUpDown
        Me.lblFiguresContact = New System.Windows.Forms.Label
        Me.lblPrefixContact = New System.Windows.Forms.Label
        Me.txtPraefixContact = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.gbActableGroup = New System.Windows.Forms.GroupBox
        Me.chkModus3Group = New System.Windows.Forms.CheckBox
        Me.chkModus2Group = New System.Windows.Forms.CheckBox
        Me.chkModus1Group = New System.Windows.Forms.CheckBox
        Me.gbAdjustNumbersGroup = New System.Windows.Forms.GroupBox
        Me.lblAdjustNumbersGroup = New System.Windows.Forms.Label
        Me.cmdAnpassenGroup = New System.Windows.Forms.Button
        Me.gbNumStyleGroup = New System.Windows.Forms.GroupBox
        Me.nStellenGroup = New System.Windows.Forms.NumericUpDown
        Me.lblFiguresGroup = New System.Windows.Forms.Label
        Me.lblPrefixGroup = New System.Windows.Forms.Label
        Me.txtPraefixGroup = New System.Windows.Forms.TextBox
        Me.gbFieldGroup = New System.Windows.Forms.GroupBox
        Me.cbFieldGroup = New System.Windows.Forms.ComboBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.gbActableCompany = New System.Windows.Forms.GroupBox
        Me.chkModus3Company = New System.Windows.Forms.CheckBox
        Me.chkModus2Company = New System.Windows.Forms.CheckBox
        Me.chkModus1Company = New System.Windows.Forms.CheckBox
        Me.gbAdjustNumbersCompany = New System.Windows.Forms.GroupBox
        Me.lblAdjustNumbersCompany = New System.Windows.Forms.Label
        Me.cmdAnpassenCompany = New System.Windows.Forms.Button
        Me.gbNumStyleCompany = New System.Windows.Forms.GroupBox
        Me.nStellenCompany = New System.Windows.Forms.NumericUpDown
        Me.lblFiguresCompany = New System.Windows.Forms.Label
        Me.lblPrefixCompany = New System.Windows.Forms.Label
        Me.txtPraefixCompany = New System.Windows.Forms.TextBox
        Me.gbFieldCompany = New System.Windows.Forms.GroupBox
        Me.cbFieldCompany = New System.Windows.Forms.ComboBox
        Me.tpBrowserTab = New System.Windows.Forms.TabPage
        Me.tcBrowserTab = New System.Windows.Forms.TabControl
        Me.tpBTCommon = New System.Windows.Forms.TabPage
        Me.gbConfigLevelBrowserTab = New System.Windows.Forms.GroupBox
        Me.cbBrowserTabConfigRights = New System.Windows.Forms.ComboBox
        Me.tpBTContact = New System.Windows.Forms.TabPage
        Me.gbBrowserTabContact = New System.Windows.Forms.GroupBox
        Me.cmdBrowserTabDelContact = New System.Windows.Forms.Button
        Me.cmdBrowserTabEditContact = New System.Windows.Forms.Button
        Me.cmdBrowserTabAddContact = New System.Windows.Forms.Button
        Me.cmdBrowserTabDownContact = New System.Windows.Forms.Button
        Me.cmdBrowserTabUpContact = New System.Windows.Forms.Button
        Me.lvBrowserTabContact = New System.Windows.Forms.ListView
        Me.chTitle = New System.Windows.Forms.ColumnHeader
        Me.chURL = New System.Windows.Forms.ColumnHeader
        Me.tpBTGroup = New System.Windows.Forms.TabPage
        Me.gbBrowserTabGroup = New System.Windows.Forms.GroupBox
        Me.lvBrowserTabGroup = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.cmdBrowserTabDelGroup = New System.Windows.Forms.Button
        Me.cmdBrowserTabEditGroup = New System.Windows.Forms.Button
        Me.cmdBrowserTabAddGroup = New System.Windows.Forms.Button
        Me.cmdBrowserTabDownGroup = New System.Windows.Forms.Button
        Me.cmdBrowserTabUpGroup = New System.Windows.Forms.Button
        Me.tpBTCompany = New System.Windows.Forms.TabPage
        Me.gbBrowserTabCompany = New System.Windows.Forms.GroupBox
        Me.lvBrowserTabCompany = New System.Windows.Forms.ListView
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.cmdBrowserTabDelCompany = New System.Windows.Forms.Button
        Me.cmdBrowserTabEditCompany = New System.Windows.Forms.Button
        Me.cmdBrowserTabAddCompany = New System.Windows.Forms.Button
        Me.cmdBrowserTabDownCompany = New System.Windows.Forms.Button
        Me.cmdBrowserTabUpCompany = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.tpACTRemote = New System.Windows.Forms.TabPage
        Me.gbACTRemoteHost = New System.Windows.Forms.GroupBox
        Me.gbCurrentURL = New System.Windows.Forms.GroupBox
        Me.txtACTRemoteHost = New System.Windows.Forms.TextBox
        Me.gbACTRemotePort = New System.Windows.Forms.GroupBox
        Me.txtACTRemotePort = New System.Windows.Forms.TextBox
        Me.lblPortInfo = New System.Windows.Forms.Label
        Me.optACTRemoteConnectionCustom = New System.Windows.Forms.RadioButton
        Me.optACTRemoteConnectionStandard = New System.Windows.Forms.RadioButton
        Me.Panel1.SuspendLayout()
        Me.tcACTOptimum.SuspendLayout()
        Me.tpAllgemein.SuspendLayout()
        Me.tpAutoNum2.SuspendLayout()
        Me.tcAutoNum.SuspendLayout()
        Me.tpCommon.SuspendLayout()
        Me.gbMessages.SuspendLayout()
        Me.gbConfigLevelAutoNum.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.gbActableContact.SuspendLayout()
        Me.gbAdjustNumbersContact.SuspendLayout()
        Me.gbFieldContact.SuspendLayout()
        Me.gbNumStyleContact.SuspendLayout()
        CType(Me.nStellenContact, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.gbActableGroup.SuspendLayout()
        Me.gbAdjustNumbersGroup.SuspendLayout()
        Me.gbNumStyleGroup.SuspendLayout()
        CType(Me.nStellenGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFieldGroup.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.gbActableCompany.SuspendLayout()
        Me.gbAdjustNumbersCompany.SuspendLayout()
        Me.gbNumStyleCompany.SuspendLayout()
        CType(Me.nStellenCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFieldCompany.SuspendLayout()
        Me.tpBrowserTab.SuspendLayout()
        Me.tcBrowserTab.SuspendLayout()
        Me.tpBTCommon.SuspendLayout()
        Me.gbConfigLevelBrowserTab.SuspendLayout()
        Me.tpBTContact.SuspendLayout()
        Me.gbBrowserTabContact.SuspendLayout()
        Me.tpBTGroup.SuspendLayout()
        Me.gbBrowserTabGroup.SuspendLayout()
        Me.tpBTCompany.SuspendLayout()
        Me.gbBrowserTabCompany.SuspendLayout()
        Me.tpACTRemote.SuspendLayout()
        Me.gbACTRemoteHost.SuspendLayout()
        Me.gbCurrentURL.SuspendLayout()
        Me.gbACTRemotePort.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = (CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(260, 526)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 23)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = (CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(348, 526)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "A&bbrechen"
        '
        'cmdUebernehmen
        '
        Me.cmdUebernehmen.Anchor = (CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.cmdUebernehmen.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.cmdUebernehmen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdUebernehmen.Location = New System.Drawing.Point(436, 526)
        Me.cmdUebernehmen.Name = "cmdUebernehmen"
        Me.cmdUebernehmen.Size = New System.Drawing.Size(80, 23)
        Me.cmdUebernehmen.TabIndex = 4
        Me.cmdUebernehmen.Text = "&Übernehmen"
        '
        'ilIcons
        '
        Me.ilIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilIcons.ImageStream = CType(resources.GetObject("ilIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'ilBrowserTab
        '
        Me.ilBrowserTab.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilBrowserTab.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilBrowserTab.ImageStream = CType(resources.GetObject("ilBrowserTab.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilBrowserTab.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(200, Byte), Integer))
        '
        'lblACTOptimumTitle
        '
        Me.lblACTOptimumTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblACTOptimumTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblACTOptimumTitle.Location = New System.Drawing.Point(152, 8)
        Me.lblACTOptimumTitle.Name = "lblACTOptimumTitle"
        Me.lblACTOptimumTitle.Size = New System.Drawing.Size(360, 24)
        Me.lblACTOptimumTitle.TabIndex = 0
        Me.lblACTOptimumTitle.Text = "... umfassende Funktionserweiterung für ACT!"
        Me.lblACTOptimumTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ilBanner
        '
        Me.ilBanner.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilBanner.ImageSize = New System.Drawing.Size(150, 22)
        Me.ilBanner.ImageStream = CType(resources.GetObject("ilBanner.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilBanner.TransparentColor = System.Drawing.Color.Transparent
        '
        'picBanner
        '
        Me.picBanner.Image = CType(resources.GetObject("picBanner.Image"), System.Drawing.Image)
        Me.picBanner.Location = New System.Drawing.Point(8, 8)
        Me.picBanner.Name = "picBanner"
        Me.picBanner.Size = New System.Drawing.Size(150, 22)
        Me.picBanner.TabIndex = 9
        Me.picBanner.TabStop = False
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Titel"
        Me.ColumnHeader3.Width = 120
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "URL"
        Me.ColumnHeader4.Width = 260
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Titel"
        Me.ColumnHeader7.Width = 120
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "URL"
        Me.ColumnHeader8.Width = 260
        '
        'Panel1
        '
        Me.Panel1.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.Panel1.Controls.Add(Me.tcACTOptimum)
        Me.Panel1.Location = New System.Drawing.Point(8, 40)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(516, 478)
        Me.Panel1.TabIndex = 1
        '
        'tcACTOptimum
        '
        Me.tcACTOptimum.Controls.Add(Me.tpAllgemein)
        Me.tcACTOptimum.Controls.Add(Me.tpAutoNum2)
        Me.tcACTOptimum.Controls.Add(Me.tpBrowserTab)
        Me.tcACTOptimum.Controls.Add(Me.tpACTRemote)
        Me.tcACTOptimum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcACTOptimum.ImageList = Me.ilIcons
        Me.tcACTOptimum.Location = New System.Drawing.Point(0, 0)
        Me.tcACTOptimum.Name = "tcACTOptimum"
        Me.tcACTOptimum.SelectedIndex = 0
        Me.tcACTOptimum.Size = New System.Drawing.Size(516, 478)
        Me.tcACTOptimum.TabIndex = 0
        '
        'tpAllgemein
        '
        Me.tpAllgemein.AutoScroll = True
        Me.tpAllgemein.BackColor = System.Drawing.SystemColors.Control
        Me.tpAllgemein.Controls.Add(Me.lblSecurityLevelACTReplace)
        Me.tpAllgemein.Controls.Add(Me.lblACTReplace)
        Me.tpAllgemein.Controls.Add(Me.lblLineACTReplace)
        Me.tpAllgemein.Controls.Add(Me.icoACTReplace)
        Me.tpAllgemein.Controls.Add(Me.cbACTReplace)
        Me.tpAllgemein.Controls.Add(Me.chkACTReplace)
        Me.tpAllgemein.Controls.Add(Me.lblENDE)
        Me.tpAllgemein.Controls.Add(Me.lblSecurityLevelACTRemote)
        Me.tpAllgemein.Controls.Add(Me.cbACTRemote)
        Me.tpAllgemein.Controls.Add(Me.chkACTRemote)
        Me.tpAllgemein.Controls.Add(Me.icoACTRemote)
        Me.tpAllgemein.Controls.Add(Me.lblACTRemote)
        Me.tpAllgemein.Controls.Add(Me.lblLineACTRemote)
        Me.tpAllgemein.Controls.Add(Me.lblSecurityLevelBrowserTab)
        Me.tpAllgemein.Controls.Add(Me.cbBrowserTab)
        Me.tpAllgemein.Controls.Add(Me.chkBrowserTab)
        Me.tpAllgemein.Controls.Add(Me.icoBrowserTab)
        Me.tpAllgemein.Controls.Add(Me.lblBrowserTab)
        Me.tpAllgemein.Controls.Add(Me.lblLineBrowserTab)
        Me.tpAllgemein.Controls.Add(Me.lblSecurityLevelACTPlus)
        Me.tpAllgemein.Controls.Add(Me.lblSecurityLevelAutoNum2)
        Me.tpAllgemein.Controls.Add(Me.lblSecurityLevelSchnellSuche5)
        Me.tpAllgemein.Controls.Add(Me.cbACTPlus)
        Me.tpAllgemein.Controls.Add(Me.chkACTPlus)
        Me.tpAllgemein.Controls.Add(Me.icoACTPlus)
        Me.tpAllgemein.Controls.Add(Me.lblACTPlus)
        Me.tpAllgemein.Controls.Add(Me.lblLineACTPlus)
        Me.tpAllgemein.Controls.Add(Me.cbAutoNum)
        Me.tpAllgemein.Controls.Add(Me.chkAutoNum)
        Me.tpAllgemein.Controls.Add(Me.icoAutoNum)
        Me.tpAllgemein.Controls.Add(Me.lblAutoNum)
        Me.tpAllgemein.Controls.Add(Me.lblLineAutoNum)
        Me.tpAllgemein.Controls.Add(Me.cbSchnellSuche)
        Me.tpAllgemein.Controls.Add(Me.chkSchnellSuche)
        Me.tpAllgemein.Controls.Add(Me.icoSchnellSuche)
        Me.tpAllgemein.Controls.Add(Me.lblSchnellSuche5)
        Me.tpAllgemein.Controls.Add(Me.lblLineSchnellSuche5)
        Me.tpAllgemein.ImageIndex = 0
        Me.tpAllgemein.Location = New System.Drawing.Point(4, 23)
        Me.tpAllgemein.Name = "tpAllgemein"
        Me.tpAllgemein.Size = New System.Drawing.Size(508, 451)
        Me.tpAllgemein.TabIndex = 0
        Me.tpAllgemein.Text = "Allgemein"
        '
        'lblSecurityLevelACTReplace
        '
        Me.lblSecurityLevelACTReplace.Location = New System.Drawing.Point(256, 328)
        Me.lblSecurityLevelACTReplace.Name = "lblSecurityLevelACTReplace"
        Me.lblSecurityLevelACTReplace.Size = New System.Drawing.Size(208, 16)
        Me.lblSecurityLevelACTReplace.TabIndex = 23
        Me.lblSecurityLevelACTReplace.Text = "Aktivierbar ab Sicherheitsstufe:"
        '
        'lblACTReplace
        '
        Me.lblACTReplace.Location = New System.Drawing.Point(8, 304)
        Me.lblACTReplace.Name = "lblACTReplace"
        Me.lblACTReplace.Size = New System.Drawing.Size(72, 16)
        Me.lblACTReplace.TabIndex = 20
        Me.lblACTReplace.Text = "ACTR&eplace"
        '
        'lblLineACTReplace
        '
        Me.lblLineACTReplace.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLineACTReplace.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLineACTReplace.Location = New System.Drawing.Point(64, 312)
        Me.lblLineACTReplace.Name = "lblLineACTReplace"
        Me.lblLineACTReplace.Size = New System.Drawing.Size(424, 2)
        Me.lblLineACTReplace.TabIndex = 21
        '
        'icoACTReplace
        '
        Me.icoACTReplace.BackColor = System.Drawing.SystemColors.Control
        Me.icoACTReplace.Image = CType(resources.GetObject("icoACTReplace.Image"), System.Drawing.Image)
        Me.icoACTReplace.Location = New System.Drawing.Point(8, 320)
        Me.icoACTReplace.Name = "icoACTReplace"
        Me.icoACTReplace.Size = New System.Drawing.Size(48, 48)
        Me.icoACTReplace.TabIndex = 42
        Me.icoACTReplace.TabStop = False
        '
        'cbACTReplace
        '
        Me.cbACTReplace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbACTReplace.Location = New System.Drawing.Point(256, 344)
        Me.cbACTReplace.Name = "cbACTReplace"
        Me.cbACTReplace.Size = New System.Drawing.Size(208, 21)
        Me.cbACTReplace.TabIndex = 24
        '
        'chkACTReplace
        '
        Me.chkACTReplace.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkACTReplace.Location = New System.Drawing.Point(80, 328)
        Me.chkACTReplace.Name = "chkACTReplace"
        Me.chkACTReplace.Size = New System.Drawing.Size(136, 24)
        Me.chkACTReplace.TabIndex = 22
        Me.chkACTReplace.Text = "Funktion aktivieren"
        '
        'lblENDE
        '
        Me.lblENDE.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblENDE.Location = New System.Drawing.Point(64, 448)
        Me.lblENDE.Name = "lblENDE"
        Me.lblENDE.Size = New System.Drawing.Size(424, 2)
        Me.lblENDE.TabIndex = 30
        '
        'lblSecurityLevelACTRemote
        '
        Me.lblSecurityLevelACTRemote.Location = New System.Drawing.Point(256, 400)
        Me.lblSecurityLevelACTRemote.Name = "lblSecurityLevelACTRemote"
        Me.lblSecurityLevelACTRemote.Size = New System.Drawing.Size(208, 16)
        Me.lblSecurityLevelACTRemote.TabIndex = 28
        Me.lblSecurityLevelACTRemote.Text = "Aktivierbar ab Sicherheitsstufe:"
        '
        'cbACTRemote
        '
        Me.cbACTRemote.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbACTRemote.Location = New System.Drawing.Point(256, 416)
        Me.cbACTRemote.Name = "cbACTRemote"
        Me.cbACTRemote.Size = New System.Drawing.Size(208, 21)
        Me.cbACTRemote.TabIndex = 29
        '
        'chkACTRemote
        '
        Me.chkACTRemote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkACTRemote.Location = New System.Drawing.Point(80, 400)
        Me.chkACTRemote.Name = "chkACTRemote"
        Me.chkACTRemote.Size = New System.Drawing.Size(136, 16)
        Me.chkACTRemote.TabIndex = 27
        Me.chkACTRemote.Text = "Funktion aktivieren"
        '
        'icoACTRemote
        '
        Me.icoACTRemote.Image = CType(resources.GetObject("icoACTRemote.Image"), System.Drawing.Image)
        Me.icoACTRemote.Location = New System.Drawing.Point(8, 392)
        Me.icoACTRemote.Name = "icoACTRemote"
        Me.icoACTRemote.Size = New System.Drawing.Size(48, 48)
        Me.icoACTRemote.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icoACTRemote.TabIndex = 32
        Me.icoACTRemote.TabStop = False
        '
        'lblACTRemote
        '
        Me.lblACTRemote.Location = New System.Drawing.Point(8, 376)
        Me.lblACTRemote.Name = "lblACTRemote"
        Me.lblACTRemote.Size = New System.Drawing.Size(72, 16)
        Me.lblACTRemote.TabIndex = 25
        Me.lblACTRemote.Text = "ACT&Remote"
        '
        'lblLineACTRemote
        '
        Me.lblLineACTRemote.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLineACTRemote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLineACTRemote.Location = New System.Drawing.Point(64, 384)
        Me.lblLineACTRemote.Name = "lblLineACTRemote"
        Me.lblLineACTRemote.Size = New System.Drawing.Size(424, 2)
        Me.lblLineACTRemote.TabIndex = 26
        '
        'lblSecurityLevelBrowserTab
        '
        Me.lblSecurityLevelBrowserTab.Location = New System.Drawing.Point(256, 256)
        Me.lblSecurityLevelBrowserTab.Name = "lblSecurityLevelBrowserTab"
        Me.lblSecurityLevelBrowserTab.Size = New System.Drawing.Size(208, 16)
        Me.lblSecurityLevelBrowserTab.TabIndex = 18
        Me.lblSecurityLevelBrowserTab.Text = "Aktivierbar ab Sicherheitsstufe:"
        '
        'cbBrowserTab
        '
        Me.cbBrowserTab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBrowserTab.Location = New System.Drawing.Point(256, 272)
        Me.cbBrowserTab.Name = "cbBrowserTab"
        Me.cbBrowserTab.Size = New System.Drawing.Size(208, 21)
        Me.cbBrowserTab.TabIndex = 19
        '
        'chkBrowserTab
        '
        Me.chkBrowserTab.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBrowserTab.Location = New System.Drawing.Point(80, 256)
        Me.chkBrowserTab.Name = "chkBrowserTab"
        Me.chkBrowserTab.Size = New System.Drawing.Size(136, 16)
        Me.chkBrowserTab.TabIndex = 17
        Me.chkBrowserTab.Text = "Funktion aktivieren"
        '
        'icoBrowserTab
        '
        Me.icoBrowserTab.Image = CType(resources.GetObject("icoBrowserTab.Image"), System.Drawing.Image)
        Me.icoBrowserTab.Location = New System.Drawing.Point(8, 248)
        Me.icoBrowserTab.Name = "icoBrowserTab"
        Me.icoBrowserTab.Size = New System.Drawing.Size(48, 48)
        Me.icoBrowserTab.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icoBrowserTab.TabIndex = 26
        Me.icoBrowserTab.TabStop = False
        '
        'lblBrowserTab
        '
        Me.lblBrowserTab.Location = New System.Drawing.Point(8, 232)
        Me.lblBrowserTab.Name = "lblBrowserTab"
        Me.lblBrowserTab.Size = New System.Drawing.Size(72, 16)
        Me.lblBrowserTab.TabIndex = 15
        Me.lblBrowserTab.Text = "&BrowserTab"
        '
        'lblLineBrowserTab
        '
        Me.lblLineBrowserTab.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLineBrowserTab.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLineBrowserTab.Location = New System.Drawing.Point(64, 240)
        Me.lblLineBrowserTab.Name = "lblLineBrowserTab"
        Me.lblLineBrowserTab.Size = New System.Drawing.Size(424, 2)
        Me.lblLineBrowserTab.TabIndex = 16
        '
        'lblSecurityLevelACTPlus
        '
        Me.lblSecurityLevelACTPlus.Location = New System.Drawing.Point(256, 184)
        Me.lblSecurityLevelACTPlus.Name = "lblSecurityLevelACTPlus"
        Me.lblSecurityLevelACTPlus.Size = New System.Drawing.Size(208, 16)
        Me.lblSecurityLevelACTPlus.TabIndex = 13
        Me.lblSecurityLevelACTPlus.Text = "Aktivierbar ab Sicherheitsstufe:"
        '
        'lblSecurityLevelAutoNum2
        '
        Me.lblSecurityLevelAutoNum2.Location = New System.Drawing.Point(256, 112)
        Me.lblSecurityLevelAutoNum2.Name = "lblSecurityLevelAutoNum2"
        Me.lblSecurityLevelAutoNum2.Size = New System.Drawing.Size(208, 16)
        Me.lblSecurityLevelAutoNum2.TabIndex = 8
        Me.lblSecurityLevelAutoNum2.Text = "Aktivierbar ab Sicherheitsstufe:"
        '
        'lblSecurityLevelSchnellSuche5
        '
        Me.lblSecurityLevelSchnellSuche5.Location = New System.Drawing.Point(256, 40)
        Me.lblSecurityLevelSchnellSuche5.Name = "lblSecurityLevelSchnellSuche5"
        Me.lblSecurityLevelSchnellSuche5.Size = New System.Drawing.Size(208, 16)
        Me.lblSecurityLevelSchnellSuche5.TabIndex = 3
        Me.lblSecurityLevelSchnellSuche5.Text = "Aktivierbar ab Sicherheitsstufe:"
        '
        'cbACTPlus
        '
        Me.cbACTPlus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbACTPlus.Location = New System.Drawing.Point(256, 200)
        Me.cbACTPlus.Name = "cbACTPlus"
        Me.cbACTPlus.Size = New System.Drawing.Size(208, 21)
        Me.cbACTPlus.TabIndex = 14
        '
        'chkACTPlus
        '
        Me.chkACTPlus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkACTPlus.Location = New System.Drawing.Point(80, 184)
        Me.chkACTPlus.Name = "chkACTPlus"
        Me.chkACTPlus.Size = New System.Drawing.Size(136, 16)
        Me.chkACTPlus.TabIndex = 12
        Me.chkACTPlus.Text = "Funktion aktivieren"
        '
        'icoACTPlus
        '
        Me.icoACTPlus.Image = CType(resources.GetObject("icoACTPlus.Image"), System.Drawing.Image)
        Me.icoACTPlus.Location = New System.Drawing.Point(8, 176)
        Me.icoACTPlus.Name = "icoACTPlus"
        Me.icoACTPlus.Size = New System.Drawing.Size(48, 48)
        Me.icoACTPlus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icoACTPlus.TabIndex = 20
        Me.icoACTPlus.TabStop = False
        '
        'lblACTPlus
        '
        Me.lblACTPlus.Location = New System.Drawing.Point(5, 160)
        Me.lblACTPlus.Name = "lblACTPlus"
        Me.lblACTPlus.Size = New System.Drawing.Size(51, 16)
        Me.lblACTPlus.TabIndex = 10
        Me.lblACTPlus.Text = "ACT&Plus"
        '
        'lblLineACTPlus
        '
        Me.lblLineACTPlus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLineACTPlus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLineACTPlus.Location = New System.Drawing.Point(64, 168)
        Me.lblLineACTPlus.Name = "lblLineACTPlus"
        Me.lblLineACTPlus.Size = New System.Drawing.Size(424, 2)
        Me.lblLineACTPlus.TabIndex = 11
        '
        'cbAutoNum
        '
        Me.cbAutoNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAutoNum.Location = New System.Drawing.Point(256, 128)
        Me.cbAutoNum.Name = "cbAutoNum"
        Me.cbAutoNum.Size = New System.Drawing.Size(208, 21)
        Me.cbAutoNum.TabIndex = 9
        '
        'chkAutoNum
        '
        Me.chkAutoNum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAutoNum.Location = New System.Drawing.Point(80, 112)
        Me.chkAutoNum.Name = "chkAutoNum"
        Me.chkAutoNum.Size = New System.Drawing.Size(136, 16)
        Me.chkAutoNum.TabIndex = 7
        Me.chkAutoNum.Text = "Funktion aktivieren"
        '
        'icoAutoNum
        '
        Me.icoAutoNum.Image = CType(resources.GetObject("icoAutoNum.Image"), System.Drawing.Image)
        Me.icoAutoNum.Location = New System.Drawing.Point(8, 104)
        Me.icoAutoNum.Name = "icoAutoNum"
        Me.icoAutoNum.Size = New System.Drawing.Size(48, 48)
        Me.icoAutoNum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icoAutoNum.TabIndex = 15
        Me.icoAutoNum.TabStop = False
        '
        'lblAutoNum
        '
        Me.lblAutoNum.Location = New System.Drawing.Point(6, 88)
        Me.lblAutoNum.Name = "lblAutoNum"
        Me.lblAutoNum.Size = New System.Drawing.Size(59, 16)
        Me.lblAutoNum.TabIndex = 5
        Me.lblAutoNum.Text = "&AutoNum2"
        '
        'lblLineAutoNum
        '
        Me.lblLineAutoNum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLineAutoNum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLineAutoNum.Location = New System.Drawing.Point(72, 96)
        Me.lblLineAutoNum.Name = "lblLineAutoNum"
        Me.lblLineAutoNum.Size = New System.Drawing.Size(416, 2)
        Me.lblLineAutoNum.TabIndex = 6
        '
        'cbSchnellSuche
        '
        Me.cbSchnellSuche.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSchnellSuche.Location = New System.Drawing.Point(256, 56)
        Me.cbSchnellSuche.Name = "cbSchnellSuche"
        Me.cbSchnellSuche.Size = New System.Drawing.Size(208, 21)
        Me.cbSchnellSuche.TabIndex = 4
        '
        'chkSchnellSuche
        '
        Me.chkSchnellSuche.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSchnellSuche.Location = New System.Drawing.Point(80, 40)
        Me.chkSchnellSuche.Name = "chkSchnellSuche"
        Me.chkSchnellSuche.Size = New System.Drawing.Size(136, 16)
        Me.chkSchnellSuche.TabIndex = 2
        Me.chkSchnellSuche.Text = "Funktion aktivieren"
        '
        'icoSchnellSuche
        '
        Me.icoSchnellSuche.Image = CType(resources.GetObject("icoSchnellSuche.Image"), System.Drawing.Image)
        Me.icoSchnellSuche.Location = New System.Drawing.Point(8, 32)
        Me.icoSchnellSuche.Name = "icoSchnellSuche"
        Me.icoSchnellSuche.Size = New System.Drawing.Size(48, 48)
        Me.icoSchnellSuche.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icoSchnellSuche.TabIndex = 10
        Me.icoSchnellSuche.TabStop = False
        '
        'lblSchnellSuche5
        '
        Me.lblSchnellSuche5.Location = New System.Drawing.Point(5, 16)
        Me.lblSchnellSuche5.Name = "lblSchnellSuche5"
        Me.lblSchnellSuche5.Size = New System.Drawing.Size(80, 16)
        Me.lblSchnellSuche5.TabIndex = 0
        Me.lblSchnellSuche5.Text = "&SchnellSuche5"
        '
        'lblLineSchnellSuche5
        '
        Me.lblLineSchnellSuche5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLineSchnellSuche5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLineSchnellSuche5.Location = New System.Drawing.Point(88, 23)
        Me.lblLineSchnellSuche5.Name = "lblLineSchnellSuche5"
        Me.lblLineSchnellSuche5.Size = New System.Drawing.Size(400, 2)
        Me.lblLineSchnellSuche5.TabIndex = 1
        '
        'tpAutoNum2
        '
        Me.tpAutoNum2.Controls.Add(Me.PictureBox1)
        Me.tpAutoNum2.Controls.Add(Me.tcAutoNum)
        Me.tpAutoNum2.ImageIndex = 1
        Me.tpAutoNum2.Location = New System.Drawing.Point(4, 23)
        Me.tpAutoNum2.Name = "tpAutoNum2"
        Me.tpAutoNum2.Size = New System.Drawing.Size(508, 451)
        Me.tpAutoNum2.TabIndex = 1
        Me.tpAutoNum2.Text = "AutoNum2"
        Me.tpAutoNum2.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(16, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(120, 22)
        Me.PictureBox1.TabIndex = 25
        Me.PictureBox1.TabStop = False
        '
        'tcAutoNum
        '
        Me.tcAutoNum.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.tcAutoNum.Controls.Add(Me.tpCommon)
        Me.tcAutoNum.Controls.Add(Me.TabPage1)
        Me.tcAutoNum.Controls.Add(Me.TabPage2)
        Me.tcAutoNum.Controls.Add(Me.TabPage3)
        Me.tcAutoNum.ImageList = Me.ilIcons
        Me.tcAutoNum.Location = New System.Drawing.Point(8, 48)
        Me.tcAutoNum.Name = "tcAutoNum"
        Me.tcAutoNum.SelectedIndex = 0
        Me.tcAutoNum.Size = New System.Drawing.Size(492, 398)
        Me.tcAutoNum.TabIndex = 0
        '
        'tpCommon
        '
        Me.tpCommon.Controls.Add(Me.gbMessages)
        Me.tpCommon.Controls.Add(Me.gbConfigLevelAutoNum)
        Me.tpCommon.ImageIndex = 1
        Me.tpCommon.Location = New System.Drawing.Point(4, 23)
        Me.tpCommon.Name = "tpCommon"
        Me.tpCommon.Size = New System.Drawing.Size(484, 371)
        Me.tpCommon.TabIndex = 0
        Me.tpCommon.Text = "Allgemein"
        '
        'gbMessages
        '
        Me.gbMessages.Controls.Add(Me.chkMeldung)
        Me.gbMessages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbMessages.Location = New System.Drawing.Point(16, 104)
        Me.gbMessages.Name = "gbMessages"
        Me.gbMessages.Size = New System.Drawing.Size(272, 88)
        Me.gbMessages.TabIndex = 1
        Me.gbMessages.TabStop = False
        Me.gbMessages.Text = "Meldungen"
        '
        'chkMeldung
        '
        Me.chkMeldung.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMeldung.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkMeldung.Location = New System.Drawing.Point(16, 24)
        Me.chkMeldung.Name = "chkMeldung"
        Me.chkMeldung.Size = New System.Drawing.Size(224, 48)
        Me.chkMeldung.TabIndex = 0
        Me.chkMeldung.Text = """zu wenig Stellen""-&Meldung anzeigen bei Überschreitung der eingestellten Anzahl v" & _
            "on Stellen."
        '
        'gbConfigLevelAutoNum
        '
        Me.gbConfigLevelAutoNum.Controls.Add(Me.cbAutoNumConfigRights)
        Me.gbConfigLevelAutoNum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbConfigLevelAutoNum.Location = New System.Drawing.Point(16, 16)
        Me.gbConfigLevelAutoNum.Name = "gbConfigLevelAutoNum"
        Me.gbConfigLevelAutoNum.Size = New System.Drawing.Size(272, 72)
        Me.gbConfigLevelAutoNum.TabIndex = 0
        Me.gbConfigLevelAutoNum.TabStop = False
        Me.gbConfigLevelAutoNum.Text = "&Konfigurierbar ab Sicherheitsstufe"
        '
        'cbAutoNumConfigRights
        '
        Me.cbAutoNumConfigRights.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAutoNumConfigRights.Location = New System.Drawing.Point(16, 32)
        Me.cbAutoNumConfigRights.Name = "cbAutoNumConfigRights"
        Me.cbAutoNumConfigRights.Size = New System.Drawing.Size(240, 21)
        Me.cbAutoNumConfigRights.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gbActableContact)
        Me.TabPage1.Controls.Add(Me.gbAdjustNumbersContact)
        Me.TabPage1.Controls.Add(Me.gbFieldContact)
        Me.TabPage1.Controls.Add(Me.gbNumStyleContact)
        Me.TabPage1.ImageIndex = 2
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(484, 371)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Kontakte"
        Me.TabPage1.Visible = False
        '
        'gbActableContact
        '
        Me.gbActableContact.Controls.Add(Me.chkModus3Contact)
        Me.gbActableContact.Controls.Add(Me.chkModus2Contact)
        Me.gbActableContact.Controls.Add(Me.chkModus1Contact)
        Me.gbActableContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbActableContact.Location = New System.Drawing.Point(8, 104)
        Me.gbActableContact.Name = "gbActableContact"
        Me.gbActableContact.Size = New System.Drawing.Size(224, 96)
        Me.gbActableContact.TabIndex = 2
        Me.gbActableContact.TabStop = False
        Me.gbActableContact.Text = "Durchführbar mit"
        '
        'chkModus3Contact
        '
        Me.chkModus3Contact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkModus3Contact.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkModus3Contact.Location = New System.Drawing.Point(16, 72)
        Me.chkModus3Contact.Name = "chkModus3Contact"
        Me.chkModus3Contact.Size = New System.Drawing.Size(184, 16)
        Me.chkModus3Contact.TabIndex = 2
        Me.chkModus3Contact.Text = "all&e Kontakte"
        '
        'chkModus2Contact
        '
        Me.chkModus2Contact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkModus2Contact.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkModus2Contact.Location = New System.Drawing.Point(16, 48)
        Me.chkModus2Contact.Name = "chkModus2Contact"
        Me.chkModus2Contact.Size = New System.Drawing.Size(184, 16)
        Me.chkModus2Contact.TabIndex = 1
        Me.chkModus2Contact.Text = "aktuelle Kontakt&liste"
        '
        'chkModus1Contact
        '
        Me.chkModus1Contact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkModus1Contact.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkModus1Contact.Location = New System.Drawing.Point(16, 24)
        Me.chkModus1Contact.Name = "chkModus1Contact"
        Me.chkModus1Contact.Size = New System.Drawing.Size(200, 16)
        Me.chkModus1Contact.TabIndex = 0
        Me.chkModus1Contact.Text = "akt&ueller Kontakt (nur in Detailansicht)"
        '
        'gbAdjustNumbersContact
        '
        Me.gbAdjustNumbersContact.Controls.Add(Me.lblAdjustNumbersContact)
        Me.gbAdjustNumbersContact.Controls.Add(Me.cmdAnpassenContact)
        Me.gbAdjustNumbersContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbAdjustNumbersContact.Location = New System.Drawing.Point(240, 104)
        Me.gbAdjustNumbersContact.Name = "gbAdjustNumbersContact"
        Me.gbAdjustNumbersContact.Size = New System.Drawing.Size(232, 112)
        Me.gbAdjustNumbersContact.TabIndex = 3
        Me.gbAdjustNumbersContact.TabStop = False
        Me.gbAdjustNumbersContact.Text = "Stellen anpassen"
        '
        'lblAdjustNumbersContact
        '
        Me.lblAdjustNumbersContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjustNumbersContact.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblAdjustNumbersContact.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAdjustNumbersContact.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAdjustNumbersContact.Location = New System.Drawing.Point(8, 16)
        Me.lblAdjustNumbersContact.Name = "lblAdjustNumbersContact"
        Me.lblAdjustNumbersContact.Size = New System.Drawing.Size(216, 56)
        Me.lblAdjustNumbersContact.TabIndex = 0
        Me.lblAdjustNumbersContact.Text = "Mit ""Stellen anpassen können Sie die Nummerierungen auf eine einheitliche L" & _
            "änge bringen. Dabei wird die Länge verwendet, die oben bei ""Stellen"" eingestellt" & _
            " wurde."
        '
        'cmdAnpassenContact
        '
        Me.cmdAnpassenContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAnpassenContact.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAnpassenContact.Location = New System.Drawing.Point(8, 80)
        Me.cmdAnpassenContact.Name = "cmdAnpassenContact"
        Me.cmdAnpassenContact.Size = New System.Drawing.Size(216, 24)
        Me.cmdAnpassenContact.TabIndex = 1
        Me.cmdAnpassenContact.Text = "Stellen a&npassen"
        '
        'gbFieldContact
        '
        Me.gbFieldContact.Controls.Add(Me.cbFieldContact)
        Me.gbFieldContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbFieldContact.Location = New System.Drawing.Point(8, 8)
        Me.gbFieldContact.Name = "gbFieldContact"
        Me.gbFieldContact.Size = New System.Drawing.Size(224, 80)
        Me.gbFieldContact.TabIndex = 0
        Me.gbFieldContact.TabStop = False
        Me.gbFieldContact.Text = "&Feldauswahl für Nummerierung"
        '
        'cbFieldContact
        '
        Me.cbFieldContact.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFieldContact.Location = New System.Drawing.Point(16, 32)
        Me.cbFieldContact.Name = "cbFieldContact"
        Me.cbFieldContact.Size = New System.Drawing.Size(192, 21)
        Me.cbFieldContact.Sorted = True
        Me.cbFieldContact.TabIndex = 0
        '
        'gbNumStyleContact
        '
        Me.gbNumStyleContact.Controls.Add(Me.nStellenContact)
        Me.gbNumStyleContact.Controls.Add(Me.lblFiguresContact)
        Me.gbNumStyleContact.Controls.Add(Me.lblPrefixContact)
        Me.gbNumStyleContact.Controls.Add(Me.txtPraefixContact)
        Me.gbNumStyleContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbNumStyleContact.Location = New System.Drawing.Point(240, 8)
        Me.gbNumStyleContact.Name = "gbNumStyleContact"
        Me.gbNumStyleContact.Size = New System.Drawing.Size(232, 80)
        Me.gbNumStyleContact.TabIndex = 1
        Me.gbNumStyleContact.TabStop = False
        Me.gbNumStyleContact.Text = "&Aufbau der Nummerierung"
        '
        'nStellenContact
        '
        Me.nStellenContact.Location = New System.Drawing.Point(64, 48)
        Me.nStellenContact.Name = "nStellenContact"
        Me.nStellenContact.Size = New System.Drawing.Size(144, 20)
        Me.nStellenContact.TabIndex = 3
        '
        'lblFiguresContact
        '
        Me.lblFiguresContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFiguresContact.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFiguresContact.Location = New System.Drawing.Point(16, 50)
        Me.lblFiguresContact.Name = "lblFiguresContact"
        Me.lblFiguresContact.Size = New System.Drawing.Size(48, 16)
        Me.lblFiguresContact.TabIndex = 2
        Me.lblFiguresContact.Text = "&Stellen:"
        '
        'lblPrefixContact
        '
        Me.lblPrefixContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrefixContact.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrefixContact.Location = New System.Drawing.Point(16, 26)
        Me.lblPrefixContact.Name = "lblPrefixContact"
        Me.lblPrefixContact.Size = New System.Drawing.Size(40, 16)
        Me.lblPrefixContact.TabIndex = 0
        Me.lblPrefixContact.Text = "&Präfix:"
        '
        'txtPraefixContact
        '
        Me.txtPraefixContact.Location = New System.Drawing.Point(64, 24)
        Me.txtPraefixContact.Name = "txtPraefixContact"
        Me.txtPraefixContact.Size = New System.Drawing.Size(144, 20)
        Me.txtPraefixContact.TabIndex = 1
        Me.txtPraefixContact.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gbActableGroup)
        Me.TabPage2.Controls.Add(Me.gbAdjustNumbersGroup)
        Me.TabPage2.Controls.Add(Me.gbNumStyleGroup)
        Me.TabPage2.Controls.Add(Me.gbFieldGroup)
        Me.TabPage2.ImageIndex = 3
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(484, 371)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Gruppen"
        Me.TabPage2.Visible = False
        '
        'gbActableGroup
        '
        Me.gbActableGroup.Controls.Add(Me.chkModus3Group)
        Me.gbActableGroup.Controls.Add(Me.chkModus2Group)
        Me.gbActableGroup.Controls.Add(Me.chkModus1Group)
        Me.gbActableGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbActableGroup.Location = New System.Drawing.Point(8, 104)
        Me.gbActableGroup.Name = "gbActableGroup"
        Me.gbActableGroup.Size = New System.Drawing.Size(224, 96)
        Me.gbActableGroup.TabIndex = 2
        Me.gbActableGroup.TabStop = False
        Me.gbActableGroup.Text = "Durchführbar mit"
        '
        'chkModus3Group
        '
        Me.chkModus3Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkModus3Group.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkModus3Group.Location = New System.Drawing.Point(16, 72)
        Me.chkModus3Group.Name = "chkModus3Group"
        Me.chkModus3Group.Size = New System.Drawing.Size(192, 16)
        Me.chkModus3Group.TabIndex = 2
        Me.chkModus3Group.Text = "all&e Gruppen (auch Untergruppen)"
        '
        'chkModus2Group
        '
        Me.chkModus2Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkModus2Group.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkModus2Group.Location = New System.Drawing.Point(16, 48)
        Me.chkModus2Group.Name = "chkModus2Group"
        Me.chkModus2Group.Size = New System.Drawing.Size(192, 16)
        Me.chkModus2Group.TabIndex = 1
        Me.chkModus2Group.Text = "aktuelle Gruppen&liste"
        '
        'chkModus1Group
        '
        Me.chkModus1Group.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkModus1Group.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkModus1Group.Location = New System.Drawing.Point(16, 24)
        Me.chkModus1Group.Name = "chkModus1Group"
        Me.chkModus1Group.Size = New System.Drawing.Size(200, 16)
        Me.chkModus1Group.TabIndex = 0
        Me.chkModus1Group.Text = "akt&uelle Gruppe (nur in Detailansicht)"
        '
        'gbAdjustNumbersGroup
        '
        Me.gbAdjustNumbersGroup.Controls.Add(Me.lblAdjustNumbersGroup)
        Me.gbAdjustNumbersGroup.Controls.Add(Me.cmdAnpassenGroup)
        Me.gbAdjustNumbersGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbAdjustNumbersGroup.Location = New System.Drawing.Point(240, 104)
        Me.gbAdjustNumbersGroup.Name = "gbAdjustNumbersGroup"
        Me.gbAdjustNumbersGroup.Size = New System.Drawing.Size(232, 112)
        Me.gbAdjustNumbersGroup.TabIndex = 3
        Me.gbAdjustNumbersGroup.TabStop = False
        Me.gbAdjustNumbersGroup.Text = "Stellen anpassen"
        '
        'lblAdjustNumbersGroup
        '
        Me.lblAdjustNumbersGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjustNumbersGroup.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblAdjustNumbersGroup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAdjustNumbersGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAdjustNumbersGroup.Location = New System.Drawing.Point(8, 16)
        Me.lblAdjustNumbersGroup.Name = "lblAdjustNumbersGroup"
        Me.lblAdjustNumbersGroup.Size = New System.Drawing.Size(216, 56)
        Me.lblAdjustNumbersGroup.TabIndex = 0
        Me.lblAdjustNumbersGroup.Text = "Mit ""Stellen anpassen können Sie die Nummerierungen auf eine einheitliche L" & _
            "änge bringen. Dabei wird die Länge verwendet, die oben bei ""Stellen"" eingestellt" & _
            " wurde."
        '
        'cmdAnpassenGroup
        '
        Me.cmdAnpassenGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAnpassenGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAnpassenGroup.Location = New System.Drawing.Point(8, 80)
        Me.cmdAnpassenGroup.Name = "cmdAnpassenGroup"
        Me.cmdAnpassenGroup.Size = New System.Drawing.Size(216, 24)
        Me.cmdAnpassenGroup.TabIndex = 1
        Me.cmdAnpassenGroup.Text = "Stellen a&npassen"
        '
        'gbNumStyleGroup
        '
        Me.gbNumStyleGroup.Controls.Add(Me.nStellenGroup)
        Me.gbNumStyleGroup.Controls.Add(Me.lblFiguresGroup)
        Me.gbNumStyleGroup.Controls.Add(Me.lblPrefixGroup)
        Me.gbNumStyleGroup.Controls.Add(Me.txtPraefixGroup)
        Me.gbNumStyleGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbNumStyleGroup.Location = New System.Drawing.Point(240, 8)
        Me.gbNumStyleGroup.Name = "gbNumStyleGroup"
        Me.gbNumStyleGroup.Size = New System.Drawing.Size(232, 80)
        Me.gbNumStyleGroup.TabIndex = 1
        Me.gbNumStyleGroup.TabStop = False
        Me.gbNumStyleGroup.Text = "&Aufbau der Nummerierung"
        '
        'nStellenGroup
        '
        Me.nStellenGroup.Location = New System.Drawing.Point(64, 48)
        Me.nStellenGroup.Name = "nStellenGroup"
        Me.nStellenGroup.Size = New System.Drawing.Size(144, 20)
        Me.nStellenGroup.TabIndex = 3
        '
        'lblFiguresGroup
        '
        Me.lblFiguresGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFiguresGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFiguresGroup.Location = New System.Drawing.Point(16, 50)
        Me.lblFiguresGroup.Name = "lblFiguresGroup"
        Me.lblFiguresGroup.Size = New System.Drawing.Size(48, 16)
        Me.lblFiguresGroup.TabIndex = 2
        Me.lblFiguresGroup.Text = "&Stellen:"
        '
        'lblPrefixGroup
        '
        Me.lblPrefixGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrefixGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrefixGroup.Location = New System.Drawing.Point(16, 26)
        Me.lblPrefixGroup.Name = "lblPrefixGroup"
        Me.lblPrefixGroup.Size = New System.Drawing.Size(40, 16)
        Me.lblPrefixGroup.TabIndex = 0
        Me.lblPrefixGroup.Text = "&Präfix:"
        '
        'txtPraefixGroup
        '
        Me.txtPraefixGroup.Location = New System.Drawing.Point(64, 24)
        Me.txtPraefixGroup.Name = "txtPraefixGroup"
        Me.txtPraefixGroup.Size = New System.Drawing.Size(144, 20)
        Me.txtPraefixGroup.TabIndex = 1
        Me.txtPraefixGroup.Text = ""
        '
        'gbFieldGroup
        '
        Me.gbFieldGroup.Controls.Add(Me.cbFieldGroup)
        Me.gbFieldGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbFieldGroup.Location = New System.Drawing.Point(8, 8)
        Me.gbFieldGroup.Name = "gbFieldGroup"
        Me.gbFieldGroup.Size = New System.Drawing.Size(224, 80)
        Me.gbFieldGroup.TabIndex = 0
        Me.gbFieldGroup.TabStop = False
        Me.gbFieldGroup.Text = "&Feldauswahl für Nummerierung"
        '
        'cbFieldGroup
        '
        Me.cbFieldGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFieldGroup.Location = New System.Drawing.Point(16, 32)
        Me.cbFieldGroup.Name = "cbFieldGroup"
        Me.cbFieldGroup.Size = New System.Drawing.Size(192, 21)
        Me.cbFieldGroup.Sorted = True
        Me.cbFieldGroup.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.gbActableCompany)
        Me.TabPage3.Controls.Add(Me.gbAdjustNumbersCompany)
        Me.TabPage3.Controls.Add(Me.gbNumStyleCompany)
        Me.TabPage3.Controls.Add(Me.gbFieldCompany)
        Me.TabPage3.ImageIndex = 4
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(484, 371)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Firmen"
        Me.TabPage3.Visible = False
        '
        'gbActableCompany
        '
        Me.gbActableCompany.Controls.Add(Me.chkModus3Company)
        Me.gbActableCompany.Controls.Add(Me.chkModus2Company)
        Me.gbActableCompany.Controls.Add(Me.chkModus1Company)
        Me.gbActableCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbActableCompany.Location = New System.Drawing.Point(8, 104)
        Me.gbActableCompany.Name = "gbActableCompany"
        Me.gbActableCompany.Size = New System.Drawing.Size(224, 96)
        Me.gbActableCompany.TabIndex = 2
        Me.gbActableCompany.TabStop = False
        Me.gbActableCompany.Text = "Durchführbar mit"
        '
        'chkModus3Company
        '
        Me.chkModus3Company.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkModus3Company.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkModus3Company.Location = New System.Drawing.Point(16, 72)
        Me.chkModus3Company.Name = "chkModus3Company"
        Me.chkModus3Company.Size = New System.Drawing.Size(200, 16)
        Me.chkModus3Company.TabIndex = 2
        Me.chkModus3Company.Text = "all&e Firmen (auch Geschäftsbereiche)"
        '
        'chkModus2Company
        '
        Me.chkModus2Company.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkModus2Company.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkModus2Company.Location = New System.Drawing.Point(16, 48)
        Me.chkModus2Company.Name = "chkModus2Company"
        Me.chkModus2Company.Size = New System.Drawing.Size(184, 16)
        Me.chkModus2Company.TabIndex = 1
        Me.chkModus2Company.Text = "aktuelle Firmen&liste"
        '
        'chkModus1Company
        '
        Me.chkModus1Company.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkModus1Company.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkModus1Company.Location = New System.Drawing.Point(16, 24)
        Me.chkModus1Company.Name = "chkModus1Company"
        Me.chkModus1Company.Size = New System.Drawing.Size(184, 16)
        Me.chkModus1Company.TabIndex = 0
        Me.chkModus1Company.Text = "akt&uelle Firma (nur in Detailansicht)"
        '
        'gbAdjustNumbersCompany
        '
        Me.gbAdjustNumbersCompany.Controls.Add(Me.lblAdjustNumbersCompany)
        Me.gbAdjustNumbersCompany.Controls.Add(Me.cmdAnpassenCompany)
        Me.gbAdjustNumbersCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbAdjustNumbersCompany.Location = New System.Drawing.Point(240, 104)
        Me.gbAdjustNumbersCompany.Name = "gbAdjustNumbersCompany"
        Me.gbAdjustNumbersCompany.Size = New System.Drawing.Size(232, 112)
        Me.gbAdjustNumbersCompany.TabIndex = 3
        Me.gbAdjustNumbersCompany.TabStop = False
        Me.gbAdjustNumbersCompany.Text = "Stellen anpassen"
        '
        'lblAdjustNumbersCompany
        '
        Me.lblAdjustNumbersCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjustNumbersCompany.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblAdjustNumbersCompany.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAdjustNumbersCompany.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAdjustNumbersCompany.Location = New System.Drawing.Point(8, 16)
        Me.lblAdjustNumbersCompany.Name = "lblAdjustNumbersCompany"
        Me.lblAdjustNumbersCompany.Size = New System.Drawing.Size(216, 56)
        Me.lblAdjustNumbersCompany.TabIndex = 0
        Me.lblAdjustNumbersCompany.Text = "Mit ""Stellen anpassen können Sie die Nummerierungen auf eine einheitliche L" & _
            "änge bringen. Dabei wird die Länge verwendet, die oben bei ""Stellen"" eingestellt" & _
            " wurde."
        '
        'cmdAnpassenCompany
        '
        Me.cmdAnpassenCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAnpassenCompany.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAnpassenCompany.Location = New System.Drawing.Point(8, 80)
        Me.cmdAnpassenCompany.Name = "cmdAnpassenCompany"
        Me.cmdAnpassenCompany.Size = New System.Drawing.Size(216, 24)
        Me.cmdAnpassenCompany.TabIndex = 1
        Me.cmdAnpassenCompany.Text = "Stellen a&npassen"
        '
        'gbNumStyleCompany
        '
        Me.gbNumStyleCompany.Controls.Add(Me.nStellenCompany)
        Me.gbNumStyleCompany.Controls.Add(Me.lblFiguresCompany)
        Me.gbNumStyleCompany.Controls.Add(Me.lblPrefixCompany)
        Me.gbNumStyleCompany.Controls.Add(Me.txtPraefixCompany)
        Me.gbNumStyleCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbNumStyleCompany.Location = New System.Drawing.Point(240, 8)
        Me.gbNumStyleCompany.Name = "gbNumStyleCompany"
        Me.gbNumStyleCompany.Size = New System.Drawing.Size(232, 80)
        Me.gbNumStyleCompany.TabIndex = 1
        Me.gbNumStyleCompany.TabStop = False
        Me.gbNumStyleCompany.Text = "&Aufbau der Nummerierung"
        '
        'nStellenCompany
        '
        Me.nStellenCompany.Location = New System.Drawing.Point(64, 48)
        Me.nStellenCompany.Name = "nStellenCompany"
        Me.nStellenCompany.Size = New System.Drawing.Size(144, 20)
        Me.nStellenCompany.TabIndex = 3
        '
        'lblFiguresCompany
        '
        Me.lblFiguresCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFiguresCompany.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFiguresCompany.Location = New System.Drawing.Point(16, 50)
        Me.lblFiguresCompany.Name = "lblFiguresCompany"
        Me.lblFiguresCompany.Size = New System.Drawing.Size(48, 16)
        Me.lblFiguresCompany.TabIndex = 2
        Me.lblFiguresCompany.Text = "&Stellen:"
        '
        'lblPrefixCompany
        '
        Me.lblPrefixCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrefixCompany.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrefixCompany.Location = New System.Drawing.Point(16, 26)
        Me.lblPrefixCompany.Name = "lblPrefixCompany"
        Me.lblPrefixCompany.Size = New System.Drawing.Size(40, 16)
        Me.lblPrefixCompany.TabIndex = 0
        Me.lblPrefixCompany.Text = "&Präfix:"
        '
        'txtPraefixCompany
        '
        Me.txtPraefixCompany.Location = New System.Drawing.Point(64, 24)
        Me.txtPraefixCompany.Name = "txtPraefixCompany"
        Me.txtPraefixCompany.Size = New System.Drawing.Size(144, 20)
        Me.txtPraefixCompany.TabIndex = 1
        Me.txtPraefixCompany.Text = ""
        '
        'gbFieldCompany
        '
        Me.gbFieldCompany.Controls.Add(Me.cbFieldCompany)
        Me.gbFieldCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbFieldCompany.Location = New System.Drawing.Point(8, 8)
        Me.gbFieldCompany.Name = "gbFieldCompany"
        Me.gbFieldCompany.Size = New System.Drawing.Size(224, 80)
        Me.gbFieldCompany.TabIndex = 0
        Me.gbFieldCompany.TabStop = False
        Me.gbFieldCompany.Text = "&Feldauswahl für Nummerierung"
        '
        'cbFieldCompany
        '
        Me.cbFieldCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFieldCompany.Location = New System.Drawing.Point(16, 32)
        Me.cbFieldCompany.Name = "cbFieldCompany"
        Me.cbFieldCompany.Size = New System.Drawing.Size(192, 21)
        Me.cbFieldCompany.Sorted = True
        Me.cbFieldCompany.TabIndex = 0
        '
        'tpBrowserTab
        '
        Me.tpBrowserTab.Controls.Add(Me.tcBrowserTab)
        Me.tpBrowserTab.Controls.Add(Me.PictureBox2)
        Me.tpBrowserTab.ImageIndex = 5
        Me.tpBrowserTab.Location = New System.Drawing.Point(4, 23)
        Me.tpBrowserTab.Name = "tpBrowserTab"
        Me.tpBrowserTab.Size = New System.Drawing.Size(508, 451)
        Me.tpBrowserTab.TabIndex = 2
        Me.tpBrowserTab.Text = "BrowserTab"
        Me.tpBrowserTab.Visible = False
        '
        'tcBrowserTab
        '
        Me.tcBrowserTab.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.tcBrowserTab.Controls.Add(Me.tpBTCommon)
        Me.tcBrowserTab.Controls.Add(Me.tpBTContact)
        Me.tcBrowserTab.Controls.Add(Me.tpBTGroup)
        Me.tcBrowserTab.Controls.Add(Me.tpBTCompany)
        Me.tcBrowserTab.ImageList = Me.ilIcons
        Me.tcBrowserTab.Location = New System.Drawing.Point(8, 48)
        Me.tcBrowserTab.Name = "tcBrowserTab"
        Me.tcBrowserTab.SelectedIndex = 0
        Me.tcBrowserTab.Size = New System.Drawing.Size(492, 398)
        Me.tcBrowserTab.TabIndex = 0
        '
        'tpBTCommon
        '
        Me.tpBTCommon.Controls.Add(Me.gbConfigLevelBrowserTab)
        Me.tpBTCommon.ImageIndex = 5
        Me.tpBTCommon.Location = New System.Drawing.Point(4, 23)
        Me.tpBTCommon.Name = "tpBTCommon"
        Me.tpBTCommon.Size = New System.Drawing.Size(484, 371)
        Me.tpBTCommon.TabIndex = 0
        Me.tpBTCommon.Text = "Allgemein"
        '
        'gbConfigLevelBrowserTab
        '
        Me.gbConfigLevelBrowserTab.Controls.Add(Me.cbBrowserTabConfigRights)
        Me.gbConfigLevelBrowserTab.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbConfigLevelBrowserTab.Location = New System.Drawing.Point(16, 16)
        Me.gbConfigLevelBrowserTab.Name = "gbConfigLevelBrowserTab"
        Me.gbConfigLevelBrowserTab.Size = New System.Drawing.Size(272, 72)
        Me.gbConfigLevelBrowserTab.TabIndex = 0
        Me.gbConfigLevelBrowserTab.TabStop = False
        Me.gbConfigLevelBrowserTab.Text = "&Konfigurierbar ab Sicherheitsstufe"
        '
        'cbBrowserTabConfigRights
        '
        Me.cbBrowserTabConfigRights.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBrowserTabConfigRights.Location = New System.Drawing.Point(16, 32)
        Me.cbBrowserTabConfigRights.Name = "cbBrowserTabConfigRights"
        Me.cbBrowserTabConfigRights.Size = New System.Drawing.Size(240, 21)
        Me.cbBrowserTabConfigRights.TabIndex = 0
        '
        'tpBTContact
        '
        Me.tpBTContact.Controls.Add(Me.gbBrowserTabContact)
        Me.tpBTContact.ImageIndex = 2
        Me.tpBTContact.Location = New System.Drawing.Point(4, 23)
        Me.tpBTContact.Name = "tpBTContact"
        Me.tpBTContact.Size = New System.Drawing.Size(484, 371)
        Me.tpBTContact.TabIndex = 1
        Me.tpBTContact.Text = "Kontakte"
        Me.tpBTContact.Visible = False
        '
        'gbBrowserTabContact
        '
        Me.gbBrowserTabContact.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.gbBrowserTabContact.Controls.Add(Me.cmdBrowserTabDelContact)
        Me.gbBrowserTabContact.Controls.Add(Me.cmdBrowserTabEditContact)
        Me.gbBrowserTabContact.Controls.Add(Me.cmdBrowserTabAddContact)
        Me.gbBrowserTabContact.Controls.Add(Me.cmdBrowserTabDownContact)
        Me.gbBrowserTabContact.Controls.Add(Me.cmdBrowserTabUpContact)
        Me.gbBrowserTabContact.Controls.Add(Me.lvBrowserTabContact)
        Me.gbBrowserTabContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbBrowserTabContact.Location = New System.Drawing.Point(16, 16)
        Me.gbBrowserTabContact.Name = "gbBrowserTabContact"
        Me.gbBrowserTabContact.Size = New System.Drawing.Size(448, 346)
        Me.gbBrowserTabContact.TabIndex = 0
        Me.gbBrowserTabContact.TabStop = False
        Me.gbBrowserTabContact.Text = "BrowserTabs in der Kontaktansicht"
        '
        'cmdBrowserTabDelContact
        '
        Me.cmdBrowserTabDelContact.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdBrowserTabDelContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowserTabDelContact.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserTabDelContact.ImageIndex = 1
        Me.cmdBrowserTabDelContact.ImageList = Me.ilBrowserTab
        Me.cmdBrowserTabDelContact.Location = New System.Drawing.Point(280, 306)
        Me.cmdBrowserTabDelContact.Name = "cmdBrowserTabDelContact"
        Me.cmdBrowserTabDelContact.Size = New System.Drawing.Size(112, 24)
        Me.cmdBrowserTabDelContact.TabIndex = 5
        Me.cmdBrowserTabDelContact.Text = "Löschen"
        '
        'cmdBrowserTabEditContact
        '
        Me.cmdBrowserTabEditContact.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdBrowserTabEditContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowserTabEditContact.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserTabEditContact.ImageIndex = 2
        Me.cmdBrowserTabEditContact.ImageList = Me.ilBrowserTab
        Me.cmdBrowserTabEditContact.Location = New System.Drawing.Point(152, 306)
        Me.cmdBrowserTabEditContact.Name = "cmdBrowserTabEditContact"
        Me.cmdBrowserTabEditContact.Size = New System.Drawing.Size(112, 24)
        Me.cmdBrowserTabEditContact.TabIndex = 4
        Me.cmdBrowserTabEditContact.Text = "Bearbeiten"
        '
        'cmdBrowserTabAddContact
        '
        Me.cmdBrowserTabAddContact.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdBrowserTabAddContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowserTabAddContact.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserTabAddContact.ImageIndex = 0
        Me.cmdBrowserTabAddContact.ImageList = Me.ilBrowserTab
        Me.cmdBrowserTabAddContact.Location = New System.Drawing.Point(24, 306)
        Me.cmdBrowserTabAddContact.Name = "cmdBrowserTabAddContact"
        Me.cmdBrowserTabAddContact.Size = New System.Drawing.Size(112, 24)
        Me.cmdBrowserTabAddContact.TabIndex = 3
        Me.cmdBrowserTabAddContact.Text = "Hinzufügen"
        '
        'cmdBrowserTabDownContact
        '
        Me.cmdBrowserTabDownContact.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdBrowserTabDownContact.ImageIndex = 4
        Me.cmdBrowserTabDownContact.ImageList = Me.ilBrowserTab
        Me.cmdBrowserTabDownContact.Location = New System.Drawing.Point(408, 165)
        Me.cmdBrowserTabDownContact.Name = "cmdBrowserTabDownContact"
        Me.cmdBrowserTabDownContact.Size = New System.Drawing.Size(32, 32)
        Me.cmdBrowserTabDownContact.TabIndex = 2
        '
        'cmdBrowserTabUpContact
        '
        Me.cmdBrowserTabUpContact.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdBrowserTabUpContact.ImageIndex = 3
        Me.cmdBrowserTabUpContact.ImageList = Me.ilBrowserTab
        Me.cmdBrowserTabUpContact.Location = New System.Drawing.Point(408, 125)
        Me.cmdBrowserTabUpContact.Name = "cmdBrowserTabUpContact"
        Me.cmdBrowserTabUpContact.Size = New System.Drawing.Size(32, 32)
        Me.cmdBrowserTabUpContact.TabIndex = 1
        '
        'lvBrowserTabContact
        '
        Me.lvBrowserTabContact.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.lvBrowserTabContact.CheckBoxes = True
        Me.lvBrowserTabContact.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chTitle, Me.chURL})
        Me.lvBrowserTabContact.FullRowSelect = True
        Me.lvBrowserTabContact.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvBrowserTabContact.HideSelection = False
        Me.lvBrowserTabContact.Location = New System.Drawing.Point(16, 32)
        Me.lvBrowserTabContact.MultiSelect = False
        Me.lvBrowserTabContact.Name = "lvBrowserTabContact"
        Me.lvBrowserTabContact.Size = New System.Drawing.Size(384, 258)
        Me.lvBrowserTabContact.SmallImageList = Me.ilIcons
        Me.lvBrowserTabContact.TabIndex = 0
        Me.lvBrowserTabContact.View = System.Windows.Forms.View.Details
        '
        'chTitle
        '
        Me.chTitle.Text = "Titel"
        Me.chTitle.Width = 120
        '
        'chURL
        '
        Me.chURL.Text = "URL"
        Me.chURL.Width = 260
        '
        'tpBTGroup
        '
        Me.tpBTGroup.Controls.Add(Me.gbBrowserTabGroup)
        Me.tpBTGroup.ImageIndex = 3
        Me.tpBTGroup.Location = New System.Drawing.Point(4, 23)
        Me.tpBTGroup.Name = "tpBTGroup"
        Me.tpBTGroup.Size = New System.Drawing.Size(484, 371)
        Me.tpBTGroup.TabIndex = 2
        Me.tpBTGroup.Text = "Gruppen"
        Me.tpBTGroup.Visible = False
        '
        'gbBrowserTabGroup
        '
        Me.gbBrowserTabGroup.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.gbBrowserTabGroup.Controls.Add(Me.lvBrowserTabGroup)
        Me.gbBrowserTabGroup.Controls.Add(Me.cmdBrowserTabDelGroup)
        Me.gbBrowserTabGroup.Controls.Add(Me.cmdBrowserTabEditGroup)
        Me.gbBrowserTabGroup.Controls.Add(Me.cmdBrowserTabAddGroup)
        Me.gbBrowserTabGroup.Controls.Add(Me.cmdBrowserTabDownGroup)
        Me.gbBrowserTabGroup.Controls.Add(Me.cmdBrowserTabUpGroup)
        Me.gbBrowserTabGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbBrowserTabGroup.Location = New System.Drawing.Point(16, 16)
        Me.gbBrowserTabGroup.Name = "gbBrowserTabGroup"
        Me.gbBrowserTabGroup.Size = New System.Drawing.Size(448, 346)
        Me.gbBrowserTabGroup.TabIndex = 0
        Me.gbBrowserTabGroup.TabStop = False
        Me.gbBrowserTabGroup.Text = "BrowserTabs in der Gruppenansicht"
        '
        'lvBrowserTabGroup
        '
        Me.lvBrowserTabGroup.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.lvBrowserTabGroup.CheckBoxes = True
        Me.lvBrowserTabGroup.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvBrowserTabGroup.FullRowSelect = True
        Me.lvBrowserTabGroup.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvBrowserTabGroup.HideSelection = False
        Me.lvBrowserTabGroup.Location = New System.Drawing.Point(16, 32)
        Me.lvBrowserTabGroup.MultiSelect = False
        Me.lvBrowserTabGroup.Name = "lvBrowserTabGroup"
        Me.lvBrowserTabGroup.Size = New System.Drawing.Size(384, 258)
        Me.lvBrowserTabGroup.SmallImageList = Me.ilIcons
        Me.lvBrowserTabGroup.TabIndex = 0
        Me.lvBrowserTabGroup.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Titel"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "URL"
        Me.ColumnHeader2.Width = 260
        '
        'cmdBrowserTabDelGroup
        '
        Me.cmdBrowserTabDelGroup.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdBrowserTabDelGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowserTabDelGroup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserTabDelGroup.ImageIndex = 1
        Me.cmdBrowserTabDelGroup.ImageList = Me.ilBrowserTab
        Me.cmdBrowserTabDelGroup.Location = New System.Drawing.Point(280, 306)
        Me.cmdBrowserTabDelGroup.Name = "cmdBrowserTabDelGroup"
        Me.cmdBrowserTabDelGroup.Size = New System.Drawing.Size(112, 24)
        Me.cmdBrowserTabDelGroup.TabIndex = 5
        Me.cmdBrowserTabDelGroup.Text = "Löschen"
        '
        'cmdBrowserTabEditGroup
        '
        Me.cmdBrowserTabEditGroup.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdBrowserTabEditGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowserTabEditGroup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserTabEditGroup.ImageIndex = 2
        Me.cmdBrowserTabEditGroup.ImageList = Me.ilBrowserTab
        Me.cmdBrowserTabEditGroup.Location = New System.Drawing.Point(152, 306)
        Me.cmdBrowserTabEditGroup.Name = "cmdBrowserTabEditGroup"
        Me.cmdBrowserTabEditGroup.Size = New System.Drawing.Size(112, 24)
        Me.cmdBrowserTabEditGroup.TabIndex = 4
        Me.cmdBrowserTabEditGroup.Text = "Bearbeiten"
        '
        'cmdBrowserTabAddGroup
        '
        Me.cmdBrowserTabAddGroup.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdBrowserTabAddGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowserTabAddGroup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserTabAddGroup.ImageIndex = 0
        Me.cmdBrowserTabAddGroup.ImageList = Me.ilBrowserTab
        Me.cmdBrowserTabAddGroup.Location = New System.Drawing.Point(24, 306)
        Me.cmdBrowserTabAddGroup.Name = "cmdBrowserTabAddGroup"
        Me.cmdBrowserTabAddGroup.Size = New System.Drawing.Size(112, 24)
        Me.cmdBrowserTabAddGroup.TabIndex = 3
        Me.cmdBrowserTabAddGroup.Text = "Hinzufügen"
        '
        'cmdBrowserTabDownGroup
        '
        Me.cmdBrowserTabDownGroup.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdBrowserTabDownGroup.ImageIndex = 4
        Me.cmdBrowserTabDownGroup.ImageList = Me.ilBrowserTab
        Me.cmdBrowserTabDownGroup.Location = New System.Drawing.Point(408, 165)
        Me.cmdBrowserTabDownGroup.Name = "cmdBrowserTabDownGroup"
        Me.cmdBrowserTabDownGroup.Size = New System.Drawing.Size(32, 32)
        Me.cmdBrowserTabDownGroup.TabIndex = 2
        '
        'cmdBrowserTabUpGroup
        '
        Me.cmdBrowserTabUpGroup.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdBrowserTabUpGroup.ImageIndex = 3
        Me.cmdBrowserTabUpGroup.ImageList = Me.ilBrowserTab
        Me.cmdBrowserTabUpGroup.Location = New System.Drawing.Point(408, 125)
        Me.cmdBrowserTabUpGroup.Name = "cmdBrowserTabUpGroup"
        Me.cmdBrowserTabUpGroup.Size = New System.Drawing.Size(32, 32)
        Me.cmdBrowserTabUpGroup.TabIndex = 1
        '
        'tpBTCompany
        '
        Me.tpBTCompany.Controls.Add(Me.gbBrowserTabCompany)
        Me.tpBTCompany.ImageIndex = 4
        Me.tpBTCompany.Location = New System.Drawing.Point(4, 23)
        Me.tpBTCompany.Name = "tpBTCompany"
        Me.tpBTCompany.Size = New System.Drawing.Size(484, 371)
        Me.tpBTCompany.TabIndex = 3
        Me.tpBTCompany.Text = "Firmen"
        Me.tpBTCompany.Visible = False
        '
        'gbBrowserTabCompany
        '
        Me.gbBrowserTabCompany.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.gbBrowserTabCompany.Controls.Add(Me.lvBrowserTabCompany)
        Me.gbBrowserTabCompany.Controls.Add(Me.cmdBrowserTabDelCompany)
        Me.gbBrowserTabCompany.Controls.Add(Me.cmdBrowserTabEditCompany)
        Me.gbBrowserTabCompany.Controls.Add(Me.cmdBrowserTabAddCompany)
        Me.gbBrowserTabCompany.Controls.Add(Me.cmdBrowserTabDownCompany)
        Me.gbBrowserTabCompany.Controls.Add(Me.cmdBrowserTabUpCompany)
        Me.gbBrowserTabCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbBrowserTabCompany.Location = New System.Drawing.Point(16, 16)
        Me.gbBrowserTabCompany.Name = "gbBrowserTabCompany"
        Me.gbBrowserTabCompany.Size = New System.Drawing.Size(448, 346)
        Me.gbBrowserTabCompany.TabIndex = 0
        Me.gbBrowserTabCompany.TabStop = False
        Me.gbBrowserTabCompany.Text = "BrowserTabs in der Firmenansicht"
        '
        'lvBrowserTabCompany
        '
        Me.lvBrowserTabCompany.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.lvBrowserTabCompany.CheckBoxes = True
        Me.lvBrowserTabCompany.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvBrowserTabCompany.FullRowSelect = True
        Me.lvBrowserTabCompany.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvBrowserTabCompany.HideSelection = False
        Me.lvBrowserTabCompany.Location = New System.Drawing.Point(16, 32)
        Me.lvBrowserTabCompany.MultiSelect = False
        Me.lvBrowserTabCompany.Name = "lvBrowserTabCompany"
        Me.lvBrowserTabCompany.Size = New System.Drawing.Size(384, 258)
        Me.lvBrowserTabCompany.SmallImageList = Me.ilIcons
        Me.lvBrowserTabCompany.TabIndex = 0
        Me.lvBrowserTabCompany.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Titel"
        Me.ColumnHeader5.Width = 120
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "URL"
        Me.ColumnHeader6.Width = 260
        '
        'cmdBrowserTabDelCompany
        '
        Me.cmdBrowserTabDelCompany.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdBrowserTabDelCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowserTabDelCompany.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserTabDelCompany.ImageIndex = 1
        Me.cmdBrowserTabDelCompany.ImageList = Me.ilBrowserTab
        Me.cmdBrowserTabDelCompany.Location = New System.Drawing.Point(280, 306)
        Me.cmdBrowserTabDelCompany.Name = "cmdBrowserTabDelCompany"
        Me.cmdBrowserTabDelCompany.Size = New System.Drawing.Size(112, 24)
        Me.cmdBrowserTabDelCompany.TabIndex = 5
        Me.cmdBrowserTabDelCompany.Text = "Löschen"
        '
        'cmdBrowserTabEditCompany
        '
        Me.cmdBrowserTabEditCompany.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdBrowserTabEditCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowserTabEditCompany.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserTabEditCompany.ImageIndex = 2
        Me.cmdBrowserTabEditCompany.ImageList = Me.ilBrowserTab
        Me.cmdBrowserTabEditCompany.Location = New System.Drawing.Point(152, 306)
        Me.cmdBrowserTabEditCompany.Name = "cmdBrowserTabEditCompany"
        Me.cmdBrowserTabEditCompany.Size = New System.Drawing.Size(112, 24)
        Me.cmdBrowserTabEditCompany.TabIndex = 4
        Me.cmdBrowserTabEditCompany.Text = "Bearbeiten"
        '
        'cmdBrowserTabAddCompany
        '
        Me.cmdBrowserTabAddCompany.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdBrowserTabAddCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowserTabAddCompany.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowserTabAddCompany.ImageIndex = 0
        Me.cmdBrowserTabAddCompany.ImageList = Me.ilBrowserTab
        Me.cmdBrowserTabAddCompany.Location = New System.Drawing.Point(24, 306)
        Me.cmdBrowserTabAddCompany.Name = "cmdBrowserTabAddCompany"
        Me.cmdBrowserTabAddCompany.Size = New System.Drawing.Size(112, 24)
        Me.cmdBrowserTabAddCompany.TabIndex = 3
        Me.cmdBrowserTabAddCompany.Text = "Hinzufügen"
        '
        'cmdBrowserTabDownCompany
        '
        Me.cmdBrowserTabDownCompany.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdBrowserTabDownCompany.ImageIndex = 4
        Me.cmdBrowserTabDownCompany.ImageList = Me.ilBrowserTab
        Me.cmdBrowserTabDownCompany.Location = New System.Drawing.Point(408, 165)
        Me.cmdBrowserTabDownCompany.Name = "cmdBrowserTabDownCompany"
        Me.cmdBrowserTabDownCompany.Size = New System.Drawing.Size(32, 32)
        Me.cmdBrowserTabDownCompany.TabIndex = 2
        '
        'cmdBrowserTabUpCompany
        '
        Me.cmdBrowserTabUpCompany.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdBrowserTabUpCompany.ImageIndex = 3
        Me.cmdBrowserTabUpCompany.ImageList = Me.ilBrowserTab
        Me.cmdBrowserTabUpCompany.Location = New System.Drawing.Point(408, 125)
        Me.cmdBrowserTabUpCompany.Name = "cmdBrowserTabUpCompany"
        Me.cmdBrowserTabUpCompany.Size = New System.Drawing.Size(32, 32)
        Me.cmdBrowserTabUpCompany.TabIndex = 1
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(16, 16)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(130, 22)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'tpACTRemote
        '
        Me.tpACTRemote.Controls.Add(Me.gbACTRemoteHost)
        Me.tpACTRemote.ImageIndex = 6
        Me.tpACTRemote.Location = New System.Drawing.Point(4, 23)
        Me.tpACTRemote.Name = "tpACTRemote"
        Me.tpACTRemote.Size = New System.Drawing.Size(508, 451)
        Me.tpACTRemote.TabIndex = 3
        Me.tpACTRemote.Text = "ACTRemote"
        Me.tpACTRemote.Visible = False
        '
        'gbACTRemoteHost
        '
        Me.gbACTRemoteHost.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.gbACTRemoteHost.Controls.Add(Me.gbCurrentURL)
        Me.gbACTRemoteHost.Controls.Add(Me.gbACTRemotePort)
        Me.gbACTRemoteHost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbACTRemoteHost.Location = New System.Drawing.Point(16, 24)
        Me.gbACTRemoteHost.Name = "gbACTRemoteHost"
        Me.gbACTRemoteHost.Size = New System.Drawing.Size(472, 224)
        Me.gbACTRemoteHost.TabIndex = 0
        Me.gbACTRemoteHost.TabStop = False
        Me.gbACTRemoteHost.Text = "ACT&Remote Host"
        '
        'gbCurrentURL
        '
        Me.gbCurrentURL.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.gbCurrentURL.Controls.Add(Me.txtACTRemoteHost)
        Me.gbCurrentURL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbCurrentURL.Location = New System.Drawing.Point(16, 144)
        Me.gbCurrentURL.Name = "gbCurrentURL"
        Me.gbCurrentURL.Size = New System.Drawing.Size(438, 64)
        Me.gbCurrentURL.TabIndex = 1
        Me.gbCurrentURL.TabStop = False
        Me.gbCurrentURL.Text = "Aktuelle &URL"
        '
        'txtACTRemoteHost
        '
        Me.txtACTRemoteHost.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.txtACTRemoteHost.Location = New System.Drawing.Point(16, 24)
        Me.txtACTRemoteHost.Multiline = True
        Me.txtACTRemoteHost.Name = "txtACTRemoteHost"
        Me.txtACTRemoteHost.ReadOnly = True
        Me.txtACTRemoteHost.Size = New System.Drawing.Size(406, 24)
        Me.txtACTRemoteHost.TabIndex = 0
        Me.txtACTRemoteHost.Text = "TextBox1"
        '
        'gbACTRemotePort
        '
        Me.gbACTRemotePort.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.gbACTRemotePort.Controls.Add(Me.txtACTRemotePort)
        Me.gbACTRemotePort.Controls.Add(Me.lblPortInfo)
        Me.gbACTRemotePort.Controls.Add(Me.optACTRemoteConnectionCustom)
        Me.gbACTRemotePort.Controls.Add(Me.optACTRemoteConnectionStandard)
        Me.gbACTRemotePort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbACTRemotePort.Location = New System.Drawing.Point(16, 24)
        Me.gbACTRemotePort.Name = "gbACTRemotePort"
        Me.gbACTRemotePort.Size = New System.Drawing.Size(438, 112)
        Me.gbACTRemotePort.TabIndex = 0
        Me.gbACTRemotePort.TabStop = False
        Me.gbACTRemotePort.Text = "&Port"
        '
        'txtACTRemotePort
        '
        Me.txtACTRemotePort.Location = New System.Drawing.Point(32, 72)
        Me.txtACTRemotePort.MaxLength = 5
        Me.txtACTRemotePort.Name = "txtACTRemotePort"
        Me.txtACTRemotePort.Size = New System.Drawing.Size(120, 20)
        Me.txtACTRemotePort.TabIndex = 2
        Me.txtACTRemotePort.Text = "50300"
        Me.txtACTRemotePort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPortInfo
        '
        Me.lblPortInfo.Location = New System.Drawing.Point(160, 72)
        Me.lblPortInfo.Name = "lblPortInfo"
        Me.lblPortInfo.Size = New System.Drawing.Size(272, 16)
        Me.lblPortInfo.TabIndex = 3
        Me.lblPortInfo.Text = "(möglich: 1000 - 65535  |  empfohlen: 49152 - 65535)"
        '
        'optACTRemoteConnectionCustom
        '
        Me.optACTRemoteConnectionCustom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optACTRemoteConnectionCustom.Location = New System.Drawing.Point(16, 48)
        Me.optACTRemoteConnectionCustom.Name = "optACTRemoteConnectionCustom"
        Me.optACTRemoteConnectionCustom.Size = New System.Drawing.Size(280, 16)
        Me.optACTRemoteConnectionCustom.TabIndex = 1
        Me.optACTRemoteConnectionCustom.Text = "&Benutzerdefiniert "
        '
        'optACTRemoteConnectionStandard
        '
        Me.optACTRemoteConnectionStandard.CausesValidation = False
        Me.optACTRemoteConnectionStandard.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optACTRemoteConnectionStandard.Location = New System.Drawing.Point(16, 24)
        Me.optACTRemoteConnectionStandard.Name = "optACTRemoteConnectionStandard"
        Me.optACTRemoteConnectionStandard.Size = New System.Drawing.Size(280, 16)
        Me.optACTRemoteConnectionStandard.TabIndex = 0
        Me.optACTRemoteConnectionStandard.Text = "&Standard"
        '
        'frmConfig
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(526, 557)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdUebernehmen)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.picBanner)
        Me.Controls.Add(Me.lblACTOptimumTitle)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(534, 510)
        Me.Name = "frmConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DalraRel - ACTOptimum - Einstellungen"
        Me.Panel1.ResumeLayout(False)
        Me.tcACTOptimum.ResumeLayout(False)
        Me.tpAllgemein.ResumeLayout(False)
        Me.tpAutoNum2.ResumeLayout(False)
        Me.tcAutoNum.ResumeLayout(False)
        Me.tpCommon.ResumeLayout(False)
        Me.gbMessages.ResumeLayout(False)
        Me.gbConfigLevelAutoNum.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.gbActableContact.ResumeLayout(False)
        Me.gbAdjustNumbersContact.ResumeLayout(False)
        Me.gbFieldContact.ResumeLayout(False)
        Me.gbNumStyleContact.ResumeLayout(False)
        CType(Me.nStellenContact, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.gbActableGroup.ResumeLayout(False)
        Me.gbAdjustNumbersGroup.ResumeLayout(False)
        Me.gbNumStyleGroup.ResumeLayout(False)
        CType(Me.nStellenGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFieldGroup.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.gbActableCompany.ResumeLayout(False)
        Me.gbAdjustNumbersCompany.ResumeLayout(False)
        Me.gbNumStyleCompany.ResumeLayout(False)
        CType(Me.nStellenCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFieldCompany.ResumeLayout(False)
        Me.tpBrowserTab.ResumeLayout(False)
        Me.tcBrowserTab.ResumeLayout(False)
        Me.tpBTCommon.ResumeLayout(False)
        Me.gbConfigLevelBrowserTab.ResumeLayout(False)
        Me.tpBTContact.ResumeLayout(False)
        Me.gbBrowserTabContact.ResumeLayout(False)
        Me.tpBTGroup.ResumeLayout(False)
        Me.gbBrowserTabGroup.ResumeLayout(False)
        Me.tpBTCompany.ResumeLayout(False)
        Me.gbBrowserTabCompany.ResumeLayout(False)
        Me.tpACTRemote.ResumeLayout(False)
        Me.gbACTRemoteHost.ResumeLayout(False)
        Me.gbCurrentURL.ResumeLayout(False)
        Me.gbACTRemotePort.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class

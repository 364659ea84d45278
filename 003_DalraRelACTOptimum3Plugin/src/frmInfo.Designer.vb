<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfo
    Inherits System.Windows.Forms.Form

    'Die Form überschreibt den Löschvorgang der Basisklasse, um Komponenten zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInfo))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ilBanner = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.PanelBottom = New System.Windows.Forms.Panel
        Me.gbProgrammdetails = New System.Windows.Forms.GroupBox
        Me.lvProgramDetails = New System.Windows.Forms.ListView
        Me.clmName = New System.Windows.Forms.ColumnHeader
        Me.clmWert = New System.Windows.Forms.ColumnHeader
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PanelTop = New System.Windows.Forms.Panel
        Me.PanelTopTop = New System.Windows.Forms.Panel
        Me.gbRegistrierung = New System.Windows.Forms.GroupBox
        Me.lvRegistrierung = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.PanelTopBottom = New System.Windows.Forms.Panel
        Me.cmdSearchForUpdates = New System.Windows.Forms.Button
        Me.cmdReg = New System.Windows.Forms.Button
        Me.lblAboutTitle = New System.Windows.Forms.Label
        Me.txtVersion = New System.Windows.Forms.TextBox
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.lblProdukt = New System.Windows.Forms.Label
        Me.picBanner = New System.Windows.Forms.PictureBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.PanelMain.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.gbProgrammdetails.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.PanelTopTop.SuspendLayout()
        Me.gbRegistrierung.SuspendLayout()
        Me.PanelTopBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'ilBanner
        '
        Me.ilBanner.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilBanner.ImageSize = New System.Drawing.Size(150, 22)
        Me.ilBanner.ImageStream = CType(resources.GetObject("ilBanner.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilBanner.TransparentColor = System.Drawing.Color.Transparent
        '
        'PanelMain
        '
        Me.PanelMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelMain.Controls.Add(Me.PanelBottom)
        Me.PanelMain.Controls.Add(Me.Splitter1)
        Me.PanelMain.Controls.Add(Me.PanelTop)
        Me.PanelMain.Location = New System.Drawing.Point(0, 88)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(504, 304)
        Me.PanelMain.TabIndex = 5
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.gbProgrammdetails)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBottom.Location = New System.Drawing.Point(0, 156)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(504, 148)
        Me.PanelBottom.TabIndex = 2
        '
        'gbProgrammdetails
        '
        Me.gbProgrammdetails.Controls.Add(Me.lvProgramDetails)
        Me.gbProgrammdetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbProgrammdetails.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbProgrammdetails.Location = New System.Drawing.Point(0, 0)
        Me.gbProgrammdetails.Name = "gbProgrammdetails"
        Me.gbProgrammdetails.Size = New System.Drawing.Size(504, 148)
        Me.gbProgrammdetails.TabIndex = 0
        Me.gbProgrammdetails.TabStop = False
        Me.gbProgrammdetails.Text = "Programmdetails"
        '
        'lvProgramDetails
        '
        Me.lvProgramDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmName, Me.clmWert})
        Me.lvProgramDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvProgramDetails.FullRowSelect = True
        Me.lvProgramDetails.GridLines = True
        Me.lvProgramDetails.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvProgramDetails.HoverSelection = True
        Me.lvProgramDetails.Location = New System.Drawing.Point(3, 16)
        Me.lvProgramDetails.MultiSelect = False
        Me.lvProgramDetails.Name = "lvProgramDetails"
        Me.lvProgramDetails.Size = New System.Drawing.Size(498, 129)
        Me.lvProgramDetails.TabIndex = 0
        Me.lvProgramDetails.View = System.Windows.Forms.View.Details
        '
        'clmName
        '
        Me.clmName.Text = "Name"
        Me.clmName.Width = 140
        '
        'clmWert
        '
        Me.clmWert.Text = "Wert"
        Me.clmWert.Width = 304
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.Highlight
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 152)
        Me.Splitter1.MinExtra = 36
        Me.Splitter1.MinSize = 80
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(504, 4)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.PanelTopTop)
        Me.PanelTop.Controls.Add(Me.PanelTopBottom)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(504, 152)
        Me.PanelTop.TabIndex = 0
        '
        'PanelTopTop
        '
        Me.PanelTopTop.Controls.Add(Me.gbRegistrierung)
        Me.PanelTopTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTopTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTopTop.Name = "PanelTopTop"
        Me.PanelTopTop.Size = New System.Drawing.Size(504, 112)
        Me.PanelTopTop.TabIndex = 0
        '
        'gbRegistrierung
        '
        Me.gbRegistrierung.Controls.Add(Me.lvRegistrierung)
        Me.gbRegistrierung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbRegistrierung.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbRegistrierung.Location = New System.Drawing.Point(0, 0)
        Me.gbRegistrierung.Name = "gbRegistrierung"
        Me.gbRegistrierung.Size = New System.Drawing.Size(504, 112)
        Me.gbRegistrierung.TabIndex = 0
        Me.gbRegistrierung.TabStop = False
        Me.gbRegistrierung.Text = "Registrierung"
        '
        'lvRegistrierung
        '
        Me.lvRegistrierung.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvRegistrierung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvRegistrierung.FullRowSelect = True
        Me.lvRegistrierung.GridLines = True
        Me.lvRegistrierung.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvRegistrierung.HoverSelection = True
        Me.lvRegistrierung.Location = New System.Drawing.Point(3, 16)
        Me.lvRegistrierung.MultiSelect = False
        Me.lvRegistrierung.Name = "lvRegistrierung"
        Me.lvRegistrierung.Size = New System.Drawing.Size(498, 93)
        Me.lvRegistrierung.TabIndex = 0
        Me.lvRegistrierung.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 140
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Wert"
        Me.ColumnHeader2.Width = 304
        '
        'PanelTopBottom
        '
        Me.PanelTopBottom.Controls.Add(Me.cmdSearchForUpdates)
        Me.PanelTopBottom.Controls.Add(Me.cmdReg)
        Me.PanelTopBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelTopBottom.Location = New System.Drawing.Point(0, 112)
        Me.PanelTopBottom.Name = "PanelTopBottom"
        Me.PanelTopBottom.Size = New System.Drawing.Size(504, 40)
        Me.PanelTopBottom.TabIndex = 1
        '
        'cmdSearchForUpdates
        '
        Me.cmdSearchForUpdates.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSearchForUpdates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSearchForUpdates.Location = New System.Drawing.Point(124, 8)
        Me.cmdSearchForUpdates.Name = "cmdSearchForUpdates"
        Me.cmdSearchForUpdates.Size = New System.Drawing.Size(88, 24)
        Me.cmdSearchForUpdates.TabIndex = 0
        Me.cmdSearchForUpdates.Text = "&Updates"
        '
        'cmdReg
        '
        Me.cmdReg.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReg.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.cmdReg.Enabled = False
        Me.cmdReg.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdReg.Location = New System.Drawing.Point(292, 8)
        Me.cmdReg.Name = "cmdReg"
        Me.cmdReg.Size = New System.Drawing.Size(88, 24)
        Me.cmdReg.TabIndex = 1
        Me.cmdReg.Text = "&Registrieren"
        '
        'lblAboutTitle
        '
        Me.lblAboutTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAboutTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.lblAboutTitle.Location = New System.Drawing.Point(160, 8)
        Me.lblAboutTitle.Name = "lblAboutTitle"
        Me.lblAboutTitle.Size = New System.Drawing.Size(312, 24)
        Me.lblAboutTitle.TabIndex = 1
        Me.lblAboutTitle.Text = "... umfassende Funktionserweiterung für ACT!"
        Me.lblAboutTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtVersion
        '
        Me.txtVersion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVersion.Location = New System.Drawing.Point(248, 40)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.ReadOnly = True
        Me.txtVersion.Size = New System.Drawing.Size(224, 13)
        Me.txtVersion.TabIndex = 3
        Me.txtVersion.Text = ""
        Me.txtVersion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCopyright
        '
        Me.lblCopyright.Location = New System.Drawing.Point(8, 64)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(464, 16)
        Me.lblCopyright.TabIndex = 4
        Me.lblCopyright.Text = "Copyright"
        '
        'lblProdukt
        '
        Me.lblProdukt.Location = New System.Drawing.Point(8, 40)
        Me.lblProdukt.Name = "lblProdukt"
        Me.lblProdukt.Size = New System.Drawing.Size(232, 16)
        Me.lblProdukt.TabIndex = 2
        Me.lblProdukt.Text = "Produkt"
        '
        'picBanner
        '
        Me.picBanner.Image = CType(resources.GetObject("picBanner.Image"), System.Drawing.Image)
        Me.picBanner.Location = New System.Drawing.Point(8, 8)
        Me.picBanner.Name = "picBanner"
        Me.picBanner.Size = New System.Drawing.Size(150, 22)
        Me.picBanner.TabIndex = 31
        Me.picBanner.TabStop = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(208, 400)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 24)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK"
        '
        'frmInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(504, 429)
        Me.Controls.Add(Me.lblAboutTitle)
        Me.Controls.Add(Me.txtVersion)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblProdukt)
        Me.Controls.Add(Me.picBanner)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.cmdOK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(488, 328)
        Me.Name = "frmInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmInfo"
        Me.PanelMain.ResumeLayout(False)
        Me.PanelBottom.ResumeLayout(False)
        Me.gbProgrammdetails.ResumeLayout(False)
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTopTop.ResumeLayout(False)
        Me.gbRegistrierung.ResumeLayout(False)
        Me.PanelTopBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ilBanner As System.Windows.Forms.ImageList
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents lblAboutTitle As System.Windows.Forms.Label
    Friend WithEvents txtVersion As System.Windows.Forms.TextBox
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lblProdukt As System.Windows.Forms.Label
    Friend WithEvents picBanner As System.Windows.Forms.PictureBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents PanelTopBottom As System.Windows.Forms.Panel
    Friend WithEvents cmdReg As System.Windows.Forms.Button
    Friend WithEvents gbProgrammdetails As System.Windows.Forms.GroupBox
    Friend WithEvents lvProgramDetails As System.Windows.Forms.ListView
    Friend WithEvents clmName As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmWert As System.Windows.Forms.ColumnHeader
    Friend WithEvents gbRegistrierung As System.Windows.Forms.GroupBox
    Friend WithEvents lvRegistrierung As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents PanelTopTop As System.Windows.Forms.Panel
    Friend WithEvents cmdSearchForUpdates As System.Windows.Forms.Button
End Class

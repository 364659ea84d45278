<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCreateACTHistory
    Inherits System.Windows.Forms.Form

    'Overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents grpHistory As System.Windows.Forms.GroupBox
    Friend WithEvents txbDetails As System.Windows.Forms.TextBox
    Friend WithEvents lbDetails As System.Windows.Forms.Label
    Friend WithEvents lbBetreff As System.Windows.Forms.Label
    Friend WithEvents lbActivityType As System.Windows.Forms.Label
    Friend WithEvents cbxActivityType As System.Windows.Forms.ComboBox
    Friend WithEvents lbHistoryType As System.Windows.Forms.Label
    Friend WithEvents cbxHistoryType As System.Windows.Forms.ComboBox
    Friend WithEvents cbxRegarding As System.Windows.Forms.ComboBox
    Friend WithEvents lbBanner As System.Windows.Forms.Label
    Friend WithEvents lbDate As System.Windows.Forms.Label
    Friend WithEvents lbDuration As System.Windows.Forms.Label
    Friend WithEvents txbDuration As System.Windows.Forms.TextBox
    Friend WithEvents txbDate As System.Windows.Forms.TextBox
    Friend WithEvents grpACTContact As System.Windows.Forms.GroupBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormCreateACTHistory))
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.grpHistory = New System.Windows.Forms.GroupBox
        Me.txbDate = New System.Windows.Forms.TextBox
        Me.txbDuration = New System.Windows.Forms.TextBox
        Me.lbDuration = New System.Windows.Forms.Label
        Me.lbDate = New System.Windows.Forms.Label
        Me.cbxRegarding = New System.Windows.Forms.ComboBox
        Me.cbxHistoryType = New System.Windows.Forms.ComboBox
        Me.lbHistoryType = New System.Windows.Forms.Label
        Me.cbxActivityType = New System.Windows.Forms.ComboBox
        Me.lbActivityType = New System.Windows.Forms.Label
        Me.txbDetails = New System.Windows.Forms.TextBox
        Me.lbDetails = New System.Windows.Forms.Label
        Me.lbBetreff = New System.Windows.Forms.Label
        Me.grpACTContact = New System.Windows.Forms.GroupBox
        Me.lbBanner = New System.Windows.Forms.Label
        Me.grpHistory.SuspendLayout()
        Me.grpACTContact.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.AccessibleDescription = resources.GetString("cmdCancel.AccessibleDescription")
        Me.cmdCancel.AccessibleName = resources.GetString("cmdCancel.AccessibleName")
        Me.cmdCancel.Anchor = CType(resources.GetObject("cmdCancel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = CType(resources.GetObject("cmdCancel.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdCancel.Enabled = CType(resources.GetObject("cmdCancel.Enabled"), Boolean)
        Me.cmdCancel.FlatStyle = CType(resources.GetObject("cmdCancel.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdCancel.Font = CType(resources.GetObject("cmdCancel.Font"), System.Drawing.Font)
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = CType(resources.GetObject("cmdCancel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdCancel.ImageIndex = CType(resources.GetObject("cmdCancel.ImageIndex"), Integer)
        Me.cmdCancel.ImeMode = CType(resources.GetObject("cmdCancel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdCancel.Location = CType(resources.GetObject("cmdCancel.Location"), System.Drawing.Point)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = CType(resources.GetObject("cmdCancel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdCancel.Size = CType(resources.GetObject("cmdCancel.Size"), System.Drawing.Size)
        Me.cmdCancel.TabIndex = CType(resources.GetObject("cmdCancel.TabIndex"), Integer)
        Me.cmdCancel.Text = resources.GetString("cmdCancel.Text")
        Me.cmdCancel.TextAlign = CType(resources.GetObject("cmdCancel.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdCancel.Visible = CType(resources.GetObject("cmdCancel.Visible"), Boolean)
        '
        'cmdOK
        '
        Me.cmdOK.AccessibleDescription = resources.GetString("cmdOK.AccessibleDescription")
        Me.cmdOK.AccessibleName = resources.GetString("cmdOK.AccessibleName")
        Me.cmdOK.Anchor = CType(resources.GetObject("cmdOK.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackgroundImage = CType(resources.GetObject("cmdOK.BackgroundImage"), System.Drawing.Image)
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Dock = CType(resources.GetObject("cmdOK.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdOK.Enabled = CType(resources.GetObject("cmdOK.Enabled"), Boolean)
        Me.cmdOK.FlatStyle = CType(resources.GetObject("cmdOK.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdOK.Font = CType(resources.GetObject("cmdOK.Font"), System.Drawing.Font)
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageAlign = CType(resources.GetObject("cmdOK.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdOK.ImageIndex = CType(resources.GetObject("cmdOK.ImageIndex"), Integer)
        Me.cmdOK.ImeMode = CType(resources.GetObject("cmdOK.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdOK.Location = CType(resources.GetObject("cmdOK.Location"), System.Drawing.Point)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = CType(resources.GetObject("cmdOK.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdOK.Size = CType(resources.GetObject("cmdOK.Size"), System.Drawing.Size)
        Me.cmdOK.TabIndex = CType(resources.GetObject("cmdOK.TabIndex"), Integer)
        Me.cmdOK.Text = resources.GetString("cmdOK.Text")
        Me.cmdOK.TextAlign = CType(resources.GetObject("cmdOK.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdOK.Visible = CType(resources.GetObject("cmdOK.Visible"), Boolean)
        '
        'grpHistory
        '
        Me.grpHistory.AccessibleDescription = resources.GetString("grpHistory.AccessibleDescription")
        Me.grpHistory.AccessibleName = resources.GetString("grpHistory.AccessibleName")
        Me.grpHistory.Anchor = CType(resources.GetObject("grpHistory.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.grpHistory.BackgroundImage = CType(resources.GetObject("grpHistory.BackgroundImage"), System.Drawing.Image)
        Me.grpHistory.Controls.Add(Me.txbDate)
        Me.grpHistory.Controls.Add(Me.txbDuration)
        Me.grpHistory.Controls.Add(Me.lbDuration)
        Me.grpHistory.Controls.Add(Me.lbDate)
        Me.grpHistory.Controls.Add(Me.cbxRegarding)
        Me.grpHistory.Controls.Add(Me.cbxHistoryType)
        Me.grpHistory.Controls.Add(Me.lbHistoryType)
        Me.grpHistory.Controls.Add(Me.cbxActivityType)
        Me.grpHistory.Controls.Add(Me.lbActivityType)
        Me.grpHistory.Controls.Add(Me.txbDetails)
        Me.grpHistory.Controls.Add(Me.lbDetails)
        Me.grpHistory.Controls.Add(Me.lbBetreff)
        Me.grpHistory.Dock = CType(resources.GetObject("grpHistory.Dock"), System.Windows.Forms.DockStyle)
        Me.grpHistory.Enabled = CType(resources.GetObject("grpHistory.Enabled"), Boolean)
        Me.grpHistory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpHistory.Font = CType(resources.GetObject("grpHistory.Font"), System.Drawing.Font)
        Me.grpHistory.ImeMode = CType(resources.GetObject("grpHistory.ImeMode"), System.Windows.Forms.ImeMode)
        Me.grpHistory.Location = CType(resources.GetObject("grpHistory.Location"), System.Drawing.Point)
        Me.grpHistory.Name = "grpHistory"
        Me.grpHistory.RightToLeft = CType(resources.GetObject("grpHistory.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.grpHistory.Size = CType(resources.GetObject("grpHistory.Size"), System.Drawing.Size)
        Me.grpHistory.TabIndex = CType(resources.GetObject("grpHistory.TabIndex"), Integer)
        Me.grpHistory.TabStop = False
        Me.grpHistory.Text = resources.GetString("grpHistory.Text")
        Me.grpHistory.Visible = CType(resources.GetObject("grpHistory.Visible"), Boolean)
        '
        'txbDate
        '
        Me.txbDate.AccessibleDescription = resources.GetString("txbDate.AccessibleDescription")
        Me.txbDate.AccessibleName = resources.GetString("txbDate.AccessibleName")
        Me.txbDate.Anchor = CType(resources.GetObject("txbDate.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txbDate.AutoSize = CType(resources.GetObject("txbDate.AutoSize"), Boolean)
        Me.txbDate.BackgroundImage = CType(resources.GetObject("txbDate.BackgroundImage"), System.Drawing.Image)
        Me.txbDate.Dock = CType(resources.GetObject("txbDate.Dock"), System.Windows.Forms.DockStyle)
        Me.txbDate.Enabled = CType(resources.GetObject("txbDate.Enabled"), Boolean)
        Me.txbDate.Font = CType(resources.GetObject("txbDate.Font"), System.Drawing.Font)
        Me.txbDate.ImeMode = CType(resources.GetObject("txbDate.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txbDate.Location = CType(resources.GetObject("txbDate.Location"), System.Drawing.Point)
        Me.txbDate.MaxLength = CType(resources.GetObject("txbDate.MaxLength"), Integer)
        Me.txbDate.Multiline = CType(resources.GetObject("txbDate.Multiline"), Boolean)
        Me.txbDate.Name = "txbDate"
        Me.txbDate.PasswordChar = CType(resources.GetObject("txbDate.PasswordChar"), Char)
        Me.txbDate.ReadOnly = True
        Me.txbDate.RightToLeft = CType(resources.GetObject("txbDate.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txbDate.ScrollBars = CType(resources.GetObject("txbDate.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txbDate.Size = CType(resources.GetObject("txbDate.Size"), System.Drawing.Size)
        Me.txbDate.TabIndex = CType(resources.GetObject("txbDate.TabIndex"), Integer)
        Me.txbDate.Text = resources.GetString("txbDate.Text")
        Me.txbDate.TextAlign = CType(resources.GetObject("txbDate.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txbDate.Visible = CType(resources.GetObject("txbDate.Visible"), Boolean)
        Me.txbDate.WordWrap = CType(resources.GetObject("txbDate.WordWrap"), Boolean)
        '
        'txbDuration
        '
        Me.txbDuration.AccessibleDescription = resources.GetString("txbDuration.AccessibleDescription")
        Me.txbDuration.AccessibleName = resources.GetString("txbDuration.AccessibleName")
        Me.txbDuration.Anchor = CType(resources.GetObject("txbDuration.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txbDuration.AutoSize = CType(resources.GetObject("txbDuration.AutoSize"), Boolean)
        Me.txbDuration.BackgroundImage = CType(resources.GetObject("txbDuration.BackgroundImage"), System.Drawing.Image)
        Me.txbDuration.Dock = CType(resources.GetObject("txbDuration.Dock"), System.Windows.Forms.DockStyle)
        Me.txbDuration.Enabled = CType(resources.GetObject("txbDuration.Enabled"), Boolean)
        Me.txbDuration.Font = CType(resources.GetObject("txbDuration.Font"), System.Drawing.Font)
        Me.txbDuration.ImeMode = CType(resources.GetObject("txbDuration.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txbDuration.Location = CType(resources.GetObject("txbDuration.Location"), System.Drawing.Point)
        Me.txbDuration.MaxLength = CType(resources.GetObject("txbDuration.MaxLength"), Integer)
        Me.txbDuration.Multiline = CType(resources.GetObject("txbDuration.Multiline"), Boolean)
        Me.txbDuration.Name = "txbDuration"
        Me.txbDuration.PasswordChar = CType(resources.GetObject("txbDuration.PasswordChar"), Char)
        Me.txbDuration.ReadOnly = True
        Me.txbDuration.RightToLeft = CType(resources.GetObject("txbDuration.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txbDuration.ScrollBars = CType(resources.GetObject("txbDuration.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txbDuration.Size = CType(resources.GetObject("txbDuration.Size"), System.Drawing.Size)
        Me.txbDuration.TabIndex = CType(resources.GetObject("txbDuration.TabIndex"), Integer)
        Me.txbDuration.Text = resources.GetString("txbDuration.Text")
        Me.txbDuration.TextAlign = CType(resources.GetObject("txbDuration.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txbDuration.Visible = CType(resources.GetObject("txbDuration.Visible"), Boolean)
        Me.txbDuration.WordWrap = CType(resources.GetObject("txbDuration.WordWrap"), Boolean)
        '
        'lbDuration
        '
        Me.lbDuration.AccessibleDescription = resources.GetString("lbDuration.AccessibleDescription")
        Me.lbDuration.AccessibleName = resources.GetString("lbDuration.AccessibleName")
        Me.lbDuration.Anchor = CType(resources.GetObject("lbDuration.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbDuration.AutoSize = CType(resources.GetObject("lbDuration.AutoSize"), Boolean)
        Me.lbDuration.Dock = CType(resources.GetObject("lbDuration.Dock"), System.Windows.Forms.DockStyle)
        Me.lbDuration.Enabled = CType(resources.GetObject("lbDuration.Enabled"), Boolean)
        Me.lbDuration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbDuration.Font = CType(resources.GetObject("lbDuration.Font"), System.Drawing.Font)
        Me.lbDuration.Image = CType(resources.GetObject("lbDuration.Image"), System.Drawing.Image)
        Me.lbDuration.ImageAlign = CType(resources.GetObject("lbDuration.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbDuration.ImageIndex = CType(resources.GetObject("lbDuration.ImageIndex"), Integer)
        Me.lbDuration.ImeMode = CType(resources.GetObject("lbDuration.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbDuration.Location = CType(resources.GetObject("lbDuration.Location"), System.Drawing.Point)
        Me.lbDuration.Name = "lbDuration"
        Me.lbDuration.RightToLeft = CType(resources.GetObject("lbDuration.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbDuration.Size = CType(resources.GetObject("lbDuration.Size"), System.Drawing.Size)
        Me.lbDuration.TabIndex = CType(resources.GetObject("lbDuration.TabIndex"), Integer)
        Me.lbDuration.Text = resources.GetString("lbDuration.Text")
        Me.lbDuration.TextAlign = CType(resources.GetObject("lbDuration.TextAlign"), System.Drawing.ContentAlignment)
        Me.lbDuration.Visible = CType(resources.GetObject("lbDuration.Visible"), Boolean)
        '
        'lbDate
        '
        Me.lbDate.AccessibleDescription = resources.GetString("lbDate.AccessibleDescription")
        Me.lbDate.AccessibleName = resources.GetString("lbDate.AccessibleName")
        Me.lbDate.Anchor = CType(resources.GetObject("lbDate.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbDate.AutoSize = CType(resources.GetObject("lbDate.AutoSize"), Boolean)
        Me.lbDate.Dock = CType(resources.GetObject("lbDate.Dock"), System.Windows.Forms.DockStyle)
        Me.lbDate.Enabled = CType(resources.GetObject("lbDate.Enabled"), Boolean)
        Me.lbDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbDate.Font = CType(resources.GetObject("lbDate.Font"), System.Drawing.Font)
        Me.lbDate.Image = CType(resources.GetObject("lbDate.Image"), System.Drawing.Image)
        Me.lbDate.ImageAlign = CType(resources.GetObject("lbDate.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbDate.ImageIndex = CType(resources.GetObject("lbDate.ImageIndex"), Integer)
        Me.lbDate.ImeMode = CType(resources.GetObject("lbDate.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbDate.Location = CType(resources.GetObject("lbDate.Location"), System.Drawing.Point)
        Me.lbDate.Name = "lbDate"
        Me.lbDate.RightToLeft = CType(resources.GetObject("lbDate.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbDate.Size = CType(resources.GetObject("lbDate.Size"), System.Drawing.Size)
        Me.lbDate.TabIndex = CType(resources.GetObject("lbDate.TabIndex"), Integer)
        Me.lbDate.Text = resources.GetString("lbDate.Text")
        Me.lbDate.TextAlign = CType(resources.GetObject("lbDate.TextAlign"), System.Drawing.ContentAlignment)
        Me.lbDate.Visible = CType(resources.GetObject("lbDate.Visible"), Boolean)
        '
        'cbxRegarding
        '
        Me.cbxRegarding.AccessibleDescription = resources.GetString("cbxRegarding.AccessibleDescription")
        Me.cbxRegarding.AccessibleName = resources.GetString("cbxRegarding.AccessibleName")
        Me.cbxRegarding.Anchor = CType(resources.GetObject("cbxRegarding.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cbxRegarding.BackgroundImage = CType(resources.GetObject("cbxRegarding.BackgroundImage"), System.Drawing.Image)
        Me.cbxRegarding.Dock = CType(resources.GetObject("cbxRegarding.Dock"), System.Windows.Forms.DockStyle)
        Me.cbxRegarding.Enabled = CType(resources.GetObject("cbxRegarding.Enabled"), Boolean)
        Me.cbxRegarding.Font = CType(resources.GetObject("cbxRegarding.Font"), System.Drawing.Font)
        Me.cbxRegarding.ImeMode = CType(resources.GetObject("cbxRegarding.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cbxRegarding.IntegralHeight = CType(resources.GetObject("cbxRegarding.IntegralHeight"), Boolean)
        Me.cbxRegarding.ItemHeight = CType(resources.GetObject("cbxRegarding.ItemHeight"), Integer)
        Me.cbxRegarding.Location = CType(resources.GetObject("cbxRegarding.Location"), System.Drawing.Point)
        Me.cbxRegarding.MaxDropDownItems = CType(resources.GetObject("cbxRegarding.MaxDropDownItems"), Integer)
        Me.cbxRegarding.MaxLength = CType(resources.GetObject("cbxRegarding.MaxLength"), Integer)
        Me.cbxRegarding.Name = "cbxRegarding"
        Me.cbxRegarding.RightToLeft = CType(resources.GetObject("cbxRegarding.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cbxRegarding.Size = CType(resources.GetObject("cbxRegarding.Size"), System.Drawing.Size)
        Me.cbxRegarding.TabIndex = CType(resources.GetObject("cbxRegarding.TabIndex"), Integer)
        Me.cbxRegarding.Text = resources.GetString("cbxRegarding.Text")
        Me.cbxRegarding.Visible = CType(resources.GetObject("cbxRegarding.Visible"), Boolean)
        '
        'cbxHistoryType
        '
        Me.cbxHistoryType.AccessibleDescription = resources.GetString("cbxHistoryType.AccessibleDescription")
        Me.cbxHistoryType.AccessibleName = resources.GetString("cbxHistoryType.AccessibleName")
        Me.cbxHistoryType.Anchor = CType(resources.GetObject("cbxHistoryType.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cbxHistoryType.BackgroundImage = CType(resources.GetObject("cbxHistoryType.BackgroundImage"), System.Drawing.Image)
        Me.cbxHistoryType.Dock = CType(resources.GetObject("cbxHistoryType.Dock"), System.Windows.Forms.DockStyle)
        Me.cbxHistoryType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxHistoryType.Enabled = CType(resources.GetObject("cbxHistoryType.Enabled"), Boolean)
        Me.cbxHistoryType.Font = CType(resources.GetObject("cbxHistoryType.Font"), System.Drawing.Font)
        Me.cbxHistoryType.ImeMode = CType(resources.GetObject("cbxHistoryType.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cbxHistoryType.IntegralHeight = CType(resources.GetObject("cbxHistoryType.IntegralHeight"), Boolean)
        Me.cbxHistoryType.ItemHeight = CType(resources.GetObject("cbxHistoryType.ItemHeight"), Integer)
        Me.cbxHistoryType.Location = CType(resources.GetObject("cbxHistoryType.Location"), System.Drawing.Point)
        Me.cbxHistoryType.MaxDropDownItems = CType(resources.GetObject("cbxHistoryType.MaxDropDownItems"), Integer)
        Me.cbxHistoryType.MaxLength = CType(resources.GetObject("cbxHistoryType.MaxLength"), Integer)
        Me.cbxHistoryType.Name = "cbxHistoryType"
        Me.cbxHistoryType.RightToLeft = CType(resources.GetObject("cbxHistoryType.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cbxHistoryType.Size = CType(resources.GetObject("cbxHistoryType.Size"), System.Drawing.Size)
        Me.cbxHistoryType.TabIndex = CType(resources.GetObject("cbxHistoryType.TabIndex"), Integer)
        Me.cbxHistoryType.Text = resources.GetString("cbxHistoryType.Text")
        Me.cbxHistoryType.Visible = CType(resources.GetObject("cbxHistoryType.Visible"), Boolean)
        '
        'lbHistoryType
        '
        Me.lbHistoryType.AccessibleDescription = resources.GetString("lbHistoryType.AccessibleDescription")
        Me.lbHistoryType.AccessibleName = resources.GetString("lbHistoryType.AccessibleName")
        Me.lbHistoryType.Anchor = CType(resources.GetObject("lbHistoryType.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbHistoryType.AutoSize = CType(resources.GetObject("lbHistoryType.AutoSize"), Boolean)
        Me.lbHistoryType.Dock = CType(resources.GetObject("lbHistoryType.Dock"), System.Windows.Forms.DockStyle)
        Me.lbHistoryType.Enabled = CType(resources.GetObject("lbHistoryType.Enabled"), Boolean)
        Me.lbHistoryType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbHistoryType.Font = CType(resources.GetObject("lbHistoryType.Font"), System.Drawing.Font)
        Me.lbHistoryType.Image = CType(resources.GetObject("lbHistoryType.Image"), System.Drawing.Image)
        Me.lbHistoryType.ImageAlign = CType(resources.GetObject("lbHistoryType.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbHistoryType.ImageIndex = CType(resources.GetObject("lbHistoryType.ImageIndex"), Integer)
        Me.lbHistoryType.ImeMode = CType(resources.GetObject("lbHistoryType.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbHistoryType.Location = CType(resources.GetObject("lbHistoryType.Location"), System.Drawing.Point)
        Me.lbHistoryType.Name = "lbHistoryType"
        Me.lbHistoryType.RightToLeft = CType(resources.GetObject("lbHistoryType.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbHistoryType.Size = CType(resources.GetObject("lbHistoryType.Size"), System.Drawing.Size)
        Me.lbHistoryType.TabIndex = CType(resources.GetObject("lbHistoryType.TabIndex"), Integer)
        Me.lbHistoryType.Text = resources.GetString("lbHistoryType.Text")
        Me.lbHistoryType.TextAlign = CType(resources.GetObject("lbHistoryType.TextAlign"), System.Drawing.ContentAlignment)
        Me.lbHistoryType.Visible = CType(resources.GetObject("lbHistoryType.Visible"), Boolean)
        '
        'cbxActivityType
        '
        Me.cbxActivityType.AccessibleDescription = resources.GetString("cbxActivityType.AccessibleDescription")
        Me.cbxActivityType.AccessibleName = resources.GetString("cbxActivityType.AccessibleName")
        Me.cbxActivityType.Anchor = CType(resources.GetObject("cbxActivityType.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cbxActivityType.BackgroundImage = CType(resources.GetObject("cbxActivityType.BackgroundImage"), System.Drawing.Image)
        Me.cbxActivityType.Dock = CType(resources.GetObject("cbxActivityType.Dock"), System.Windows.Forms.DockStyle)
        Me.cbxActivityType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxActivityType.Enabled = CType(resources.GetObject("cbxActivityType.Enabled"), Boolean)
        Me.cbxActivityType.Font = CType(resources.GetObject("cbxActivityType.Font"), System.Drawing.Font)
        Me.cbxActivityType.ImeMode = CType(resources.GetObject("cbxActivityType.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cbxActivityType.IntegralHeight = CType(resources.GetObject("cbxActivityType.IntegralHeight"), Boolean)
        Me.cbxActivityType.ItemHeight = CType(resources.GetObject("cbxActivityType.ItemHeight"), Integer)
        Me.cbxActivityType.Location = CType(resources.GetObject("cbxActivityType.Location"), System.Drawing.Point)
        Me.cbxActivityType.MaxDropDownItems = CType(resources.GetObject("cbxActivityType.MaxDropDownItems"), Integer)
        Me.cbxActivityType.MaxLength = CType(resources.GetObject("cbxActivityType.MaxLength"), Integer)
        Me.cbxActivityType.Name = "cbxActivityType"
        Me.cbxActivityType.RightToLeft = CType(resources.GetObject("cbxActivityType.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cbxActivityType.Size = CType(resources.GetObject("cbxActivityType.Size"), System.Drawing.Size)
        Me.cbxActivityType.TabIndex = CType(resources.GetObject("cbxActivityType.TabIndex"), Integer)
        Me.cbxActivityType.Text = resources.GetString("cbxActivityType.Text")
        Me.cbxActivityType.Visible = CType(resources.GetObject("cbxActivityType.Visible"), Boolean)
        '
        'lbActivityType
        '
        Me.lbActivityType.AccessibleDescription = resources.GetString("lbActivityType.AccessibleDescription")
        Me.lbActivityType.AccessibleName = resources.GetString("lbActivityType.AccessibleName")
        Me.lbActivityType.Anchor = CType(resources.GetObject("lbActivityType.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbActivityType.AutoSize = CType(resources.GetObject("lbActivityType.AutoSize"), Boolean)
        Me.lbActivityType.Dock = CType(resources.GetObject("lbActivityType.Dock"), System.Windows.Forms.DockStyle)
        Me.lbActivityType.Enabled = CType(resources.GetObject("lbActivityType.Enabled"), Boolean)
        Me.lbActivityType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbActivityType.Font = CType(resources.GetObject("lbActivityType.Font"), System.Drawing.Font)
        Me.lbActivityType.Image = CType(resources.GetObject("lbActivityType.Image"), System.Drawing.Image)
        Me.lbActivityType.ImageAlign = CType(resources.GetObject("lbActivityType.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbActivityType.ImageIndex = CType(resources.GetObject("lbActivityType.ImageIndex"), Integer)
        Me.lbActivityType.ImeMode = CType(resources.GetObject("lbActivityType.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbActivityType.Location = CType(resources.GetObject("lbActivityType.Location"), System.Drawing.Point)
        Me.lbActivityType.Name = "lbActivityType"
        Me.lbActivityType.RightToLeft = CType(resources.GetObject("lbActivityType.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbActivityType.Size = CType(resources.GetObject("lbActivityType.Size"), System.Drawing.Size)
        Me.lbActivityType.TabIndex = CType(resources.GetObject("lbActivityType.TabIndex"), Integer)
        Me.lbActivityType.Text = resources.GetString("lbActivityType.Text")
        Me.lbActivityType.TextAlign = CType(resources.GetObject("lbActivityType.TextAlign"), System.Drawing.ContentAlignment)
        Me.lbActivityType.Visible = CType(resources.GetObject("lbActivityType.Visible"), Boolean)
        '
        'txbDetails
        '
        Me.txbDetails.AccessibleDescription = resources.GetString("txbDetails.AccessibleDescription")
        Me.txbDetails.AccessibleName = resources.GetString("txbDetails.AccessibleName")
        Me.txbDetails.Anchor = CType(resources.GetObject("txbDetails.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txbDetails.AutoSize = CType(resources.GetObject("txbDetails.AutoSize"), Boolean)
        Me.txbDetails.BackgroundImage = CType(resources.GetObject("txbDetails.BackgroundImage"), System.Drawing.Image)
        Me.txbDetails.Dock = CType(resources.GetObject("txbDetails.Dock"), System.Windows.Forms.DockStyle)
        Me.txbDetails.Enabled = CType(resources.GetObject("txbDetails.Enabled"), Boolean)
        Me.txbDetails.Font = CType(resources.GetObject("txbDetails.Font"), System.Drawing.Font)
        Me.txbDetails.ImeMode = CType(resources.GetObject("txbDetails.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txbDetails.Location = CType(resources.GetObject("txbDetails.Location"), System.Drawing.Point)
        Me.txbDetails.MaxLength = CType(resources.GetObject("txbDetails.MaxLength"), Integer)
        Me.txbDetails.Multiline = CType(resources.GetObject("txbDetails.Multiline"), Boolean)
        Me.txbDetails.Name = "txbDetails"
        Me.txbDetails.PasswordChar = CType(resources.GetObject("txbDetails.PasswordChar"), Char)
        Me.txbDetails.RightToLeft = CType(resources.GetObject("txbDetails.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txbDetails.ScrollBars = CType(resources.GetObject("txbDetails.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txbDetails.Size = CType(resources.GetObject("txbDetails.Size"), System.Drawing.Size)
        Me.txbDetails.TabIndex = CType(resources.GetObject("txbDetails.TabIndex"), Integer)
        Me.txbDetails.Text = resources.GetString("txbDetails.Text")
        Me.txbDetails.TextAlign = CType(resources.GetObject("txbDetails.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txbDetails.Visible = CType(resources.GetObject("txbDetails.Visible"), Boolean)
        Me.txbDetails.WordWrap = CType(resources.GetObject("txbDetails.WordWrap"), Boolean)
        '
        'lbDetails
        '
        Me.lbDetails.AccessibleDescription = resources.GetString("lbDetails.AccessibleDescription")
        Me.lbDetails.AccessibleName = resources.GetString("lbDetails.AccessibleName")
        Me.lbDetails.Anchor = CType(resources.GetObject("lbDetails.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbDetails.AutoSize = CType(resources.GetObject("lbDetails.AutoSize"), Boolean)
        Me.lbDetails.Dock = CType(resources.GetObject("lbDetails.Dock"), System.Windows.Forms.DockStyle)
        Me.lbDetails.Enabled = CType(resources.GetObject("lbDetails.Enabled"), Boolean)
        Me.lbDetails.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbDetails.Font = CType(resources.GetObject("lbDetails.Font"), System.Drawing.Font)
        Me.lbDetails.Image = CType(resources.GetObject("lbDetails.Image"), System.Drawing.Image)
        Me.lbDetails.ImageAlign = CType(resources.GetObject("lbDetails.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbDetails.ImageIndex = CType(resources.GetObject("lbDetails.ImageIndex"), Integer)
        Me.lbDetails.ImeMode = CType(resources.GetObject("lbDetails.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbDetails.Location = CType(resources.GetObject("lbDetails.Location"), System.Drawing.Point)
        Me.lbDetails.Name = "lbDetails"
        Me.lbDetails.RightToLeft = CType(resources.GetObject("lbDetails.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbDetails.Size = CType(resources.GetObject("lbDetails.Size"), System.Drawing.Size)
        Me.lbDetails.TabIndex = CType(resources.GetObject("lbDetails.TabIndex"), Integer)
        Me.lbDetails.Text = resources.GetString("lbDetails.Text")
        Me.lbDetails.TextAlign = CType(resources.GetObject("lbDetails.TextAlign"), System.Drawing.ContentAlignment)
        Me.lbDetails.Visible = CType(resources.GetObject("lbDetails.Visible"), Boolean)
        '
        'lbBetreff
        '
        Me.lbBetreff.AccessibleDescription = resources.GetString("lbBetreff.AccessibleDescription")
        Me.lbBetreff.AccessibleName = resources.GetString("lbBetreff.AccessibleName")
        Me.lbBetreff.Anchor = CType(resources.GetObject("lbBetreff.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbBetreff.AutoSize = CType(resources.GetObject("lbBetreff.AutoSize"), Boolean)
        Me.lbBetreff.Dock = CType(resources.GetObject("lbBetreff.Dock"), System.Windows.Forms.DockStyle)
        Me.lbBetreff.Enabled = CType(resources.GetObject("lbBetreff.Enabled"), Boolean)
        Me.lbBetreff.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbBetreff.Font = CType(resources.GetObject("lbBetreff.Font"), System.Drawing.Font)
        Me.lbBetreff.Image = CType(resources.GetObject("lbBetreff.Image"), System.Drawing.Image)
        Me.lbBetreff.ImageAlign = CType(resources.GetObject("lbBetreff.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbBetreff.ImageIndex = CType(resources.GetObject("lbBetreff.ImageIndex"), Integer)
        Me.lbBetreff.ImeMode = CType(resources.GetObject("lbBetreff.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbBetreff.Location = CType(resources.GetObject("lbBetreff.Location"), System.Drawing.Point)
        Me.lbBetreff.Name = "lbBetreff"
        Me.lbBetreff.RightToLeft = CType(resources.GetObject("lbBetreff.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbBetreff.Size = CType(resources.GetObject("lbBetreff.Size"), System.Drawing.Size)
        Me.lbBetreff.TabIndex = CType(resources.GetObject("lbBetreff.TabIndex"), Integer)
        Me.lbBetreff.Text = resources.GetString("lbBetreff.Text")
        Me.lbBetreff.TextAlign = CType(resources.GetObject("lbBetreff.TextAlign"), System.Drawing.ContentAlignment)
        Me.lbBetreff.Visible = CType(resources.GetObject("lbBetreff.Visible"), Boolean)
        '
        'grpACTContact
        '
        Me.grpACTContact.AccessibleDescription = resources.GetString("grpACTContact.AccessibleDescription")
        Me.grpACTContact.AccessibleName = resources.GetString("grpACTContact.AccessibleName")
        Me.grpACTContact.Anchor = CType(resources.GetObject("grpACTContact.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.grpACTContact.BackgroundImage = CType(resources.GetObject("grpACTContact.BackgroundImage"), System.Drawing.Image)
        Me.grpACTContact.Controls.Add(Me.lbBanner)
        Me.grpACTContact.Dock = CType(resources.GetObject("grpACTContact.Dock"), System.Windows.Forms.DockStyle)
        Me.grpACTContact.Enabled = CType(resources.GetObject("grpACTContact.Enabled"), Boolean)
        Me.grpACTContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpACTContact.Font = CType(resources.GetObject("grpACTContact.Font"), System.Drawing.Font)
        Me.grpACTContact.ImeMode = CType(resources.GetObject("grpACTContact.ImeMode"), System.Windows.Forms.ImeMode)
        Me.grpACTContact.Location = CType(resources.GetObject("grpACTContact.Location"), System.Drawing.Point)
        Me.grpACTContact.Name = "grpACTContact"
        Me.grpACTContact.RightToLeft = CType(resources.GetObject("grpACTContact.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.grpACTContact.Size = CType(resources.GetObject("grpACTContact.Size"), System.Drawing.Size)
        Me.grpACTContact.TabIndex = CType(resources.GetObject("grpACTContact.TabIndex"), Integer)
        Me.grpACTContact.TabStop = False
        Me.grpACTContact.Text = resources.GetString("grpACTContact.Text")
        Me.grpACTContact.Visible = CType(resources.GetObject("grpACTContact.Visible"), Boolean)
        '
        'lbBanner
        '
        Me.lbBanner.AccessibleDescription = resources.GetString("lbBanner.AccessibleDescription")
        Me.lbBanner.AccessibleName = resources.GetString("lbBanner.AccessibleName")
        Me.lbBanner.Anchor = CType(resources.GetObject("lbBanner.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbBanner.AutoSize = CType(resources.GetObject("lbBanner.AutoSize"), Boolean)
        Me.lbBanner.Dock = CType(resources.GetObject("lbBanner.Dock"), System.Windows.Forms.DockStyle)
        Me.lbBanner.Enabled = CType(resources.GetObject("lbBanner.Enabled"), Boolean)
        Me.lbBanner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbBanner.Font = CType(resources.GetObject("lbBanner.Font"), System.Drawing.Font)
        Me.lbBanner.Image = CType(resources.GetObject("lbBanner.Image"), System.Drawing.Image)
        Me.lbBanner.ImageAlign = CType(resources.GetObject("lbBanner.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbBanner.ImageIndex = CType(resources.GetObject("lbBanner.ImageIndex"), Integer)
        Me.lbBanner.ImeMode = CType(resources.GetObject("lbBanner.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbBanner.Location = CType(resources.GetObject("lbBanner.Location"), System.Drawing.Point)
        Me.lbBanner.Name = "lbBanner"
        Me.lbBanner.RightToLeft = CType(resources.GetObject("lbBanner.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbBanner.Size = CType(resources.GetObject("lbBanner.Size"), System.Drawing.Size)
        Me.lbBanner.TabIndex = CType(resources.GetObject("lbBanner.TabIndex"), Integer)
        Me.lbBanner.Text = resources.GetString("lbBanner.Text")
        Me.lbBanner.TextAlign = CType(resources.GetObject("lbBanner.TextAlign"), System.Drawing.ContentAlignment)
        Me.lbBanner.Visible = CType(resources.GetObject("lbBanner.Visible"), Boolean)
        '
        'FormCreateACTHistory
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.grpACTContact)
        Me.Controls.Add(Me.grpHistory)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "FormCreateACTHistory"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.grpHistory.ResumeLayout(False)
        Me.grpACTContact.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

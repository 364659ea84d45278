<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDataSource
    Inherits System.Windows.Forms.Form

#Region " Designer code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by designer
    Private components As System.ComponentModel.IContainer

    'NOTE: required parameter for designer, can be modified
    '      Do not modify it using the code editor - use designer instead
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormDataSource))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbOptionRemark = New System.Windows.Forms.Label
        Me.txbOptions = New System.Windows.Forms.TextBox
        Me.lbOptions = New System.Windows.Forms.Label
        Me.cmdSetCurrentACTDatabase = New System.Windows.Forms.Button
        Me.txbACTDatabaseName = New System.Windows.Forms.TextBox
        Me.lbACTDatabaseName = New System.Windows.Forms.Label
        Me.txbACTServerName = New System.Windows.Forms.TextBox
        Me.lbACTServerName = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = resources.GetString("GroupBox1.AccessibleDescription")
        Me.GroupBox1.AccessibleName = resources.GetString("GroupBox1.AccessibleName")
        Me.GroupBox1.Anchor = CType(resources.GetObject("GroupBox1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackgroundImage = CType(resources.GetObject("GroupBox1.BackgroundImage"), System.Drawing.Image)
        Me.GroupBox1.Controls.Add(Me.lbOptionRemark)
        Me.GroupBox1.Controls.Add(Me.txbOptions)
        Me.GroupBox1.Controls.Add(Me.lbOptions)
        Me.GroupBox1.Controls.Add(Me.cmdSetCurrentACTDatabase)
        Me.GroupBox1.Controls.Add(Me.txbACTDatabaseName)
        Me.GroupBox1.Controls.Add(Me.lbACTDatabaseName)
        Me.GroupBox1.Controls.Add(Me.txbACTServerName)
        Me.GroupBox1.Controls.Add(Me.lbACTServerName)
        Me.GroupBox1.Dock = CType(resources.GetObject("GroupBox1.Dock"), System.Windows.Forms.DockStyle)
        Me.GroupBox1.Enabled = CType(resources.GetObject("GroupBox1.Enabled"), Boolean)
        Me.ErrorProvider.SetError(Me.GroupBox1, resources.GetString("GroupBox1.Error"))
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Font = CType(resources.GetObject("GroupBox1.Font"), System.Drawing.Font)
        Me.ErrorProvider.SetIconAlignment(Me.GroupBox1, CType(resources.GetObject("GroupBox1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider.SetIconPadding(Me.GroupBox1, CType(resources.GetObject("GroupBox1.IconPadding"), Integer))
        Me.GroupBox1.ImeMode = CType(resources.GetObject("GroupBox1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.GroupBox1.Location = CType(resources.GetObject("GroupBox1.Location"), System.Drawing.Point)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = CType(resources.GetObject("GroupBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.GroupBox1.Size = CType(resources.GetObject("GroupBox1.Size"), System.Drawing.Size)
        Me.GroupBox1.TabIndex = CType(resources.GetObject("GroupBox1.TabIndex"), Integer)
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = resources.GetString("GroupBox1.Text")
        Me.ToolTip.SetToolTip(Me.GroupBox1, resources.GetString("GroupBox1.ToolTip"))
        Me.GroupBox1.Visible = CType(resources.GetObject("GroupBox1.Visible"), Boolean)
        '
        'lbOptionRemark
        '
        Me.lbOptionRemark.AccessibleDescription = resources.GetString("lbOptionRemark.AccessibleDescription")
        Me.lbOptionRemark.AccessibleName = resources.GetString("lbOptionRemark.AccessibleName")
        Me.lbOptionRemark.Anchor = CType(resources.GetObject("lbOptionRemark.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbOptionRemark.AutoSize = CType(resources.GetObject("lbOptionRemark.AutoSize"), Boolean)
        Me.lbOptionRemark.Dock = CType(resources.GetObject("lbOptionRemark.Dock"), System.Windows.Forms.DockStyle)
        Me.lbOptionRemark.Enabled = CType(resources.GetObject("lbOptionRemark.Enabled"), Boolean)
        Me.ErrorProvider.SetError(Me.lbOptionRemark, resources.GetString("lbOptionRemark.Error"))
        Me.lbOptionRemark.Font = CType(resources.GetObject("lbOptionRemark.Font"), System.Drawing.Font)
        Me.ErrorProvider.SetIconAlignment(Me.lbOptionRemark, CType(resources.GetObject("lbOptionRemark.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider.SetIconPadding(Me.lbOptionRemark, CType(resources.GetObject("lbOptionRemark.IconPadding"), Integer))
        Me.lbOptionRemark.Image = CType(resources.GetObject("lbOptionRemark.Image"), System.Drawing.Image)
        Me.lbOptionRemark.ImageAlign = CType(resources.GetObject("lbOptionRemark.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbOptionRemark.ImageIndex = CType(resources.GetObject("lbOptionRemark.ImageIndex"), Integer)
        Me.lbOptionRemark.ImeMode = CType(resources.GetObject("lbOptionRemark.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbOptionRemark.Location = CType(resources.GetObject("lbOptionRemark.Location"), System.Drawing.Point)
        Me.lbOptionRemark.Name = "lbOptionRemark"
        Me.lbOptionRemark.RightToLeft = CType(resources.GetObject("lbOptionRemark.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbOptionRemark.Size = CType(resources.GetObject("lbOptionRemark.Size"), System.Drawing.Size)
        Me.lbOptionRemark.TabIndex = CType(resources.GetObject("lbOptionRemark.TabIndex"), Integer)
        Me.lbOptionRemark.Text = resources.GetString("lbOptionRemark.Text")
        Me.lbOptionRemark.TextAlign = CType(resources.GetObject("lbOptionRemark.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.lbOptionRemark, resources.GetString("lbOptionRemark.ToolTip"))
        Me.lbOptionRemark.Visible = CType(resources.GetObject("lbOptionRemark.Visible"), Boolean)
        '
        'txbOptions
        '
        Me.txbOptions.AccessibleDescription = resources.GetString("txbOptions.AccessibleDescription")
        Me.txbOptions.AccessibleName = resources.GetString("txbOptions.AccessibleName")
        Me.txbOptions.Anchor = CType(resources.GetObject("txbOptions.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txbOptions.AutoSize = CType(resources.GetObject("txbOptions.AutoSize"), Boolean)
        Me.txbOptions.BackgroundImage = CType(resources.GetObject("txbOptions.BackgroundImage"), System.Drawing.Image)
        Me.txbOptions.CausesValidation = False
        Me.txbOptions.Dock = CType(resources.GetObject("txbOptions.Dock"), System.Windows.Forms.DockStyle)
        Me.txbOptions.Enabled = CType(resources.GetObject("txbOptions.Enabled"), Boolean)
        Me.ErrorProvider.SetError(Me.txbOptions, resources.GetString("txbOptions.Error"))
        Me.txbOptions.Font = CType(resources.GetObject("txbOptions.Font"), System.Drawing.Font)
        Me.ErrorProvider.SetIconAlignment(Me.txbOptions, CType(resources.GetObject("txbOptions.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider.SetIconPadding(Me.txbOptions, CType(resources.GetObject("txbOptions.IconPadding"), Integer))
        Me.txbOptions.ImeMode = CType(resources.GetObject("txbOptions.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txbOptions.Location = CType(resources.GetObject("txbOptions.Location"), System.Drawing.Point)
        Me.txbOptions.MaxLength = CType(resources.GetObject("txbOptions.MaxLength"), Integer)
        Me.txbOptions.Multiline = CType(resources.GetObject("txbOptions.Multiline"), Boolean)
        Me.txbOptions.Name = "txbOptions"
        Me.txbOptions.PasswordChar = CType(resources.GetObject("txbOptions.PasswordChar"), Char)
        Me.txbOptions.RightToLeft = CType(resources.GetObject("txbOptions.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txbOptions.ScrollBars = CType(resources.GetObject("txbOptions.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txbOptions.Size = CType(resources.GetObject("txbOptions.Size"), System.Drawing.Size)
        Me.txbOptions.TabIndex = CType(resources.GetObject("txbOptions.TabIndex"), Integer)
        Me.txbOptions.Text = resources.GetString("txbOptions.Text")
        Me.txbOptions.TextAlign = CType(resources.GetObject("txbOptions.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ToolTip.SetToolTip(Me.txbOptions, resources.GetString("txbOptions.ToolTip"))
        Me.txbOptions.Visible = CType(resources.GetObject("txbOptions.Visible"), Boolean)
        Me.txbOptions.WordWrap = CType(resources.GetObject("txbOptions.WordWrap"), Boolean)
        '
        'lbOptions
        '
        Me.lbOptions.AccessibleDescription = resources.GetString("lbOptions.AccessibleDescription")
        Me.lbOptions.AccessibleName = resources.GetString("lbOptions.AccessibleName")
        Me.lbOptions.Anchor = CType(resources.GetObject("lbOptions.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbOptions.AutoSize = CType(resources.GetObject("lbOptions.AutoSize"), Boolean)
        Me.lbOptions.Dock = CType(resources.GetObject("lbOptions.Dock"), System.Windows.Forms.DockStyle)
        Me.lbOptions.Enabled = CType(resources.GetObject("lbOptions.Enabled"), Boolean)
        Me.ErrorProvider.SetError(Me.lbOptions, resources.GetString("lbOptions.Error"))
        Me.lbOptions.Font = CType(resources.GetObject("lbOptions.Font"), System.Drawing.Font)
        Me.ErrorProvider.SetIconAlignment(Me.lbOptions, CType(resources.GetObject("lbOptions.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider.SetIconPadding(Me.lbOptions, CType(resources.GetObject("lbOptions.IconPadding"), Integer))
        Me.lbOptions.Image = CType(resources.GetObject("lbOptions.Image"), System.Drawing.Image)
        Me.lbOptions.ImageAlign = CType(resources.GetObject("lbOptions.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbOptions.ImageIndex = CType(resources.GetObject("lbOptions.ImageIndex"), Integer)
        Me.lbOptions.ImeMode = CType(resources.GetObject("lbOptions.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbOptions.Location = CType(resources.GetObject("lbOptions.Location"), System.Drawing.Point)
        Me.lbOptions.Name = "lbOptions"
        Me.lbOptions.RightToLeft = CType(resources.GetObject("lbOptions.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbOptions.Size = CType(resources.GetObject("lbOptions.Size"), System.Drawing.Size)
        Me.lbOptions.TabIndex = CType(resources.GetObject("lbOptions.TabIndex"), Integer)
        Me.lbOptions.Text = resources.GetString("lbOptions.Text")
        Me.lbOptions.TextAlign = CType(resources.GetObject("lbOptions.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.lbOptions, resources.GetString("lbOptions.ToolTip"))
        Me.lbOptions.Visible = CType(resources.GetObject("lbOptions.Visible"), Boolean)
        '
        'cmdSetCurrentACTDatabase
        '
        Me.cmdSetCurrentACTDatabase.AccessibleDescription = resources.GetString("cmdSetCurrentACTDatabase.AccessibleDescription")
        Me.cmdSetCurrentACTDatabase.AccessibleName = resources.GetString("cmdSetCurrentACTDatabase.AccessibleName")
        Me.cmdSetCurrentACTDatabase.Anchor = CType(resources.GetObject("cmdSetCurrentACTDatabase.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdSetCurrentACTDatabase.BackgroundImage = CType(resources.GetObject("cmdSetCurrentACTDatabase.BackgroundImage"), System.Drawing.Image)
        Me.cmdSetCurrentACTDatabase.CausesValidation = False
        Me.cmdSetCurrentACTDatabase.Dock = CType(resources.GetObject("cmdSetCurrentACTDatabase.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdSetCurrentACTDatabase.Enabled = CType(resources.GetObject("cmdSetCurrentACTDatabase.Enabled"), Boolean)
        Me.ErrorProvider.SetError(Me.cmdSetCurrentACTDatabase, resources.GetString("cmdSetCurrentACTDatabase.Error"))
        Me.cmdSetCurrentACTDatabase.FlatStyle = CType(resources.GetObject("cmdSetCurrentACTDatabase.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdSetCurrentACTDatabase.Font = CType(resources.GetObject("cmdSetCurrentACTDatabase.Font"), System.Drawing.Font)
        Me.ErrorProvider.SetIconAlignment(Me.cmdSetCurrentACTDatabase, CType(resources.GetObject("cmdSetCurrentACTDatabase.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider.SetIconPadding(Me.cmdSetCurrentACTDatabase, CType(resources.GetObject("cmdSetCurrentACTDatabase.IconPadding"), Integer))
        Me.cmdSetCurrentACTDatabase.Image = CType(resources.GetObject("cmdSetCurrentACTDatabase.Image"), System.Drawing.Image)
        Me.cmdSetCurrentACTDatabase.ImageAlign = CType(resources.GetObject("cmdSetCurrentACTDatabase.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdSetCurrentACTDatabase.ImageIndex = CType(resources.GetObject("cmdSetCurrentACTDatabase.ImageIndex"), Integer)
        Me.cmdSetCurrentACTDatabase.ImeMode = CType(resources.GetObject("cmdSetCurrentACTDatabase.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdSetCurrentACTDatabase.Location = CType(resources.GetObject("cmdSetCurrentACTDatabase.Location"), System.Drawing.Point)
        Me.cmdSetCurrentACTDatabase.Name = "cmdSetCurrentACTDatabase"
        Me.cmdSetCurrentACTDatabase.RightToLeft = CType(resources.GetObject("cmdSetCurrentACTDatabase.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdSetCurrentACTDatabase.Size = CType(resources.GetObject("cmdSetCurrentACTDatabase.Size"), System.Drawing.Size)
        Me.cmdSetCurrentACTDatabase.TabIndex = CType(resources.GetObject("cmdSetCurrentACTDatabase.TabIndex"), Integer)
        Me.cmdSetCurrentACTDatabase.Text = resources.GetString("cmdSetCurrentACTDatabase.Text")
        Me.cmdSetCurrentACTDatabase.TextAlign = CType(resources.GetObject("cmdSetCurrentACTDatabase.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.cmdSetCurrentACTDatabase, resources.GetString("cmdSetCurrentACTDatabase.ToolTip"))
        Me.cmdSetCurrentACTDatabase.Visible = CType(resources.GetObject("cmdSetCurrentACTDatabase.Visible"), Boolean)
        '
        'txbACTDatabaseName
        '
        Me.txbACTDatabaseName.AccessibleDescription = resources.GetString("txbACTDatabaseName.AccessibleDescription")
        Me.txbACTDatabaseName.AccessibleName = resources.GetString("txbACTDatabaseName.AccessibleName")
        Me.txbACTDatabaseName.Anchor = CType(resources.GetObject("txbACTDatabaseName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txbACTDatabaseName.AutoSize = CType(resources.GetObject("txbACTDatabaseName.AutoSize"), Boolean)
        Me.txbACTDatabaseName.BackgroundImage = CType(resources.GetObject("txbACTDatabaseName.BackgroundImage"), System.Drawing.Image)
        Me.txbACTDatabaseName.Dock = CType(resources.GetObject("txbACTDatabaseName.Dock"), System.Windows.Forms.DockStyle)
        Me.txbACTDatabaseName.Enabled = CType(resources.GetObject("txbACTDatabaseName.Enabled"), Boolean)
        Me.ErrorProvider.SetError(Me.txbACTDatabaseName, resources.GetString("txbACTDatabaseName.Error"))
        Me.txbACTDatabaseName.Font = CType(resources.GetObject("txbACTDatabaseName.Font"), System.Drawing.Font)
        Me.ErrorProvider.SetIconAlignment(Me.txbACTDatabaseName, CType(resources.GetObject("txbACTDatabaseName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider.SetIconPadding(Me.txbACTDatabaseName, CType(resources.GetObject("txbACTDatabaseName.IconPadding"), Integer))
        Me.txbACTDatabaseName.ImeMode = CType(resources.GetObject("txbACTDatabaseName.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txbACTDatabaseName.Location = CType(resources.GetObject("txbACTDatabaseName.Location"), System.Drawing.Point)
        Me.txbACTDatabaseName.MaxLength = CType(resources.GetObject("txbACTDatabaseName.MaxLength"), Integer)
        Me.txbACTDatabaseName.Multiline = CType(resources.GetObject("txbACTDatabaseName.Multiline"), Boolean)
        Me.txbACTDatabaseName.Name = "txbACTDatabaseName"
        Me.txbACTDatabaseName.PasswordChar = CType(resources.GetObject("txbACTDatabaseName.PasswordChar"), Char)
        Me.txbACTDatabaseName.RightToLeft = CType(resources.GetObject("txbACTDatabaseName.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txbACTDatabaseName.ScrollBars = CType(resources.GetObject("txbACTDatabaseName.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txbACTDatabaseName.Size = CType(resources.GetObject("txbACTDatabaseName.Size"), System.Drawing.Size)
        Me.txbACTDatabaseName.TabIndex = CType(resources.GetObject("txbACTDatabaseName.TabIndex"), Integer)
        Me.txbACTDatabaseName.Text = resources.GetString("txbACTDatabaseName.Text")
        Me.txbACTDatabaseName.TextAlign = CType(resources.GetObject("txbACTDatabaseName.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ToolTip.SetToolTip(Me.txbACTDatabaseName, resources.GetString("txbACTDatabaseName.ToolTip"))
        Me.txbACTDatabaseName.Visible = CType(resources.GetObject("txbACTDatabaseName.Visible"), Boolean)
        Me.txbACTDatabaseName.WordWrap = CType(resources.GetObject("txbACTDatabaseName.WordWrap"), Boolean)
        '
        'lbACTDatabaseName
        '
        Me.lbACTDatabaseName.AccessibleDescription = resources.GetString("lbACTDatabaseName.AccessibleDescription")
        Me.lbACTDatabaseName.AccessibleName = resources.GetString("lbACTDatabaseName.AccessibleName")
        Me.lbACTDatabaseName.Anchor = CType(resources.GetObject("lbACTDatabaseName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbACTDatabaseName.AutoSize = CType(resources.GetObject("lbACTDatabaseName.AutoSize"), Boolean)
        Me.lbACTDatabaseName.Dock = CType(resources.GetObject("lbACTDatabaseName.Dock"), System.Windows.Forms.DockStyle)
        Me.lbACTDatabaseName.Enabled = CType(resources.GetObject("lbACTDatabaseName.Enabled"), Boolean)
        Me.ErrorProvider.SetError(Me.lbACTDatabaseName, resources.GetString("lbACTDatabaseName.Error"))
        Me.lbACTDatabaseName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbACTDatabaseName.Font = CType(resources.GetObject("lbACTDatabaseName.Font"), System.Drawing.Font)
        Me.ErrorProvider.SetIconAlignment(Me.lbACTDatabaseName, CType(resources.GetObject("lbACTDatabaseName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider.SetIconPadding(Me.lbACTDatabaseName, CType(resources.GetObject("lbACTDatabaseName.IconPadding"), Integer))
        Me.lbACTDatabaseName.Image = CType(resources.GetObject("lbACTDatabaseName.Image"), System.Drawing.Image)
        Me.lbACTDatabaseName.ImageAlign = CType(resources.GetObject("lbACTDatabaseName.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbACTDatabaseName.ImageIndex = CType(resources.GetObject("lbACTDatabaseName.ImageIndex"), Integer)
        Me.lbACTDatabaseName.ImeMode = CType(resources.GetObject("lbACTDatabaseName.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbACTDatabaseName.Location = CType(resources.GetObject("lbACTDatabaseName.Location"), System.Drawing.Point)
        Me.lbACTDatabaseName.Name = "lbACTDatabaseName"
        Me.lbACTDatabaseName.RightToLeft = CType(resources.GetObject("lbACTDatabaseName.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbACTDatabaseName.Size = CType(resources.GetObject("lbACTDatabaseName.Size"), System.Drawing.Size)
        Me.lbACTDatabaseName.TabIndex = CType(resources.GetObject("lbACTDatabaseName.TabIndex"), Integer)
        Me.lbACTDatabaseName.Text = resources.GetString("lbACTDatabaseName.Text")
        Me.lbACTDatabaseName.TextAlign = CType(resources.GetObject("lbACTDatabaseName.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.lbACTDatabaseName, resources.GetString("lbACTDatabaseName.ToolTip"))
        Me.lbACTDatabaseName.Visible = CType(resources.GetObject("lbACTDatabaseName.Visible"), Boolean)
        '
        'txbACTServerName
        '
        Me.txbACTServerName.AccessibleDescription = resources.GetString("txbACTServerName.AccessibleDescription")
        Me.txbACTServerName.AccessibleName = resources.GetString("txbACTServerName.AccessibleName")
        Me.txbACTServerName.Anchor = CType(resources.GetObject("txbACTServerName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txbACTServerName.AutoSize = CType(resources.GetObject("txbACTServerName.AutoSize"), Boolean)
        Me.txbACTServerName.BackgroundImage = CType(resources.GetObject("txbACTServerName.BackgroundImage"), System.Drawing.Image)
        Me.txbACTServerName.Dock = CType(resources.GetObject("txbACTServerName.Dock"), System.Windows.Forms.DockStyle)
        Me.txbACTServerName.Enabled = CType(resources.GetObject("txbACTServerName.Enabled"), Boolean)
        Me.ErrorProvider.SetError(Me.txbACTServerName, resources.GetString("txbACTServerName.Error"))
        Me.txbACTServerName.Font = CType(resources.GetObject("txbACTServerName.Font"), System.Drawing.Font)
        Me.ErrorProvider.SetIconAlignment(Me.txbACTServerName, CType(resources.GetObject("txbACTServerName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider.SetIconPadding(Me.txbACTServerName, CType(resources.GetObject("txbACTServerName.IconPadding"), Integer))
        Me.txbACTServerName.ImeMode = CType(resources.GetObject("txbACTServerName.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txbACTServerName.Location = CType(resources.GetObject("txbACTServerName.Location"), System.Drawing.Point)
        Me.txbACTServerName.MaxLength = CType(resources.GetObject("txbACTServerName.MaxLength"), Integer)
        Me.txbACTServerName.Multiline = CType(resources.GetObject("txbACTServerName.Multiline"), Boolean)
        Me.txbACTServerName.Name = "txbACTServerName"
        Me.txbACTServerName.PasswordChar = CType(resources.GetObject("txbACTServerName.PasswordChar"), Char)
        Me.txbACTServerName.RightToLeft = CType(resources.GetObject("txbACTServerName.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txbACTServerName.ScrollBars = CType(resources.GetObject("txbACTServerName.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txbACTServerName.Size = CType(resources.GetObject("txbACTServerName.Size"), System.Drawing.Size)
        Me.txbACTServerName.TabIndex = CType(resources.GetObject("txbACTServerName.TabIndex"), Integer)
        Me.txbACTServerName.Text = resources.GetString("txbACTServerName.Text")
        Me.txbACTServerName.TextAlign = CType(resources.GetObject("txbACTServerName.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ToolTip.SetToolTip(Me.txbACTServerName, resources.GetString("txbACTServerName.ToolTip"))
        Me.txbACTServerName.Visible = CType(resources.GetObject("txbACTServerName.Visible"), Boolean)
        Me.txbACTServerName.WordWrap = CType(resources.GetObject("txbACTServerName.WordWrap"), Boolean)
        '
        'lbACTServerName
        '
        Me.lbACTServerName.AccessibleDescription = resources.GetString("lbACTServerName.AccessibleDescription")
        Me.lbACTServerName.AccessibleName = resources.GetString("lbACTServerName.AccessibleName")
        Me.lbACTServerName.Anchor = CType(resources.GetObject("lbACTServerName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbACTServerName.AutoSize = CType(resources.GetObject("lbACTServerName.AutoSize"), Boolean)
        Me.lbACTServerName.Dock = CType(resources.GetObject("lbACTServerName.Dock"), System.Windows.Forms.DockStyle)
        Me.lbACTServerName.Enabled = CType(resources.GetObject("lbACTServerName.Enabled"), Boolean)
        Me.ErrorProvider.SetError(Me.lbACTServerName, resources.GetString("lbACTServerName.Error"))
        Me.lbACTServerName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbACTServerName.Font = CType(resources.GetObject("lbACTServerName.Font"), System.Drawing.Font)
        Me.ErrorProvider.SetIconAlignment(Me.lbACTServerName, CType(resources.GetObject("lbACTServerName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider.SetIconPadding(Me.lbACTServerName, CType(resources.GetObject("lbACTServerName.IconPadding"), Integer))
        Me.lbACTServerName.Image = CType(resources.GetObject("lbACTServerName.Image"), System.Drawing.Image)
        Me.lbACTServerName.ImageAlign = CType(resources.GetObject("lbACTServerName.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbACTServerName.ImageIndex = CType(resources.GetObject("lbACTServerName.ImageIndex"), Integer)
        Me.lbACTServerName.ImeMode = CType(resources.GetObject("lbACTServerName.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbACTServerName.Location = CType(resources.GetObject("lbACTServerName.Location"), System.Drawing.Point)
        Me.lbACTServerName.Name = "lbACTServerName"
        Me.lbACTServerName.RightToLeft = CType(resources.GetObject("lbACTServerName.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbACTServerName.Size = CType(resources.GetObject("lbACTServerName.Size"), System.Drawing.Size)
        Me.lbACTServerName.TabIndex = CType(resources.GetObject("lbACTServerName.TabIndex"), Integer)
        Me.lbACTServerName.Text = resources.GetString("lbACTServerName.Text")
        Me.lbACTServerName.TextAlign = CType(resources.GetObject("lbACTServerName.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.lbACTServerName, resources.GetString("lbACTServerName.ToolTip"))
        Me.lbACTServerName.Visible = CType(resources.GetObject("lbACTServerName.Visible"), Boolean)
        '
        'cmdOK
        '
        Me.cmdOK.AccessibleDescription = resources.GetString("cmdOK.AccessibleDescription")
        Me.cmdOK.AccessibleName = resources.GetString("cmdOK.AccessibleName")
        Me.cmdOK.Anchor = CType(resources.GetObject("cmdOK.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackgroundImage = CType(resources.GetObject("cmdOK.BackgroundImage"), System.Drawing.Image)
        Me.cmdOK.CausesValidation = False
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Dock = CType(resources.GetObject("cmdOK.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdOK.Enabled = CType(resources.GetObject("cmdOK.Enabled"), Boolean)
        Me.ErrorProvider.SetError(Me.cmdOK, resources.GetString("cmdOK.Error"))
        Me.cmdOK.FlatStyle = CType(resources.GetObject("cmdOK.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdOK.Font = CType(resources.GetObject("cmdOK.Font"), System.Drawing.Font)
        Me.ErrorProvider.SetIconAlignment(Me.cmdOK, CType(resources.GetObject("cmdOK.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider.SetIconPadding(Me.cmdOK, CType(resources.GetObject("cmdOK.IconPadding"), Integer))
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
        Me.ToolTip.SetToolTip(Me.cmdOK, resources.GetString("cmdOK.ToolTip"))
        Me.cmdOK.Visible = CType(resources.GetObject("cmdOK.Visible"), Boolean)
        '
        'cmdCancel
        '
        Me.cmdCancel.AccessibleDescription = resources.GetString("cmdCancel.AccessibleDescription")
        Me.cmdCancel.AccessibleName = resources.GetString("cmdCancel.AccessibleName")
        Me.cmdCancel.Anchor = CType(resources.GetObject("cmdCancel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
        Me.cmdCancel.CausesValidation = False
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = CType(resources.GetObject("cmdCancel.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdCancel.Enabled = CType(resources.GetObject("cmdCancel.Enabled"), Boolean)
        Me.ErrorProvider.SetError(Me.cmdCancel, resources.GetString("cmdCancel.Error"))
        Me.cmdCancel.FlatStyle = CType(resources.GetObject("cmdCancel.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdCancel.Font = CType(resources.GetObject("cmdCancel.Font"), System.Drawing.Font)
        Me.ErrorProvider.SetIconAlignment(Me.cmdCancel, CType(resources.GetObject("cmdCancel.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider.SetIconPadding(Me.cmdCancel, CType(resources.GetObject("cmdCancel.IconPadding"), Integer))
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
        Me.ToolTip.SetToolTip(Me.cmdCancel, resources.GetString("cmdCancel.ToolTip"))
        Me.cmdCancel.Visible = CType(resources.GetObject("cmdCancel.Visible"), Boolean)
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        Me.ErrorProvider.Icon = CType(resources.GetObject("ErrorProvider.Icon"), System.Drawing.Icon)
        '
        'FormDataSource
        '
        Me.AcceptButton = Me.cmdOK
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "FormDataSource"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTip.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSetCurrentACTDatabase As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents txbACTDatabaseName As System.Windows.Forms.TextBox
    Friend WithEvents lbACTDatabaseName As System.Windows.Forms.Label
    Friend WithEvents txbACTServerName As System.Windows.Forms.TextBox
    Friend WithEvents lbACTServerName As System.Windows.Forms.Label
    Friend WithEvents txbOptions As TextBox
    Friend WithEvents lbOptionRemark As Label
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents lbOptions As Label
#End Region

End Class

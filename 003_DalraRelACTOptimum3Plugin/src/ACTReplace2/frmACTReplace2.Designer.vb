Namespace ACTReplace2
Partial Public Class frmACTReplace2
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents picBanner As System.Windows.Forms.PictureBox
    Friend WithEvents gbErsetzen As System.Windows.Forms.GroupBox
    Friend WithEvents lblSuche As System.Windows.Forms.Label
    Friend WithEvents lblErsetzen As System.Windows.Forms.Label
    Friend WithEvents cbSuchen As System.Windows.Forms.ComboBox
    Friend WithEvents cbErsetzen As System.Windows.Forms.ComboBox
    Friend WithEvents gbProgress As System.Windows.Forms.GroupBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents ilBanner As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ilIcons As System.Windows.Forms.ImageList
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents gbOptionen As System.Windows.Forms.GroupBox
    Friend WithEvents chkCaseSensitiv As System.Windows.Forms.CheckBox
    Friend WithEvents gbField As System.Windows.Forms.GroupBox
    Friend WithEvents cbField As System.Windows.Forms.ComboBox
    Friend WithEvents lblIcon As System.Windows.Forms.Label
    Friend WithEvents lblHeadline As System.Windows.Forms.Label
    Friend WithEvents cmdErsetzen As System.Windows.Forms.Button
    Friend WithEvents gbSuchbereich As System.Windows.Forms.GroupBox
    Friend WithEvents chkSeparator As System.Windows.Forms.CheckBox
    Friend WithEvents txtSeparator As System.Windows.Forms.TextBox
    Friend WithEvents lblAktuellesSeparator As System.Windows.Forms.Label
    Friend WithEvents cmdSchliessen As System.Windows.Forms.Button
    Friend WithEvents optCompleteList As System.Windows.Forms.RadioButton
    Friend WithEvents optCurrentList As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmACTReplace2))
        Me.picBanner = New System.Windows.Forms.PictureBox
        Me.gbErsetzen = New System.Windows.Forms.GroupBox
        Me.cbErsetzen = New System.Windows.Forms.ComboBox
        Me.cbSuchen = New System.Windows.Forms.ComboBox
        Me.lblErsetzen = New System.Windows.Forms.Label
        Me.lblSuche = New System.Windows.Forms.Label
        Me.cmdErsetzen = New System.Windows.Forms.Button
        Me.gbProgress = New System.Windows.Forms.GroupBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.ilIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.ilBanner = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.gbOptionen = New System.Windows.Forms.GroupBox
        Me.txtSeparator = New System.Windows.Forms.TextBox
        Me.chkCaseSensitiv = New System.Windows.Forms.CheckBox
        Me.lblAktuellesSeparator = New System.Windows.Forms.Label
        Me.chkSeparator = New System.Windows.Forms.CheckBox
        Me.gbField = New System.Windows.Forms.GroupBox
        Me.cbField = New System.Windows.Forms.ComboBox
        Me.lblIcon = New System.Windows.Forms.Label
        Me.lblHeadline = New System.Windows.Forms.Label
        Me.gbSuchbereich = New System.Windows.Forms.GroupBox
        Me.optCompleteList = New System.Windows.Forms.RadioButton
        Me.optCurrentList = New System.Windows.Forms.RadioButton
        Me.cmdSchliessen = New System.Windows.Forms.Button
        Me.gbErsetzen.SuspendLayout()
        Me.gbProgress.SuspendLayout()
        Me.gbOptionen.SuspendLayout()
        Me.gbField.SuspendLayout()
        Me.gbSuchbereich.SuspendLayout()
        Me.SuspendLayout()
        '
        'picBanner
        '
        Me.picBanner.AccessibleDescription = resources.GetString("picBanner.AccessibleDescription")
        Me.picBanner.AccessibleName = resources.GetString("picBanner.AccessibleName")
        Me.picBanner.Anchor = CType(resources.GetObject("picBanner.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.picBanner.BackgroundImage = CType(resources.GetObject("picBanner.BackgroundImage"), System.Drawing.Image)
        Me.picBanner.Dock = CType(resources.GetObject("picBanner.Dock"), System.Windows.Forms.DockStyle)
        Me.picBanner.Enabled = CType(resources.GetObject("picBanner.Enabled"), Boolean)
        Me.picBanner.Font = CType(resources.GetObject("picBanner.Font"), System.Drawing.Font)
        Me.picBanner.Image = CType(resources.GetObject("picBanner.Image"), System.Drawing.Image)
        Me.picBanner.ImeMode = CType(resources.GetObject("picBanner.ImeMode"), System.Windows.Forms.ImeMode)
        Me.picBanner.Location = CType(resources.GetObject("picBanner.Location"), System.Drawing.Point)
        Me.picBanner.Name = "picBanner"
        Me.picBanner.RightToLeft = CType(resources.GetObject("picBanner.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.picBanner.Size = CType(resources.GetObject("picBanner.Size"), System.Drawing.Size)
        Me.picBanner.SizeMode = CType(resources.GetObject("picBanner.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.picBanner.TabIndex = CType(resources.GetObject("picBanner.TabIndex"), Integer)
        Me.picBanner.TabStop = False
        Me.picBanner.Text = resources.GetString("picBanner.Text")
        Me.ToolTip.SetToolTip(Me.picBanner, resources.GetString("picBanner.ToolTip"))
        Me.picBanner.Visible = CType(resources.GetObject("picBanner.Visible"), Boolean)
        '
        'gbErsetzen
        '
        Me.gbErsetzen.AccessibleDescription = resources.GetString("gbErsetzen.AccessibleDescription")
        Me.gbErsetzen.AccessibleName = resources.GetString("gbErsetzen.AccessibleName")
        Me.gbErsetzen.Anchor = CType(resources.GetObject("gbErsetzen.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.gbErsetzen.BackgroundImage = CType(resources.GetObject("gbErsetzen.BackgroundImage"), System.Drawing.Image)
        Me.gbErsetzen.Controls.Add(Me.cbErsetzen)
        Me.gbErsetzen.Controls.Add(Me.cbSuchen)
        Me.gbErsetzen.Controls.Add(Me.lblErsetzen)
        Me.gbErsetzen.Controls.Add(Me.lblSuche)
        Me.gbErsetzen.Dock = CType(resources.GetObject("gbErsetzen.Dock"), System.Windows.Forms.DockStyle)
        Me.gbErsetzen.Enabled = CType(resources.GetObject("gbErsetzen.Enabled"), Boolean)
        Me.gbErsetzen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbErsetzen.Font = CType(resources.GetObject("gbErsetzen.Font"), System.Drawing.Font)
        Me.gbErsetzen.ImeMode = CType(resources.GetObject("gbErsetzen.ImeMode"), System.Windows.Forms.ImeMode)
        Me.gbErsetzen.Location = CType(resources.GetObject("gbErsetzen.Location"), System.Drawing.Point)
        Me.gbErsetzen.Name = "gbErsetzen"
        Me.gbErsetzen.RightToLeft = CType(resources.GetObject("gbErsetzen.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.gbErsetzen.Size = CType(resources.GetObject("gbErsetzen.Size"), System.Drawing.Size)
        Me.gbErsetzen.TabIndex = CType(resources.GetObject("gbErsetzen.TabIndex"), Integer)
        Me.gbErsetzen.TabStop = False
        Me.gbErsetzen.Text = resources.GetString("gbErsetzen.Text")
        Me.ToolTip.SetToolTip(Me.gbErsetzen, resources.GetString("gbErsetzen.ToolTip"))
        Me.gbErsetzen.Visible = CType(resources.GetObject("gbErsetzen.Visible"), Boolean)
        '
        'cbErsetzen
        '
        Me.cbErsetzen.AccessibleDescription = resources.GetString("cbErsetzen.AccessibleDescription")
        Me.cbErsetzen.AccessibleName = resources.GetString("cbErsetzen.AccessibleName")
        Me.cbErsetzen.Anchor = CType(resources.GetObject("cbErsetzen.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cbErsetzen.BackgroundImage = CType(resources.GetObject("cbErsetzen.BackgroundImage"), System.Drawing.Image)
        Me.cbErsetzen.Dock = CType(resources.GetObject("cbErsetzen.Dock"), System.Windows.Forms.DockStyle)
        Me.cbErsetzen.Enabled = CType(resources.GetObject("cbErsetzen.Enabled"), Boolean)
        Me.cbErsetzen.Font = CType(resources.GetObject("cbErsetzen.Font"), System.Drawing.Font)
        Me.cbErsetzen.ImeMode = CType(resources.GetObject("cbErsetzen.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cbErsetzen.IntegralHeight = CType(resources.GetObject("cbErsetzen.IntegralHeight"), Boolean)
        Me.cbErsetzen.ItemHeight = CType(resources.GetObject("cbErsetzen.ItemHeight"), Integer)
        Me.cbErsetzen.Location = CType(resources.GetObject("cbErsetzen.Location"), System.Drawing.Point)
        Me.cbErsetzen.MaxDropDownItems = CType(resources.GetObject("cbErsetzen.MaxDropDownItems"), Integer)
        Me.cbErsetzen.MaxLength = CType(resources.GetObject("cbErsetzen.MaxLength"), Integer)
        Me.cbErsetzen.Name = "cbErsetzen"
        Me.cbErsetzen.RightToLeft = CType(resources.GetObject("cbErsetzen.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cbErsetzen.Size = CType(resources.GetObject("cbErsetzen.Size"), System.Drawing.Size)
        Me.cbErsetzen.TabIndex = CType(resources.GetObject("cbErsetzen.TabIndex"), Integer)
        Me.cbErsetzen.Text = resources.GetString("cbErsetzen.Text")
        Me.ToolTip.SetToolTip(Me.cbErsetzen, resources.GetString("cbErsetzen.ToolTip"))
        Me.cbErsetzen.Visible = CType(resources.GetObject("cbErsetzen.Visible"), Boolean)
        '
        'cbSuchen
        '
        Me.cbSuchen.AccessibleDescription = resources.GetString("cbSuchen.AccessibleDescription")
        Me.cbSuchen.AccessibleName = resources.GetString("cbSuchen.AccessibleName")
        Me.cbSuchen.Anchor = CType(resources.GetObject("cbSuchen.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cbSuchen.BackgroundImage = CType(resources.GetObject("cbSuchen.BackgroundImage"), System.Drawing.Image)
        Me.cbSuchen.Dock = CType(resources.GetObject("cbSuchen.Dock"), System.Windows.Forms.DockStyle)
        Me.cbSuchen.Enabled = CType(resources.GetObject("cbSuchen.Enabled"), Boolean)
        Me.cbSuchen.Font = CType(resources.GetObject("cbSuchen.Font"), System.Drawing.Font)
        Me.cbSuchen.ImeMode = CType(resources.GetObject("cbSuchen.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cbSuchen.IntegralHeight = CType(resources.GetObject("cbSuchen.IntegralHeight"), Boolean)
        Me.cbSuchen.ItemHeight = CType(resources.GetObject("cbSuchen.ItemHeight"), Integer)
        Me.cbSuchen.Location = CType(resources.GetObject("cbSuchen.Location"), System.Drawing.Point)
        Me.cbSuchen.MaxDropDownItems = CType(resources.GetObject("cbSuchen.MaxDropDownItems"), Integer)
        Me.cbSuchen.MaxLength = CType(resources.GetObject("cbSuchen.MaxLength"), Integer)
        Me.cbSuchen.Name = "cbSuchen"
        Me.cbSuchen.RightToLeft = CType(resources.GetObject("cbSuchen.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cbSuchen.Size = CType(resources.GetObject("cbSuchen.Size"), System.Drawing.Size)
        Me.cbSuchen.TabIndex = CType(resources.GetObject("cbSuchen.TabIndex"), Integer)
        Me.cbSuchen.Text = resources.GetString("cbSuchen.Text")
        Me.ToolTip.SetToolTip(Me.cbSuchen, resources.GetString("cbSuchen.ToolTip"))
        Me.cbSuchen.Visible = CType(resources.GetObject("cbSuchen.Visible"), Boolean)
        '
        'lblErsetzen
        '
        Me.lblErsetzen.AccessibleDescription = resources.GetString("lblErsetzen.AccessibleDescription")
        Me.lblErsetzen.AccessibleName = resources.GetString("lblErsetzen.AccessibleName")
        Me.lblErsetzen.Anchor = CType(resources.GetObject("lblErsetzen.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblErsetzen.AutoSize = CType(resources.GetObject("lblErsetzen.AutoSize"), Boolean)
        Me.lblErsetzen.Dock = CType(resources.GetObject("lblErsetzen.Dock"), System.Windows.Forms.DockStyle)
        Me.lblErsetzen.Enabled = CType(resources.GetObject("lblErsetzen.Enabled"), Boolean)
        Me.lblErsetzen.Font = CType(resources.GetObject("lblErsetzen.Font"), System.Drawing.Font)
        Me.lblErsetzen.Image = CType(resources.GetObject("lblErsetzen.Image"), System.Drawing.Image)
        Me.lblErsetzen.ImageAlign = CType(resources.GetObject("lblErsetzen.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblErsetzen.ImageIndex = CType(resources.GetObject("lblErsetzen.ImageIndex"), Integer)
        Me.lblErsetzen.ImeMode = CType(resources.GetObject("lblErsetzen.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblErsetzen.Location = CType(resources.GetObject("lblErsetzen.Location"), System.Drawing.Point)
        Me.lblErsetzen.Name = "lblErsetzen"
        Me.lblErsetzen.RightToLeft = CType(resources.GetObject("lblErsetzen.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblErsetzen.Size = CType(resources.GetObject("lblErsetzen.Size"), System.Drawing.Size)
        Me.lblErsetzen.TabIndex = CType(resources.GetObject("lblErsetzen.TabIndex"), Integer)
        Me.lblErsetzen.Text = resources.GetString("lblErsetzen.Text")
        Me.lblErsetzen.TextAlign = CType(resources.GetObject("lblErsetzen.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.lblErsetzen, resources.GetString("lblErsetzen.ToolTip"))
        Me.lblErsetzen.Visible = CType(resources.GetObject("lblErsetzen.Visible"), Boolean)
        '
        'lblSuche
        '
        Me.lblSuche.AccessibleDescription = resources.GetString("lblSuche.AccessibleDescription")
        Me.lblSuche.AccessibleName = resources.GetString("lblSuche.AccessibleName")
        Me.lblSuche.Anchor = CType(resources.GetObject("lblSuche.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblSuche.AutoSize = CType(resources.GetObject("lblSuche.AutoSize"), Boolean)
        Me.lblSuche.Dock = CType(resources.GetObject("lblSuche.Dock"), System.Windows.Forms.DockStyle)
        Me.lblSuche.Enabled = CType(resources.GetObject("lblSuche.Enabled"), Boolean)
        Me.lblSuche.Font = CType(resources.GetObject("lblSuche.Font"), System.Drawing.Font)
        Me.lblSuche.Image = CType(resources.GetObject("lblSuche.Image"), System.Drawing.Image)
        Me.lblSuche.ImageAlign = CType(resources.GetObject("lblSuche.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblSuche.ImageIndex = CType(resources.GetObject("lblSuche.ImageIndex"), Integer)
        Me.lblSuche.ImeMode = CType(resources.GetObject("lblSuche.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblSuche.Location = CType(resources.GetObject("lblSuche.Location"), System.Drawing.Point)
        Me.lblSuche.Name = "lblSuche"
        Me.lblSuche.RightToLeft = CType(resources.GetObject("lblSuche.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblSuche.Size = CType(resources.GetObject("lblSuche.Size"), System.Drawing.Size)
        Me.lblSuche.TabIndex = CType(resources.GetObject("lblSuche.TabIndex"), Integer)
        Me.lblSuche.Text = resources.GetString("lblSuche.Text")
        Me.lblSuche.TextAlign = CType(resources.GetObject("lblSuche.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.lblSuche, resources.GetString("lblSuche.ToolTip"))
        Me.lblSuche.Visible = CType(resources.GetObject("lblSuche.Visible"), Boolean)
        '
        'cmdErsetzen
        '
        Me.cmdErsetzen.AccessibleDescription = resources.GetString("cmdErsetzen.AccessibleDescription")
        Me.cmdErsetzen.AccessibleName = resources.GetString("cmdErsetzen.AccessibleName")
        Me.cmdErsetzen.Anchor = CType(resources.GetObject("cmdErsetzen.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdErsetzen.BackgroundImage = CType(resources.GetObject("cmdErsetzen.BackgroundImage"), System.Drawing.Image)
        Me.cmdErsetzen.Dock = CType(resources.GetObject("cmdErsetzen.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdErsetzen.Enabled = CType(resources.GetObject("cmdErsetzen.Enabled"), Boolean)
        Me.cmdErsetzen.FlatStyle = CType(resources.GetObject("cmdErsetzen.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdErsetzen.Font = CType(resources.GetObject("cmdErsetzen.Font"), System.Drawing.Font)
        Me.cmdErsetzen.Image = CType(resources.GetObject("cmdErsetzen.Image"), System.Drawing.Image)
        Me.cmdErsetzen.ImageAlign = CType(resources.GetObject("cmdErsetzen.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdErsetzen.ImageIndex = CType(resources.GetObject("cmdErsetzen.ImageIndex"), Integer)
        Me.cmdErsetzen.ImeMode = CType(resources.GetObject("cmdErsetzen.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdErsetzen.Location = CType(resources.GetObject("cmdErsetzen.Location"), System.Drawing.Point)
        Me.cmdErsetzen.Name = "cmdErsetzen"
        Me.cmdErsetzen.RightToLeft = CType(resources.GetObject("cmdErsetzen.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdErsetzen.Size = CType(resources.GetObject("cmdErsetzen.Size"), System.Drawing.Size)
        Me.cmdErsetzen.TabIndex = CType(resources.GetObject("cmdErsetzen.TabIndex"), Integer)
        Me.cmdErsetzen.Text = resources.GetString("cmdErsetzen.Text")
        Me.cmdErsetzen.TextAlign = CType(resources.GetObject("cmdErsetzen.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.cmdErsetzen, resources.GetString("cmdErsetzen.ToolTip"))
        Me.cmdErsetzen.Visible = CType(resources.GetObject("cmdErsetzen.Visible"), Boolean)
        '
        'gbProgress
        '
        Me.gbProgress.AccessibleDescription = resources.GetString("gbProgress.AccessibleDescription")
        Me.gbProgress.AccessibleName = resources.GetString("gbProgress.AccessibleName")
        Me.gbProgress.Anchor = CType(resources.GetObject("gbProgress.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.gbProgress.BackgroundImage = CType(resources.GetObject("gbProgress.BackgroundImage"), System.Drawing.Image)
        Me.gbProgress.Controls.Add(Me.lblStatus)
        Me.gbProgress.Controls.Add(Me.ProgressBar)
        Me.gbProgress.Dock = CType(resources.GetObject("gbProgress.Dock"), System.Windows.Forms.DockStyle)
        Me.gbProgress.Enabled = CType(resources.GetObject("gbProgress.Enabled"), Boolean)
        Me.gbProgress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbProgress.Font = CType(resources.GetObject("gbProgress.Font"), System.Drawing.Font)
        Me.gbProgress.ImeMode = CType(resources.GetObject("gbProgress.ImeMode"), System.Windows.Forms.ImeMode)
        Me.gbProgress.Location = CType(resources.GetObject("gbProgress.Location"), System.Drawing.Point)
        Me.gbProgress.Name = "gbProgress"
        Me.gbProgress.RightToLeft = CType(resources.GetObject("gbProgress.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.gbProgress.Size = CType(resources.GetObject("gbProgress.Size"), System.Drawing.Size)
        Me.gbProgress.TabIndex = CType(resources.GetObject("gbProgress.TabIndex"), Integer)
        Me.gbProgress.TabStop = False
        Me.gbProgress.Text = resources.GetString("gbProgress.Text")
        Me.ToolTip.SetToolTip(Me.gbProgress, resources.GetString("gbProgress.ToolTip"))
        Me.gbProgress.Visible = CType(resources.GetObject("gbProgress.Visible"), Boolean)
        '
        'lblStatus
        '
        Me.lblStatus.AccessibleDescription = resources.GetString("lblStatus.AccessibleDescription")
        Me.lblStatus.AccessibleName = resources.GetString("lblStatus.AccessibleName")
        Me.lblStatus.Anchor = CType(resources.GetObject("lblStatus.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = CType(resources.GetObject("lblStatus.AutoSize"), Boolean)
        Me.lblStatus.Dock = CType(resources.GetObject("lblStatus.Dock"), System.Windows.Forms.DockStyle)
        Me.lblStatus.Enabled = CType(resources.GetObject("lblStatus.Enabled"), Boolean)
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatus.Font = CType(resources.GetObject("lblStatus.Font"), System.Drawing.Font)
        Me.lblStatus.Image = CType(resources.GetObject("lblStatus.Image"), System.Drawing.Image)
        Me.lblStatus.ImageAlign = CType(resources.GetObject("lblStatus.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblStatus.ImageIndex = CType(resources.GetObject("lblStatus.ImageIndex"), Integer)
        Me.lblStatus.ImeMode = CType(resources.GetObject("lblStatus.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblStatus.Location = CType(resources.GetObject("lblStatus.Location"), System.Drawing.Point)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = CType(resources.GetObject("lblStatus.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblStatus.Size = CType(resources.GetObject("lblStatus.Size"), System.Drawing.Size)
        Me.lblStatus.TabIndex = CType(resources.GetObject("lblStatus.TabIndex"), Integer)
        Me.lblStatus.Text = resources.GetString("lblStatus.Text")
        Me.lblStatus.TextAlign = CType(resources.GetObject("lblStatus.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.lblStatus, resources.GetString("lblStatus.ToolTip"))
        Me.lblStatus.Visible = CType(resources.GetObject("lblStatus.Visible"), Boolean)
        '
        'ProgressBar
        '
        Me.ProgressBar.AccessibleDescription = resources.GetString("ProgressBar.AccessibleDescription")
        Me.ProgressBar.AccessibleName = resources.GetString("ProgressBar.AccessibleName")
        Me.ProgressBar.Anchor = CType(resources.GetObject("ProgressBar.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.BackgroundImage = CType(resources.GetObject("ProgressBar.BackgroundImage"), System.Drawing.Image)
        Me.ProgressBar.Dock = CType(resources.GetObject("ProgressBar.Dock"), System.Windows.Forms.DockStyle)
        Me.ProgressBar.Enabled = CType(resources.GetObject("ProgressBar.Enabled"), Boolean)
        Me.ProgressBar.Font = CType(resources.GetObject("ProgressBar.Font"), System.Drawing.Font)
        Me.ProgressBar.ImeMode = CType(resources.GetObject("ProgressBar.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ProgressBar.Location = CType(resources.GetObject("ProgressBar.Location"), System.Drawing.Point)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.RightToLeft = CType(resources.GetObject("ProgressBar.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ProgressBar.Size = CType(resources.GetObject("ProgressBar.Size"), System.Drawing.Size)
        Me.ProgressBar.TabIndex = CType(resources.GetObject("ProgressBar.TabIndex"), Integer)
        Me.ProgressBar.Text = resources.GetString("ProgressBar.Text")
        Me.ToolTip.SetToolTip(Me.ProgressBar, resources.GetString("ProgressBar.ToolTip"))
        Me.ProgressBar.Visible = CType(resources.GetObject("ProgressBar.Visible"), Boolean)
        '
        'ilIcons
        '
        Me.ilIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilIcons.ImageSize = CType(resources.GetObject("ilIcons.ImageSize"), System.Drawing.Size)
        Me.ilIcons.ImageStream = CType(resources.GetObject("ilIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'ilBanner
        '
        Me.ilBanner.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilBanner.ImageSize = CType(resources.GetObject("ilBanner.ImageSize"), System.Drawing.Size)
        Me.ilBanner.ImageStream = CType(resources.GetObject("ilBanner.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilBanner.TransparentColor = System.Drawing.Color.Transparent
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.AccessibleDescription = resources.GetString("cmdAbbrechen.AccessibleDescription")
        Me.cmdAbbrechen.AccessibleName = resources.GetString("cmdAbbrechen.AccessibleName")
        Me.cmdAbbrechen.Anchor = CType(resources.GetObject("cmdAbbrechen.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdAbbrechen.BackgroundImage = CType(resources.GetObject("cmdAbbrechen.BackgroundImage"), System.Drawing.Image)
        Me.cmdAbbrechen.Dock = CType(resources.GetObject("cmdAbbrechen.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdAbbrechen.Enabled = CType(resources.GetObject("cmdAbbrechen.Enabled"), Boolean)
        Me.cmdAbbrechen.FlatStyle = CType(resources.GetObject("cmdAbbrechen.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdAbbrechen.Font = CType(resources.GetObject("cmdAbbrechen.Font"), System.Drawing.Font)
        Me.cmdAbbrechen.Image = CType(resources.GetObject("cmdAbbrechen.Image"), System.Drawing.Image)
        Me.cmdAbbrechen.ImageAlign = CType(resources.GetObject("cmdAbbrechen.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdAbbrechen.ImageIndex = CType(resources.GetObject("cmdAbbrechen.ImageIndex"), Integer)
        Me.cmdAbbrechen.ImeMode = CType(resources.GetObject("cmdAbbrechen.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdAbbrechen.Location = CType(resources.GetObject("cmdAbbrechen.Location"), System.Drawing.Point)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = CType(resources.GetObject("cmdAbbrechen.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdAbbrechen.Size = CType(resources.GetObject("cmdAbbrechen.Size"), System.Drawing.Size)
        Me.cmdAbbrechen.TabIndex = CType(resources.GetObject("cmdAbbrechen.TabIndex"), Integer)
        Me.cmdAbbrechen.Text = resources.GetString("cmdAbbrechen.Text")
        Me.cmdAbbrechen.TextAlign = CType(resources.GetObject("cmdAbbrechen.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.cmdAbbrechen, resources.GetString("cmdAbbrechen.ToolTip"))
        Me.cmdAbbrechen.Visible = CType(resources.GetObject("cmdAbbrechen.Visible"), Boolean)
        '
        'gbOptionen
        '
        Me.gbOptionen.AccessibleDescription = resources.GetString("gbOptionen.AccessibleDescription")
        Me.gbOptionen.AccessibleName = resources.GetString("gbOptionen.AccessibleName")
        Me.gbOptionen.Anchor = CType(resources.GetObject("gbOptionen.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.gbOptionen.BackgroundImage = CType(resources.GetObject("gbOptionen.BackgroundImage"), System.Drawing.Image)
        Me.gbOptionen.Controls.Add(Me.txtSeparator)
        Me.gbOptionen.Controls.Add(Me.chkCaseSensitiv)
        Me.gbOptionen.Controls.Add(Me.lblAktuellesSeparator)
        Me.gbOptionen.Controls.Add(Me.chkSeparator)
        Me.gbOptionen.Dock = CType(resources.GetObject("gbOptionen.Dock"), System.Windows.Forms.DockStyle)
        Me.gbOptionen.Enabled = CType(resources.GetObject("gbOptionen.Enabled"), Boolean)
        Me.gbOptionen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbOptionen.Font = CType(resources.GetObject("gbOptionen.Font"), System.Drawing.Font)
        Me.gbOptionen.ImeMode = CType(resources.GetObject("gbOptionen.ImeMode"), System.Windows.Forms.ImeMode)
        Me.gbOptionen.Location = CType(resources.GetObject("gbOptionen.Location"), System.Drawing.Point)
        Me.gbOptionen.Name = "gbOptionen"
        Me.gbOptionen.RightToLeft = CType(resources.GetObject("gbOptionen.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.gbOptionen.Size = CType(resources.GetObject("gbOptionen.Size"), System.Drawing.Size)
        Me.gbOptionen.TabIndex = CType(resources.GetObject("gbOptionen.TabIndex"), Integer)
        Me.gbOptionen.TabStop = False
        Me.gbOptionen.Text = resources.GetString("gbOptionen.Text")
        Me.ToolTip.SetToolTip(Me.gbOptionen, resources.GetString("gbOptionen.ToolTip"))
        Me.gbOptionen.Visible = CType(resources.GetObject("gbOptionen.Visible"), Boolean)
        '
        'txtSeparator
        '
        Me.txtSeparator.AccessibleDescription = resources.GetString("txtSeparator.AccessibleDescription")
        Me.txtSeparator.AccessibleName = resources.GetString("txtSeparator.AccessibleName")
        Me.txtSeparator.Anchor = CType(resources.GetObject("txtSeparator.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtSeparator.AutoSize = CType(resources.GetObject("txtSeparator.AutoSize"), Boolean)
        Me.txtSeparator.BackgroundImage = CType(resources.GetObject("txtSeparator.BackgroundImage"), System.Drawing.Image)
        Me.txtSeparator.Dock = CType(resources.GetObject("txtSeparator.Dock"), System.Windows.Forms.DockStyle)
        Me.txtSeparator.Enabled = CType(resources.GetObject("txtSeparator.Enabled"), Boolean)
        Me.txtSeparator.Font = CType(resources.GetObject("txtSeparator.Font"), System.Drawing.Font)
        Me.txtSeparator.ImeMode = CType(resources.GetObject("txtSeparator.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtSeparator.Location = CType(resources.GetObject("txtSeparator.Location"), System.Drawing.Point)
        Me.txtSeparator.MaxLength = CType(resources.GetObject("txtSeparator.MaxLength"), Integer)
        Me.txtSeparator.Multiline = CType(resources.GetObject("txtSeparator.Multiline"), Boolean)
        Me.txtSeparator.Name = "txtSeparator"
        Me.txtSeparator.PasswordChar = CType(resources.GetObject("txtSeparator.PasswordChar"), Char)
        Me.txtSeparator.RightToLeft = CType(resources.GetObject("txtSeparator.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtSeparator.ScrollBars = CType(resources.GetObject("txtSeparator.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtSeparator.Size = CType(resources.GetObject("txtSeparator.Size"), System.Drawing.Size)
        Me.txtSeparator.TabIndex = CType(resources.GetObject("txtSeparator.TabIndex"), Integer)
        Me.txtSeparator.Text = resources.GetString("txtSeparator.Text")
        Me.txtSeparator.TextAlign = CType(resources.GetObject("txtSeparator.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ToolTip.SetToolTip(Me.txtSeparator, resources.GetString("txtSeparator.ToolTip"))
        Me.txtSeparator.Visible = CType(resources.GetObject("txtSeparator.Visible"), Boolean)
        Me.txtSeparator.WordWrap = CType(resources.GetObject("txtSeparator.WordWrap"), Boolean)
        '
        'chkCaseSensitiv
        '
        Me.chkCaseSensitiv.AccessibleDescription = resources.GetString("chkCaseSensitiv.AccessibleDescription")
        Me.chkCaseSensitiv.AccessibleName = resources.GetString("chkCaseSensitiv.AccessibleName")
        Me.chkCaseSensitiv.Anchor = CType(resources.GetObject("chkCaseSensitiv.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkCaseSensitiv.Appearance = CType(resources.GetObject("chkCaseSensitiv.Appearance"), System.Windows.Forms.Appearance)
        Me.chkCaseSensitiv.BackgroundImage = CType(resources.GetObject("chkCaseSensitiv.BackgroundImage"), System.Drawing.Image)
        Me.chkCaseSensitiv.CheckAlign = CType(resources.GetObject("chkCaseSensitiv.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkCaseSensitiv.Dock = CType(resources.GetObject("chkCaseSensitiv.Dock"), System.Windows.Forms.DockStyle)
        Me.chkCaseSensitiv.Enabled = CType(resources.GetObject("chkCaseSensitiv.Enabled"), Boolean)
        Me.chkCaseSensitiv.FlatStyle = CType(resources.GetObject("chkCaseSensitiv.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkCaseSensitiv.Font = CType(resources.GetObject("chkCaseSensitiv.Font"), System.Drawing.Font)
        Me.chkCaseSensitiv.Image = CType(resources.GetObject("chkCaseSensitiv.Image"), System.Drawing.Image)
        Me.chkCaseSensitiv.ImageAlign = CType(resources.GetObject("chkCaseSensitiv.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkCaseSensitiv.ImageIndex = CType(resources.GetObject("chkCaseSensitiv.ImageIndex"), Integer)
        Me.chkCaseSensitiv.ImeMode = CType(resources.GetObject("chkCaseSensitiv.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkCaseSensitiv.Location = CType(resources.GetObject("chkCaseSensitiv.Location"), System.Drawing.Point)
        Me.chkCaseSensitiv.Name = "chkCaseSensitiv"
        Me.chkCaseSensitiv.RightToLeft = CType(resources.GetObject("chkCaseSensitiv.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkCaseSensitiv.Size = CType(resources.GetObject("chkCaseSensitiv.Size"), System.Drawing.Size)
        Me.chkCaseSensitiv.TabIndex = CType(resources.GetObject("chkCaseSensitiv.TabIndex"), Integer)
        Me.chkCaseSensitiv.Text = resources.GetString("chkCaseSensitiv.Text")
        Me.chkCaseSensitiv.TextAlign = CType(resources.GetObject("chkCaseSensitiv.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.chkCaseSensitiv, resources.GetString("chkCaseSensitiv.ToolTip"))
        Me.chkCaseSensitiv.Visible = CType(resources.GetObject("chkCaseSensitiv.Visible"), Boolean)
        '
        'lblAktuellesSeparator
        '
        Me.lblAktuellesSeparator.AccessibleDescription = resources.GetString("lblAktuellesSeparator.AccessibleDescription")
        Me.lblAktuellesSeparator.AccessibleName = resources.GetString("lblAktuellesSeparator.AccessibleName")
        Me.lblAktuellesSeparator.Anchor = CType(resources.GetObject("lblAktuellesSeparator.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblAktuellesSeparator.AutoSize = CType(resources.GetObject("lblAktuellesSeparator.AutoSize"), Boolean)
        Me.lblAktuellesSeparator.Dock = CType(resources.GetObject("lblAktuellesSeparator.Dock"), System.Windows.Forms.DockStyle)
        Me.lblAktuellesSeparator.Enabled = CType(resources.GetObject("lblAktuellesSeparator.Enabled"), Boolean)
        Me.lblAktuellesSeparator.Font = CType(resources.GetObject("lblAktuellesSeparator.Font"), System.Drawing.Font)
        Me.lblAktuellesSeparator.Image = CType(resources.GetObject("lblAktuellesSeparator.Image"), System.Drawing.Image)
        Me.lblAktuellesSeparator.ImageAlign = CType(resources.GetObject("lblAktuellesSeparator.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblAktuellesSeparator.ImageIndex = CType(resources.GetObject("lblAktuellesSeparator.ImageIndex"), Integer)
        Me.lblAktuellesSeparator.ImeMode = CType(resources.GetObject("lblAktuellesSeparator.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblAktuellesSeparator.Location = CType(resources.GetObject("lblAktuellesSeparator.Location"), System.Drawing.Point)
        Me.lblAktuellesSeparator.Name = "lblAktuellesSeparator"
        Me.lblAktuellesSeparator.RightToLeft = CType(resources.GetObject("lblAktuellesSeparator.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblAktuellesSeparator.Size = CType(resources.GetObject("lblAktuellesSeparator.Size"), System.Drawing.Size)
        Me.lblAktuellesSeparator.TabIndex = CType(resources.GetObject("lblAktuellesSeparator.TabIndex"), Integer)
        Me.lblAktuellesSeparator.Text = resources.GetString("lblAktuellesSeparator.Text")
        Me.lblAktuellesSeparator.TextAlign = CType(resources.GetObject("lblAktuellesSeparator.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.lblAktuellesSeparator, resources.GetString("lblAktuellesSeparator.ToolTip"))
        Me.lblAktuellesSeparator.Visible = CType(resources.GetObject("lblAktuellesSeparator.Visible"), Boolean)
        '
        'chkSeparator
        '
        Me.chkSeparator.AccessibleDescription = resources.GetString("chkSeparator.AccessibleDescription")
        Me.chkSeparator.AccessibleName = resources.GetString("chkSeparator.AccessibleName")
        Me.chkSeparator.Anchor = CType(resources.GetObject("chkSeparator.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkSeparator.Appearance = CType(resources.GetObject("chkSeparator.Appearance"), System.Windows.Forms.Appearance)
        Me.chkSeparator.BackgroundImage = CType(resources.GetObject("chkSeparator.BackgroundImage"), System.Drawing.Image)
        Me.chkSeparator.CheckAlign = CType(resources.GetObject("chkSeparator.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkSeparator.Dock = CType(resources.GetObject("chkSeparator.Dock"), System.Windows.Forms.DockStyle)
        Me.chkSeparator.Enabled = CType(resources.GetObject("chkSeparator.Enabled"), Boolean)
        Me.chkSeparator.FlatStyle = CType(resources.GetObject("chkSeparator.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkSeparator.Font = CType(resources.GetObject("chkSeparator.Font"), System.Drawing.Font)
        Me.chkSeparator.Image = CType(resources.GetObject("chkSeparator.Image"), System.Drawing.Image)
        Me.chkSeparator.ImageAlign = CType(resources.GetObject("chkSeparator.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkSeparator.ImageIndex = CType(resources.GetObject("chkSeparator.ImageIndex"), Integer)
        Me.chkSeparator.ImeMode = CType(resources.GetObject("chkSeparator.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkSeparator.Location = CType(resources.GetObject("chkSeparator.Location"), System.Drawing.Point)
        Me.chkSeparator.Name = "chkSeparator"
        Me.chkSeparator.RightToLeft = CType(resources.GetObject("chkSeparator.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkSeparator.Size = CType(resources.GetObject("chkSeparator.Size"), System.Drawing.Size)
        Me.chkSeparator.TabIndex = CType(resources.GetObject("chkSeparator.TabIndex"), Integer)
        Me.chkSeparator.Text = resources.GetString("chkSeparator.Text")
        Me.chkSeparator.TextAlign = CType(resources.GetObject("chkSeparator.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.chkSeparator, resources.GetString("chkSeparator.ToolTip"))
        Me.chkSeparator.Visible = CType(resources.GetObject("chkSeparator.Visible"), Boolean)
        '
        'gbField
        '
        Me.gbField.AccessibleDescription = resources.GetString("gbField.AccessibleDescription")
        Me.gbField.AccessibleName = resources.GetString("gbField.AccessibleName")
        Me.gbField.Anchor = CType(resources.GetObject("gbField.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.gbField.BackgroundImage = CType(resources.GetObject("gbField.BackgroundImage"), System.Drawing.Image)
        Me.gbField.Controls.Add(Me.cbField)
        Me.gbField.Dock = CType(resources.GetObject("gbField.Dock"), System.Windows.Forms.DockStyle)
        Me.gbField.Enabled = CType(resources.GetObject("gbField.Enabled"), Boolean)
        Me.gbField.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbField.Font = CType(resources.GetObject("gbField.Font"), System.Drawing.Font)
        Me.gbField.ImeMode = CType(resources.GetObject("gbField.ImeMode"), System.Windows.Forms.ImeMode)
        Me.gbField.Location = CType(resources.GetObject("gbField.Location"), System.Drawing.Point)
        Me.gbField.Name = "gbField"
        Me.gbField.RightToLeft = CType(resources.GetObject("gbField.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.gbField.Size = CType(resources.GetObject("gbField.Size"), System.Drawing.Size)
        Me.gbField.TabIndex = CType(resources.GetObject("gbField.TabIndex"), Integer)
        Me.gbField.TabStop = False
        Me.gbField.Text = resources.GetString("gbField.Text")
        Me.ToolTip.SetToolTip(Me.gbField, resources.GetString("gbField.ToolTip"))
        Me.gbField.Visible = CType(resources.GetObject("gbField.Visible"), Boolean)
        '
        'cbField
        '
        Me.cbField.AccessibleDescription = resources.GetString("cbField.AccessibleDescription")
        Me.cbField.AccessibleName = resources.GetString("cbField.AccessibleName")
        Me.cbField.Anchor = CType(resources.GetObject("cbField.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cbField.BackgroundImage = CType(resources.GetObject("cbField.BackgroundImage"), System.Drawing.Image)
        Me.cbField.Dock = CType(resources.GetObject("cbField.Dock"), System.Windows.Forms.DockStyle)
        Me.cbField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbField.Enabled = CType(resources.GetObject("cbField.Enabled"), Boolean)
        Me.cbField.Font = CType(resources.GetObject("cbField.Font"), System.Drawing.Font)
        Me.cbField.ImeMode = CType(resources.GetObject("cbField.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cbField.IntegralHeight = CType(resources.GetObject("cbField.IntegralHeight"), Boolean)
        Me.cbField.ItemHeight = CType(resources.GetObject("cbField.ItemHeight"), Integer)
        Me.cbField.Location = CType(resources.GetObject("cbField.Location"), System.Drawing.Point)
        Me.cbField.MaxDropDownItems = CType(resources.GetObject("cbField.MaxDropDownItems"), Integer)
        Me.cbField.MaxLength = CType(resources.GetObject("cbField.MaxLength"), Integer)
        Me.cbField.Name = "cbField"
        Me.cbField.RightToLeft = CType(resources.GetObject("cbField.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cbField.Size = CType(resources.GetObject("cbField.Size"), System.Drawing.Size)
        Me.cbField.Sorted = True
        Me.cbField.TabIndex = CType(resources.GetObject("cbField.TabIndex"), Integer)
        Me.cbField.Text = resources.GetString("cbField.Text")
        Me.ToolTip.SetToolTip(Me.cbField, resources.GetString("cbField.ToolTip"))
        Me.cbField.Visible = CType(resources.GetObject("cbField.Visible"), Boolean)
        '
        'lblIcon
        '
        Me.lblIcon.AccessibleDescription = resources.GetString("lblIcon.AccessibleDescription")
        Me.lblIcon.AccessibleName = resources.GetString("lblIcon.AccessibleName")
        Me.lblIcon.Anchor = CType(resources.GetObject("lblIcon.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblIcon.AutoSize = CType(resources.GetObject("lblIcon.AutoSize"), Boolean)
        Me.lblIcon.Dock = CType(resources.GetObject("lblIcon.Dock"), System.Windows.Forms.DockStyle)
        Me.lblIcon.Enabled = CType(resources.GetObject("lblIcon.Enabled"), Boolean)
        Me.lblIcon.Font = CType(resources.GetObject("lblIcon.Font"), System.Drawing.Font)
        Me.lblIcon.Image = CType(resources.GetObject("lblIcon.Image"), System.Drawing.Image)
        Me.lblIcon.ImageAlign = CType(resources.GetObject("lblIcon.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblIcon.ImageIndex = CType(resources.GetObject("lblIcon.ImageIndex"), Integer)
        Me.lblIcon.ImageList = Me.ilIcons
        Me.lblIcon.ImeMode = CType(resources.GetObject("lblIcon.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblIcon.Location = CType(resources.GetObject("lblIcon.Location"), System.Drawing.Point)
        Me.lblIcon.Name = "lblIcon"
        Me.lblIcon.RightToLeft = CType(resources.GetObject("lblIcon.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblIcon.Size = CType(resources.GetObject("lblIcon.Size"), System.Drawing.Size)
        Me.lblIcon.TabIndex = CType(resources.GetObject("lblIcon.TabIndex"), Integer)
        Me.lblIcon.Text = resources.GetString("lblIcon.Text")
        Me.lblIcon.TextAlign = CType(resources.GetObject("lblIcon.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.lblIcon, resources.GetString("lblIcon.ToolTip"))
        Me.lblIcon.Visible = CType(resources.GetObject("lblIcon.Visible"), Boolean)
        '
        'lblHeadline
        '
        Me.lblHeadline.AccessibleDescription = resources.GetString("lblHeadline.AccessibleDescription")
        Me.lblHeadline.AccessibleName = resources.GetString("lblHeadline.AccessibleName")
        Me.lblHeadline.Anchor = CType(resources.GetObject("lblHeadline.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblHeadline.AutoSize = CType(resources.GetObject("lblHeadline.AutoSize"), Boolean)
        Me.lblHeadline.Dock = CType(resources.GetObject("lblHeadline.Dock"), System.Windows.Forms.DockStyle)
        Me.lblHeadline.Enabled = CType(resources.GetObject("lblHeadline.Enabled"), Boolean)
        Me.lblHeadline.Font = CType(resources.GetObject("lblHeadline.Font"), System.Drawing.Font)
        Me.lblHeadline.Image = CType(resources.GetObject("lblHeadline.Image"), System.Drawing.Image)
        Me.lblHeadline.ImageAlign = CType(resources.GetObject("lblHeadline.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblHeadline.ImageIndex = CType(resources.GetObject("lblHeadline.ImageIndex"), Integer)
        Me.lblHeadline.ImeMode = CType(resources.GetObject("lblHeadline.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblHeadline.Location = CType(resources.GetObject("lblHeadline.Location"), System.Drawing.Point)
        Me.lblHeadline.Name = "lblHeadline"
        Me.lblHeadline.RightToLeft = CType(resources.GetObject("lblHeadline.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblHeadline.Size = CType(resources.GetObject("lblHeadline.Size"), System.Drawing.Size)
        Me.lblHeadline.TabIndex = CType(resources.GetObject("lblHeadline.TabIndex"), Integer)
        Me.lblHeadline.Text = resources.GetString("lblHeadline.Text")
        Me.lblHeadline.TextAlign = CType(resources.GetObject("lblHeadline.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.lblHeadline, resources.GetString("lblHeadline.ToolTip"))
        Me.lblHeadline.Visible = CType(resources.GetObject("lblHeadline.Visible"), Boolean)
        '
        'gbSuchbereich
        '
        Me.gbSuchbereich.AccessibleDescription = resources.GetString("gbSuchbereich.AccessibleDescription")
        Me.gbSuchbereich.AccessibleName = resources.GetString("gbSuchbereich.AccessibleName")
        Me.gbSuchbereich.Anchor = CType(resources.GetObject("gbSuchbereich.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.gbSuchbereich.BackgroundImage = CType(resources.GetObject("gbSuchbereich.BackgroundImage"), System.Drawing.Image)
        Me.gbSuchbereich.Controls.Add(Me.optCompleteList)
        Me.gbSuchbereich.Controls.Add(Me.optCurrentList)
        Me.gbSuchbereich.Dock = CType(resources.GetObject("gbSuchbereich.Dock"), System.Windows.Forms.DockStyle)
        Me.gbSuchbereich.Enabled = CType(resources.GetObject("gbSuchbereich.Enabled"), Boolean)
        Me.gbSuchbereich.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbSuchbereich.Font = CType(resources.GetObject("gbSuchbereich.Font"), System.Drawing.Font)
        Me.gbSuchbereich.ImeMode = CType(resources.GetObject("gbSuchbereich.ImeMode"), System.Windows.Forms.ImeMode)
        Me.gbSuchbereich.Location = CType(resources.GetObject("gbSuchbereich.Location"), System.Drawing.Point)
        Me.gbSuchbereich.Name = "gbSuchbereich"
        Me.gbSuchbereich.RightToLeft = CType(resources.GetObject("gbSuchbereich.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.gbSuchbereich.Size = CType(resources.GetObject("gbSuchbereich.Size"), System.Drawing.Size)
        Me.gbSuchbereich.TabIndex = CType(resources.GetObject("gbSuchbereich.TabIndex"), Integer)
        Me.gbSuchbereich.TabStop = False
        Me.gbSuchbereich.Text = resources.GetString("gbSuchbereich.Text")
        Me.ToolTip.SetToolTip(Me.gbSuchbereich, resources.GetString("gbSuchbereich.ToolTip"))
        Me.gbSuchbereich.Visible = CType(resources.GetObject("gbSuchbereich.Visible"), Boolean)
        '
        'optCompleteList
        '
        Me.optCompleteList.AccessibleDescription = resources.GetString("optCompleteList.AccessibleDescription")
        Me.optCompleteList.AccessibleName = resources.GetString("optCompleteList.AccessibleName")
        Me.optCompleteList.Anchor = CType(resources.GetObject("optCompleteList.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.optCompleteList.Appearance = CType(resources.GetObject("optCompleteList.Appearance"), System.Windows.Forms.Appearance)
        Me.optCompleteList.BackgroundImage = CType(resources.GetObject("optCompleteList.BackgroundImage"), System.Drawing.Image)
        Me.optCompleteList.CheckAlign = CType(resources.GetObject("optCompleteList.CheckAlign"), System.Drawing.ContentAlignment)
        Me.optCompleteList.Dock = CType(resources.GetObject("optCompleteList.Dock"), System.Windows.Forms.DockStyle)
        Me.optCompleteList.Enabled = CType(resources.GetObject("optCompleteList.Enabled"), Boolean)
        Me.optCompleteList.FlatStyle = CType(resources.GetObject("optCompleteList.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.optCompleteList.Font = CType(resources.GetObject("optCompleteList.Font"), System.Drawing.Font)
        Me.optCompleteList.Image = CType(resources.GetObject("optCompleteList.Image"), System.Drawing.Image)
        Me.optCompleteList.ImageAlign = CType(resources.GetObject("optCompleteList.ImageAlign"), System.Drawing.ContentAlignment)
        Me.optCompleteList.ImageIndex = CType(resources.GetObject("optCompleteList.ImageIndex"), Integer)
        Me.optCompleteList.ImeMode = CType(resources.GetObject("optCompleteList.ImeMode"), System.Windows.Forms.ImeMode)
        Me.optCompleteList.Location = CType(resources.GetObject("optCompleteList.Location"), System.Drawing.Point)
        Me.optCompleteList.Name = "optCompleteList"
        Me.optCompleteList.RightToLeft = CType(resources.GetObject("optCompleteList.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.optCompleteList.Size = CType(resources.GetObject("optCompleteList.Size"), System.Drawing.Size)
        Me.optCompleteList.TabIndex = CType(resources.GetObject("optCompleteList.TabIndex"), Integer)
        Me.optCompleteList.Text = resources.GetString("optCompleteList.Text")
        Me.optCompleteList.TextAlign = CType(resources.GetObject("optCompleteList.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.optCompleteList, resources.GetString("optCompleteList.ToolTip"))
        Me.optCompleteList.Visible = CType(resources.GetObject("optCompleteList.Visible"), Boolean)
        '
        'optCurrentList
        '
        Me.optCurrentList.AccessibleDescription = resources.GetString("optCurrentList.AccessibleDescription")
        Me.optCurrentList.AccessibleName = resources.GetString("optCurrentList.AccessibleName")
        Me.optCurrentList.Anchor = CType(resources.GetObject("optCurrentList.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.optCurrentList.Appearance = CType(resources.GetObject("optCurrentList.Appearance"), System.Windows.Forms.Appearance)
        Me.optCurrentList.BackgroundImage = CType(resources.GetObject("optCurrentList.BackgroundImage"), System.Drawing.Image)
        Me.optCurrentList.CheckAlign = CType(resources.GetObject("optCurrentList.CheckAlign"), System.Drawing.ContentAlignment)
        Me.optCurrentList.Dock = CType(resources.GetObject("optCurrentList.Dock"), System.Windows.Forms.DockStyle)
        Me.optCurrentList.Enabled = CType(resources.GetObject("optCurrentList.Enabled"), Boolean)
        Me.optCurrentList.FlatStyle = CType(resources.GetObject("optCurrentList.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.optCurrentList.Font = CType(resources.GetObject("optCurrentList.Font"), System.Drawing.Font)
        Me.optCurrentList.Image = CType(resources.GetObject("optCurrentList.Image"), System.Drawing.Image)
        Me.optCurrentList.ImageAlign = CType(resources.GetObject("optCurrentList.ImageAlign"), System.Drawing.ContentAlignment)
        Me.optCurrentList.ImageIndex = CType(resources.GetObject("optCurrentList.ImageIndex"), Integer)
        Me.optCurrentList.ImeMode = CType(resources.GetObject("optCurrentList.ImeMode"), System.Windows.Forms.ImeMode)
        Me.optCurrentList.Location = CType(resources.GetObject("optCurrentList.Location"), System.Drawing.Point)
        Me.optCurrentList.Name = "optCurrentList"
        Me.optCurrentList.RightToLeft = CType(resources.GetObject("optCurrentList.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.optCurrentList.Size = CType(resources.GetObject("optCurrentList.Size"), System.Drawing.Size)
        Me.optCurrentList.TabIndex = CType(resources.GetObject("optCurrentList.TabIndex"), Integer)
        Me.optCurrentList.Text = resources.GetString("optCurrentList.Text")
        Me.optCurrentList.TextAlign = CType(resources.GetObject("optCurrentList.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.optCurrentList, resources.GetString("optCurrentList.ToolTip"))
        Me.optCurrentList.Visible = CType(resources.GetObject("optCurrentList.Visible"), Boolean)
        '
        'cmdSchliessen
        '
        Me.cmdSchliessen.AccessibleDescription = resources.GetString("cmdSchliessen.AccessibleDescription")
        Me.cmdSchliessen.AccessibleName = resources.GetString("cmdSchliessen.AccessibleName")
        Me.cmdSchliessen.Anchor = CType(resources.GetObject("cmdSchliessen.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdSchliessen.BackgroundImage = CType(resources.GetObject("cmdSchliessen.BackgroundImage"), System.Drawing.Image)
        Me.cmdSchliessen.Dock = CType(resources.GetObject("cmdSchliessen.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdSchliessen.Enabled = CType(resources.GetObject("cmdSchliessen.Enabled"), Boolean)
        Me.cmdSchliessen.FlatStyle = CType(resources.GetObject("cmdSchliessen.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdSchliessen.Font = CType(resources.GetObject("cmdSchliessen.Font"), System.Drawing.Font)
        Me.cmdSchliessen.Image = CType(resources.GetObject("cmdSchliessen.Image"), System.Drawing.Image)
        Me.cmdSchliessen.ImageAlign = CType(resources.GetObject("cmdSchliessen.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdSchliessen.ImageIndex = CType(resources.GetObject("cmdSchliessen.ImageIndex"), Integer)
        Me.cmdSchliessen.ImeMode = CType(resources.GetObject("cmdSchliessen.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdSchliessen.Location = CType(resources.GetObject("cmdSchliessen.Location"), System.Drawing.Point)
        Me.cmdSchliessen.Name = "cmdSchliessen"
        Me.cmdSchliessen.RightToLeft = CType(resources.GetObject("cmdSchliessen.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdSchliessen.Size = CType(resources.GetObject("cmdSchliessen.Size"), System.Drawing.Size)
        Me.cmdSchliessen.TabIndex = CType(resources.GetObject("cmdSchliessen.TabIndex"), Integer)
        Me.cmdSchliessen.Text = resources.GetString("cmdSchliessen.Text")
        Me.cmdSchliessen.TextAlign = CType(resources.GetObject("cmdSchliessen.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.cmdSchliessen, resources.GetString("cmdSchliessen.ToolTip"))
        Me.cmdSchliessen.Visible = CType(resources.GetObject("cmdSchliessen.Visible"), Boolean)
        '
        'frmACTReplace2
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.cmdSchliessen)
        Me.Controls.Add(Me.gbOptionen)
        Me.Controls.Add(Me.gbSuchbereich)
        Me.Controls.Add(Me.lblHeadline)
        Me.Controls.Add(Me.lblIcon)
        Me.Controls.Add(Me.gbField)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.gbProgress)
        Me.Controls.Add(Me.cmdErsetzen)
        Me.Controls.Add(Me.picBanner)
        Me.Controls.Add(Me.gbErsetzen)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.KeyPreview = True
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmACTReplace2"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTip.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.gbErsetzen.ResumeLayout(False)
        Me.gbProgress.ResumeLayout(False)
        Me.gbOptionen.ResumeLayout(False)
        Me.gbField.ResumeLayout(False)
        Me.gbSuchbereich.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
End Namespace

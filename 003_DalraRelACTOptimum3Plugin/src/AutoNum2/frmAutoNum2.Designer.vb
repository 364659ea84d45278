Namespace AutoNum2

    Partial Class frmAutoNum2
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
        Friend WithEvents lblStatus As System.Windows.Forms.Label
        Friend WithEvents gbProgress As System.Windows.Forms.GroupBox
        Friend WithEvents ilBanner As System.Windows.Forms.ImageList
        Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
        Friend WithEvents picBanner As System.Windows.Forms.PictureBox
        Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
        Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
        Friend WithEvents MUSSWEG3 As System.Windows.Forms.RadioButton
        Friend WithEvents MUSSWEG2 As System.Windows.Forms.RadioButton
        Friend WithEvents MUSSWEG1 As System.Windows.Forms.RadioButton
        Friend WithEvents ilIcons As System.Windows.Forms.ImageList
        Friend WithEvents cmdStarten As System.Windows.Forms.Button
        Friend WithEvents cmdSchliessen As System.Windows.Forms.Button
        Friend WithEvents gbDurchfuehren As System.Windows.Forms.GroupBox
        Friend WithEvents lblHeadline As System.Windows.Forms.Label
        Friend WithEvents lblIcon As System.Windows.Forms.Label
        Friend WithEvents lblWarning As System.Windows.Forms.Label
        Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
        Friend WithEvents optModus3 As System.Windows.Forms.RadioButton
        Friend WithEvents optModus2 As System.Windows.Forms.RadioButton
        Friend WithEvents optModus1 As System.Windows.Forms.RadioButton
        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            components = New System.ComponentModel.Container
            Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAutoNum2))
            Me.gbProgress = New System.Windows.Forms.GroupBox
            Me.lblStatus = New System.Windows.Forms.Label
            Me.ProgressBar = New System.Windows.Forms.ProgressBar
            Me.ilBanner = New System.Windows.Forms.ImageList(Me.components)
            Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
            Me.picBanner = New System.Windows.Forms.PictureBox
            Me.MUSSWEG3 = New System.Windows.Forms.RadioButton
            Me.MUSSWEG2 = New System.Windows.Forms.RadioButton
            Me.MUSSWEG1 = New System.Windows.Forms.RadioButton
            Me.GroupBox3 = New System.Windows.Forms.GroupBox
            Me.GroupBox4 = New System.Windows.Forms.GroupBox
            Me.cmdStarten = New System.Windows.Forms.Button
            Me.cmdSchliessen = New System.Windows.Forms.Button
            Me.gbDurchfuehren = New System.Windows.Forms.GroupBox
            Me.optModus3 = New System.Windows.Forms.RadioButton
            Me.optModus2 = New System.Windows.Forms.RadioButton
            Me.optModus1 = New System.Windows.Forms.RadioButton
            Me.lblWarning = New System.Windows.Forms.Label
            Me.lblHeadline = New System.Windows.Forms.Label
            Me.lblIcon = New System.Windows.Forms.Label
            Me.ilIcons = New System.Windows.Forms.ImageList(Me.components)
            Me.cmdAbbrechen = New System.Windows.Forms.Button
            Me.gbProgress.SuspendLayout()
            Me.GroupBox4.SuspendLayout()
            Me.gbDurchfuehren.SuspendLayout()
            Me.SuspendLayout()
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
            'ilBanner
            '
            Me.ilBanner.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
            Me.ilBanner.ImageSize = CType(resources.GetObject("ilBanner.ImageSize"), System.Drawing.Size)
            Me.ilBanner.ImageStream = CType(resources.GetObject("ilBanner.ImageStream"), System.Windows.Forms.ImageListStreamer)
            Me.ilBanner.TransparentColor = System.Drawing.Color.Transparent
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
            'MUSSWEG3
            '
            Me.MUSSWEG3.AccessibleDescription = resources.GetString("MUSSWEG3.AccessibleDescription")
            Me.MUSSWEG3.AccessibleName = resources.GetString("MUSSWEG3.AccessibleName")
            Me.MUSSWEG3.Anchor = CType(resources.GetObject("MUSSWEG3.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.MUSSWEG3.Appearance = CType(resources.GetObject("MUSSWEG3.Appearance"), System.Windows.Forms.Appearance)
            Me.MUSSWEG3.BackgroundImage = CType(resources.GetObject("MUSSWEG3.BackgroundImage"), System.Drawing.Image)
            Me.MUSSWEG3.CheckAlign = CType(resources.GetObject("MUSSWEG3.CheckAlign"), System.Drawing.ContentAlignment)
            Me.MUSSWEG3.Dock = CType(resources.GetObject("MUSSWEG3.Dock"), System.Windows.Forms.DockStyle)
            Me.MUSSWEG3.Enabled = CType(resources.GetObject("MUSSWEG3.Enabled"), Boolean)
            Me.MUSSWEG3.FlatStyle = CType(resources.GetObject("MUSSWEG3.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.MUSSWEG3.Font = CType(resources.GetObject("MUSSWEG3.Font"), System.Drawing.Font)
            Me.MUSSWEG3.Image = CType(resources.GetObject("MUSSWEG3.Image"), System.Drawing.Image)
            Me.MUSSWEG3.ImageAlign = CType(resources.GetObject("MUSSWEG3.ImageAlign"), System.Drawing.ContentAlignment)
            Me.MUSSWEG3.ImageIndex = CType(resources.GetObject("MUSSWEG3.ImageIndex"), Integer)
            Me.MUSSWEG3.ImeMode = CType(resources.GetObject("MUSSWEG3.ImeMode"), System.Windows.Forms.ImeMode)
            Me.MUSSWEG3.Location = CType(resources.GetObject("MUSSWEG3.Location"), System.Drawing.Point)
            Me.MUSSWEG3.Name = "MUSSWEG3"
            Me.MUSSWEG3.RightToLeft = CType(resources.GetObject("MUSSWEG3.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.MUSSWEG3.Size = CType(resources.GetObject("MUSSWEG3.Size"), System.Drawing.Size)
            Me.MUSSWEG3.TabIndex = CType(resources.GetObject("MUSSWEG3.TabIndex"), Integer)
            Me.MUSSWEG3.Text = resources.GetString("MUSSWEG3.Text")
            Me.MUSSWEG3.TextAlign = CType(resources.GetObject("MUSSWEG3.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.MUSSWEG3, resources.GetString("MUSSWEG3.ToolTip"))
            Me.MUSSWEG3.Visible = CType(resources.GetObject("MUSSWEG3.Visible"), Boolean)
            '
            'MUSSWEG2
            '
            Me.MUSSWEG2.AccessibleDescription = resources.GetString("MUSSWEG2.AccessibleDescription")
            Me.MUSSWEG2.AccessibleName = resources.GetString("MUSSWEG2.AccessibleName")
            Me.MUSSWEG2.Anchor = CType(resources.GetObject("MUSSWEG2.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.MUSSWEG2.Appearance = CType(resources.GetObject("MUSSWEG2.Appearance"), System.Windows.Forms.Appearance)
            Me.MUSSWEG2.BackgroundImage = CType(resources.GetObject("MUSSWEG2.BackgroundImage"), System.Drawing.Image)
            Me.MUSSWEG2.CheckAlign = CType(resources.GetObject("MUSSWEG2.CheckAlign"), System.Drawing.ContentAlignment)
            Me.MUSSWEG2.Dock = CType(resources.GetObject("MUSSWEG2.Dock"), System.Windows.Forms.DockStyle)
            Me.MUSSWEG2.Enabled = CType(resources.GetObject("MUSSWEG2.Enabled"), Boolean)
            Me.MUSSWEG2.FlatStyle = CType(resources.GetObject("MUSSWEG2.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.MUSSWEG2.Font = CType(resources.GetObject("MUSSWEG2.Font"), System.Drawing.Font)
            Me.MUSSWEG2.Image = CType(resources.GetObject("MUSSWEG2.Image"), System.Drawing.Image)
            Me.MUSSWEG2.ImageAlign = CType(resources.GetObject("MUSSWEG2.ImageAlign"), System.Drawing.ContentAlignment)
            Me.MUSSWEG2.ImageIndex = CType(resources.GetObject("MUSSWEG2.ImageIndex"), Integer)
            Me.MUSSWEG2.ImeMode = CType(resources.GetObject("MUSSWEG2.ImeMode"), System.Windows.Forms.ImeMode)
            Me.MUSSWEG2.Location = CType(resources.GetObject("MUSSWEG2.Location"), System.Drawing.Point)
            Me.MUSSWEG2.Name = "MUSSWEG2"
            Me.MUSSWEG2.RightToLeft = CType(resources.GetObject("MUSSWEG2.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.MUSSWEG2.Size = CType(resources.GetObject("MUSSWEG2.Size"), System.Drawing.Size)
            Me.MUSSWEG2.TabIndex = CType(resources.GetObject("MUSSWEG2.TabIndex"), Integer)
            Me.MUSSWEG2.Text = resources.GetString("MUSSWEG2.Text")
            Me.MUSSWEG2.TextAlign = CType(resources.GetObject("MUSSWEG2.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.MUSSWEG2, resources.GetString("MUSSWEG2.ToolTip"))
            Me.MUSSWEG2.Visible = CType(resources.GetObject("MUSSWEG2.Visible"), Boolean)
            '
            'MUSSWEG1
            '
            Me.MUSSWEG1.AccessibleDescription = resources.GetString("MUSSWEG1.AccessibleDescription")
            Me.MUSSWEG1.AccessibleName = resources.GetString("MUSSWEG1.AccessibleName")
            Me.MUSSWEG1.Anchor = CType(resources.GetObject("MUSSWEG1.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.MUSSWEG1.Appearance = CType(resources.GetObject("MUSSWEG1.Appearance"), System.Windows.Forms.Appearance)
            Me.MUSSWEG1.BackgroundImage = CType(resources.GetObject("MUSSWEG1.BackgroundImage"), System.Drawing.Image)
            Me.MUSSWEG1.CheckAlign = CType(resources.GetObject("MUSSWEG1.CheckAlign"), System.Drawing.ContentAlignment)
            Me.MUSSWEG1.Dock = CType(resources.GetObject("MUSSWEG1.Dock"), System.Windows.Forms.DockStyle)
            Me.MUSSWEG1.Enabled = CType(resources.GetObject("MUSSWEG1.Enabled"), Boolean)
            Me.MUSSWEG1.FlatStyle = CType(resources.GetObject("MUSSWEG1.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.MUSSWEG1.Font = CType(resources.GetObject("MUSSWEG1.Font"), System.Drawing.Font)
            Me.MUSSWEG1.Image = CType(resources.GetObject("MUSSWEG1.Image"), System.Drawing.Image)
            Me.MUSSWEG1.ImageAlign = CType(resources.GetObject("MUSSWEG1.ImageAlign"), System.Drawing.ContentAlignment)
            Me.MUSSWEG1.ImageIndex = CType(resources.GetObject("MUSSWEG1.ImageIndex"), Integer)
            Me.MUSSWEG1.ImeMode = CType(resources.GetObject("MUSSWEG1.ImeMode"), System.Windows.Forms.ImeMode)
            Me.MUSSWEG1.Location = CType(resources.GetObject("MUSSWEG1.Location"), System.Drawing.Point)
            Me.MUSSWEG1.Name = "MUSSWEG1"
            Me.MUSSWEG1.RightToLeft = CType(resources.GetObject("MUSSWEG1.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.MUSSWEG1.Size = CType(resources.GetObject("MUSSWEG1.Size"), System.Drawing.Size)
            Me.MUSSWEG1.TabIndex = CType(resources.GetObject("MUSSWEG1.TabIndex"), Integer)
            Me.MUSSWEG1.Text = resources.GetString("MUSSWEG1.Text")
            Me.MUSSWEG1.TextAlign = CType(resources.GetObject("MUSSWEG1.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.MUSSWEG1, resources.GetString("MUSSWEG1.ToolTip"))
            Me.MUSSWEG1.Visible = CType(resources.GetObject("MUSSWEG1.Visible"), Boolean)
            '
            'GroupBox3
            '
            Me.GroupBox3.AccessibleDescription = resources.GetString("GroupBox3.AccessibleDescription")
            Me.GroupBox3.AccessibleName = resources.GetString("GroupBox3.AccessibleName")
            Me.GroupBox3.Anchor = CType(resources.GetObject("GroupBox3.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.GroupBox3.BackgroundImage = CType(resources.GetObject("GroupBox3.BackgroundImage"), System.Drawing.Image)
            Me.GroupBox3.Dock = CType(resources.GetObject("GroupBox3.Dock"), System.Windows.Forms.DockStyle)
            Me.GroupBox3.Enabled = CType(resources.GetObject("GroupBox3.Enabled"), Boolean)
            Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.GroupBox3.Font = CType(resources.GetObject("GroupBox3.Font"), System.Drawing.Font)
            Me.GroupBox3.ImeMode = CType(resources.GetObject("GroupBox3.ImeMode"), System.Windows.Forms.ImeMode)
            Me.GroupBox3.Location = CType(resources.GetObject("GroupBox3.Location"), System.Drawing.Point)
            Me.GroupBox3.Name = "GroupBox3"
            Me.GroupBox3.RightToLeft = CType(resources.GetObject("GroupBox3.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.GroupBox3.Size = CType(resources.GetObject("GroupBox3.Size"), System.Drawing.Size)
            Me.GroupBox3.TabIndex = CType(resources.GetObject("GroupBox3.TabIndex"), Integer)
            Me.GroupBox3.TabStop = False
            Me.GroupBox3.Text = resources.GetString("GroupBox3.Text")
            Me.ToolTip.SetToolTip(Me.GroupBox3, resources.GetString("GroupBox3.ToolTip"))
            Me.GroupBox3.Visible = CType(resources.GetObject("GroupBox3.Visible"), Boolean)
            '
            'GroupBox4
            '
            Me.GroupBox4.AccessibleDescription = resources.GetString("GroupBox4.AccessibleDescription")
            Me.GroupBox4.AccessibleName = resources.GetString("GroupBox4.AccessibleName")
            Me.GroupBox4.Anchor = CType(resources.GetObject("GroupBox4.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.GroupBox4.BackgroundImage = CType(resources.GetObject("GroupBox4.BackgroundImage"), System.Drawing.Image)
            Me.GroupBox4.Controls.Add(Me.MUSSWEG3)
            Me.GroupBox4.Controls.Add(Me.MUSSWEG2)
            Me.GroupBox4.Controls.Add(Me.MUSSWEG1)
            Me.GroupBox4.Dock = CType(resources.GetObject("GroupBox4.Dock"), System.Windows.Forms.DockStyle)
            Me.GroupBox4.Enabled = CType(resources.GetObject("GroupBox4.Enabled"), Boolean)
            Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.GroupBox4.Font = CType(resources.GetObject("GroupBox4.Font"), System.Drawing.Font)
            Me.GroupBox4.ImeMode = CType(resources.GetObject("GroupBox4.ImeMode"), System.Windows.Forms.ImeMode)
            Me.GroupBox4.Location = CType(resources.GetObject("GroupBox4.Location"), System.Drawing.Point)
            Me.GroupBox4.Name = "GroupBox4"
            Me.GroupBox4.RightToLeft = CType(resources.GetObject("GroupBox4.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.GroupBox4.Size = CType(resources.GetObject("GroupBox4.Size"), System.Drawing.Size)
            Me.GroupBox4.TabIndex = CType(resources.GetObject("GroupBox4.TabIndex"), Integer)
            Me.GroupBox4.TabStop = False
            Me.GroupBox4.Text = resources.GetString("GroupBox4.Text")
            Me.ToolTip.SetToolTip(Me.GroupBox4, resources.GetString("GroupBox4.ToolTip"))
            Me.GroupBox4.Visible = CType(resources.GetObject("GroupBox4.Visible"), Boolean)
            '
            'cmdStarten
            '
            Me.cmdStarten.AccessibleDescription = resources.GetString("cmdStarten.AccessibleDescription")
            Me.cmdStarten.AccessibleName = resources.GetString("cmdStarten.AccessibleName")
            Me.cmdStarten.Anchor = CType(resources.GetObject("cmdStarten.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.cmdStarten.BackgroundImage = CType(resources.GetObject("cmdStarten.BackgroundImage"), System.Drawing.Image)
            Me.cmdStarten.Dock = CType(resources.GetObject("cmdStarten.Dock"), System.Windows.Forms.DockStyle)
            Me.cmdStarten.Enabled = CType(resources.GetObject("cmdStarten.Enabled"), Boolean)
            Me.cmdStarten.FlatStyle = CType(resources.GetObject("cmdStarten.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.cmdStarten.Font = CType(resources.GetObject("cmdStarten.Font"), System.Drawing.Font)
            Me.cmdStarten.Image = CType(resources.GetObject("cmdStarten.Image"), System.Drawing.Image)
            Me.cmdStarten.ImageAlign = CType(resources.GetObject("cmdStarten.ImageAlign"), System.Drawing.ContentAlignment)
            Me.cmdStarten.ImageIndex = CType(resources.GetObject("cmdStarten.ImageIndex"), Integer)
            Me.cmdStarten.ImeMode = CType(resources.GetObject("cmdStarten.ImeMode"), System.Windows.Forms.ImeMode)
            Me.cmdStarten.Location = CType(resources.GetObject("cmdStarten.Location"), System.Drawing.Point)
            Me.cmdStarten.Name = "cmdStarten"
            Me.cmdStarten.RightToLeft = CType(resources.GetObject("cmdStarten.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.cmdStarten.Size = CType(resources.GetObject("cmdStarten.Size"), System.Drawing.Size)
            Me.cmdStarten.TabIndex = CType(resources.GetObject("cmdStarten.TabIndex"), Integer)
            Me.cmdStarten.Text = resources.GetString("cmdStarten.Text")
            Me.cmdStarten.TextAlign = CType(resources.GetObject("cmdStarten.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.cmdStarten, resources.GetString("cmdStarten.ToolTip"))
            Me.cmdStarten.Visible = CType(resources.GetObject("cmdStarten.Visible"), Boolean)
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
            'gbDurchfuehren
            '
            Me.gbDurchfuehren.AccessibleDescription = resources.GetString("gbDurchfuehren.AccessibleDescription")
            Me.gbDurchfuehren.AccessibleName = resources.GetString("gbDurchfuehren.AccessibleName")
            Me.gbDurchfuehren.Anchor = CType(resources.GetObject("gbDurchfuehren.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.gbDurchfuehren.BackgroundImage = CType(resources.GetObject("gbDurchfuehren.BackgroundImage"), System.Drawing.Image)
            Me.gbDurchfuehren.Controls.Add(Me.optModus3)
            Me.gbDurchfuehren.Controls.Add(Me.optModus2)
            Me.gbDurchfuehren.Controls.Add(Me.optModus1)
            Me.gbDurchfuehren.Controls.Add(Me.lblWarning)
            Me.gbDurchfuehren.Dock = CType(resources.GetObject("gbDurchfuehren.Dock"), System.Windows.Forms.DockStyle)
            Me.gbDurchfuehren.Enabled = CType(resources.GetObject("gbDurchfuehren.Enabled"), Boolean)
            Me.gbDurchfuehren.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.gbDurchfuehren.Font = CType(resources.GetObject("gbDurchfuehren.Font"), System.Drawing.Font)
            Me.gbDurchfuehren.ImeMode = CType(resources.GetObject("gbDurchfuehren.ImeMode"), System.Windows.Forms.ImeMode)
            Me.gbDurchfuehren.Location = CType(resources.GetObject("gbDurchfuehren.Location"), System.Drawing.Point)
            Me.gbDurchfuehren.Name = "gbDurchfuehren"
            Me.gbDurchfuehren.RightToLeft = CType(resources.GetObject("gbDurchfuehren.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.gbDurchfuehren.Size = CType(resources.GetObject("gbDurchfuehren.Size"), System.Drawing.Size)
            Me.gbDurchfuehren.TabIndex = CType(resources.GetObject("gbDurchfuehren.TabIndex"), Integer)
            Me.gbDurchfuehren.TabStop = False
            Me.gbDurchfuehren.Text = resources.GetString("gbDurchfuehren.Text")
            Me.ToolTip.SetToolTip(Me.gbDurchfuehren, resources.GetString("gbDurchfuehren.ToolTip"))
            Me.gbDurchfuehren.Visible = CType(resources.GetObject("gbDurchfuehren.Visible"), Boolean)
            '
            'optModus3
            '
            Me.optModus3.AccessibleDescription = resources.GetString("optModus3.AccessibleDescription")
            Me.optModus3.AccessibleName = resources.GetString("optModus3.AccessibleName")
            Me.optModus3.Anchor = CType(resources.GetObject("optModus3.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.optModus3.Appearance = CType(resources.GetObject("optModus3.Appearance"), System.Windows.Forms.Appearance)
            Me.optModus3.BackgroundImage = CType(resources.GetObject("optModus3.BackgroundImage"), System.Drawing.Image)
            Me.optModus3.CheckAlign = CType(resources.GetObject("optModus3.CheckAlign"), System.Drawing.ContentAlignment)
            Me.optModus3.Dock = CType(resources.GetObject("optModus3.Dock"), System.Windows.Forms.DockStyle)
            Me.optModus3.Enabled = CType(resources.GetObject("optModus3.Enabled"), Boolean)
            Me.optModus3.FlatStyle = CType(resources.GetObject("optModus3.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.optModus3.Font = CType(resources.GetObject("optModus3.Font"), System.Drawing.Font)
            Me.optModus3.Image = CType(resources.GetObject("optModus3.Image"), System.Drawing.Image)
            Me.optModus3.ImageAlign = CType(resources.GetObject("optModus3.ImageAlign"), System.Drawing.ContentAlignment)
            Me.optModus3.ImageIndex = CType(resources.GetObject("optModus3.ImageIndex"), Integer)
            Me.optModus3.ImeMode = CType(resources.GetObject("optModus3.ImeMode"), System.Windows.Forms.ImeMode)
            Me.optModus3.Location = CType(resources.GetObject("optModus3.Location"), System.Drawing.Point)
            Me.optModus3.Name = "optModus3"
            Me.optModus3.RightToLeft = CType(resources.GetObject("optModus3.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.optModus3.Size = CType(resources.GetObject("optModus3.Size"), System.Drawing.Size)
            Me.optModus3.TabIndex = CType(resources.GetObject("optModus3.TabIndex"), Integer)
            Me.optModus3.Text = resources.GetString("optModus3.Text")
            Me.optModus3.TextAlign = CType(resources.GetObject("optModus3.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.optModus3, resources.GetString("optModus3.ToolTip"))
            Me.optModus3.Visible = CType(resources.GetObject("optModus3.Visible"), Boolean)
            '
            'optModus2
            '
            Me.optModus2.AccessibleDescription = resources.GetString("optModus2.AccessibleDescription")
            Me.optModus2.AccessibleName = resources.GetString("optModus2.AccessibleName")
            Me.optModus2.Anchor = CType(resources.GetObject("optModus2.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.optModus2.Appearance = CType(resources.GetObject("optModus2.Appearance"), System.Windows.Forms.Appearance)
            Me.optModus2.BackgroundImage = CType(resources.GetObject("optModus2.BackgroundImage"), System.Drawing.Image)
            Me.optModus2.CheckAlign = CType(resources.GetObject("optModus2.CheckAlign"), System.Drawing.ContentAlignment)
            Me.optModus2.Dock = CType(resources.GetObject("optModus2.Dock"), System.Windows.Forms.DockStyle)
            Me.optModus2.Enabled = CType(resources.GetObject("optModus2.Enabled"), Boolean)
            Me.optModus2.FlatStyle = CType(resources.GetObject("optModus2.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.optModus2.Font = CType(resources.GetObject("optModus2.Font"), System.Drawing.Font)
            Me.optModus2.Image = CType(resources.GetObject("optModus2.Image"), System.Drawing.Image)
            Me.optModus2.ImageAlign = CType(resources.GetObject("optModus2.ImageAlign"), System.Drawing.ContentAlignment)
            Me.optModus2.ImageIndex = CType(resources.GetObject("optModus2.ImageIndex"), Integer)
            Me.optModus2.ImeMode = CType(resources.GetObject("optModus2.ImeMode"), System.Windows.Forms.ImeMode)
            Me.optModus2.Location = CType(resources.GetObject("optModus2.Location"), System.Drawing.Point)
            Me.optModus2.Name = "optModus2"
            Me.optModus2.RightToLeft = CType(resources.GetObject("optModus2.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.optModus2.Size = CType(resources.GetObject("optModus2.Size"), System.Drawing.Size)
            Me.optModus2.TabIndex = CType(resources.GetObject("optModus2.TabIndex"), Integer)
            Me.optModus2.Text = resources.GetString("optModus2.Text")
            Me.optModus2.TextAlign = CType(resources.GetObject("optModus2.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.optModus2, resources.GetString("optModus2.ToolTip"))
            Me.optModus2.Visible = CType(resources.GetObject("optModus2.Visible"), Boolean)
            '
            'optModus1
            '
            Me.optModus1.AccessibleDescription = resources.GetString("optModus1.AccessibleDescription")
            Me.optModus1.AccessibleName = resources.GetString("optModus1.AccessibleName")
            Me.optModus1.Anchor = CType(resources.GetObject("optModus1.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.optModus1.Appearance = CType(resources.GetObject("optModus1.Appearance"), System.Windows.Forms.Appearance)
            Me.optModus1.BackgroundImage = CType(resources.GetObject("optModus1.BackgroundImage"), System.Drawing.Image)
            Me.optModus1.CheckAlign = CType(resources.GetObject("optModus1.CheckAlign"), System.Drawing.ContentAlignment)
            Me.optModus1.Dock = CType(resources.GetObject("optModus1.Dock"), System.Windows.Forms.DockStyle)
            Me.optModus1.Enabled = CType(resources.GetObject("optModus1.Enabled"), Boolean)
            Me.optModus1.FlatStyle = CType(resources.GetObject("optModus1.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.optModus1.Font = CType(resources.GetObject("optModus1.Font"), System.Drawing.Font)
            Me.optModus1.Image = CType(resources.GetObject("optModus1.Image"), System.Drawing.Image)
            Me.optModus1.ImageAlign = CType(resources.GetObject("optModus1.ImageAlign"), System.Drawing.ContentAlignment)
            Me.optModus1.ImageIndex = CType(resources.GetObject("optModus1.ImageIndex"), Integer)
            Me.optModus1.ImeMode = CType(resources.GetObject("optModus1.ImeMode"), System.Windows.Forms.ImeMode)
            Me.optModus1.Location = CType(resources.GetObject("optModus1.Location"), System.Drawing.Point)
            Me.optModus1.Name = "optModus1"
            Me.optModus1.RightToLeft = CType(resources.GetObject("optModus1.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.optModus1.Size = CType(resources.GetObject("optModus1.Size"), System.Drawing.Size)
            Me.optModus1.TabIndex = CType(resources.GetObject("optModus1.TabIndex"), Integer)
            Me.optModus1.Text = resources.GetString("optModus1.Text")
            Me.optModus1.TextAlign = CType(resources.GetObject("optModus1.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.optModus1, resources.GetString("optModus1.ToolTip"))
            Me.optModus1.Visible = CType(resources.GetObject("optModus1.Visible"), Boolean)
            '
            'lblWarning
            '
            Me.lblWarning.AccessibleDescription = resources.GetString("lblWarning.AccessibleDescription")
            Me.lblWarning.AccessibleName = resources.GetString("lblWarning.AccessibleName")
            Me.lblWarning.Anchor = CType(resources.GetObject("lblWarning.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.lblWarning.AutoSize = CType(resources.GetObject("lblWarning.AutoSize"), Boolean)
            Me.lblWarning.Dock = CType(resources.GetObject("lblWarning.Dock"), System.Windows.Forms.DockStyle)
            Me.lblWarning.Enabled = CType(resources.GetObject("lblWarning.Enabled"), Boolean)
            Me.lblWarning.Font = CType(resources.GetObject("lblWarning.Font"), System.Drawing.Font)
            Me.lblWarning.ForeColor = System.Drawing.Color.Red
            Me.lblWarning.Image = CType(resources.GetObject("lblWarning.Image"), System.Drawing.Image)
            Me.lblWarning.ImageAlign = CType(resources.GetObject("lblWarning.ImageAlign"), System.Drawing.ContentAlignment)
            Me.lblWarning.ImageIndex = CType(resources.GetObject("lblWarning.ImageIndex"), Integer)
            Me.lblWarning.ImeMode = CType(resources.GetObject("lblWarning.ImeMode"), System.Windows.Forms.ImeMode)
            Me.lblWarning.Location = CType(resources.GetObject("lblWarning.Location"), System.Drawing.Point)
            Me.lblWarning.Name = "lblWarning"
            Me.lblWarning.RightToLeft = CType(resources.GetObject("lblWarning.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.lblWarning.Size = CType(resources.GetObject("lblWarning.Size"), System.Drawing.Size)
            Me.lblWarning.TabIndex = CType(resources.GetObject("lblWarning.TabIndex"), Integer)
            Me.lblWarning.Text = resources.GetString("lblWarning.Text")
            Me.lblWarning.TextAlign = CType(resources.GetObject("lblWarning.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.lblWarning, resources.GetString("lblWarning.ToolTip"))
            Me.lblWarning.Visible = CType(resources.GetObject("lblWarning.Visible"), Boolean)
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
            'ilIcons
            '
            Me.ilIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
            Me.ilIcons.ImageSize = CType(resources.GetObject("ilIcons.ImageSize"), System.Drawing.Size)
            Me.ilIcons.ImageStream = CType(resources.GetObject("ilIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
            Me.ilIcons.TransparentColor = System.Drawing.Color.Transparent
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
            'frmAutoNum2
            '
            Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
            Me.AccessibleName = resources.GetString("$this.AccessibleName")
            Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
            Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
            Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
            Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
            Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
            Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
            Me.Controls.Add(Me.lblHeadline)
            Me.Controls.Add(Me.lblIcon)
            Me.Controls.Add(Me.cmdStarten)
            Me.Controls.Add(Me.cmdSchliessen)
            Me.Controls.Add(Me.gbDurchfuehren)
            Me.Controls.Add(Me.picBanner)
            Me.Controls.Add(Me.gbProgress)
            Me.Controls.Add(Me.cmdAbbrechen)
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
            Me.Name = "frmAutoNum2"
            Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.ShowInTaskbar = False
            Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
            Me.Text = resources.GetString("$this.Text")
            Me.ToolTip.SetToolTip(Me, resources.GetString("$this.ToolTip"))
            Me.gbProgress.ResumeLayout(False)
            Me.GroupBox4.ResumeLayout(False)
            Me.gbDurchfuehren.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace

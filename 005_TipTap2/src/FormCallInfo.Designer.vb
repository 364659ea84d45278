Partial Class FormCallInfo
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

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lbInfo As System.Windows.Forms.Label
    Friend WithEvents TimerPopUp As System.Windows.Forms.Timer
    Friend WithEvents picRecordType As System.Windows.Forms.PictureBox
    Friend WithEvents ilRecordType As System.Windows.Forms.ImageList
    Friend WithEvents lbTitle As System.Windows.Forms.Label
    Friend WithEvents lbSeconds As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormCallInfo))
        Me.lbInfo = New System.Windows.Forms.Label
        Me.TimerPopUp = New System.Windows.Forms.Timer(Me.components)
        Me.picRecordType = New System.Windows.Forms.PictureBox
        Me.ilRecordType = New System.Windows.Forms.ImageList(Me.components)
        Me.lbTitle = New System.Windows.Forms.Label
        Me.lbSeconds = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lbInfo
        '
        Me.lbInfo.AccessibleDescription = resources.GetString("lbInfo.AccessibleDescription")
        Me.lbInfo.AccessibleName = resources.GetString("lbInfo.AccessibleName")
        Me.lbInfo.Anchor = CType(resources.GetObject("lbInfo.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbInfo.AutoSize = CType(resources.GetObject("lbInfo.AutoSize"), Boolean)
        Me.lbInfo.Dock = CType(resources.GetObject("lbInfo.Dock"), System.Windows.Forms.DockStyle)
        Me.lbInfo.Enabled = CType(resources.GetObject("lbInfo.Enabled"), Boolean)
        Me.lbInfo.Font = CType(resources.GetObject("lbInfo.Font"), System.Drawing.Font)
        Me.lbInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lbInfo.Image = CType(resources.GetObject("lbInfo.Image"), System.Drawing.Image)
        Me.lbInfo.ImageAlign = CType(resources.GetObject("lbInfo.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbInfo.ImageIndex = CType(resources.GetObject("lbInfo.ImageIndex"), Integer)
        Me.lbInfo.ImeMode = CType(resources.GetObject("lbInfo.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbInfo.Location = CType(resources.GetObject("lbInfo.Location"), System.Drawing.Point)
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.RightToLeft = CType(resources.GetObject("lbInfo.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbInfo.Size = CType(resources.GetObject("lbInfo.Size"), System.Drawing.Size)
        Me.lbInfo.TabIndex = CType(resources.GetObject("lbInfo.TabIndex"), Integer)
        Me.lbInfo.Text = resources.GetString("lbInfo.Text")
        Me.lbInfo.TextAlign = CType(resources.GetObject("lbInfo.TextAlign"), System.Drawing.ContentAlignment)
        Me.lbInfo.Visible = CType(resources.GetObject("lbInfo.Visible"), Boolean)
        '
        'TimerPopUp
        '
        '
        'picRecordType
        '
        Me.picRecordType.AccessibleDescription = resources.GetString("picRecordType.AccessibleDescription")
        Me.picRecordType.AccessibleName = resources.GetString("picRecordType.AccessibleName")
        Me.picRecordType.Anchor = CType(resources.GetObject("picRecordType.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.picRecordType.BackgroundImage = CType(resources.GetObject("picRecordType.BackgroundImage"), System.Drawing.Image)
        Me.picRecordType.Dock = CType(resources.GetObject("picRecordType.Dock"), System.Windows.Forms.DockStyle)
        Me.picRecordType.Enabled = CType(resources.GetObject("picRecordType.Enabled"), Boolean)
        Me.picRecordType.Font = CType(resources.GetObject("picRecordType.Font"), System.Drawing.Font)
        Me.picRecordType.Image = CType(resources.GetObject("picRecordType.Image"), System.Drawing.Image)
        Me.picRecordType.ImeMode = CType(resources.GetObject("picRecordType.ImeMode"), System.Windows.Forms.ImeMode)
        Me.picRecordType.Location = CType(resources.GetObject("picRecordType.Location"), System.Drawing.Point)
        Me.picRecordType.Name = "picRecordType"
        Me.picRecordType.RightToLeft = CType(resources.GetObject("picRecordType.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.picRecordType.Size = CType(resources.GetObject("picRecordType.Size"), System.Drawing.Size)
        Me.picRecordType.SizeMode = CType(resources.GetObject("picRecordType.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.picRecordType.TabIndex = CType(resources.GetObject("picRecordType.TabIndex"), Integer)
        Me.picRecordType.TabStop = False
        Me.picRecordType.Text = resources.GetString("picRecordType.Text")
        Me.picRecordType.Visible = CType(resources.GetObject("picRecordType.Visible"), Boolean)
        '
        'ilRecordType
        '
        Me.ilRecordType.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ilRecordType.ImageSize = CType(resources.GetObject("ilRecordType.ImageSize"), System.Drawing.Size)
        Me.ilRecordType.ImageStream = CType(resources.GetObject("ilRecordType.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilRecordType.TransparentColor = System.Drawing.Color.White
        '
        'lbTitle
        '
        Me.lbTitle.AccessibleDescription = resources.GetString("lbTitle.AccessibleDescription")
        Me.lbTitle.AccessibleName = resources.GetString("lbTitle.AccessibleName")
        Me.lbTitle.Anchor = CType(resources.GetObject("lbTitle.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbTitle.AutoSize = CType(resources.GetObject("lbTitle.AutoSize"), Boolean)
        Me.lbTitle.Dock = CType(resources.GetObject("lbTitle.Dock"), System.Windows.Forms.DockStyle)
        Me.lbTitle.Enabled = CType(resources.GetObject("lbTitle.Enabled"), Boolean)
        Me.lbTitle.Font = CType(resources.GetObject("lbTitle.Font"), System.Drawing.Font)
        Me.lbTitle.Image = CType(resources.GetObject("lbTitle.Image"), System.Drawing.Image)
        Me.lbTitle.ImageAlign = CType(resources.GetObject("lbTitle.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbTitle.ImageIndex = CType(resources.GetObject("lbTitle.ImageIndex"), Integer)
        Me.lbTitle.ImeMode = CType(resources.GetObject("lbTitle.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbTitle.Location = CType(resources.GetObject("lbTitle.Location"), System.Drawing.Point)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.RightToLeft = CType(resources.GetObject("lbTitle.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbTitle.Size = CType(resources.GetObject("lbTitle.Size"), System.Drawing.Size)
        Me.lbTitle.TabIndex = CType(resources.GetObject("lbTitle.TabIndex"), Integer)
        Me.lbTitle.Text = resources.GetString("lbTitle.Text")
        Me.lbTitle.TextAlign = CType(resources.GetObject("lbTitle.TextAlign"), System.Drawing.ContentAlignment)
        Me.lbTitle.Visible = CType(resources.GetObject("lbTitle.Visible"), Boolean)
        '
        'lbSeconds
        '
        Me.lbSeconds.AccessibleDescription = resources.GetString("lbSeconds.AccessibleDescription")
        Me.lbSeconds.AccessibleName = resources.GetString("lbSeconds.AccessibleName")
        Me.lbSeconds.Anchor = CType(resources.GetObject("lbSeconds.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbSeconds.AutoSize = CType(resources.GetObject("lbSeconds.AutoSize"), Boolean)
        Me.lbSeconds.Dock = CType(resources.GetObject("lbSeconds.Dock"), System.Windows.Forms.DockStyle)
        Me.lbSeconds.Enabled = CType(resources.GetObject("lbSeconds.Enabled"), Boolean)
        Me.lbSeconds.Font = CType(resources.GetObject("lbSeconds.Font"), System.Drawing.Font)
        Me.lbSeconds.Image = CType(resources.GetObject("lbSeconds.Image"), System.Drawing.Image)
        Me.lbSeconds.ImageAlign = CType(resources.GetObject("lbSeconds.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbSeconds.ImageIndex = CType(resources.GetObject("lbSeconds.ImageIndex"), Integer)
        Me.lbSeconds.ImeMode = CType(resources.GetObject("lbSeconds.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbSeconds.Location = CType(resources.GetObject("lbSeconds.Location"), System.Drawing.Point)
        Me.lbSeconds.Name = "lbSeconds"
        Me.lbSeconds.RightToLeft = CType(resources.GetObject("lbSeconds.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbSeconds.Size = CType(resources.GetObject("lbSeconds.Size"), System.Drawing.Size)
        Me.lbSeconds.TabIndex = CType(resources.GetObject("lbSeconds.TabIndex"), Integer)
        Me.lbSeconds.Text = resources.GetString("lbSeconds.Text")
        Me.lbSeconds.TextAlign = CType(resources.GetObject("lbSeconds.TextAlign"), System.Drawing.ContentAlignment)
        Me.lbSeconds.Visible = CType(resources.GetObject("lbSeconds.Visible"), Boolean)
        '
        'FormCallInfo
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
        Me.ControlBox = False
        Me.Controls.Add(Me.lbSeconds)
        Me.Controls.Add(Me.lbTitle)
        Me.Controls.Add(Me.picRecordType)
        Me.Controls.Add(Me.lbInfo)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.KeyPreview = True
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "FormCallInfo"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub

#End Region 'Windows Form Designer generated code

End Class

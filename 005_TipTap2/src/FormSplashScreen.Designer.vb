Partial Class FormSplashScreen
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lbCopyright As System.Windows.Forms.Label
    Friend WithEvents lbStatus As System.Windows.Forms.Label
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormSplashScreen))
        Me.lbCopyright = New System.Windows.Forms.Label
        Me.lbStatus = New System.Windows.Forms.Label
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'lbCopyright
        '
        Me.lbCopyright.AccessibleDescription = resources.GetString("lbCopyright.AccessibleDescription")
        Me.lbCopyright.AccessibleName = resources.GetString("lbCopyright.AccessibleName")
        Me.lbCopyright.Anchor = CType(resources.GetObject("lbCopyright.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbCopyright.AutoSize = CType(resources.GetObject("lbCopyright.AutoSize"), Boolean)
        Me.lbCopyright.Dock = CType(resources.GetObject("lbCopyright.Dock"), System.Windows.Forms.DockStyle)
        Me.lbCopyright.Enabled = CType(resources.GetObject("lbCopyright.Enabled"), Boolean)
        Me.lbCopyright.Font = CType(resources.GetObject("lbCopyright.Font"), System.Drawing.Font)
        Me.lbCopyright.Image = CType(resources.GetObject("lbCopyright.Image"), System.Drawing.Image)
        Me.lbCopyright.ImageAlign = CType(resources.GetObject("lbCopyright.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbCopyright.ImageIndex = CType(resources.GetObject("lbCopyright.ImageIndex"), Integer)
        Me.lbCopyright.ImeMode = CType(resources.GetObject("lbCopyright.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbCopyright.Location = CType(resources.GetObject("lbCopyright.Location"), System.Drawing.Point)
        Me.lbCopyright.Name = "lbCopyright"
        Me.lbCopyright.RightToLeft = CType(resources.GetObject("lbCopyright.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbCopyright.Size = CType(resources.GetObject("lbCopyright.Size"), System.Drawing.Size)
        Me.lbCopyright.TabIndex = CType(resources.GetObject("lbCopyright.TabIndex"), Integer)
        Me.lbCopyright.Text = resources.GetString("lbCopyright.Text")
        Me.lbCopyright.TextAlign = CType(resources.GetObject("lbCopyright.TextAlign"), System.Drawing.ContentAlignment)
        Me.lbCopyright.Visible = CType(resources.GetObject("lbCopyright.Visible"), Boolean)
        '
        'lbStatus
        '
        Me.lbStatus.AccessibleDescription = resources.GetString("lbStatus.AccessibleDescription")
        Me.lbStatus.AccessibleName = resources.GetString("lbStatus.AccessibleName")
        Me.lbStatus.Anchor = CType(resources.GetObject("lbStatus.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lbStatus.AutoSize = CType(resources.GetObject("lbStatus.AutoSize"), Boolean)
        Me.lbStatus.Dock = CType(resources.GetObject("lbStatus.Dock"), System.Windows.Forms.DockStyle)
        Me.lbStatus.Enabled = CType(resources.GetObject("lbStatus.Enabled"), Boolean)
        Me.lbStatus.Font = CType(resources.GetObject("lbStatus.Font"), System.Drawing.Font)
        Me.lbStatus.Image = CType(resources.GetObject("lbStatus.Image"), System.Drawing.Image)
        Me.lbStatus.ImageAlign = CType(resources.GetObject("lbStatus.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lbStatus.ImageIndex = CType(resources.GetObject("lbStatus.ImageIndex"), Integer)
        Me.lbStatus.ImeMode = CType(resources.GetObject("lbStatus.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lbStatus.Location = CType(resources.GetObject("lbStatus.Location"), System.Drawing.Point)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.RightToLeft = CType(resources.GetObject("lbStatus.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lbStatus.Size = CType(resources.GetObject("lbStatus.Size"), System.Drawing.Size)
        Me.lbStatus.TabIndex = CType(resources.GetObject("lbStatus.TabIndex"), Integer)
        Me.lbStatus.Text = resources.GetString("lbStatus.Text")
        Me.lbStatus.TextAlign = CType(resources.GetObject("lbStatus.TextAlign"), System.Drawing.ContentAlignment)
        Me.lbStatus.Visible = CType(resources.GetObject("lbStatus.Visible"), Boolean)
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
        Me.ProgressBar.Visible = CType(resources.GetObject("ProgressBar.Visible"), Boolean)
        '
        'FormSplashScreen
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScale = False
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.ControlBox = False
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lbStatus)
        Me.Controls.Add(Me.lbCopyright)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "FormSplashScreen"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub

End Class

Namespace SchnellSuche5
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSchnellSuche5
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents picBanner As System.Windows.Forms.PictureBox
    Friend WithEvents cbSuche As System.Windows.Forms.ComboBox

    Friend WithEvents lvFelder As System.Windows.Forms.ListView
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdFelderauswahl As System.Windows.Forms.Button

    Friend WithEvents ilBanner As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents gbSuchart As System.Windows.Forms.GroupBox
    Friend WithEvents gbSuche As System.Windows.Forms.GroupBox
    Friend WithEvents gbSuchOptionen As System.Windows.Forms.GroupBox
    Friend WithEvents gbFelder As System.Windows.Forms.GroupBox
    Friend WithEvents lblFeldAuswahl As System.Windows.Forms.Label
    Friend WithEvents optEingrenzen As System.Windows.Forms.RadioButton
    Friend WithEvents optHinzufügen As System.Windows.Forms.RadioButton
    Friend WithEvents optErsetzen As System.Windows.Forms.RadioButton
    Friend WithEvents optSuchartAlleWoerter As System.Windows.Forms.RadioButton
    Friend WithEvents optSuchartEinWort As System.Windows.Forms.RadioButton
    Friend WithEvents optSuchartPhrase As System.Windows.Forms.RadioButton
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSchnellSuche5))
        Me.picBanner = New System.Windows.Forms.PictureBox
        Me.gbSuche = New System.Windows.Forms.GroupBox
        Me.cbSuche = New System.Windows.Forms.ComboBox
        Me.gbSuchOptionen = New System.Windows.Forms.GroupBox
        Me.optEingrenzen = New System.Windows.Forms.RadioButton
        Me.optHinzufügen = New System.Windows.Forms.RadioButton
        Me.optErsetzen = New System.Windows.Forms.RadioButton
        Me.gbFelder = New System.Windows.Forms.GroupBox
        Me.lblFeldAuswahl = New System.Windows.Forms.Label
        Me.lvFelder = New System.Windows.Forms.ListView
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdFelderauswahl = New System.Windows.Forms.Button
        Me.ilBanner = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbSuchart = New System.Windows.Forms.GroupBox
        Me.optSuchartAlleWoerter = New System.Windows.Forms.RadioButton
        Me.optSuchartEinWort = New System.Windows.Forms.RadioButton
        Me.optSuchartPhrase = New System.Windows.Forms.RadioButton
        Me.gbSuche.SuspendLayout()
        Me.gbSuchOptionen.SuspendLayout()
        Me.gbFelder.SuspendLayout()
        Me.gbSuchart.SuspendLayout()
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
        'gbSuche
        '
        Me.gbSuche.AccessibleDescription = resources.GetString("gbSuche.AccessibleDescription")
        Me.gbSuche.AccessibleName = resources.GetString("gbSuche.AccessibleName")
        Me.gbSuche.Anchor = CType(resources.GetObject("gbSuche.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.gbSuche.BackgroundImage = CType(resources.GetObject("gbSuche.BackgroundImage"), System.Drawing.Image)
        Me.gbSuche.Controls.Add(Me.cbSuche)
        Me.gbSuche.Dock = CType(resources.GetObject("gbSuche.Dock"), System.Windows.Forms.DockStyle)
        Me.gbSuche.Enabled = CType(resources.GetObject("gbSuche.Enabled"), Boolean)
        Me.gbSuche.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbSuche.Font = CType(resources.GetObject("gbSuche.Font"), System.Drawing.Font)
        Me.gbSuche.ImeMode = CType(resources.GetObject("gbSuche.ImeMode"), System.Windows.Forms.ImeMode)
        Me.gbSuche.Location = CType(resources.GetObject("gbSuche.Location"), System.Drawing.Point)
        Me.gbSuche.Name = "gbSuche"
        Me.gbSuche.RightToLeft = CType(resources.GetObject("gbSuche.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.gbSuche.Size = CType(resources.GetObject("gbSuche.Size"), System.Drawing.Size)
        Me.gbSuche.TabIndex = CType(resources.GetObject("gbSuche.TabIndex"), Integer)
        Me.gbSuche.TabStop = False
        Me.gbSuche.Text = resources.GetString("gbSuche.Text")
        Me.ToolTip.SetToolTip(Me.gbSuche, resources.GetString("gbSuche.ToolTip"))
        Me.gbSuche.Visible = CType(resources.GetObject("gbSuche.Visible"), Boolean)
        '
        'cbSuche
        '
        Me.cbSuche.AccessibleDescription = resources.GetString("cbSuche.AccessibleDescription")
        Me.cbSuche.AccessibleName = resources.GetString("cbSuche.AccessibleName")
        Me.cbSuche.Anchor = CType(resources.GetObject("cbSuche.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cbSuche.BackgroundImage = CType(resources.GetObject("cbSuche.BackgroundImage"), System.Drawing.Image)
        Me.cbSuche.Dock = CType(resources.GetObject("cbSuche.Dock"), System.Windows.Forms.DockStyle)
        Me.cbSuche.Enabled = CType(resources.GetObject("cbSuche.Enabled"), Boolean)
        Me.cbSuche.Font = CType(resources.GetObject("cbSuche.Font"), System.Drawing.Font)
        Me.cbSuche.ImeMode = CType(resources.GetObject("cbSuche.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cbSuche.IntegralHeight = CType(resources.GetObject("cbSuche.IntegralHeight"), Boolean)
        Me.cbSuche.ItemHeight = CType(resources.GetObject("cbSuche.ItemHeight"), Integer)
        Me.cbSuche.Location = CType(resources.GetObject("cbSuche.Location"), System.Drawing.Point)
        Me.cbSuche.MaxDropDownItems = CType(resources.GetObject("cbSuche.MaxDropDownItems"), Integer)
        Me.cbSuche.MaxLength = CType(resources.GetObject("cbSuche.MaxLength"), Integer)
        Me.cbSuche.Name = "cbSuche"
        Me.cbSuche.RightToLeft = CType(resources.GetObject("cbSuche.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cbSuche.Size = CType(resources.GetObject("cbSuche.Size"), System.Drawing.Size)
        Me.cbSuche.TabIndex = CType(resources.GetObject("cbSuche.TabIndex"), Integer)
        Me.cbSuche.Text = resources.GetString("cbSuche.Text")
        Me.ToolTip.SetToolTip(Me.cbSuche, resources.GetString("cbSuche.ToolTip"))
        Me.cbSuche.Visible = CType(resources.GetObject("cbSuche.Visible"), Boolean)
        '
        'gbSuchOptionen
        '
        Me.gbSuchOptionen.AccessibleDescription = resources.GetString("gbSuchOptionen.AccessibleDescription")
        Me.gbSuchOptionen.AccessibleName = resources.GetString("gbSuchOptionen.AccessibleName")
        Me.gbSuchOptionen.Anchor = CType(resources.GetObject("gbSuchOptionen.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.gbSuchOptionen.BackgroundImage = CType(resources.GetObject("gbSuchOptionen.BackgroundImage"), System.Drawing.Image)
        Me.gbSuchOptionen.Controls.Add(Me.optEingrenzen)
        Me.gbSuchOptionen.Controls.Add(Me.optHinzufügen)
        Me.gbSuchOptionen.Controls.Add(Me.optErsetzen)
        Me.gbSuchOptionen.Dock = CType(resources.GetObject("gbSuchOptionen.Dock"), System.Windows.Forms.DockStyle)
        Me.gbSuchOptionen.Enabled = CType(resources.GetObject("gbSuchOptionen.Enabled"), Boolean)
        Me.gbSuchOptionen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbSuchOptionen.Font = CType(resources.GetObject("gbSuchOptionen.Font"), System.Drawing.Font)
        Me.gbSuchOptionen.ImeMode = CType(resources.GetObject("gbSuchOptionen.ImeMode"), System.Windows.Forms.ImeMode)
        Me.gbSuchOptionen.Location = CType(resources.GetObject("gbSuchOptionen.Location"), System.Drawing.Point)
        Me.gbSuchOptionen.Name = "gbSuchOptionen"
        Me.gbSuchOptionen.RightToLeft = CType(resources.GetObject("gbSuchOptionen.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.gbSuchOptionen.Size = CType(resources.GetObject("gbSuchOptionen.Size"), System.Drawing.Size)
        Me.gbSuchOptionen.TabIndex = CType(resources.GetObject("gbSuchOptionen.TabIndex"), Integer)
        Me.gbSuchOptionen.TabStop = False
        Me.gbSuchOptionen.Text = resources.GetString("gbSuchOptionen.Text")
        Me.ToolTip.SetToolTip(Me.gbSuchOptionen, resources.GetString("gbSuchOptionen.ToolTip"))
        Me.gbSuchOptionen.Visible = CType(resources.GetObject("gbSuchOptionen.Visible"), Boolean)
        '
        'optEingrenzen
        '
        Me.optEingrenzen.AccessibleDescription = resources.GetString("optEingrenzen.AccessibleDescription")
        Me.optEingrenzen.AccessibleName = resources.GetString("optEingrenzen.AccessibleName")
        Me.optEingrenzen.Anchor = CType(resources.GetObject("optEingrenzen.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.optEingrenzen.Appearance = CType(resources.GetObject("optEingrenzen.Appearance"), System.Windows.Forms.Appearance)
        Me.optEingrenzen.BackgroundImage = CType(resources.GetObject("optEingrenzen.BackgroundImage"), System.Drawing.Image)
        Me.optEingrenzen.CheckAlign = CType(resources.GetObject("optEingrenzen.CheckAlign"), System.Drawing.ContentAlignment)
        Me.optEingrenzen.Dock = CType(resources.GetObject("optEingrenzen.Dock"), System.Windows.Forms.DockStyle)
        Me.optEingrenzen.Enabled = CType(resources.GetObject("optEingrenzen.Enabled"), Boolean)
        Me.optEingrenzen.FlatStyle = CType(resources.GetObject("optEingrenzen.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.optEingrenzen.Font = CType(resources.GetObject("optEingrenzen.Font"), System.Drawing.Font)
        Me.optEingrenzen.Image = CType(resources.GetObject("optEingrenzen.Image"), System.Drawing.Image)
        Me.optEingrenzen.ImageAlign = CType(resources.GetObject("optEingrenzen.ImageAlign"), System.Drawing.ContentAlignment)
        Me.optEingrenzen.ImageIndex = CType(resources.GetObject("optEingrenzen.ImageIndex"), Integer)
        Me.optEingrenzen.ImeMode = CType(resources.GetObject("optEingrenzen.ImeMode"), System.Windows.Forms.ImeMode)
        Me.optEingrenzen.Location = CType(resources.GetObject("optEingrenzen.Location"), System.Drawing.Point)
        Me.optEingrenzen.Name = "optEingrenzen"
        Me.optEingrenzen.RightToLeft = CType(resources.GetObject("optEingrenzen.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.optEingrenzen.Size = CType(resources.GetObject("optEingrenzen.Size"), System.Drawing.Size)
        Me.optEingrenzen.TabIndex = CType(resources.GetObject("optEingrenzen.TabIndex"), Integer)
        Me.optEingrenzen.Text = resources.GetString("optEingrenzen.Text")
        Me.optEingrenzen.TextAlign = CType(resources.GetObject("optEingrenzen.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.optEingrenzen, resources.GetString("optEingrenzen.ToolTip"))
        Me.optEingrenzen.Visible = CType(resources.GetObject("optEingrenzen.Visible"), Boolean)
        '
        'optHinzufügen
        '
        Me.optHinzufügen.AccessibleDescription = resources.GetString("optHinzufügen.AccessibleDescription")
        Me.optHinzufügen.AccessibleName = resources.GetString("optHinzufügen.AccessibleName")
        Me.optHinzufügen.Anchor = CType(resources.GetObject("optHinzufügen.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.optHinzufügen.Appearance = CType(resources.GetObject("optHinzufügen.Appearance"), System.Windows.Forms.Appearance)
        Me.optHinzufügen.BackgroundImage = CType(resources.GetObject("optHinzufügen.BackgroundImage"), System.Drawing.Image)
        Me.optHinzufügen.CheckAlign = CType(resources.GetObject("optHinzufügen.CheckAlign"), System.Drawing.ContentAlignment)
        Me.optHinzufügen.Dock = CType(resources.GetObject("optHinzufügen.Dock"), System.Windows.Forms.DockStyle)
        Me.optHinzufügen.Enabled = CType(resources.GetObject("optHinzufügen.Enabled"), Boolean)
        Me.optHinzufügen.FlatStyle = CType(resources.GetObject("optHinzufügen.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.optHinzufügen.Font = CType(resources.GetObject("optHinzufügen.Font"), System.Drawing.Font)
        Me.optHinzufügen.Image = CType(resources.GetObject("optHinzufügen.Image"), System.Drawing.Image)
        Me.optHinzufügen.ImageAlign = CType(resources.GetObject("optHinzufügen.ImageAlign"), System.Drawing.ContentAlignment)
        Me.optHinzufügen.ImageIndex = CType(resources.GetObject("optHinzufügen.ImageIndex"), Integer)
        Me.optHinzufügen.ImeMode = CType(resources.GetObject("optHinzufügen.ImeMode"), System.Windows.Forms.ImeMode)
        Me.optHinzufügen.Location = CType(resources.GetObject("optHinzufügen.Location"), System.Drawing.Point)
        Me.optHinzufügen.Name = "optHinzufügen"
        Me.optHinzufügen.RightToLeft = CType(resources.GetObject("optHinzufügen.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.optHinzufügen.Size = CType(resources.GetObject("optHinzufügen.Size"), System.Drawing.Size)
        Me.optHinzufügen.TabIndex = CType(resources.GetObject("optHinzufügen.TabIndex"), Integer)
        Me.optHinzufügen.Text = resources.GetString("optHinzufügen.Text")
        Me.optHinzufügen.TextAlign = CType(resources.GetObject("optHinzufügen.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.optHinzufügen, resources.GetString("optHinzufügen.ToolTip"))
        Me.optHinzufügen.Visible = CType(resources.GetObject("optHinzufügen.Visible"), Boolean)
        '
        'optErsetzen
        '
        Me.optErsetzen.AccessibleDescription = resources.GetString("optErsetzen.AccessibleDescription")
        Me.optErsetzen.AccessibleName = resources.GetString("optErsetzen.AccessibleName")
        Me.optErsetzen.Anchor = CType(resources.GetObject("optErsetzen.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.optErsetzen.Appearance = CType(resources.GetObject("optErsetzen.Appearance"), System.Windows.Forms.Appearance)
        Me.optErsetzen.BackgroundImage = CType(resources.GetObject("optErsetzen.BackgroundImage"), System.Drawing.Image)
        Me.optErsetzen.CheckAlign = CType(resources.GetObject("optErsetzen.CheckAlign"), System.Drawing.ContentAlignment)
        Me.optErsetzen.Dock = CType(resources.GetObject("optErsetzen.Dock"), System.Windows.Forms.DockStyle)
        Me.optErsetzen.Enabled = CType(resources.GetObject("optErsetzen.Enabled"), Boolean)
        Me.optErsetzen.FlatStyle = CType(resources.GetObject("optErsetzen.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.optErsetzen.Font = CType(resources.GetObject("optErsetzen.Font"), System.Drawing.Font)
        Me.optErsetzen.Image = CType(resources.GetObject("optErsetzen.Image"), System.Drawing.Image)
        Me.optErsetzen.ImageAlign = CType(resources.GetObject("optErsetzen.ImageAlign"), System.Drawing.ContentAlignment)
        Me.optErsetzen.ImageIndex = CType(resources.GetObject("optErsetzen.ImageIndex"), Integer)
        Me.optErsetzen.ImeMode = CType(resources.GetObject("optErsetzen.ImeMode"), System.Windows.Forms.ImeMode)
        Me.optErsetzen.Location = CType(resources.GetObject("optErsetzen.Location"), System.Drawing.Point)
        Me.optErsetzen.Name = "optErsetzen"
        Me.optErsetzen.RightToLeft = CType(resources.GetObject("optErsetzen.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.optErsetzen.Size = CType(resources.GetObject("optErsetzen.Size"), System.Drawing.Size)
        Me.optErsetzen.TabIndex = CType(resources.GetObject("optErsetzen.TabIndex"), Integer)
        Me.optErsetzen.Text = resources.GetString("optErsetzen.Text")
        Me.optErsetzen.TextAlign = CType(resources.GetObject("optErsetzen.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.optErsetzen, resources.GetString("optErsetzen.ToolTip"))
        Me.optErsetzen.Visible = CType(resources.GetObject("optErsetzen.Visible"), Boolean)
        '
        'gbFelder
        '
        Me.gbFelder.AccessibleDescription = resources.GetString("gbFelder.AccessibleDescription")
        Me.gbFelder.AccessibleName = resources.GetString("gbFelder.AccessibleName")
        Me.gbFelder.Anchor = CType(resources.GetObject("gbFelder.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.gbFelder.BackgroundImage = CType(resources.GetObject("gbFelder.BackgroundImage"), System.Drawing.Image)
        Me.gbFelder.Controls.Add(Me.lblFeldAuswahl)
        Me.gbFelder.Controls.Add(Me.lvFelder)
        Me.gbFelder.Dock = CType(resources.GetObject("gbFelder.Dock"), System.Windows.Forms.DockStyle)
        Me.gbFelder.Enabled = CType(resources.GetObject("gbFelder.Enabled"), Boolean)
        Me.gbFelder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbFelder.Font = CType(resources.GetObject("gbFelder.Font"), System.Drawing.Font)
        Me.gbFelder.ImeMode = CType(resources.GetObject("gbFelder.ImeMode"), System.Windows.Forms.ImeMode)
        Me.gbFelder.Location = CType(resources.GetObject("gbFelder.Location"), System.Drawing.Point)
        Me.gbFelder.Name = "gbFelder"
        Me.gbFelder.RightToLeft = CType(resources.GetObject("gbFelder.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.gbFelder.Size = CType(resources.GetObject("gbFelder.Size"), System.Drawing.Size)
        Me.gbFelder.TabIndex = CType(resources.GetObject("gbFelder.TabIndex"), Integer)
        Me.gbFelder.TabStop = False
        Me.gbFelder.Text = resources.GetString("gbFelder.Text")
        Me.ToolTip.SetToolTip(Me.gbFelder, resources.GetString("gbFelder.ToolTip"))
        Me.gbFelder.Visible = CType(resources.GetObject("gbFelder.Visible"), Boolean)
        '
        'lblFeldAuswahl
        '
        Me.lblFeldAuswahl.AccessibleDescription = resources.GetString("lblFeldAuswahl.AccessibleDescription")
        Me.lblFeldAuswahl.AccessibleName = resources.GetString("lblFeldAuswahl.AccessibleName")
        Me.lblFeldAuswahl.Anchor = CType(resources.GetObject("lblFeldAuswahl.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblFeldAuswahl.AutoSize = CType(resources.GetObject("lblFeldAuswahl.AutoSize"), Boolean)
        Me.lblFeldAuswahl.Dock = CType(resources.GetObject("lblFeldAuswahl.Dock"), System.Windows.Forms.DockStyle)
        Me.lblFeldAuswahl.Enabled = CType(resources.GetObject("lblFeldAuswahl.Enabled"), Boolean)
        Me.lblFeldAuswahl.Font = CType(resources.GetObject("lblFeldAuswahl.Font"), System.Drawing.Font)
        Me.lblFeldAuswahl.Image = CType(resources.GetObject("lblFeldAuswahl.Image"), System.Drawing.Image)
        Me.lblFeldAuswahl.ImageAlign = CType(resources.GetObject("lblFeldAuswahl.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblFeldAuswahl.ImageIndex = CType(resources.GetObject("lblFeldAuswahl.ImageIndex"), Integer)
        Me.lblFeldAuswahl.ImeMode = CType(resources.GetObject("lblFeldAuswahl.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblFeldAuswahl.Location = CType(resources.GetObject("lblFeldAuswahl.Location"), System.Drawing.Point)
        Me.lblFeldAuswahl.Name = "lblFeldAuswahl"
        Me.lblFeldAuswahl.RightToLeft = CType(resources.GetObject("lblFeldAuswahl.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblFeldAuswahl.Size = CType(resources.GetObject("lblFeldAuswahl.Size"), System.Drawing.Size)
        Me.lblFeldAuswahl.TabIndex = CType(resources.GetObject("lblFeldAuswahl.TabIndex"), Integer)
        Me.lblFeldAuswahl.Text = resources.GetString("lblFeldAuswahl.Text")
        Me.lblFeldAuswahl.TextAlign = CType(resources.GetObject("lblFeldAuswahl.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.lblFeldAuswahl, resources.GetString("lblFeldAuswahl.ToolTip"))
        Me.lblFeldAuswahl.Visible = CType(resources.GetObject("lblFeldAuswahl.Visible"), Boolean)
        '
        'lvFelder
        '
        Me.lvFelder.AccessibleDescription = resources.GetString("lvFelder.AccessibleDescription")
        Me.lvFelder.AccessibleName = resources.GetString("lvFelder.AccessibleName")
        Me.lvFelder.Alignment = CType(resources.GetObject("lvFelder.Alignment"), System.Windows.Forms.ListViewAlignment)
        Me.lvFelder.Anchor = CType(resources.GetObject("lvFelder.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lvFelder.BackgroundImage = CType(resources.GetObject("lvFelder.BackgroundImage"), System.Drawing.Image)
        Me.lvFelder.CheckBoxes = True
        Me.lvFelder.Dock = CType(resources.GetObject("lvFelder.Dock"), System.Windows.Forms.DockStyle)
        Me.lvFelder.Enabled = CType(resources.GetObject("lvFelder.Enabled"), Boolean)
        Me.lvFelder.Font = CType(resources.GetObject("lvFelder.Font"), System.Drawing.Font)
        Me.lvFelder.ImeMode = CType(resources.GetObject("lvFelder.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lvFelder.LabelWrap = CType(resources.GetObject("lvFelder.LabelWrap"), Boolean)
        Me.lvFelder.Location = CType(resources.GetObject("lvFelder.Location"), System.Drawing.Point)
        Me.lvFelder.Name = "lvFelder"
        Me.lvFelder.RightToLeft = CType(resources.GetObject("lvFelder.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lvFelder.Size = CType(resources.GetObject("lvFelder.Size"), System.Drawing.Size)
        Me.lvFelder.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvFelder.TabIndex = CType(resources.GetObject("lvFelder.TabIndex"), Integer)
        Me.lvFelder.Text = resources.GetString("lvFelder.Text")
        Me.ToolTip.SetToolTip(Me.lvFelder, resources.GetString("lvFelder.ToolTip"))
        Me.lvFelder.View = System.Windows.Forms.View.List
        Me.lvFelder.Visible = CType(resources.GetObject("lvFelder.Visible"), Boolean)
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
        Me.ToolTip.SetToolTip(Me.cmdOK, resources.GetString("cmdOK.ToolTip"))
        Me.cmdOK.Visible = CType(resources.GetObject("cmdOK.Visible"), Boolean)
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
        Me.ToolTip.SetToolTip(Me.cmdCancel, resources.GetString("cmdCancel.ToolTip"))
        Me.cmdCancel.Visible = CType(resources.GetObject("cmdCancel.Visible"), Boolean)
        '
        'cmdFelderauswahl
        '
        Me.cmdFelderauswahl.AccessibleDescription = resources.GetString("cmdFelderauswahl.AccessibleDescription")
        Me.cmdFelderauswahl.AccessibleName = resources.GetString("cmdFelderauswahl.AccessibleName")
        Me.cmdFelderauswahl.Anchor = CType(resources.GetObject("cmdFelderauswahl.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdFelderauswahl.BackgroundImage = CType(resources.GetObject("cmdFelderauswahl.BackgroundImage"), System.Drawing.Image)
        Me.cmdFelderauswahl.Dock = CType(resources.GetObject("cmdFelderauswahl.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdFelderauswahl.Enabled = CType(resources.GetObject("cmdFelderauswahl.Enabled"), Boolean)
        Me.cmdFelderauswahl.FlatStyle = CType(resources.GetObject("cmdFelderauswahl.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdFelderauswahl.Font = CType(resources.GetObject("cmdFelderauswahl.Font"), System.Drawing.Font)
        Me.cmdFelderauswahl.Image = CType(resources.GetObject("cmdFelderauswahl.Image"), System.Drawing.Image)
        Me.cmdFelderauswahl.ImageAlign = CType(resources.GetObject("cmdFelderauswahl.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdFelderauswahl.ImageIndex = CType(resources.GetObject("cmdFelderauswahl.ImageIndex"), Integer)
        Me.cmdFelderauswahl.ImeMode = CType(resources.GetObject("cmdFelderauswahl.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdFelderauswahl.Location = CType(resources.GetObject("cmdFelderauswahl.Location"), System.Drawing.Point)
        Me.cmdFelderauswahl.Name = "cmdFelderauswahl"
        Me.cmdFelderauswahl.RightToLeft = CType(resources.GetObject("cmdFelderauswahl.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdFelderauswahl.Size = CType(resources.GetObject("cmdFelderauswahl.Size"), System.Drawing.Size)
        Me.cmdFelderauswahl.TabIndex = CType(resources.GetObject("cmdFelderauswahl.TabIndex"), Integer)
        Me.cmdFelderauswahl.Text = resources.GetString("cmdFelderauswahl.Text")
        Me.cmdFelderauswahl.TextAlign = CType(resources.GetObject("cmdFelderauswahl.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.cmdFelderauswahl, resources.GetString("cmdFelderauswahl.ToolTip"))
        Me.cmdFelderauswahl.Visible = CType(resources.GetObject("cmdFelderauswahl.Visible"), Boolean)
        '
        'ilBanner
        '
        Me.ilBanner.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilBanner.ImageSize = CType(resources.GetObject("ilBanner.ImageSize"), System.Drawing.Size)
        Me.ilBanner.ImageStream = CType(resources.GetObject("ilBanner.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilBanner.TransparentColor = System.Drawing.Color.Transparent
        '
        'gbSuchart
        '
        Me.gbSuchart.AccessibleDescription = resources.GetString("gbSuchart.AccessibleDescription")
        Me.gbSuchart.AccessibleName = resources.GetString("gbSuchart.AccessibleName")
        Me.gbSuchart.Anchor = CType(resources.GetObject("gbSuchart.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.gbSuchart.BackgroundImage = CType(resources.GetObject("gbSuchart.BackgroundImage"), System.Drawing.Image)
        Me.gbSuchart.Controls.Add(Me.optSuchartAlleWoerter)
        Me.gbSuchart.Controls.Add(Me.optSuchartEinWort)
        Me.gbSuchart.Controls.Add(Me.optSuchartPhrase)
        Me.gbSuchart.Dock = CType(resources.GetObject("gbSuchart.Dock"), System.Windows.Forms.DockStyle)
        Me.gbSuchart.Enabled = CType(resources.GetObject("gbSuchart.Enabled"), Boolean)
        Me.gbSuchart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbSuchart.Font = CType(resources.GetObject("gbSuchart.Font"), System.Drawing.Font)
        Me.gbSuchart.ImeMode = CType(resources.GetObject("gbSuchart.ImeMode"), System.Windows.Forms.ImeMode)
        Me.gbSuchart.Location = CType(resources.GetObject("gbSuchart.Location"), System.Drawing.Point)
        Me.gbSuchart.Name = "gbSuchart"
        Me.gbSuchart.RightToLeft = CType(resources.GetObject("gbSuchart.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.gbSuchart.Size = CType(resources.GetObject("gbSuchart.Size"), System.Drawing.Size)
        Me.gbSuchart.TabIndex = CType(resources.GetObject("gbSuchart.TabIndex"), Integer)
        Me.gbSuchart.TabStop = False
        Me.gbSuchart.Text = resources.GetString("gbSuchart.Text")
        Me.ToolTip.SetToolTip(Me.gbSuchart, resources.GetString("gbSuchart.ToolTip"))
        Me.gbSuchart.Visible = CType(resources.GetObject("gbSuchart.Visible"), Boolean)
        '
        'optSuchartAlleWoerter
        '
        Me.optSuchartAlleWoerter.AccessibleDescription = resources.GetString("optSuchartAlleWoerter.AccessibleDescription")
        Me.optSuchartAlleWoerter.AccessibleName = resources.GetString("optSuchartAlleWoerter.AccessibleName")
        Me.optSuchartAlleWoerter.Anchor = CType(resources.GetObject("optSuchartAlleWoerter.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.optSuchartAlleWoerter.Appearance = CType(resources.GetObject("optSuchartAlleWoerter.Appearance"), System.Windows.Forms.Appearance)
        Me.optSuchartAlleWoerter.BackgroundImage = CType(resources.GetObject("optSuchartAlleWoerter.BackgroundImage"), System.Drawing.Image)
        Me.optSuchartAlleWoerter.CheckAlign = CType(resources.GetObject("optSuchartAlleWoerter.CheckAlign"), System.Drawing.ContentAlignment)
        Me.optSuchartAlleWoerter.Dock = CType(resources.GetObject("optSuchartAlleWoerter.Dock"), System.Windows.Forms.DockStyle)
        Me.optSuchartAlleWoerter.Enabled = CType(resources.GetObject("optSuchartAlleWoerter.Enabled"), Boolean)
        Me.optSuchartAlleWoerter.FlatStyle = CType(resources.GetObject("optSuchartAlleWoerter.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.optSuchartAlleWoerter.Font = CType(resources.GetObject("optSuchartAlleWoerter.Font"), System.Drawing.Font)
        Me.optSuchartAlleWoerter.Image = CType(resources.GetObject("optSuchartAlleWoerter.Image"), System.Drawing.Image)
        Me.optSuchartAlleWoerter.ImageAlign = CType(resources.GetObject("optSuchartAlleWoerter.ImageAlign"), System.Drawing.ContentAlignment)
        Me.optSuchartAlleWoerter.ImageIndex = CType(resources.GetObject("optSuchartAlleWoerter.ImageIndex"), Integer)
        Me.optSuchartAlleWoerter.ImeMode = CType(resources.GetObject("optSuchartAlleWoerter.ImeMode"), System.Windows.Forms.ImeMode)
        Me.optSuchartAlleWoerter.Location = CType(resources.GetObject("optSuchartAlleWoerter.Location"), System.Drawing.Point)
        Me.optSuchartAlleWoerter.Name = "optSuchartAlleWoerter"
        Me.optSuchartAlleWoerter.RightToLeft = CType(resources.GetObject("optSuchartAlleWoerter.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.optSuchartAlleWoerter.Size = CType(resources.GetObject("optSuchartAlleWoerter.Size"), System.Drawing.Size)
        Me.optSuchartAlleWoerter.TabIndex = CType(resources.GetObject("optSuchartAlleWoerter.TabIndex"), Integer)
        Me.optSuchartAlleWoerter.Text = resources.GetString("optSuchartAlleWoerter.Text")
        Me.optSuchartAlleWoerter.TextAlign = CType(resources.GetObject("optSuchartAlleWoerter.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.optSuchartAlleWoerter, resources.GetString("optSuchartAlleWoerter.ToolTip"))
        Me.optSuchartAlleWoerter.Visible = CType(resources.GetObject("optSuchartAlleWoerter.Visible"), Boolean)
        '
        'optSuchartEinWort
        '
        Me.optSuchartEinWort.AccessibleDescription = resources.GetString("optSuchartEinWort.AccessibleDescription")
        Me.optSuchartEinWort.AccessibleName = resources.GetString("optSuchartEinWort.AccessibleName")
        Me.optSuchartEinWort.Anchor = CType(resources.GetObject("optSuchartEinWort.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.optSuchartEinWort.Appearance = CType(resources.GetObject("optSuchartEinWort.Appearance"), System.Windows.Forms.Appearance)
        Me.optSuchartEinWort.BackgroundImage = CType(resources.GetObject("optSuchartEinWort.BackgroundImage"), System.Drawing.Image)
        Me.optSuchartEinWort.CheckAlign = CType(resources.GetObject("optSuchartEinWort.CheckAlign"), System.Drawing.ContentAlignment)
        Me.optSuchartEinWort.Dock = CType(resources.GetObject("optSuchartEinWort.Dock"), System.Windows.Forms.DockStyle)
        Me.optSuchartEinWort.Enabled = CType(resources.GetObject("optSuchartEinWort.Enabled"), Boolean)
        Me.optSuchartEinWort.FlatStyle = CType(resources.GetObject("optSuchartEinWort.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.optSuchartEinWort.Font = CType(resources.GetObject("optSuchartEinWort.Font"), System.Drawing.Font)
        Me.optSuchartEinWort.Image = CType(resources.GetObject("optSuchartEinWort.Image"), System.Drawing.Image)
        Me.optSuchartEinWort.ImageAlign = CType(resources.GetObject("optSuchartEinWort.ImageAlign"), System.Drawing.ContentAlignment)
        Me.optSuchartEinWort.ImageIndex = CType(resources.GetObject("optSuchartEinWort.ImageIndex"), Integer)
        Me.optSuchartEinWort.ImeMode = CType(resources.GetObject("optSuchartEinWort.ImeMode"), System.Windows.Forms.ImeMode)
        Me.optSuchartEinWort.Location = CType(resources.GetObject("optSuchartEinWort.Location"), System.Drawing.Point)
        Me.optSuchartEinWort.Name = "optSuchartEinWort"
        Me.optSuchartEinWort.RightToLeft = CType(resources.GetObject("optSuchartEinWort.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.optSuchartEinWort.Size = CType(resources.GetObject("optSuchartEinWort.Size"), System.Drawing.Size)
        Me.optSuchartEinWort.TabIndex = CType(resources.GetObject("optSuchartEinWort.TabIndex"), Integer)
        Me.optSuchartEinWort.Text = resources.GetString("optSuchartEinWort.Text")
        Me.optSuchartEinWort.TextAlign = CType(resources.GetObject("optSuchartEinWort.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.optSuchartEinWort, resources.GetString("optSuchartEinWort.ToolTip"))
        Me.optSuchartEinWort.Visible = CType(resources.GetObject("optSuchartEinWort.Visible"), Boolean)
        '
        'optSuchartPhrase
        '
        Me.optSuchartPhrase.AccessibleDescription = resources.GetString("optSuchartPhrase.AccessibleDescription")
        Me.optSuchartPhrase.AccessibleName = resources.GetString("optSuchartPhrase.AccessibleName")
        Me.optSuchartPhrase.Anchor = CType(resources.GetObject("optSuchartPhrase.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.optSuchartPhrase.Appearance = CType(resources.GetObject("optSuchartPhrase.Appearance"), System.Windows.Forms.Appearance)
        Me.optSuchartPhrase.BackgroundImage = CType(resources.GetObject("optSuchartPhrase.BackgroundImage"), System.Drawing.Image)
        Me.optSuchartPhrase.CheckAlign = CType(resources.GetObject("optSuchartPhrase.CheckAlign"), System.Drawing.ContentAlignment)
        Me.optSuchartPhrase.Dock = CType(resources.GetObject("optSuchartPhrase.Dock"), System.Windows.Forms.DockStyle)
        Me.optSuchartPhrase.Enabled = CType(resources.GetObject("optSuchartPhrase.Enabled"), Boolean)
        Me.optSuchartPhrase.FlatStyle = CType(resources.GetObject("optSuchartPhrase.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.optSuchartPhrase.Font = CType(resources.GetObject("optSuchartPhrase.Font"), System.Drawing.Font)
        Me.optSuchartPhrase.Image = CType(resources.GetObject("optSuchartPhrase.Image"), System.Drawing.Image)
        Me.optSuchartPhrase.ImageAlign = CType(resources.GetObject("optSuchartPhrase.ImageAlign"), System.Drawing.ContentAlignment)
        Me.optSuchartPhrase.ImageIndex = CType(resources.GetObject("optSuchartPhrase.ImageIndex"), Integer)
        Me.optSuchartPhrase.ImeMode = CType(resources.GetObject("optSuchartPhrase.ImeMode"), System.Windows.Forms.ImeMode)
        Me.optSuchartPhrase.Location = CType(resources.GetObject("optSuchartPhrase.Location"), System.Drawing.Point)
        Me.optSuchartPhrase.Name = "optSuchartPhrase"
        Me.optSuchartPhrase.RightToLeft = CType(resources.GetObject("optSuchartPhrase.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.optSuchartPhrase.Size = CType(resources.GetObject("optSuchartPhrase.Size"), System.Drawing.Size)
        Me.optSuchartPhrase.TabIndex = CType(resources.GetObject("optSuchartPhrase.TabIndex"), Integer)
        Me.optSuchartPhrase.Text = resources.GetString("optSuchartPhrase.Text")
        Me.optSuchartPhrase.TextAlign = CType(resources.GetObject("optSuchartPhrase.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip.SetToolTip(Me.optSuchartPhrase, resources.GetString("optSuchartPhrase.ToolTip"))
        Me.optSuchartPhrase.Visible = CType(resources.GetObject("optSuchartPhrase.Visible"), Boolean)
        '
        'frmSchnellSuche5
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
        Me.Controls.Add(Me.gbSuchart)
        Me.Controls.Add(Me.cmdFelderauswahl)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.gbFelder)
        Me.Controls.Add(Me.gbSuchOptionen)
        Me.Controls.Add(Me.gbSuche)
        Me.Controls.Add(Me.picBanner)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmSchnellSuche5"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTip.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.gbSuche.ResumeLayout(False)
        Me.gbSuchOptionen.ResumeLayout(False)
        Me.gbFelder.ResumeLayout(False)
        Me.gbSuchart.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

Namespace BrowserTab
	Partial Class frmBrowserTabConfig
		Inherits System.Windows.Forms.Form

		'Das Formular überschreibt den Löschvorgang der Basisklasse, um Komponenten zu bereinigen.
		Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
			If disposing Then
				If Not (components Is Nothing) Then
					components.Dispose()
				End If
			End If
			MyBase.Dispose(disposing)
		End Sub

		'Wird vom Windows-Formular-Designer benötigt.
		Private components As System.ComponentModel.IContainer

		Friend WithEvents txtTitle As System.Windows.Forms.TextBox
		Friend WithEvents txtURL As System.Windows.Forms.TextBox
		Friend WithEvents chkUTF8 As System.Windows.Forms.CheckBox
		Friend WithEvents chkRefresh As System.Windows.Forms.CheckBox
		Friend WithEvents cbFields As System.Windows.Forms.ComboBox
		Friend WithEvents cmdCancel As System.Windows.Forms.Button
		Friend WithEvents cmdInsert As System.Windows.Forms.Button
		Friend WithEvents lblFields As System.Windows.Forms.Label
		Friend WithEvents cmdSave As System.Windows.Forms.Button
		Friend WithEvents gbTitle As System.Windows.Forms.GroupBox
		Friend WithEvents gbURL As System.Windows.Forms.GroupBox
		Friend WithEvents gbOptions As System.Windows.Forms.GroupBox
		Friend WithEvents lblBeimAktualisieren As System.Windows.Forms.Label
		Friend WithEvents optRefreshOnlyPage As System.Windows.Forms.RadioButton
		Friend WithEvents optRefreshUrlAndPage As System.Windows.Forms.RadioButton
		'Hinweis: Die folgende Prozedur ist für den Windows-Formular-Designer erforderlich.
		'Das Bearbeiten ist mit dem Windows-Formular-Designer möglich.
		'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
		<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBrowserTabConfig))
            Me.gbTitle = New System.Windows.Forms.GroupBox
            Me.txtTitle = New System.Windows.Forms.TextBox
            Me.gbURL = New System.Windows.Forms.GroupBox
            Me.lblFields = New System.Windows.Forms.Label
            Me.cmdInsert = New System.Windows.Forms.Button
            Me.cbFields = New System.Windows.Forms.ComboBox
            Me.txtURL = New System.Windows.Forms.TextBox
            Me.gbOptions = New System.Windows.Forms.GroupBox
            Me.lblBeimAktualisieren = New System.Windows.Forms.Label
            Me.optRefreshOnlyPage = New System.Windows.Forms.RadioButton
            Me.optRefreshUrlAndPage = New System.Windows.Forms.RadioButton
            Me.chkUTF8 = New System.Windows.Forms.CheckBox
            Me.chkRefresh = New System.Windows.Forms.CheckBox
            Me.cmdCancel = New System.Windows.Forms.Button
            Me.cmdSave = New System.Windows.Forms.Button
            Me.gbTitle.SuspendLayout()
            Me.gbURL.SuspendLayout()
            Me.gbOptions.SuspendLayout()
            Me.SuspendLayout()
            '
            'gbTitle
            '
            Me.gbTitle.Controls.Add(Me.txtTitle)
            Me.gbTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.gbTitle.Location = New System.Drawing.Point(8, 8)
            Me.gbTitle.Name = "gbTitle"
            Me.gbTitle.Size = New System.Drawing.Size(304, 64)
            Me.gbTitle.TabIndex = 0
            Me.gbTitle.TabStop = False
            Me.gbTitle.Text = "Titel"
            '
            'txtTitle
            '
            Me.txtTitle.Location = New System.Drawing.Point(16, 24)
            Me.txtTitle.Name = "txtTitle"
            Me.txtTitle.Size = New System.Drawing.Size(272, 20)
            Me.txtTitle.TabIndex = 0
            Me.txtTitle.Text = "TextBox1"
            '
            'gbURL
            '
            Me.gbURL.Controls.Add(Me.lblFields)
            Me.gbURL.Controls.Add(Me.cmdInsert)
            Me.gbURL.Controls.Add(Me.cbFields)
            Me.gbURL.Controls.Add(Me.txtURL)
            Me.gbURL.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.gbURL.Location = New System.Drawing.Point(8, 80)
            Me.gbURL.Name = "gbURL"
            Me.gbURL.Size = New System.Drawing.Size(304, 184)
            Me.gbURL.TabIndex = 1
            Me.gbURL.TabStop = False
            Me.gbURL.Text = "URL"
            '
            'lblFields
            '
            Me.lblFields.Location = New System.Drawing.Point(16, 128)
            Me.lblFields.Name = "lblFields"
            Me.lblFields.Size = New System.Drawing.Size(176, 16)
            Me.lblFields.TabIndex = 1
            Me.lblFields.Text = "ACT!-Felder"
            '
            'cmdInsert
            '
            Me.cmdInsert.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.cmdInsert.Location = New System.Drawing.Point(224, 144)
            Me.cmdInsert.Name = "cmdInsert"
            Me.cmdInsert.Size = New System.Drawing.Size(64, 24)
            Me.cmdInsert.TabIndex = 3
            Me.cmdInsert.Text = "Einfügen"
            '
            'cbFields
            '
            Me.cbFields.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbFields.Location = New System.Drawing.Point(16, 144)
            Me.cbFields.Name = "cbFields"
            Me.cbFields.Size = New System.Drawing.Size(200, 21)
            Me.cbFields.Sorted = True
            Me.cbFields.TabIndex = 2
            '
            'txtURL
            '
            Me.txtURL.HideSelection = False
            Me.txtURL.Location = New System.Drawing.Point(16, 24)
            Me.txtURL.Multiline = True
            Me.txtURL.Name = "txtURL"
            Me.txtURL.ScrollBars = System.Windows.Forms.ScrollBars.Both
            Me.txtURL.Size = New System.Drawing.Size(272, 96)
            Me.txtURL.TabIndex = 0
            Me.txtURL.Text = ""
            Me.txtURL.WordWrap = False
            '
            'gbOptions
            '
            Me.gbOptions.Controls.Add(Me.lblBeimAktualisieren)
            Me.gbOptions.Controls.Add(Me.optRefreshOnlyPage)
            Me.gbOptions.Controls.Add(Me.optRefreshUrlAndPage)
            Me.gbOptions.Controls.Add(Me.chkUTF8)
            Me.gbOptions.Controls.Add(Me.chkRefresh)
            Me.gbOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.gbOptions.Location = New System.Drawing.Point(8, 272)
            Me.gbOptions.Name = "gbOptions"
            Me.gbOptions.Size = New System.Drawing.Size(304, 168)
            Me.gbOptions.TabIndex = 2
            Me.gbOptions.TabStop = False
            Me.gbOptions.Text = "Optionen"
            '
            'lblBeimAktualisieren
            '
            Me.lblBeimAktualisieren.Location = New System.Drawing.Point(16, 56)
            Me.lblBeimAktualisieren.Name = "lblBeimAktualisieren"
            Me.lblBeimAktualisieren.Size = New System.Drawing.Size(280, 16)
            Me.lblBeimAktualisieren.TabIndex = 1
            Me.lblBeimAktualisieren.Text = "Beim Aktualisieren:"
            '
            'optRefreshOnlyPage
            '
            Me.optRefreshOnlyPage.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.optRefreshOnlyPage.Location = New System.Drawing.Point(24, 96)
            Me.optRefreshOnlyPage.Name = "optRefreshOnlyPage"
            Me.optRefreshOnlyPage.Size = New System.Drawing.Size(272, 24)
            Me.optRefreshOnlyPage.TabIndex = 3
            Me.optRefreshOnlyPage.Text = "Nur Seite neu laden (empfohlen für KundenInfo2)"
            '
            'optRefreshUrlAndPage
            '
            Me.optRefreshUrlAndPage.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.optRefreshUrlAndPage.Location = New System.Drawing.Point(24, 72)
            Me.optRefreshUrlAndPage.Name = "optRefreshUrlAndPage"
            Me.optRefreshUrlAndPage.Size = New System.Drawing.Size(272, 24)
            Me.optRefreshUrlAndPage.TabIndex = 2
            Me.optRefreshUrlAndPage.Text = "URL aktualisieren und Seite neu laden"
            '
            'chkUTF8
            '
            Me.chkUTF8.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkUTF8.Location = New System.Drawing.Point(16, 136)
            Me.chkUTF8.Name = "chkUTF8"
            Me.chkUTF8.Size = New System.Drawing.Size(280, 16)
            Me.chkUTF8.TabIndex = 4
            Me.chkUTF8.Text = "Feldinhalte in das UTF-8 Format konvertieren."
            '
            'chkRefresh
            '
            Me.chkRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkRefresh.Location = New System.Drawing.Point(16, 24)
            Me.chkRefresh.Name = "chkRefresh"
            Me.chkRefresh.Size = New System.Drawing.Size(280, 16)
            Me.chkRefresh.TabIndex = 0
            Me.chkRefresh.Text = "Tab beim Datensatzwechsel aktualisieren."
            '
            'cmdCancel
            '
            Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.cmdCancel.Location = New System.Drawing.Point(48, 448)
            Me.cmdCancel.Name = "cmdCancel"
            Me.cmdCancel.Size = New System.Drawing.Size(80, 24)
            Me.cmdCancel.TabIndex = 3
            Me.cmdCancel.Text = "Abbrechen"
            '
            'cmdSave
            '
            Me.cmdSave.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.cmdSave.Location = New System.Drawing.Point(192, 448)
            Me.cmdSave.Name = "cmdSave"
            Me.cmdSave.Size = New System.Drawing.Size(80, 24)
            Me.cmdSave.TabIndex = 4
            Me.cmdSave.Text = "Speichern"
            '
            'frmBrowserTabConfig
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.CancelButton = Me.cmdCancel
            Me.ClientSize = New System.Drawing.Size(322, 487)
            Me.Controls.Add(Me.cmdSave)
            Me.Controls.Add(Me.cmdCancel)
            Me.Controls.Add(Me.gbOptions)
            Me.Controls.Add(Me.gbURL)
            Me.Controls.Add(Me.gbTitle)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmBrowserTabConfig"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "BrowserTab"
            Me.gbTitle.ResumeLayout(False)
            Me.gbURL.ResumeLayout(False)
            Me.gbOptions.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

	End Class

End Namespace

Namespace ACTPlus

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmStatusACTPlus2
        Inherits System.Windows.Forms.Form

        'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
        <System.Diagnostics.DebuggerNonUserCode()> _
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

        Friend WithEvents cmdAbbruch As System.Windows.Forms.Button
        Friend WithEvents lblGroup As System.Windows.Forms.Label
        Friend WithEvents pbGroup As System.Windows.Forms.ProgressBar
        Friend WithEvents Timer1 As System.Windows.Forms.Timer
        Friend WithEvents gbBorder As System.Windows.Forms.GroupBox
        Friend WithEvents lblCount As System.Windows.Forms.Label

        'Hinweis: Die Prozedur ist für den Windows Form-Designer erforderlich.
        'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
        'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.gbBorder = New System.Windows.Forms.GroupBox()
            Me.lblCount = New System.Windows.Forms.Label()
            Me.cmdAbbruch = New System.Windows.Forms.Button()
            Me.lblGroup = New System.Windows.Forms.Label()
            Me.pbGroup = New System.Windows.Forms.ProgressBar()
            Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
            Me.gbBorder.SuspendLayout()
            Me.SuspendLayout()
            '
            'gbBorder
            '
            Me.gbBorder.Controls.Add(Me.lblCount)
            Me.gbBorder.Controls.Add(Me.cmdAbbruch)
            Me.gbBorder.Controls.Add(Me.lblGroup)
            Me.gbBorder.Controls.Add(Me.pbGroup)
            Me.gbBorder.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.gbBorder.Location = New System.Drawing.Point(0, -6)
            Me.gbBorder.Name = "gbBorder"
            Me.gbBorder.Size = New System.Drawing.Size(232, 126)
            Me.gbBorder.TabIndex = 0
            Me.gbBorder.TabStop = False
            '
            'lblCount
            '
            Me.lblCount.Location = New System.Drawing.Point(16, 64)
            Me.lblCount.Name = "lblCount"
            Me.lblCount.Size = New System.Drawing.Size(200, 16)
            Me.lblCount.TabIndex = 2
            '
            'cmdAbbruch
            '
            Me.cmdAbbruch.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.cmdAbbruch.Location = New System.Drawing.Point(16, 88)
            Me.cmdAbbruch.Name = "cmdAbbruch"
            Me.cmdAbbruch.Size = New System.Drawing.Size(200, 24)
            Me.cmdAbbruch.TabIndex = 3
            Me.cmdAbbruch.Text = "&Abbruch"
            '
            'lblGroup
            '
            Me.lblGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblGroup.Location = New System.Drawing.Point(16, 24)
            Me.lblGroup.Name = "lblGroup"
            Me.lblGroup.Size = New System.Drawing.Size(144, 16)
            Me.lblGroup.TabIndex = 0
            '
            'pbGroup
            '
            Me.pbGroup.Location = New System.Drawing.Point(16, 40)
            Me.pbGroup.Name = "pbGroup"
            Me.pbGroup.Size = New System.Drawing.Size(200, 16)
            Me.pbGroup.TabIndex = 1
            '
            'Timer1
            '
            Me.Timer1.Interval = 1
            '
            'frmStatusACTPlus2
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.ClientSize = New System.Drawing.Size(231, 120)
            Me.Controls.Add(Me.gbBorder)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            Me.Name = "frmStatusACTPlus2"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "frmStatus"
            Me.gbBorder.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace

Namespace AutoNum2
Partial Public Class frmStatusAutoNum2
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents gbBorder As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.gbBorder = New System.Windows.Forms.GroupBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.gbBorder.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbBorder
        '
        Me.gbBorder.Controls.Add(Me.lblStatus)
        Me.gbBorder.Controls.Add(Me.ProgressBar)
        Me.gbBorder.Controls.Add(Me.cmdCancel)
        Me.gbBorder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbBorder.Location = New System.Drawing.Point(0, -6)
        Me.gbBorder.Name = "gbBorder"
        Me.gbBorder.Size = New System.Drawing.Size(232, 88)
        Me.gbBorder.TabIndex = 0
        Me.gbBorder.TabStop = False
        '
        'lblStatus
        '
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatus.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStatus.Location = New System.Drawing.Point(8, 16)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(216, 16)
        Me.lblStatus.TabIndex = 0
        '
        'ProgressBar
        '
        Me.ProgressBar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ProgressBar.Location = New System.Drawing.Point(8, 32)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(216, 16)
        Me.ProgressBar.TabIndex = 1
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(8, 56)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(216, 24)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Abbrechen"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'frmStatusAutoNum2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(232, 82)
        Me.Controls.Add(Me.gbBorder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmStatusAutoNum2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmStatus1"
        Me.gbBorder.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

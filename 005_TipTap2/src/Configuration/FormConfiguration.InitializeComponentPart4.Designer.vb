#Region " Option Statements "

Option Strict On
Option Explicit On

#End Region

#Region " Imports Statements "
Imports System.Text
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows
Imports System.Windows.Forms
Imports TipTap2.Configuration.DataProvider
Imports TipTap2.SharedFunctions
Imports System.Drawing
Imports DalraRel.Logging
Imports TipTap2.Source.Configuration.DialogEvents
Imports TipTapTapi
#End Region

Namespace Configuration

    Partial Public Class FormConfiguration
        Inherits System.Windows.Forms.Form

#Region "Methods"

        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
            Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormConfiguration))
            Me.ckPopupClickAnswerDropCall.CheckAlign = CType(resources.GetObject("ckPopupClickAnswerDropCall.CheckAlign"), System.Drawing.ContentAlignment)
            Me.ckPopupClickAnswerDropCall.Dock = CType(resources.GetObject("ckPopupClickAnswerDropCall.Dock"), System.Windows.Forms.DockStyle)
            Me.ckPopupClickAnswerDropCall.Enabled = CType(resources.GetObject("ckPopupClickAnswerDropCall.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.ckPopupClickAnswerDropCall, resources.GetString("ckPopupClickAnswerDropCall.Error"))
            Me.ckPopupClickAnswerDropCall.FlatStyle = CType(resources.GetObject("ckPopupClickAnswerDropCall.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.ckPopupClickAnswerDropCall.Font = CType(resources.GetObject("ckPopupClickAnswerDropCall.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.ckPopupClickAnswerDropCall, CType(resources.GetObject("ckPopupClickAnswerDropCall.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.ckPopupClickAnswerDropCall, CType(resources.GetObject("ckPopupClickAnswerDropCall.IconPadding"), Integer))
            Me.ckPopupClickAnswerDropCall.Image = CType(resources.GetObject("ckPopupClickAnswerDropCall.Image"), System.Drawing.Image)
            Me.ckPopupClickAnswerDropCall.ImageAlign = CType(resources.GetObject("ckPopupClickAnswerDropCall.ImageAlign"), System.Drawing.ContentAlignment)
            Me.ckPopupClickAnswerDropCall.ImageIndex = CType(resources.GetObject("ckPopupClickAnswerDropCall.ImageIndex"), Integer)
            Me.ckPopupClickAnswerDropCall.ImeMode = CType(resources.GetObject("ckPopupClickAnswerDropCall.ImeMode"), System.Windows.Forms.ImeMode)
            Me.ckPopupClickAnswerDropCall.Location = CType(resources.GetObject("ckPopupClickAnswerDropCall.Location"), System.Drawing.Point)
            Me.ckPopupClickAnswerDropCall.Name = "ckPopupClickAnswerDropCall"
            Me.ckPopupClickAnswerDropCall.RightToLeft = CType(resources.GetObject("ckPopupClickAnswerDropCall.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.ckPopupClickAnswerDropCall.Size = CType(resources.GetObject("ckPopupClickAnswerDropCall.Size"), System.Drawing.Size)
            Me.ckPopupClickAnswerDropCall.TabIndex = CType(resources.GetObject("ckPopupClickAnswerDropCall.TabIndex"), Integer)
            Me.ckPopupClickAnswerDropCall.Text = resources.GetString("ckPopupClickAnswerDropCall.Text")
            Me.ckPopupClickAnswerDropCall.TextAlign = CType(resources.GetObject("ckPopupClickAnswerDropCall.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.ckPopupClickAnswerDropCall, resources.GetString("ckPopupClickAnswerDropCall.ToolTip"))
            Me.ckPopupClickAnswerDropCall.Visible = CType(resources.GetObject("ckPopupClickAnswerDropCall.Visible"), Boolean)
            '
            'optPopupClickShowCallHistory
            '
            Me.optPopupClickShowCallHistory.AccessibleDescription = resources.GetString("optPopupClickShowCallHistory.AccessibleDescription")
            Me.optPopupClickShowCallHistory.AccessibleName = resources.GetString("optPopupClickShowCallHistory.AccessibleName")
            Me.optPopupClickShowCallHistory.Anchor = CType(resources.GetObject("optPopupClickShowCallHistory.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.optPopupClickShowCallHistory.Appearance = CType(resources.GetObject("optPopupClickShowCallHistory.Appearance"), System.Windows.Forms.Appearance)
            Me.optPopupClickShowCallHistory.BackgroundImage = CType(resources.GetObject("optPopupClickShowCallHistory.BackgroundImage"), System.Drawing.Image)
            Me.optPopupClickShowCallHistory.CheckAlign = CType(resources.GetObject("optPopupClickShowCallHistory.CheckAlign"), System.Drawing.ContentAlignment)
            Me.optPopupClickShowCallHistory.Dock = CType(resources.GetObject("optPopupClickShowCallHistory.Dock"), System.Windows.Forms.DockStyle)
            Me.optPopupClickShowCallHistory.Enabled = CType(resources.GetObject("optPopupClickShowCallHistory.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.optPopupClickShowCallHistory, resources.GetString("optPopupClickShowCallHistory.Error"))
            Me.optPopupClickShowCallHistory.FlatStyle = CType(resources.GetObject("optPopupClickShowCallHistory.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.optPopupClickShowCallHistory.Font = CType(resources.GetObject("optPopupClickShowCallHistory.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.optPopupClickShowCallHistory, CType(resources.GetObject("optPopupClickShowCallHistory.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.optPopupClickShowCallHistory, CType(resources.GetObject("optPopupClickShowCallHistory.IconPadding"), Integer))
            Me.optPopupClickShowCallHistory.Image = CType(resources.GetObject("optPopupClickShowCallHistory.Image"), System.Drawing.Image)
            Me.optPopupClickShowCallHistory.ImageAlign = CType(resources.GetObject("optPopupClickShowCallHistory.ImageAlign"), System.Drawing.ContentAlignment)
            Me.optPopupClickShowCallHistory.ImageIndex = CType(resources.GetObject("optPopupClickShowCallHistory.ImageIndex"), Integer)
            Me.optPopupClickShowCallHistory.ImeMode = CType(resources.GetObject("optPopupClickShowCallHistory.ImeMode"), System.Windows.Forms.ImeMode)
            Me.optPopupClickShowCallHistory.Location = CType(resources.GetObject("optPopupClickShowCallHistory.Location"), System.Drawing.Point)
            Me.optPopupClickShowCallHistory.Name = "optPopupClickShowCallHistory"
            Me.optPopupClickShowCallHistory.RightToLeft = CType(resources.GetObject("optPopupClickShowCallHistory.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.optPopupClickShowCallHistory.Size = CType(resources.GetObject("optPopupClickShowCallHistory.Size"), System.Drawing.Size)
            Me.optPopupClickShowCallHistory.TabIndex = CType(resources.GetObject("optPopupClickShowCallHistory.TabIndex"), Integer)
            Me.optPopupClickShowCallHistory.Text = resources.GetString("optPopupClickShowCallHistory.Text")
            Me.optPopupClickShowCallHistory.TextAlign = CType(resources.GetObject("optPopupClickShowCallHistory.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.optPopupClickShowCallHistory, resources.GetString("optPopupClickShowCallHistory.ToolTip"))
            Me.optPopupClickShowCallHistory.Visible = CType(resources.GetObject("optPopupClickShowCallHistory.Visible"), Boolean)
            '
            'optPopUpClickShowInACT
            '
            Me.optPopUpClickShowInACT.AccessibleDescription = resources.GetString("optPopUpClickShowInACT.AccessibleDescription")
            Me.optPopUpClickShowInACT.AccessibleName = resources.GetString("optPopUpClickShowInACT.AccessibleName")
            Me.optPopUpClickShowInACT.Anchor = CType(resources.GetObject("optPopUpClickShowInACT.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.optPopUpClickShowInACT.Appearance = CType(resources.GetObject("optPopUpClickShowInACT.Appearance"), System.Windows.Forms.Appearance)
            Me.optPopUpClickShowInACT.BackgroundImage = CType(resources.GetObject("optPopUpClickShowInACT.BackgroundImage"), System.Drawing.Image)
            Me.optPopUpClickShowInACT.CheckAlign = CType(resources.GetObject("optPopUpClickShowInACT.CheckAlign"), System.Drawing.ContentAlignment)
            Me.optPopUpClickShowInACT.Dock = CType(resources.GetObject("optPopUpClickShowInACT.Dock"), System.Windows.Forms.DockStyle)
            Me.optPopUpClickShowInACT.Enabled = CType(resources.GetObject("optPopUpClickShowInACT.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.optPopUpClickShowInACT, resources.GetString("optPopUpClickShowInACT.Error"))
            Me.optPopUpClickShowInACT.FlatStyle = CType(resources.GetObject("optPopUpClickShowInACT.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.optPopUpClickShowInACT.Font = CType(resources.GetObject("optPopUpClickShowInACT.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.optPopUpClickShowInACT, CType(resources.GetObject("optPopUpClickShowInACT.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.optPopUpClickShowInACT, CType(resources.GetObject("optPopUpClickShowInACT.IconPadding"), Integer))
            Me.optPopUpClickShowInACT.Image = CType(resources.GetObject("optPopUpClickShowInACT.Image"), System.Drawing.Image)
            Me.optPopUpClickShowInACT.ImageAlign = CType(resources.GetObject("optPopUpClickShowInACT.ImageAlign"), System.Drawing.ContentAlignment)
            Me.optPopUpClickShowInACT.ImageIndex = CType(resources.GetObject("optPopUpClickShowInACT.ImageIndex"), Integer)
            Me.optPopUpClickShowInACT.ImeMode = CType(resources.GetObject("optPopUpClickShowInACT.ImeMode"), System.Windows.Forms.ImeMode)
            Me.optPopUpClickShowInACT.Location = CType(resources.GetObject("optPopUpClickShowInACT.Location"), System.Drawing.Point)
            Me.optPopUpClickShowInACT.Name = "optPopUpClickShowInACT"
            Me.optPopUpClickShowInACT.RightToLeft = CType(resources.GetObject("optPopUpClickShowInACT.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.optPopUpClickShowInACT.Size = CType(resources.GetObject("optPopUpClickShowInACT.Size"), System.Drawing.Size)
            Me.optPopUpClickShowInACT.TabIndex = CType(resources.GetObject("optPopUpClickShowInACT.TabIndex"), Integer)
            Me.optPopUpClickShowInACT.Text = resources.GetString("optPopUpClickShowInACT.Text")
            Me.optPopUpClickShowInACT.TextAlign = CType(resources.GetObject("optPopUpClickShowInACT.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.optPopUpClickShowInACT, resources.GetString("optPopUpClickShowInACT.ToolTip"))
            Me.optPopUpClickShowInACT.Visible = CType(resources.GetObject("optPopUpClickShowInACT.Visible"), Boolean)
            '
            'grpPopupOptions
            '
            Me.grpPopupOptions.AccessibleDescription = resources.GetString("grpPopupOptions.AccessibleDescription")
            Me.grpPopupOptions.AccessibleName = resources.GetString("grpPopupOptions.AccessibleName")
            Me.grpPopupOptions.Anchor = CType(resources.GetObject("grpPopupOptions.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.grpPopupOptions.BackgroundImage = CType(resources.GetObject("grpPopupOptions.BackgroundImage"), System.Drawing.Image)
            Me.grpPopupOptions.Controls.Add(Me.ckPopupShowInACTAutomatic)
            Me.grpPopupOptions.Controls.Add(Me.ckPopupPopupOnOutgoingCalls)
            Me.grpPopupOptions.Controls.Add(Me.ckPopupPopupOnIncomingCall)
            Me.grpPopupOptions.Controls.Add(Me.lbPopupDuration)
            Me.grpPopupOptions.Controls.Add(Me.cbxPopupDuration)
            Me.grpPopupOptions.Dock = CType(resources.GetObject("grpPopupOptions.Dock"), System.Windows.Forms.DockStyle)
            Me.grpPopupOptions.Enabled = CType(resources.GetObject("grpPopupOptions.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.grpPopupOptions, resources.GetString("grpPopupOptions.Error"))
            Me.grpPopupOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.grpPopupOptions.Font = CType(resources.GetObject("grpPopupOptions.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.grpPopupOptions, CType(resources.GetObject("grpPopupOptions.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.grpPopupOptions, CType(resources.GetObject("grpPopupOptions.IconPadding"), Integer))
            Me.grpPopupOptions.ImeMode = CType(resources.GetObject("grpPopupOptions.ImeMode"), System.Windows.Forms.ImeMode)
            Me.grpPopupOptions.Location = CType(resources.GetObject("grpPopupOptions.Location"), System.Drawing.Point)
            Me.grpPopupOptions.Name = "grpPopupOptions"
            Me.grpPopupOptions.RightToLeft = CType(resources.GetObject("grpPopupOptions.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.grpPopupOptions.Size = CType(resources.GetObject("grpPopupOptions.Size"), System.Drawing.Size)
            Me.grpPopupOptions.TabIndex = CType(resources.GetObject("grpPopupOptions.TabIndex"), Integer)
            Me.grpPopupOptions.TabStop = False
            Me.grpPopupOptions.Text = resources.GetString("grpPopupOptions.Text")
            Me.ToolTip.SetToolTip(Me.grpPopupOptions, resources.GetString("grpPopupOptions.ToolTip"))
            Me.grpPopupOptions.Visible = CType(resources.GetObject("grpPopupOptions.Visible"), Boolean)
            '
            'ckPopupShowInACTAutomatic
            '
            Me.ckPopupShowInACTAutomatic.AccessibleDescription = resources.GetString("ckPopupShowInACTAutomatic.AccessibleDescription")
            Me.ckPopupShowInACTAutomatic.AccessibleName = resources.GetString("ckPopupShowInACTAutomatic.AccessibleName")
            Me.ckPopupShowInACTAutomatic.Anchor = CType(resources.GetObject("ckPopupShowInACTAutomatic.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.ckPopupShowInACTAutomatic.Appearance = CType(resources.GetObject("ckPopupShowInACTAutomatic.Appearance"), System.Windows.Forms.Appearance)
            Me.ckPopupShowInACTAutomatic.BackgroundImage = CType(resources.GetObject("ckPopupShowInACTAutomatic.BackgroundImage"), System.Drawing.Image)
            Me.ckPopupShowInACTAutomatic.CheckAlign = CType(resources.GetObject("ckPopupShowInACTAutomatic.CheckAlign"), System.Drawing.ContentAlignment)
            Me.ckPopupShowInACTAutomatic.Dock = CType(resources.GetObject("ckPopupShowInACTAutomatic.Dock"), System.Windows.Forms.DockStyle)
            Me.ckPopupShowInACTAutomatic.Enabled = CType(resources.GetObject("ckPopupShowInACTAutomatic.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.ckPopupShowInACTAutomatic, resources.GetString("ckPopupShowInACTAutomatic.Error"))
            Me.ckPopupShowInACTAutomatic.FlatStyle = CType(resources.GetObject("ckPopupShowInACTAutomatic.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.ckPopupShowInACTAutomatic.Font = CType(resources.GetObject("ckPopupShowInACTAutomatic.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.ckPopupShowInACTAutomatic, CType(resources.GetObject("ckPopupShowInACTAutomatic.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.ckPopupShowInACTAutomatic, CType(resources.GetObject("ckPopupShowInACTAutomatic.IconPadding"), Integer))
            Me.ckPopupShowInACTAutomatic.Image = CType(resources.GetObject("ckPopupShowInACTAutomatic.Image"), System.Drawing.Image)
            Me.ckPopupShowInACTAutomatic.ImageAlign = CType(resources.GetObject("ckPopupShowInACTAutomatic.ImageAlign"), System.Drawing.ContentAlignment)
            Me.ckPopupShowInACTAutomatic.ImageIndex = CType(resources.GetObject("ckPopupShowInACTAutomatic.ImageIndex"), Integer)
            Me.ckPopupShowInACTAutomatic.ImeMode = CType(resources.GetObject("ckPopupShowInACTAutomatic.ImeMode"), System.Windows.Forms.ImeMode)
            Me.ckPopupShowInACTAutomatic.Location = CType(resources.GetObject("ckPopupShowInACTAutomatic.Location"), System.Drawing.Point)
            Me.ckPopupShowInACTAutomatic.Name = "ckPopupShowInACTAutomatic"
            Me.ckPopupShowInACTAutomatic.RightToLeft = CType(resources.GetObject("ckPopupShowInACTAutomatic.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.ckPopupShowInACTAutomatic.Size = CType(resources.GetObject("ckPopupShowInACTAutomatic.Size"), System.Drawing.Size)
            Me.ckPopupShowInACTAutomatic.TabIndex = CType(resources.GetObject("ckPopupShowInACTAutomatic.TabIndex"), Integer)
            Me.ckPopupShowInACTAutomatic.Text = resources.GetString("ckPopupShowInACTAutomatic.Text")
            Me.ckPopupShowInACTAutomatic.TextAlign = CType(resources.GetObject("ckPopupShowInACTAutomatic.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.ckPopupShowInACTAutomatic, resources.GetString("ckPopupShowInACTAutomatic.ToolTip"))
            Me.ckPopupShowInACTAutomatic.Visible = CType(resources.GetObject("ckPopupShowInACTAutomatic.Visible"), Boolean)
            '
            'ckPopupPopupOnOutgoingCalls
            '
            Me.ckPopupPopupOnOutgoingCalls.AccessibleDescription = resources.GetString("ckPopupPopupOnOutgoingCalls.AccessibleDescription")
            Me.ckPopupPopupOnOutgoingCalls.AccessibleName = resources.GetString("ckPopupPopupOnOutgoingCalls.AccessibleName")
            Me.ckPopupPopupOnOutgoingCalls.Anchor = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.ckPopupPopupOnOutgoingCalls.Appearance = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.Appearance"), System.Windows.Forms.Appearance)
            Me.ckPopupPopupOnOutgoingCalls.BackgroundImage = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.BackgroundImage"), System.Drawing.Image)
            Me.ckPopupPopupOnOutgoingCalls.CheckAlign = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.CheckAlign"), System.Drawing.ContentAlignment)
            Me.ckPopupPopupOnOutgoingCalls.Dock = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.Dock"), System.Windows.Forms.DockStyle)
            Me.ckPopupPopupOnOutgoingCalls.Enabled = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.ckPopupPopupOnOutgoingCalls, resources.GetString("ckPopupPopupOnOutgoingCalls.Error"))
            Me.ckPopupPopupOnOutgoingCalls.FlatStyle = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.ckPopupPopupOnOutgoingCalls.Font = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.ckPopupPopupOnOutgoingCalls, CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.ckPopupPopupOnOutgoingCalls, CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.IconPadding"), Integer))
            Me.ckPopupPopupOnOutgoingCalls.Image = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.Image"), System.Drawing.Image)
            Me.ckPopupPopupOnOutgoingCalls.ImageAlign = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.ImageAlign"), System.Drawing.ContentAlignment)
            Me.ckPopupPopupOnOutgoingCalls.ImageIndex = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.ImageIndex"), Integer)
            Me.ckPopupPopupOnOutgoingCalls.ImeMode = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.ImeMode"), System.Windows.Forms.ImeMode)
            Me.ckPopupPopupOnOutgoingCalls.Location = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.Location"), System.Drawing.Point)
            Me.ckPopupPopupOnOutgoingCalls.Name = "ckPopupPopupOnOutgoingCalls"
            Me.ckPopupPopupOnOutgoingCalls.RightToLeft = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.ckPopupPopupOnOutgoingCalls.Size = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.Size"), System.Drawing.Size)
            Me.ckPopupPopupOnOutgoingCalls.TabIndex = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.TabIndex"), Integer)
            Me.ckPopupPopupOnOutgoingCalls.Text = resources.GetString("ckPopupPopupOnOutgoingCalls.Text")
            Me.ckPopupPopupOnOutgoingCalls.TextAlign = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.ckPopupPopupOnOutgoingCalls, resources.GetString("ckPopupPopupOnOutgoingCalls.ToolTip"))
            Me.ckPopupPopupOnOutgoingCalls.Visible = CType(resources.GetObject("ckPopupPopupOnOutgoingCalls.Visible"), Boolean)
            '
            'ckPopupPopupOnIncomingCall
            '
            Me.ckPopupPopupOnIncomingCall.AccessibleDescription = resources.GetString("ckPopupPopupOnIncomingCall.AccessibleDescription")
            Me.ckPopupPopupOnIncomingCall.AccessibleName = resources.GetString("ckPopupPopupOnIncomingCall.AccessibleName")
            Me.ckPopupPopupOnIncomingCall.Anchor = CType(resources.GetObject("ckPopupPopupOnIncomingCall.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.ckPopupPopupOnIncomingCall.Appearance = CType(resources.GetObject("ckPopupPopupOnIncomingCall.Appearance"), System.Windows.Forms.Appearance)
            Me.ckPopupPopupOnIncomingCall.BackgroundImage = CType(resources.GetObject("ckPopupPopupOnIncomingCall.BackgroundImage"), System.Drawing.Image)
            Me.ckPopupPopupOnIncomingCall.CheckAlign = CType(resources.GetObject("ckPopupPopupOnIncomingCall.CheckAlign"), System.Drawing.ContentAlignment)
            Me.ckPopupPopupOnIncomingCall.Dock = CType(resources.GetObject("ckPopupPopupOnIncomingCall.Dock"), System.Windows.Forms.DockStyle)
            Me.ckPopupPopupOnIncomingCall.Enabled = CType(resources.GetObject("ckPopupPopupOnIncomingCall.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.ckPopupPopupOnIncomingCall, resources.GetString("ckPopupPopupOnIncomingCall.Error"))
            Me.ckPopupPopupOnIncomingCall.FlatStyle = CType(resources.GetObject("ckPopupPopupOnIncomingCall.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.ckPopupPopupOnIncomingCall.Font = CType(resources.GetObject("ckPopupPopupOnIncomingCall.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.ckPopupPopupOnIncomingCall, CType(resources.GetObject("ckPopupPopupOnIncomingCall.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.ckPopupPopupOnIncomingCall, CType(resources.GetObject("ckPopupPopupOnIncomingCall.IconPadding"), Integer))
            Me.ckPopupPopupOnIncomingCall.Image = CType(resources.GetObject("ckPopupPopupOnIncomingCall.Image"), System.Drawing.Image)
            Me.ckPopupPopupOnIncomingCall.ImageAlign = CType(resources.GetObject("ckPopupPopupOnIncomingCall.ImageAlign"), System.Drawing.ContentAlignment)
            Me.ckPopupPopupOnIncomingCall.ImageIndex = CType(resources.GetObject("ckPopupPopupOnIncomingCall.ImageIndex"), Integer)
            Me.ckPopupPopupOnIncomingCall.ImeMode = CType(resources.GetObject("ckPopupPopupOnIncomingCall.ImeMode"), System.Windows.Forms.ImeMode)
            Me.ckPopupPopupOnIncomingCall.Location = CType(resources.GetObject("ckPopupPopupOnIncomingCall.Location"), System.Drawing.Point)
            Me.ckPopupPopupOnIncomingCall.Name = "ckPopupPopupOnIncomingCall"
            Me.ckPopupPopupOnIncomingCall.RightToLeft = CType(resources.GetObject("ckPopupPopupOnIncomingCall.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.ckPopupPopupOnIncomingCall.Size = CType(resources.GetObject("ckPopupPopupOnIncomingCall.Size"), System.Drawing.Size)
            Me.ckPopupPopupOnIncomingCall.TabIndex = CType(resources.GetObject("ckPopupPopupOnIncomingCall.TabIndex"), Integer)
            Me.ckPopupPopupOnIncomingCall.Text = resources.GetString("ckPopupPopupOnIncomingCall.Text")
            Me.ckPopupPopupOnIncomingCall.TextAlign = CType(resources.GetObject("ckPopupPopupOnIncomingCall.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.ckPopupPopupOnIncomingCall, resources.GetString("ckPopupPopupOnIncomingCall.ToolTip"))
            Me.ckPopupPopupOnIncomingCall.Visible = CType(resources.GetObject("ckPopupPopupOnIncomingCall.Visible"), Boolean)
            '
            'lbPopupDuration
            '
            Me.lbPopupDuration.AccessibleDescription = resources.GetString("lbPopupDuration.AccessibleDescription")
            Me.lbPopupDuration.AccessibleName = resources.GetString("lbPopupDuration.AccessibleName")
            Me.lbPopupDuration.Anchor = CType(resources.GetObject("lbPopupDuration.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.lbPopupDuration.AutoSize = CType(resources.GetObject("lbPopupDuration.AutoSize"), Boolean)
            Me.lbPopupDuration.Dock = CType(resources.GetObject("lbPopupDuration.Dock"), System.Windows.Forms.DockStyle)
            Me.lbPopupDuration.Enabled = CType(resources.GetObject("lbPopupDuration.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.lbPopupDuration, resources.GetString("lbPopupDuration.Error"))
            Me.lbPopupDuration.Font = CType(resources.GetObject("lbPopupDuration.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.lbPopupDuration, CType(resources.GetObject("lbPopupDuration.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.lbPopupDuration, CType(resources.GetObject("lbPopupDuration.IconPadding"), Integer))
            Me.lbPopupDuration.Image = CType(resources.GetObject("lbPopupDuration.Image"), System.Drawing.Image)
            Me.lbPopupDuration.ImageAlign = CType(resources.GetObject("lbPopupDuration.ImageAlign"), System.Drawing.ContentAlignment)
            Me.lbPopupDuration.ImageIndex = CType(resources.GetObject("lbPopupDuration.ImageIndex"), Integer)
            Me.lbPopupDuration.ImeMode = CType(resources.GetObject("lbPopupDuration.ImeMode"), System.Windows.Forms.ImeMode)
            Me.lbPopupDuration.Location = CType(resources.GetObject("lbPopupDuration.Location"), System.Drawing.Point)
            Me.lbPopupDuration.Name = "lbPopupDuration"
            Me.lbPopupDuration.RightToLeft = CType(resources.GetObject("lbPopupDuration.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.lbPopupDuration.Size = CType(resources.GetObject("lbPopupDuration.Size"), System.Drawing.Size)
            Me.lbPopupDuration.TabIndex = CType(resources.GetObject("lbPopupDuration.TabIndex"), Integer)
            Me.lbPopupDuration.Text = resources.GetString("lbPopupDuration.Text")
            Me.lbPopupDuration.TextAlign = CType(resources.GetObject("lbPopupDuration.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.lbPopupDuration, resources.GetString("lbPopupDuration.ToolTip"))
            Me.lbPopupDuration.Visible = CType(resources.GetObject("lbPopupDuration.Visible"), Boolean)
            '
            'cbxPopupDuration
            '
            Me.cbxPopupDuration.AccessibleDescription = resources.GetString("cbxPopupDuration.AccessibleDescription")
            Me.cbxPopupDuration.AccessibleName = resources.GetString("cbxPopupDuration.AccessibleName")
            Me.cbxPopupDuration.Anchor = CType(resources.GetObject("cbxPopupDuration.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.cbxPopupDuration.BackgroundImage = CType(resources.GetObject("cbxPopupDuration.BackgroundImage"), System.Drawing.Image)
            Me.cbxPopupDuration.Dock = CType(resources.GetObject("cbxPopupDuration.Dock"), System.Windows.Forms.DockStyle)
            Me.cbxPopupDuration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbxPopupDuration.Enabled = CType(resources.GetObject("cbxPopupDuration.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.cbxPopupDuration, resources.GetString("cbxPopupDuration.Error"))
            Me.cbxPopupDuration.Font = CType(resources.GetObject("cbxPopupDuration.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.cbxPopupDuration, CType(resources.GetObject("cbxPopupDuration.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.cbxPopupDuration, CType(resources.GetObject("cbxPopupDuration.IconPadding"), Integer))
            Me.cbxPopupDuration.ImeMode = CType(resources.GetObject("cbxPopupDuration.ImeMode"), System.Windows.Forms.ImeMode)
            Me.cbxPopupDuration.IntegralHeight = CType(resources.GetObject("cbxPopupDuration.IntegralHeight"), Boolean)
            Me.cbxPopupDuration.ItemHeight = CType(resources.GetObject("cbxPopupDuration.ItemHeight"), Integer)
            Me.cbxPopupDuration.Location = CType(resources.GetObject("cbxPopupDuration.Location"), System.Drawing.Point)
            Me.cbxPopupDuration.MaxDropDownItems = CType(resources.GetObject("cbxPopupDuration.MaxDropDownItems"), Integer)
            Me.cbxPopupDuration.MaxLength = CType(resources.GetObject("cbxPopupDuration.MaxLength"), Integer)
            Me.cbxPopupDuration.Name = "cbxPopupDuration"
            Me.cbxPopupDuration.RightToLeft = CType(resources.GetObject("cbxPopupDuration.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.cbxPopupDuration.Size = CType(resources.GetObject("cbxPopupDuration.Size"), System.Drawing.Size)
            Me.cbxPopupDuration.TabIndex = CType(resources.GetObject("cbxPopupDuration.TabIndex"), Integer)
            Me.cbxPopupDuration.Text = resources.GetString("cbxPopupDuration.Text")
            Me.ToolTip.SetToolTip(Me.cbxPopupDuration, resources.GetString("cbxPopupDuration.ToolTip"))
            Me.cbxPopupDuration.Visible = CType(resources.GetObject("cbxPopupDuration.Visible"), Boolean)
            '
            'tabSearchCache
            '
            Me.tabSearchCache.AccessibleDescription = resources.GetString("tabSearchCache.AccessibleDescription")
            Me.tabSearchCache.AccessibleName = resources.GetString("tabSearchCache.AccessibleName")
            Me.tabSearchCache.Anchor = CType(resources.GetObject("tabSearchCache.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.tabSearchCache.AutoScroll = CType(resources.GetObject("tabSearchCache.AutoScroll"), Boolean)
            Me.tabSearchCache.AutoScrollMargin = CType(resources.GetObject("tabSearchCache.AutoScrollMargin"), System.Drawing.Size)
            Me.tabSearchCache.AutoScrollMinSize = CType(resources.GetObject("tabSearchCache.AutoScrollMinSize"), System.Drawing.Size)
            Me.tabSearchCache.BackgroundImage = CType(resources.GetObject("tabSearchCache.BackgroundImage"), System.Drawing.Image)
            Me.tabSearchCache.Controls.Add(Me.ckDataSourceAddZeroToNumbers)
            Me.tabSearchCache.Controls.Add(Me.grpDataSources)
            Me.tabSearchCache.Dock = CType(resources.GetObject("tabSearchCache.Dock"), System.Windows.Forms.DockStyle)
            Me.tabSearchCache.Enabled = CType(resources.GetObject("tabSearchCache.Enabled"), Boolean)
            Me.tabSearchCache.Font = CType(resources.GetObject("tabSearchCache.Font"), System.Drawing.Font)
            Me.tabSearchCache.ImageIndex = CType(resources.GetObject("tabSearchCache.ImageIndex"), Integer)
            Me.tabSearchCache.ImeMode = CType(resources.GetObject("tabSearchCache.ImeMode"), System.Windows.Forms.ImeMode)
            Me.tabSearchCache.Location = CType(resources.GetObject("tabSearchCache.Location"), System.Drawing.Point)
            Me.tabSearchCache.Name = "tabSearchCache"
            Me.tabSearchCache.RightToLeft = CType(resources.GetObject("tabSearchCache.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.tabSearchCache.Size = CType(resources.GetObject("tabSearchCache.Size"), System.Drawing.Size)
            Me.tabSearchCache.TabIndex = CType(resources.GetObject("tabSearchCache.TabIndex"), Integer)
            Me.tabSearchCache.Text = resources.GetString("tabSearchCache.Text")
            Me.ToolTip.SetToolTip(Me.tabSearchCache, resources.GetString("tabSearchCache.ToolTip"))
            Me.tabSearchCache.ToolTipText = resources.GetString("tabSearchCache.ToolTipText")
            Me.tabSearchCache.Visible = CType(resources.GetObject("tabSearchCache.Visible"), Boolean)
            '
            'ckDataSourceAddZeroToNumbers
            '
            Me.ckDataSourceAddZeroToNumbers.AccessibleDescription = resources.GetString("ckDataSourceAddZeroToNumbers.AccessibleDescription")
            Me.ckDataSourceAddZeroToNumbers.AccessibleName = resources.GetString("ckDataSourceAddZeroToNumbers.AccessibleName")
            Me.ckDataSourceAddZeroToNumbers.Anchor = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.ckDataSourceAddZeroToNumbers.Appearance = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.Appearance"), System.Windows.Forms.Appearance)
            Me.ckDataSourceAddZeroToNumbers.BackgroundImage = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.BackgroundImage"), System.Drawing.Image)
            Me.ckDataSourceAddZeroToNumbers.CheckAlign = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.CheckAlign"), System.Drawing.ContentAlignment)
            Me.ckDataSourceAddZeroToNumbers.Dock = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.Dock"), System.Windows.Forms.DockStyle)
            Me.ckDataSourceAddZeroToNumbers.Enabled = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.ckDataSourceAddZeroToNumbers, resources.GetString("ckDataSourceAddZeroToNumbers.Error"))
            Me.ckDataSourceAddZeroToNumbers.FlatStyle = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.ckDataSourceAddZeroToNumbers.Font = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.ckDataSourceAddZeroToNumbers, CType(resources.GetObject("ckDataSourceAddZeroToNumbers.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.ckDataSourceAddZeroToNumbers, CType(resources.GetObject("ckDataSourceAddZeroToNumbers.IconPadding"), Integer))
            Me.ckDataSourceAddZeroToNumbers.Image = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.Image"), System.Drawing.Image)
            Me.ckDataSourceAddZeroToNumbers.ImageAlign = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.ImageAlign"), System.Drawing.ContentAlignment)
            Me.ckDataSourceAddZeroToNumbers.ImageIndex = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.ImageIndex"), Integer)
            Me.ckDataSourceAddZeroToNumbers.ImeMode = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.ImeMode"), System.Windows.Forms.ImeMode)
            Me.ckDataSourceAddZeroToNumbers.Location = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.Location"), System.Drawing.Point)
            Me.ckDataSourceAddZeroToNumbers.Name = "ckDataSourceAddZeroToNumbers"
            Me.ckDataSourceAddZeroToNumbers.RightToLeft = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.ckDataSourceAddZeroToNumbers.Size = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.Size"), System.Drawing.Size)
            Me.ckDataSourceAddZeroToNumbers.TabIndex = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.TabIndex"), Integer)
            Me.ckDataSourceAddZeroToNumbers.Text = resources.GetString("ckDataSourceAddZeroToNumbers.Text")
            Me.ckDataSourceAddZeroToNumbers.TextAlign = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.TextAlign"), System.Drawing.ContentAlignment)
            Me.ToolTip.SetToolTip(Me.ckDataSourceAddZeroToNumbers, resources.GetString("ckDataSourceAddZeroToNumbers.ToolTip"))
            Me.ckDataSourceAddZeroToNumbers.Visible = CType(resources.GetObject("ckDataSourceAddZeroToNumbers.Visible"), Boolean)
            '
            'grpDataSources
            '
            Me.grpDataSources.AccessibleDescription = resources.GetString("grpDataSources.AccessibleDescription")
            Me.grpDataSources.AccessibleName = resources.GetString("grpDataSources.AccessibleName")
            Me.grpDataSources.Anchor = CType(resources.GetObject("grpDataSources.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.grpDataSources.BackgroundImage = CType(resources.GetObject("grpDataSources.BackgroundImage"), System.Drawing.Image)
            Me.grpDataSources.Controls.Add(Me.cmdRemoveDataSource)
            Me.grpDataSources.Controls.Add(Me.cmdAddDataSource)
            Me.grpDataSources.Controls.Add(Me.lvDataSources)
            Me.grpDataSources.Dock = CType(resources.GetObject("grpDataSources.Dock"), System.Windows.Forms.DockStyle)
            Me.grpDataSources.Enabled = CType(resources.GetObject("grpDataSources.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.grpDataSources, resources.GetString("grpDataSources.Error"))
            Me.grpDataSources.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.grpDataSources.Font = CType(resources.GetObject("grpDataSources.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.grpDataSources, CType(resources.GetObject("grpDataSources.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.grpDataSources, CType(resources.GetObject("grpDataSources.IconPadding"), Integer))
            Me.grpDataSources.ImeMode = CType(resources.GetObject("grpDataSources.ImeMode"), System.Windows.Forms.ImeMode)
            Me.grpDataSources.Location = CType(resources.GetObject("grpDataSources.Location"), System.Drawing.Point)
            Me.grpDataSources.Name = "grpDataSources"
            Me.grpDataSources.RightToLeft = CType(resources.GetObject("grpDataSources.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.grpDataSources.Size = CType(resources.GetObject("grpDataSources.Size"), System.Drawing.Size)
            Me.grpDataSources.TabIndex = CType(resources.GetObject("grpDataSources.TabIndex"), Integer)
            Me.grpDataSources.TabStop = False
            Me.grpDataSources.Text = resources.GetString("grpDataSources.Text")
            Me.ToolTip.SetToolTip(Me.grpDataSources, resources.GetString("grpDataSources.ToolTip"))
            Me.grpDataSources.Visible = CType(resources.GetObject("grpDataSources.Visible"), Boolean)
            '
            'cmdRemoveDataSource
            '
            Me.cmdRemoveDataSource.AccessibleDescription = resources.GetString("cmdRemoveDataSource.AccessibleDescription")
            Me.cmdRemoveDataSource.AccessibleName = resources.GetString("cmdRemoveDataSource.AccessibleName")
            Me.cmdRemoveDataSource.Anchor = CType(resources.GetObject("cmdRemoveDataSource.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.cmdRemoveDataSource.BackgroundImage = CType(resources.GetObject("cmdRemoveDataSource.BackgroundImage"), System.Drawing.Image)
            Me.cmdRemoveDataSource.Dock = CType(resources.GetObject("cmdRemoveDataSource.Dock"), System.Windows.Forms.DockStyle)
            Me.cmdRemoveDataSource.Enabled = CType(resources.GetObject("cmdRemoveDataSource.Enabled"), Boolean)
            Me.ErrorProvider.SetError(Me.cmdRemoveDataSource, resources.GetString("cmdRemoveDataSource.Error"))
            Me.cmdRemoveDataSource.FlatStyle = CType(resources.GetObject("cmdRemoveDataSource.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.cmdRemoveDataSource.Font = CType(resources.GetObject("cmdRemoveDataSource.Font"), System.Drawing.Font)
            Me.ErrorProvider.SetIconAlignment(Me.cmdRemoveDataSource, CType(resources.GetObject("cmdRemoveDataSource.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
            Me.ErrorProvider.SetIconPadding(Me.cmdRemoveDataSource, CType(resources.GetObject("cmdRemoveDataSource.IconPadding"), Integer))
            Me.cmdRemoveDataSource.Image = CType(resources.GetObject("cmdRemoveDataSource.Image"), System.Drawing.Image)
            Me.cmdRemoveDataSource.ImageAlign = CType(resources.GetObject("cmdRemoveDataSource.ImageAlign"), System.Drawing.ContentAlignment)
            Me.cmdRemoveDataSource.ImageIndex = CType(resources.GetObject("cmdRemoveDataSource.ImageIndex"), Integer)
            Me.cmdRemoveDataSource.ImeMode = CType(resources.GetObject("cmdRemoveDataSource.ImeMode"), System.Windows.Forms.ImeMode)
            Me.cmdRemoveDataSource.Location = CType(resources.GetObject("cmdRemoveDataSource.Location"), System.Drawing.Point)
            Me.cmdRemoveDataSource.Name = "cmdRemoveDataSource"
            Me.cmdRemoveDataSource.RightToLeft = CType(resources.GetObject("cmdRemoveDataSource.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.cmdRemoveDataSource.Size = CType(resources.GetObject("cmdRemoveDataSource.Size"), System.Drawing.Size)
        End Sub
#End Region
    End Class
End Namespace

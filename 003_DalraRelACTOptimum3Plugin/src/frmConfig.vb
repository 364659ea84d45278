' Defines the field layer of a Windows Forms form, frmConfig, as one part of a partial class. It
' declares the form's buttons, list views, image lists, tab pages, group boxes and numeric inputs,
' grouped by name into company, group, contact and common browser-tab areas. It also exposes three
' settings objects and three integer view fields to outside code. The constructor calls
' InitializeComponent, and Dispose releases the components container when the form is disposed
' explicitly.
Imports System.Resources
Imports System.Data.OleDb
Imports Act.UI
Partial Public Class frmConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets any method in this class with a Handles clause naming one of these controls
    ''' receive its events, and assigning a different control to such a field moves those handlers
    ''' to the new instance.
    ''' </summary>
    Friend WithEvents cmdBrowserTabEditContact As System.Windows.Forms.Button
    Friend WithEvents cmdBrowserTabDownCompany As System.Windows.Forms.Button
    Friend WithEvents cmdBrowserTabAddCompany As System.Windows.Forms.Button
    Friend WithEvents cmdBrowserTabEditCompany As System.Windows.Forms.Button
    Friend WithEvents ilIcons As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cmdBrowserTabDelCompany As System.Windows.Forms.Button
    Friend WithEvents ilBanner As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The company, group and contact list views each have their own set of add, edit, delete and
    ''' move buttons, so a change to one tab does not affect the others.
    ''' </summary>
    Friend WithEvents lvBrowserTabCompany As System.Windows.Forms.ListView
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents gbBrowserTabCompany As System.Windows.Forms.GroupBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents picBanner As System.Windows.Forms.PictureBox
    Friend WithEvents cmdUebernehmen As System.Windows.Forms.Button
    Friend WithEvents ilBrowserTab As System.Windows.Forms.ImageList
    Friend WithEvents tpBTCompany As System.Windows.Forms.TabPage
    Friend WithEvents cmdBrowserTabUpGroup As System.Windows.Forms.Button
    Friend WithEvents cmdBrowserTabDownGroup As System.Windows.Forms.Button
    Friend WithEvents cmdBrowserTabAddGroup As System.Windows.Forms.Button
    Friend WithEvents gbAdjustNumbersGroup As System.Windows.Forms.GroupBox
    Friend WithEvents cmdBrowserTabEditGroup As System.Windows.Forms.Button
    Friend WithEvents cmdBrowserTabDelGroup As System.Windows.Forms.Button
    Friend WithEvents lblAdjustNumbersGroup As System.Windows.Forms.Label
    Friend WithEvents cmdAnpassenGroup As System.Windows.Forms.Button
    Friend WithEvents lvBrowserTabGroup As System.Windows.Forms.ListView
    Friend WithEvents gbNumStyleGroup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' NumericUpDown keeps its value within its configured Minimum and Maximum, so code reading
    ''' nStellenGroup or nStellenCompany gets a value in that range.
    ''' </summary>
    Friend WithEvents nStellenGroup As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbBrowserTabGroup As System.Windows.Forms.GroupBox
    Friend WithEvents tpBTGroup As System.Windows.Forms.TabPage
    Friend WithEvents lvBrowserTabContact As System.Windows.Forms.ListView
    Friend WithEvents cmdBrowserTabUpContact As System.Windows.Forms.Button
    Friend WithEvents cmdBrowserTabDownContact As System.Windows.Forms.Button
    Friend WithEvents cmdBrowserTabAddContact As System.Windows.Forms.Button
    Friend WithEvents cmdBrowserTabDelContact As System.Windows.Forms.Button
    Friend WithEvents gbBrowserTabContact As System.Windows.Forms.GroupBox
    Friend WithEvents tpBTContact As System.Windows.Forms.TabPage
    Friend WithEvents cbBrowserTabConfigRights As System.Windows.Forms.ComboBox
    Friend WithEvents gbConfigLevelBrowserTab As System.Windows.Forms.GroupBox
    Friend WithEvents tpBTCommon As System.Windows.Forms.TabPage
    Friend WithEvents tcBrowserTab As System.Windows.Forms.TabControl
    Friend WithEvents tpBrowserTab As System.Windows.Forms.TabPage
    Friend WithEvents cbFieldCompany As System.Windows.Forms.ComboBox
    Friend WithEvents gbFieldCompany As System.Windows.Forms.GroupBox
    Friend WithEvents txtPraefixCompany As System.Windows.Forms.TextBox
    Friend WithEvents lblPrefixCompany As System.Windows.Forms.Label
    Friend WithEvents lblFiguresCompany As System.Windows.Forms.Label
    Friend WithEvents nStellenCompany As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbNumStyleCompany As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAnpassenCompany As System.Windows.Forms.Button
    Friend WithEvents lblAdjustNumbersCompany As System.Windows.Forms.Label
    Friend WithEvents gbAdjustNumbersCompany As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These three check boxes are independent, so any combination of them can be checked at once.
    ''' </summary>
    Friend WithEvents chkModus1Company As System.Windows.Forms.CheckBox
    Friend WithEvents chkModus2Company As System.Windows.Forms.CheckBox
    Friend WithEvents chkModus3Company As System.Windows.Forms.CheckBox
    Friend WithEvents gbActableCompany As System.Windows.Forms.GroupBox
    Friend WithEvents lblFiguresGroup As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lblPrefixGroup As System.Windows.Forms.Label
    Friend WithEvents txtPraefixGroup As System.Windows.Forms.TextBox
    Friend WithEvents cbFieldGroup As System.Windows.Forms.ComboBox
    Friend WithEvents gbFieldGroup As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Public fields rather than properties, so outside code can read or replace these objects
    ''' directly, with no validation or change notification from the form.
    ''' </summary>
    Public AutoNumSettings As AutoNum2.clAutoNum2Settings

    Public BrowserTabSettings As BrowserTab.clBrowserTabSettings

    Public ACTRemoteSettings As ACTRemote.clACTRemoteSettings

    'zur Ansichtssteuerung des ACTOptimum/AutoNum/BrowserTab
    Public ViewACTOptimum, ViewAutoNum, ViewBrowserTab As Integer

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Dispose only disposes this container when it holds a value.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        ' Runs base Form construction before InitializeComponent.
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' disposing is True on an explicit Dispose call and False during finalization, when other
    ''' managed objects must not be touched.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so components is dereferenced only during explicit disposal and
        ' only when it is not Nothing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always forwarded to the base class so the Form releases its own resources, even when
        ' components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class

' Connects the configuration dialog's controls to three settings helpers: AutoNumSettings,
' BrowserTabSettings and ACTRemoteSettings. Most events are passed on unchanged, so the settings
' logic lives in those objects. The banner picture switches between images in ilBanner to show
' hover and press feedback, and clicking it opens a web page. On load the three tab controls are
' set from the View* properties, and on closing their selections are written back, so the dialog
' reopens on the same pages. When the dialog closes with OK or Retry, each helper's checkSettings
' runs, and any messages they return are combined and stop the close.
Partial Public Class frmConfig
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Hover shows image 1, press shows image 2, and leave or release shows image 0, so ilBanner
    ''' must hold at least three images or these assignments throw.
    ''' </summary>
    Private Sub picBanner_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles picBanner.MouseHover
        Me.picBanner.Image = Me.ilBanner.Images(1)
    End Sub

    Private Sub picBanner_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles picBanner.MouseLeave
        Me.picBanner.Image = Me.ilBanner.Images(0)
    End Sub

    Private Sub picBanner_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picBanner.MouseDown
        Me.picBanner.Image = Me.ilBanner.Images(2)
    End Sub

    ''' <summary>
    ''' Release goes back to image 0 rather than the hover image 1, even if the pointer is still
    ''' over the banner.
    ''' </summary>
    Private Sub picBanner_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picBanner.MouseUp
        Me.picBanner.Image = Me.ilBanner.Images(0)
    End Sub

    ''' <summary>
    ''' The three Anpassen buttons call parameterless methods on AutoNumSettings, while the
    ''' browser-tab handlers below pass sender and e through.
    ''' </summary>
    Private Sub cmdAnpassenContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnpassenContact.Click
        Me.AutoNumSettings.cmdAnpassenContact_Clicked()
    End Sub

    Private Sub cmdAnpassenGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnpassenGroup.Click
        Me.AutoNumSettings.cmdAnpassenGroup_Clicked()
    End Sub

    Private Sub cmdAnpassenCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnpassenCompany.Click
        Me.AutoNumSettings.cmdAnpassenCompany_Clicked()
    End Sub

    ''' <summary>
    ''' Process.Start hands the address to the shell, which opens it in the user's default browser;
    ''' no exception from the call is caught here.
    ''' </summary>
    Private Sub picBanner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBanner.Click
        System.Diagnostics.Process.Start("http://www.vendor.example/")
    End Sub

    ''' <summary>
    ''' Each selection, button and check event of the contact, group and company lists goes to the
    ''' BrowserTabSettings method with the same name, with the original sender and arguments.
    ''' </summary>
    Private Sub lvBrowserTabContact_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvBrowserTabContact.SelectedIndexChanged
        Me.BrowserTabSettings.lvBrowserTabContact_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub lvBrowserTabGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvBrowserTabGroup.SelectedIndexChanged
        Me.BrowserTabSettings.lvBrowserTabGroup_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub lvBrowserTabCompany_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvBrowserTabCompany.SelectedIndexChanged
        Me.BrowserTabSettings.lvBrowserTabCompany_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub cmdBrowserTabAddContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserTabAddContact.Click
        Me.BrowserTabSettings.cmdBrowserTabAddContact_Click(sender, e)
    End Sub

    Private Sub cmdBrowserTabEditContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserTabEditContact.Click
        Me.BrowserTabSettings.cmdBrowserTabEditContact_Click(sender, e)
    End Sub

    Private Sub cmdBrowserTabDelContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserTabDelContact.Click
        Me.BrowserTabSettings.cmdBrowserTabDelContact_Click(sender, e)
    End Sub

    Private Sub cmdBrowserTabUpContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserTabUpContact.Click
        Me.BrowserTabSettings.cmdBrowserTabUpContact_Click(sender, e)
    End Sub

    Private Sub cmdBrowserTabDownContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserTabDownContact.Click
        Me.BrowserTabSettings.cmdBrowserTabDownContact_Click(sender, e)
    End Sub

    Private Sub cmdBrowserTabAddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserTabAddGroup.Click
        Me.BrowserTabSettings.cmdBrowserTabAddGroup_Click(sender, e)
    End Sub

    Private Sub cmdBrowserTabEditGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserTabEditGroup.Click
        Me.BrowserTabSettings.cmdBrowserTabEditGroup_Click(sender, e)
    End Sub

    Private Sub cmdBrowserTabDelGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserTabDelGroup.Click
        Me.BrowserTabSettings.cmdBrowserTabDelGroup_Click(sender, e)
    End Sub

    Private Sub cmdBrowserTabUpGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserTabUpGroup.Click
        Me.BrowserTabSettings.cmdBrowserTabUpGroup_Click(sender, e)
    End Sub

    Private Sub cmdBrowserTabDownGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserTabDownGroup.Click
        Me.BrowserTabSettings.cmdBrowserTabDownGroup_Click(sender, e)
    End Sub

    Private Sub cmdBrowserTabAddCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserTabAddCompany.Click
        Me.BrowserTabSettings.cmdBrowserTabAddCompany_Click(sender, e)
    End Sub

    Private Sub cmdBrowserTabEditCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserTabEditCompany.Click
        Me.BrowserTabSettings.cmdBrowserTabEditCompany_Click(sender, e)
    End Sub

    Private Sub cmdBrowserTabDelCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserTabDelCompany.Click
        Me.BrowserTabSettings.cmdBrowserTabDelCompany_Click(sender, e)
    End Sub

    Private Sub cmdBrowserTabUpCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserTabUpCompany.Click
        Me.BrowserTabSettings.cmdBrowserTabUpCompany_Click(sender, e)
    End Sub

    Private Sub cmdBrowserTabDownCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserTabDownCompany.Click
        Me.BrowserTabSettings.cmdBrowserTabDownCompany_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Double-click flips the check state of the first selected item, then runs the Edit action as
    ''' if its button had been pressed. Setting Checked raises ItemCheck, so the helper's ItemCheck
    ''' handler runs before the edit call. Edit is called even when nothing is selected.
    ''' </summary>
    Private Sub lvBrowserTabContact_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvBrowserTabContact.DoubleClick
        If Me.lvBrowserTabContact.SelectedItems.Count > 0 Then _
            Me.lvBrowserTabContact.SelectedItems(0).Checked = Not Me.lvBrowserTabContact.SelectedItems(0).Checked

        Me.BrowserTabSettings.cmdBrowserTabEditContact_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Same toggle-then-edit sequence as the contact list, for groups.
    ''' </summary>
    Private Sub lvBrowserTabGroup_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvBrowserTabGroup.DoubleClick
        If Me.lvBrowserTabGroup.SelectedItems.Count > 0 Then _
            Me.lvBrowserTabGroup.SelectedItems(0).Checked = Not Me.lvBrowserTabGroup.SelectedItems(0).Checked

        Me.BrowserTabSettings.cmdBrowserTabEditGroup_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Same toggle-then-edit sequence as the contact list, for companies.
    ''' </summary>
    Private Sub lvBrowserTabCompany_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvBrowserTabCompany.DoubleClick
        If Me.lvBrowserTabCompany.SelectedItems.Count > 0 Then _
            Me.lvBrowserTabCompany.SelectedItems(0).Checked = Not Me.lvBrowserTabCompany.SelectedItems(0).Checked

        Me.BrowserTabSettings.cmdBrowserTabEditCompany_Click(sender, e)
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the item's state changes; the pending value is in e.NewValue, and the
    ''' helper can change it to override the toggle.
    ''' </summary>
    Private Sub lvBrowserTabContact_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles lvBrowserTabContact.ItemCheck
        Me.BrowserTabSettings.lvBrowserTabContact_ItemCheck(sender, e)
    End Sub

    Private Sub lvBrowserTabGroup_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles lvBrowserTabGroup.ItemCheck
        Me.BrowserTabSettings.lvBrowserTabGroup_ItemCheck(sender, e)
    End Sub

    Private Sub lvBrowserTabCompany_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles lvBrowserTabCompany.ItemCheck
        Me.BrowserTabSettings.lvBrowserTabCompany_ItemCheck(sender, e)
    End Sub


    ''' <summary>
    ''' CheckedChanged fires both on the radio button being cleared and on the one being set, so one
    ''' user click can call both of these helper methods.
    ''' </summary>
    Private Sub optACTRemoteConnectionStandard_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optACTRemoteConnectionStandard.CheckedChanged
        Me.ACTRemoteSettings.optACTRemoteConnectionStandard_CheckedChanged(sender, e)
    End Sub

    Private Sub optACTRemoteConnectionCustom_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optACTRemoteConnectionCustom.CheckedChanged
        Me.ACTRemoteSettings.optACTRemoteConnectionCustom_CheckedChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Key presses go to the helper, which can discard a character by setting e.Handled before the
    ''' text box accepts it.
    ''' </summary>
    Private Sub txtACTRemotePort_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtACTRemotePort.KeyPress
        Me.ACTRemoteSettings.txtACTRemotePort_KeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Closing runs on every close, whatever the DialogResult, so the view saving below always
    ''' happens; only validation depends on the result.
    ''' </summary>
    Private Sub frmConfig_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim strSettingCheck As String, strError As String

        ' The selected tab indices are saved before validation, so they are kept even when the
        ' close is cancelled or the dialog is dismissed without saving.
        Me.ViewACTOptimum = Me.tcACTOptimum.SelectedIndex
        Me.ViewAutoNum = Me.tcAutoNum.SelectedIndex
        Me.ViewBrowserTab = Me.tcBrowserTab.SelectedIndex

        ' Only OK and Retry trigger validation; any other result, such as Cancel, closes without
        ' checks. Or evaluates both comparisons, which has no side effect here.
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK Or Me.DialogResult = System.Windows.Forms.DialogResult.Retry Then
            ' Messages are collected in a fixed order: AutoNum, then BrowserTab, then ACTRemote. A
            ' blank-line separator is added only when text already exists. For example, if the
            ' first check returns "A", the second returns "", and the third returns "C", the
            ' result is "A", CrLf CrLf, "C", with no leading blank line.
            strError = ""
            strSettingCheck = Me.AutoNumSettings.checkSettings()
            If strSettingCheck <> "" Then
                If strError <> "" Then strError &= ControlChars.CrLf & ControlChars.CrLf
                strError &= strSettingCheck
            End If
            ' An empty return from checkSettings means that helper's settings are valid and adds
            ' nothing.
            strSettingCheck = Me.BrowserTabSettings.checkSettings()
            If strSettingCheck <> "" Then
                If strError <> "" Then strError &= ControlChars.CrLf & ControlChars.CrLf
                strError &= strSettingCheck
            End If
            strSettingCheck = Me.ACTRemoteSettings.checkSettings()
            If strSettingCheck <> "" Then
                If strError <> "" Then strError &= ControlChars.CrLf & ControlChars.CrLf
                strError &= strSettingCheck
            End If

            ' All problems are shown in one message box under a fixed heading, rather than one box
            ' per helper.
            If strError <> "" Then
                MsgBox("Ihre Einstellungen können nicht übernommen werden." & ControlChars.CrLf & ControlChars.CrLf & strError)
                ' Cancelling keeps the form open with the user's entries intact so they can be
                ' corrected; the tab indices have already been stored.
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the tab pages saved by the Closing handler. The View* values must be valid indices
    ''' for their tab controls when the form loads.
    ''' </summary>
    Private Sub frmConfig_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Me.tcACTOptimum.SelectedIndex = Me.ViewACTOptimum
        Me.tcAutoNum.SelectedIndex = Me.ViewAutoNum
        Me.tcBrowserTab.SelectedIndex = Me.ViewBrowserTab

    End Sub

End Class

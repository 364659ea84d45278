' A dialog in which the user enters an ACT server and database name, either by typing them or by
' taking them from the running ACT. Closing with any result but Cancel runs the same two
' Validating handlers the text boxes use, so an empty field blocks closing and gets the focus and
' an error mark. Load replaces the error provider before any validation can run.
Imports System.ComponentModel
Public Class FormDataSource

    Private Sub cmdSetCurrentACTDatabase_Click(ByVal sender As Object, _
                                               ByVal e As System.EventArgs) _
                                               Handles cmdSetCurrentACTDatabase.Click
        ' Setzt du aktuelle ACT-Datenbank als aktuelle TipTap-Datenbank ein

        Dim ACT As ACTApplication
        ' With the standard connection ACT must already be running locally; a remote URL skips
        ' that check.
        If g_Configuration.ACTRemote.ConnectionStandard Then
            ACT = New ACTApplication("")
            If Not ACT.IsACTRunning() Then
                MsgBox(g_Res.GetText(GlobalRes.Text.PleaseStartACTFirst))
                Exit Sub
            End If
        Else
            ACT = New ACTApplication(g_Configuration.ACTRemote.URL)
        End If

        Dim dbname As String
        dbname = ACT.CurrentDatabase
        ' The error flag is checked after each property read, so the server is only read once the
        ' database name came back, and both text boxes change only when both reads succeed.
        If ACT.HasAnError Then
            MsgBox(ACT.ErrorMessage)
        ElseIf dbname.Length = 0 Then
            MsgBox(g_Res.GetText(GlobalRes.Text.PleaseOpenACTDatabase))
        Else
            Dim servername As String
            servername = ACT.CurrentServer
            If ACT.HasAnError Then
                MsgBox(ACT.ErrorMessage)
            Else
                txbACTServerName.Text = servername
                txbACTDatabaseName.Text = dbname
            End If
        End If

    End Sub

    Private Sub FormDataSource_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Mono: the designer's SetError calls put an error window beside each control, and Mono's
        ' scaling of the form before Load moved those windows a second time, out of sight. A fresh
        ' provider (same icon) makes a window only on an error, where it belongs.
        ErrorProvider = New System.Windows.Forms.ErrorProvider(Me) With {.Icon = ErrorProvider.Icon}
    End Sub

    Private Sub FormDataSource_Closing(ByVal sender As Object, _
                                       ByVal e As System.ComponentModel.CancelEventArgs) _
                                       Handles Me.Closing
        ' Überprüft, ob Formulareingaben in Ordnung sind.
        ' ------------------------------------------------------------------------------------

        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' Passing the Closing arguments lets a validation failure set e.Cancel and keep the form
        ' open; the server is checked first, and the database name is only checked if the server
        ' passed.
        txbACTServerName_Validating(txbACTServerName, e)
        If e.Cancel Then Exit Sub

        txbACTDatabaseName_Validating(txbACTDatabaseName, e)
        If e.Cancel Then Exit Sub

    End Sub

    Private Sub txbACTServerName_Validating(ByVal sender As Object, _
                                            ByVal e As System.ComponentModel.CancelEventArgs) _
                                            Handles txbACTServerName.Validating
        Dim oText As TextBox
        oText = CType(sender, TextBox)

        oText.Text = oText.Text.Trim
        If oText.Text.Length = 0 Then
            Me.ErrorProvider.SetError(sender, "Servername fehlt.")
            e.Cancel = True
        Else
            ' The match ignores case, and the marker and everything after it are cut: "Srv\Act7\x"
            ' becomes "Srv". Because the test is > 0, a name that begins with the marker is left
            ' as it is.
            If oText.Text.ToLower.IndexOf("\act7") > 0 Then
                oText.Text = oText.Text.Substring(0, oText.Text.ToLower.IndexOf("\act7"))
            End If
            ' An empty message clears an earlier error mark.
            Me.ErrorProvider.SetError(sender, "")
        End If

        If e.Cancel Then oText.Focus()
        oText = Nothing
    End Sub

    Private Sub txbACTDatabaseName_Validating(ByVal sender As Object, _
                                              ByVal e As System.ComponentModel.CancelEventArgs) _
                                              Handles txbACTDatabaseName.Validating
        Dim oText As TextBox
        oText = CType(sender, TextBox)

        oText.Text = oText.Text.Trim
        If oText.Text.Length = 0 Then
            Me.ErrorProvider.SetError(sender, "Datenbankname fehlt.")
            e.Cancel = True
        Else
            Me.ErrorProvider.SetError(sender, "")
        End If

        If e.Cancel Then oText.Focus()

        oText = Nothing
    End Sub

    Private Sub lbOptions_Click(sender As Object, e As EventArgs) _
        Handles lbOptions.Click

        If txbOptions.Text.Trim.Length = 0 Then
            ' The default is filled in only when the box is blank, so existing options are never
            ' overwritten.
            txbOptions.Text = "ACTCompanyFieldRecordLocation=DIVISION"
        End If
    End Sub

End Class

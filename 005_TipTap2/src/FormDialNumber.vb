''' <summary>
''' Dialog "Nummer wählen": shows the number to dial (from the call or the clipboard), which the
''' user can change; OK returns it in txbNumbers.
''' </summary>
Public Class FormDialNumber
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbNumber As Label
    Friend WithEvents txbNumbers As TextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button

    Public Sub New(ByVal Tapi As TapiManager)
        lbNumber = New Label With {.Text = "Nummer:", .Location = New Point(12, 15), .AutoSize = True}
        txbNumbers = New TextBox With {.Location = New Point(80, 12), .Width = 200}
        btnOK = New Button With {.Text = "Wählen", .DialogResult = DialogResult.OK, .Location = New Point(124, 45)}
        btnCancel = New Button With {.Text = "Abbrechen", .DialogResult = DialogResult.Cancel, .Location = New Point(205, 45)}
        Text = "Nummer wählen"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(295, 80)
        AcceptButton = btnOK
        CancelButton = btnCancel
        Controls.AddRange(New Control() {lbNumber, txbNumbers, btnOK, btnCancel})
    End Sub

    ''' <summary>Shows Number; the call it belongs to (may be Nothing) and the TAPI manager given to
    ''' New are not needed by the dialog itself.</summary>
    Public Sub Init(ByVal oCallItem As CallHistoryItem, ByVal Number As String)
        txbNumbers.Text = Number
        txbNumbers.SelectAll()
    End Sub

End Class

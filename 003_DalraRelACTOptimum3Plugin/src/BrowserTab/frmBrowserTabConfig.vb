' Rebuilds the URL text by putting sFieldBegin, the chosen field name and sFieldEnd at the caret,
' replacing any selected text.
Namespace BrowserTab
	Public Class frmBrowserTabConfig

		Public Sub New()
			MyBase.New()

			'Dieser Aufruf ist für den Windows-Formular-Designer erforderlich.
			InitializeComponent()

			'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

		End Sub

		Public sFieldBegin As String
		Public sFieldEnd As String

		Private Sub cmdInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsert.Click
			Dim sEnd As String
			Dim sBegin As String = txtURL.Text.Substring(0, txtURL.SelectionStart)
			Dim sInsert As String = sFieldBegin & cbFields.Text & sFieldEnd
			' This is the text after the selection: for "abcdef" with start 2 and length 2, it is
			' "ef".
			sEnd = txtURL.Text.Substring(txtURL.SelectionStart + txtURL.SelectionLength, txtURL.Text.Length - (txtURL.SelectionStart + txtURL.SelectionLength))
			txtURL.Text = sBegin & sInsert & sEnd
			' Places the caret just after the inserted field.
			txtURL.SelectionStart = sBegin.Length + sInsert.Length
			txtURL.SelectionLength = 0
		End Sub

	End Class

End Namespace

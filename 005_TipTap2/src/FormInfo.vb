Imports System.Reflection

''' <summary>
''' Dialog "Info": product, version, copyright and company of this program.
''' </summary>
Public Class FormInfo
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbInfo As Label
    Friend WithEvents btnOK As Button

    Public Sub New()
        Dim oAssembly As Assembly = Assembly.GetExecutingAssembly
        Dim oCopyright As AssemblyCopyrightAttribute = CType(Attribute.GetCustomAttribute(oAssembly, GetType(AssemblyCopyrightAttribute)), AssemblyCopyrightAttribute)
        lbInfo = New Label With {.Location = New Point(12, 12), .Size = New Size(320, 90)}
        lbInfo.Text = Application.ProductName & vbNewLine & _
            "Version " & Application.ProductVersion & vbNewLine & vbNewLine & _
            If(oCopyright Is Nothing, "", oCopyright.Copyright & vbNewLine) & _
            Application.CompanyName
        btnOK = New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(257, 110)}
        Text = "Info " & Application.ProductName
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(344, 145)
        AcceptButton = btnOK
        ' Because the OK button is also the cancel button, Enter and Esc both close the dialog
        ' with DialogResult.OK.
        CancelButton = btnOK
        Controls.AddRange(New Control() {lbInfo, btnOK})
    End Sub

End Class

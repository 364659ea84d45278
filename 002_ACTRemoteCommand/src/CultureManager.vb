''' <summary>
''' Shows a diagnostic message box for resource localization: the current UI culture, the resource
''' base name, one string fetched explicitly for culture "en", and the same string resolved for the
''' current culture.
''' </summary>
Public Class CultureManager
    Public Sub DoTest()
        Dim s As String = String.Empty
        s = s & "CurrentThread.CurrentUICulture: " & Threading.Thread.CurrentThread.CurrentUICulture.Name & vbCrLf
        s = s & "ResACTRemoteCommand.ResourceManager.BaseName: " & ResACTRemoteCommand.ResourceManager.BaseName & vbCrLf
        s = s & "ResACTRemoteCommand.ResourceManager.GetText: " & ResACTRemoteCommand.ResourceManager.GetString("msgExcecutingCommand", New System.Globalization.CultureInfo("en")) & vbCrLf
        s = s & "msgExcecutingCommand: " & ResACTRemoteCommand.msgExcecutingCommand
        MsgBox(s)
    End Sub
End Class

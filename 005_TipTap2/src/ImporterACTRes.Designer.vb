Public Class ImporterACTRes
    Private m_ResMan As System.Resources.ResourceManager

    Public Sub New(ByVal ResName As String)
        m_ResMan = New System.Resources.ResourceManager(ResName, [GetType].Assembly)
    End Sub

    Public Function GetText(ByVal ResText As Text, ByVal ParamArray arg() As String) As String
        Dim sText As String = XStr(ResText)
        Dim sFormatedText As String
        Try
            sFormatedText = String.Format(sText, arg)
            Return sFormatedText
        Catch exc As Exception
            MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & System.Environment.NewLine & System.Environment.NewLine & exc.ToString)
        End Try
        Return sText
    End Function

    Public Function GetIcon(ByVal ResIcon As Icon) As System.Drawing.Icon
        Dim strName As String = ResIcon.ToString()
        Try
            Return CType(m_ResMan.GetObject(strName), System.Drawing.Icon)
        Catch exc As Exception
            MsgBox("Fehler bei ResourceIcon '" & strName & "'." & System.Environment.NewLine & System.Environment.NewLine & exc.ToString)
        End Try
        Return Nothing
    End Function

    Public Function GetBitmap(ByVal ResIcon As Icon) As System.Drawing.Bitmap
        Dim strName As String = ResIcon.ToString()
        Try
            Return CType(m_ResMan.GetObject(strName), System.Drawing.Bitmap)
        Catch exc As Exception
            MsgBox("Fehler bei ResourceBitmap '" & strName & "'." & System.Environment.NewLine & System.Environment.NewLine & exc.ToString)
        End Try
        Return Nothing
    End Function

    Private Function XStr(ByVal ResText As Text) As String
        Dim strName As String = ResText.ToString()
        Try
            Return m_ResMan.GetObject(strName).ToString()
        Catch exc As Exception
            MsgBox("Fehler bei ResourceText '" & strName & "'." & System.Environment.NewLine & exc.ToString)
            Return "ResourceText(" & strName & ")"
        End Try
    End Function

    Public Enum Text
        ConnectingWithACTDatabaseOnServer = 0
        CantConnectToACTDatabaseOnServer = 1
        QueryACTData = 2
        CantQueryACTData = 3
    End Enum

    Public Enum Icon
        Leer = 0
    End Enum

    Public Enum Bitmap
        Leer = 0
    End Enum
End Class

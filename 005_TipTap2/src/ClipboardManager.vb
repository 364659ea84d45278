Imports System.Text.RegularExpressions

''' <summary>
''' Sucht in der Zwischenablage nach einer Telefonnummer und zerlegt sie (Number).
''' </summary>
Public Class ClipboardManager

    Private m_Number As New NumberAnalyzer

    ''' <summary>Die zuletzt gefundene Nummer, zerlegt.</summary>
    Public ReadOnly Property Number() As NumberAnalyzer
        Get
            Return m_Number
        End Get
    End Property

    ''' <summary>
    ''' True when the clipboard text holds a phone number: the first run of digits (with an optional
    ''' leading "+" and the separators blank, "/", "-", ".", "(", ")") that has at least three digits.
    ''' </summary>
    Public Function ScanForNumber() As Boolean
        Dim sText As String
        Try
            sText = Clipboard.GetText()
        Catch ex As Exception
            Return False
        End Try
        If sText Is Nothing Then Return False
        For Each oMatch As Match In Regex.Matches(sText, "\+?\(?\d[\d /\-\.\(\)]*\d")
            If Regex.Replace(oMatch.Value, "\D", "").Length >= 3 Then
                m_Number.Analyze(oMatch.Value)
                Return True
            End If
        Next
        Return False
    End Function

End Class

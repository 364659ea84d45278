' Supplies the startup texts shown by TipTapApplication, plus icon and bitmap lookups, from an
' embedded resource set whose keys are enum member names. A failed lookup is reported in a message
' box and answered with a fallback text or Nothing instead of an exception.
Imports System.Resources
Public Class TipTapApplicationRes

    ''' <summary>
    ''' Created by the constructor and used by every lookup.
    ''' </summary>
    Dim m_ResMan As ResourceManager

    ''' <summary>
    ''' TipTapApplication passes these values to PrintStatus and to message boxes. Each name must
    ''' equal a resource key.
    ''' </summary>
    Public Enum Text
        LoadingConfiguration
        LoadingCallHistory
        LoadingSurface
        TryToRecreateDatabase
        LoadingSearchCache
        ErrorWhileLoadingSurface
    End Enum

    Public Enum Icon
        Leer
    End Enum

    Public Enum Bitmap
        Leer
    End Enum

    Public Sub New(ByVal ResName As String)
        m_ResMan = New ResourceManager(ResName, Me.GetType().Assembly)
    End Sub

    Private Function XStr(ByVal ResText As TipTapApplicationRes.Text) As String
        Dim sResID As String

        sResID = ResText.ToString

        Try
            ' A missing key gives Nothing from GetObject, so ToString throws, and the fallback,
            ' for example "ResourceText(LoadingCallHistory)", is returned.
            XStr = m_ResMan.GetObject(sResID).ToString()
        Catch ex As Exception
            MsgBox("Fehler bei ResourceText '" & sResID & "'." & Environment.NewLine & _
                             ex.ToString)
            XStr = "ResourceText(" & sResID & ")"
        End Try

    End Function

    ''' <summary>
    ''' Fills {0}, {1}… from arg. For example, "{0} von {1}" with "2", "4" gives "2 von 4". If
    ''' formatting fails, the unformatted text is returned after a message box.
    ''' </summary>
    Public Function GetText(ByVal ResText As TipTapApplicationRes.Text, ByVal ParamArray arg() As String) As String
        Dim sText As String

        ' All callers pass no arguments, so a stored text containing {0} would fail formatting and
        ' be returned raw after a message.
        sText = XStr(ResText)

        Try
            GetText = String.Format(sText, arg)
        Catch ex As Exception
            MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & Environment.NewLine & Environment.NewLine & _
                             ex.ToString)
            GetText = sText
        End Try

    End Function

    Public Function GetIcon(ByVal ResIcon As TipTapApplicationRes.Icon) As System.Drawing.Icon
        Dim sResID As String

        sResID = ResIcon.ToString

        Try
            ' A missing key returns Nothing without a message. A wrong resource type fails the
            ' cast, shows a message and also returns Nothing.
            GetIcon = CType(m_ResMan.GetObject(sResID), System.Drawing.Icon)
        Catch ex As Exception
            MsgBox("Fehler bei ResourceIcon '" & sResID & "'." & Environment.NewLine & Environment.NewLine & _
                             ex.ToString)
        End Try
    End Function

    Public Function GetBitmap(ByVal ResIcon As TipTapApplicationRes.Icon) As System.Drawing.Bitmap
        Dim sResID As String

        sResID = ResIcon.ToString

        Try
            ' Looked up by the name of an Icon value. On failure it returns Nothing, just as
            ' GetIcon does.
            GetBitmap = CType(m_ResMan.GetObject(sResID), System.Drawing.Bitmap)
        Catch ex As Exception
            MsgBox("Fehler bei ResourceBitmap '" & sResID & "'." & Environment.NewLine & Environment.NewLine & _
                             ex.ToString)
        End Try
    End Function
End Class

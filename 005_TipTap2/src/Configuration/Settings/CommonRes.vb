' Wraps a ResourceManager to fetch strings, icons and bitmaps, using the member names of the
' nested enums as resource keys. Each getter catches lookup or conversion failures, shows the
' exception in a modal message box and returns a fallback instead of throwing. GetText gets the
' raw string through XStr and then fills its placeholders with String.Format.
Imports System.Resources

Namespace Configuration.Settings

    Public Class CommonRes

#Region "Const/Types/Enums"

        Public Enum Text
            txtSpeedDial
        End Enum

        Public Enum Icon
            Leer
        End Enum

        Public Enum Bitmap
            Leer
        End Enum

#End Region

#Region "Fields"

        Private m_ResMan As ResourceManager
#End Region

#Region "Construction"

        Public Sub New(ByVal ResName As String)
            MyBase.New()
            ' Me.GetType.Assembly is the assembly of the runtime type, so resources are read from
            ' the assembly where CommonRes, or a class derived from it, is defined.
            m_ResMan = New System.Resources.ResourceManager(ResName, Me.GetType.Assembly)
        End Sub

#End Region

#Region "Public Overloads Function GetText(ByVal ResText As Text) As String"

        Public Overloads Function GetText(ByVal ResText As CommonRes.Text, ByVal ParamArray arg() As String) As String
            Dim sResult As String = Nothing
            Dim sUnformated As String = Me.XStr(ResText)
            Try
                ' If the arguments do not fit the placeholders, a message is shown and the
                ' unformatted text is returned.
                sResult = String.Format(sUnformated, arg)
            Catch ex As Exception
                MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & Environment.NewLine & Environment.NewLine & ex.ToString)
                ' For example, a text 'A {0}' with no arguments makes Format throw, so 'A {0}'
                ' itself is returned after the message.
                sResult = sUnformated
            End Try
            Return sResult
        End Function

#End Region

#Region "Public Overloads Function GetIcon(ByVal ResIcon As Icon) As Icon"

        Public Overloads Function GetIcon(ByVal ResIcon As CommonRes.Icon) As System.Drawing.Icon
            Dim sIconName As String = ResIcon.ToString
            Dim oIcon As System.Drawing.Icon = Nothing
            Try
                ' A missing resource yields Nothing, which CType passes through without an
                ' exception, so the caller gets Nothing with no message; only an object of the
                ' wrong type reaches the Catch.
                oIcon = CType(m_ResMan.GetObject(sIconName), System.Drawing.Icon)
            Catch ex As Exception
                MsgBox("Fehler bei ResourceIcon '" & sIconName & "'." & Environment.NewLine & Environment.NewLine & ex.ToString)
            End Try
            Return oIcon
        End Function

#End Region

#Region "Public Overloads Function GetBitmap(ByVal ResIcon As Icon) As Bitmap"

        Public Overloads Function GetBitmap(ByVal ResIcon As CommonRes.Icon) As System.Drawing.Bitmap
            Dim sIconName As String = ResIcon.ToString
            Dim oBitmap As System.Drawing.Bitmap = Nothing
            Try
                oBitmap = CType(m_ResMan.GetObject(sIconName), System.Drawing.Bitmap)
            Catch ex As Exception
                MsgBox("Fehler bei ResourceBitmap '" & sIconName & "'." & Environment.NewLine & Environment.NewLine & ex.ToString)
            End Try
            Return oBitmap
        End Function

#End Region

#Region "Private Function XStr(ByVal ResText As Text) As String"

        Private Function XStr(ByVal ResText As CommonRes.Text) As String
            Dim sTextName As String = ResText.ToString
            Dim sResult As String
            Try
                ' If the key is missing, GetObject returns Nothing and ToString throws. The Catch
                ' then returns the placeholder 'ResourceText(name)' in place of the text.
                sResult = m_ResMan.GetObject(sTextName).ToString
            Catch ex As Exception
                MsgBox("Fehler bei ResourceText '" & sTextName & "'." & Environment.NewLine & ex.ToString)
                sResult = "ResourceText(" & sTextName & ")"
            End Try
            Return sResult
        End Function

#End Region

    End Class

End Namespace

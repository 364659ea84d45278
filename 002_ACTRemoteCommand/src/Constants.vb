''' <summary>
''' Serves texts, icons and bitmaps from a named resource set in this class's own assembly, using
''' each enum member's name as the resource key. It also defines ErrorManager, the base class that
''' collects error messages for its subclasses. Lookup and formatting failures are shown in a
''' message box and replaced by fallback values instead of raising.
''' </summary>
Public Class ACTApplicationRes

    '#Template Start
    '#FKeyText = 000
    '#FKeyIcon = 000
    '#FKeyBitmap = 000
    '#EndTemplate


#Region "Texte"

    Private m_ResMan As System.Resources.ResourceManager

    Public Sub New(ByVal ResName As String)
        ' ResName is the base name of the resource set, searched in the assembly that contains
        ' this instance's runtime type.
        m_ResMan = New System.Resources.ResourceManager(ResName, Me.GetType().Assembly)
    End Sub

    Public Enum Text
        '#PlaceholderFortextAutoCreate

        NoACTInstallationFound
        NoRunningACT
        NoACTPlugin
        NoACTDatabaseOpen
        NoACTRemoteConnection
        CantCreateURLForACTRemoteObject
        CantCreateACTRemoteObject
        PleaseChangeToCompanyListView
        ErrorWhileCreatingCompanyList
        PleaseChangeToGroupListView
        ErrorWhileCreatingGroupList
        PleaseChangeToContactListView
        ErrorWhileCreatingContactList
        ErrorWhileCreatingContactHistory
        ErrorWhileGettingCurrentGuid
    End Enum

    ''' <summary>
    ''' Fetches the text for the key and fills its placeholders from arg. If formatting throws, as
    ''' when the text uses {1} but only one argument is passed, the error is shown and the
    ''' unformatted text is returned.
    ''' </summary>
    Public Function GetText(ByVal ResText As Text, ByVal ParamArray arg() As String) As String
        Dim sText As String = XStr(ResText)
        Try
            Return String.Format(sText, arg)
        Catch ex As Exception
            MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & _
                Environment.NewLine & Environment.NewLine & ex.ToString)
            Return sText
        End Try
    End Function

    ''' <summary>
    ''' Looks up the object by the enum member's name and casts it to Icon; if an exception occurs,
    ''' it is shown and Nothing is returned.
    ''' </summary>
    Public Function GetIcon(ByVal ResIcon As Icon) As System.Drawing.Icon
        Dim ico As System.Drawing.Icon = Nothing
        Dim strIcon As String = ResIcon.ToString()
        Try
            ico = CType(m_ResMan.GetObject(strIcon), System.Drawing.Icon)
        Catch ex As Exception
            MsgBox("Fehler bei ResourceIcon '" & strIcon & "'." & _
                Environment.NewLine & Environment.NewLine & ex.ToString)
        End Try
        Return ico
    End Function

    ''' <summary>
    ''' The key is the name of the given Icon enum member, and the object is cast to Bitmap; errors
    ''' are handled as in GetIcon.
    ''' </summary>
    Public Function GetBitmap(ByVal ResIcon As Icon) As System.Drawing.Bitmap
        Dim bmp As System.Drawing.Bitmap = Nothing
        Dim strBitmap As String = ResIcon.ToString()
        Try
            bmp = CType(m_ResMan.GetObject(strBitmap), System.Drawing.Bitmap)
        Catch ex As Exception
            MsgBox("Fehler bei ResourceBitmap '" & strBitmap & "'." & _
                Environment.NewLine & Environment.NewLine & ex.ToString)
        End Try
        Return bmp
    End Function

    ''' <summary>
    ''' Returns the resource as a string. If the key has no resource, GetObject yields Nothing and
    ''' ToString throws, so "ResourceText(key)" is returned and the missing key stays visible in the
    ''' output.
    ''' </summary>
    Private Function XStr(ByVal ResText As Text) As String
        Dim strText As String = ResText.ToString()
        Try
            Return m_ResMan.GetObject(strText).ToString()
        Catch ex As Exception
            MsgBox("Fehler bei ResourceText '" & strText & "'." & _
                Environment.NewLine & ex.ToString)
            Return "ResourceText(" & strText & ")"
        End Try
    End Function

#End Region

#Region "Bitmaps"

    Public Enum Bitmap
        '#PlaceholderFortextBitmapAutoCreate

        Leer
    End Enum

#End Region

#Region "Symbole"

    Public Enum Icon
        '#PlaceholderFortextIconAutoCreate

        Leer
    End Enum

#End Region

End Class

''' <summary>
''' Keeps one error string per instance; an empty string means no error.
''' </summary>
Public MustInherit Class ErrorManager
    Private m_sErrorMessage As String = ""

    Public ReadOnly Property ErrorMessage() As String
        Get
            Return m_sErrorMessage
        End Get
    End Property

    Public ReadOnly Property HasAnError() As Boolean
        Get
            Return (m_sErrorMessage.Length <> 0)
        End Get
    End Property

    ''' <summary>
    ''' The first message is preceded by a header line, "Class: " plus the full name of the derived
    ''' type, and later messages are appended on new lines until ClearError runs. For example, two
    ''' calls with "A" and "B" give three lines: the header, "A" and "B".
    ''' </summary>
    Protected Sub SetError(ByVal Message As String)
        If (m_sErrorMessage = "") Then
            m_sErrorMessage = "Class: " & Me.GetType.FullName
        End If
        m_sErrorMessage = m_sErrorMessage & vbCrLf & Message
    End Sub

    Protected Sub ClearError()
        m_sErrorMessage = ""
    End Sub
End Class

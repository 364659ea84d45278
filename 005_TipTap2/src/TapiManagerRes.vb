' Looks up localized texts, icons and bitmaps for the TAPI manager in an embedded resource set,
' keyed by the name of an enum member. The constructor binds a ResourceManager to a base name,
' XStr fetches the raw string and GetText formats it with arguments. Each lookup catches its own
' exceptions and reports them in a message box. It then returns a fallback text or Nothing instead
' of throwing.
Imports System.Resources

Public Class TapiManagerRes

    ''' <summary>
    ''' Set once in the constructor and shared by all lookups.
    ''' </summary>
    Dim m_ResMan As ResourceManager

    ''' <summary>
    ''' ToString of the value is used as the resource key, so each member name must match a key
    ''' exactly, and renaming a member breaks its lookup.
    ''' </summary>
    Public Enum Text
        CantInitializeTapiInterface
        CantFindTapiDevice
        CantFindAnyTapiDevice
        CantInitializeTapiDevice
        CantGetTelephonyRegionSettings

        InitializeTapiManager
        InitializeCountryList
        InitializeAreasList

        CantCreateDatabaseConnection
        CantExcuteQueryInDatabase
        NoRecordInDatabaseQuery
        CantMakeCall
        TAPIErrorOccured
        PleaseCheckYourWindowsDialOptions
        PleaseActivateTapiManager
        TAPIErrorWhileMakeCall
        CantDropCall
        TAPIError
        CantCreateDTMFSignal
        CantAnswerCall
        CantHoldCall
        CantUnHoldCall
        CantTransferCall
        CantBlindTransferCall
        CantAcceptCall
        CantOpenDatabaseFile
        CantExecuteSqlStatement
        CantReadDataFromDatabase
        CantOpenTapiDevice
    End Enum

    Public Enum Icon
        Leer
    End Enum

    Public Enum Bitmap
        Leer
    End Enum

    Public Sub New(ByVal ResName As String)
        ' The base name is resolved against the assembly that defines the runtime type, so the
        ' resources must be embedded there.
        m_ResMan = New ResourceManager(ResName, Me.GetType().Assembly)
    End Sub

    ''' <summary>
    ''' A missing key makes GetObject return Nothing, so the ToString call throws. After a message
    ''' box the catch then returns, for example, "ResourceText(CantMakeCall)".
    ''' </summary>
    Private Function XStr(ByVal ResText As TapiManagerRes.Text) As String
        Dim sResID As String

        sResID = ResText.ToString

        Try
            XStr = m_ResMan.GetObject(sResID).ToString()
        Catch ex As Exception
            MsgBox("Fehler bei ResourceText '" & sResID & "'." & Environment.NewLine & _
                             ex.ToString)
            XStr = "ResourceText(" & sResID & ")"
        End Try

    End Function

    ''' <summary>
    ''' Fills {0}, {1}… from arg. For example, "{0} von {1}" with "3", "5" gives "3 von 5". If a
    ''' placeholder has no argument, a message box is shown and the unformatted text is returned.
    ''' </summary>
    Public Function GetText(ByVal ResText As TapiManagerRes.Text, ByVal ParamArray arg() As String) As String
        Dim sText As String

        ' A fallback from XStr is formatted as well. It contains no braces, so it passes through
        ' unchanged.
        sText = XStr(ResText)

        Try
            GetText = String.Format(sText, arg)
        Catch ex As Exception
            MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & Environment.NewLine & Environment.NewLine & _
                             ex.ToString)
            GetText = sText
        End Try

    End Function

    Public Function GetIcon(ByVal ResIcon As TapiManagerRes.Icon) As System.Drawing.Icon
        Dim sResID As String

        sResID = ResIcon.ToString

        Try
            ' A missing key yields Nothing with no message. A resource of another type fails the
            ' cast and shows a message, and the function again returns Nothing, its unassigned
            ' default.
            GetIcon = CType(m_ResMan.GetObject(sResID), System.Drawing.Icon)
        Catch ex As Exception
            MsgBox("Fehler bei ResourceIcon '" & sResID & "'." & Environment.NewLine & Environment.NewLine & _
                             ex.ToString)
        End Try
    End Function

    Public Function GetBitmap(ByVal ResIcon As TapiManagerRes.Icon) As System.Drawing.Bitmap
        Dim sResID As String

        sResID = ResIcon.ToString

        Try
            ' The lookup key is the name of an Icon value. As in GetIcon, the result is Nothing
            ' when the resource is missing or is not a bitmap.
            GetBitmap = CType(m_ResMan.GetObject(sResID), System.Drawing.Bitmap)
        Catch ex As Exception
            MsgBox("Fehler bei ResourceBitmap '" & sResID & "'." & Environment.NewLine & Environment.NewLine & _
                             ex.ToString)
        End Try
    End Function
End Class

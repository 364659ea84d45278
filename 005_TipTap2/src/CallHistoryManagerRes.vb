''' <summary>
''' Looks up localized strings, icons and bitmaps in one named resource set of this class's
''' assembly, keyed by the ToString name of an enum member. GetText gets the raw string through XStr
''' and then fills its placeholders with String.Format. Lookup and formatting failures are shown in
''' a message box instead of being thrown, and a fallback value is returned. Every lookup shares the
''' single ResourceManager built by the constructor.
''' </summary>
Public Class CallHistoryManagerRes
    Private m_ResMan As Resources.ResourceManager

    Sub New(ByVal ResName As String)
        ' The base name is resolved against the assembly of the runtime type, so the resources
        ' must be embedded there under that name.
        m_ResMan = New Resources.ResourceManager(ResName, Me.GetType.Assembly)
    End Sub

    Public Function GetText(ByVal ResText As Text, ByVal ParamArray arg() As String) As String
        ' XStr does not throw; a missing resource gives a placeholder with no braces, which
        ' String.Format then returns unchanged.
        Dim sResText As String = XStr(ResText)
        Try
            ' Malformed braces or a placeholder index beyond the supplied args throw here; GetText
            ' then returns the unformatted text after the message.
            GetText = String.Format(sResText, arg)
        Catch ex As Exception
            MsgBox("Fehler bei ResourceText '" & ResText.ToString & "'." & Environment.NewLine & Environment.NewLine & ex.ToString)
            GetText = sResText
        End Try
    End Function

    Public Function GetIcon(ByVal ResIcon As Icon) As System.Drawing.Icon
        Dim sResIcon = ResIcon.ToString
        Try
            ' A missing key makes GetObject return Nothing, which CType passes through. An object
            ' of another type throws and is reported, after which the function returns Nothing by
            ' default.
            Return CType(m_ResMan.GetObject(sResIcon), System.Drawing.Icon)
        Catch ex As Exception
            MsgBox("Fehler bei ResourceIcon '" & sResIcon & "'." & Environment.NewLine & Environment.NewLine & ex.ToString)
        End Try
    End Function

    Public Function GetBitmap(ByVal ResIcon As Icon) As System.Drawing.Bitmap
        Dim sResIcon = ResIcon.ToString
        Try
            Return CType(m_ResMan.GetObject(sResIcon), System.Drawing.Bitmap)
        Catch ex As Exception
            MsgBox("Fehler bei ResourceBitmap '" & sResIcon & "'." & Environment.NewLine & Environment.NewLine & ex.ToString)
        End Try
    End Function

    Private Function XStr(ByVal ResText As Text) As String
        Dim sResText = ResText.ToString
        Try
            ' For example, Text.CantLoadData reads the key "CantLoadData". If that key is absent,
            ' GetObject yields Nothing and ToString throws, so the result becomes
            ' "ResourceText(CantLoadData)".
            XStr = m_ResMan.GetObject(sResText).ToString
        Catch ex As Exception
            MsgBox("Fehler bei ResourceText '" & sResText & "'." & Environment.NewLine & ex.ToString)
            XStr = "ResourceText(" & sResText & ")"
        End Try
    End Function

    Public Enum Bitmap As Integer
        Leer = 0
    End Enum

    Public Enum Icon As Integer
        Leer = 0
    End Enum

    ''' <summary>
    ''' Lookups use member names, not numeric values, so renaming a member changes the resource key
    ''' it reads.
    ''' </summary>
    Public Enum Text As Integer
        CantCreateCatalogObject = 0
        CantCreateDatabase = 1
        CantAppendTableToDatabase = 2
        CantCreateDatabaseFolder = 3
        CantCreateDatabaseConnection = 4
        CantFindTable = 5
        CantCreateJetEngineObject = 6
        CantDeleteFile = 7
        CantCompactDatabase = 8
        CantRenameFile = 9
        ShouldProgramContinue = 10
        NoDatabaseConnection = 11
        CantExecuteSQLQueryOnDatabase = 12
        CantLoadHistoryList = 13
        FieldNotInSQLQuery = 14
        BadEnumerationValueInField = 15
        CantSaveCallInHistoryDatabase = 16
        CantUpdateCallInHistoryDatabase = 17
        CantDeleteCallInHistoryDatabase = 18
        CantInsertDataIntoTable = 19
        CantFindFieldAndTypeInTable = 20
        ReadingCallHistoryItems = 21
        RemovingOldCallHistoryItems = 22
        DalraRelDescription = 23
        DalraRelCountry = 24
        DalraRelPhone = 25
        DalraRelCountryCode = 26
        DalraRelAreaCode = 27
        DalraRelName = 28
        DalraRelCity = 29
        CantOpenDatabase = 30
        CantLoadData = 31
        CantCreateNewDatabase = 32
        CantAddTableToDatabase = 33
        CantWriteEnumDataToAccessTable = 34
        CantFindTableInDatabase = 35
        CantFindTableColumnInDatabase = 36
        CantFindColumnInTable = 37
        CantDeleteLockedFile = 38
        EnumValueKnown = 39
        DeletingOldCallHistoryItems = 40
    End Enum

End Class

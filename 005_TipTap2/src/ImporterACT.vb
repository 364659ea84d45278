''' <summary>
''' Reads phone numbers from an ACT SQL database one record domain at a time and hands each result
''' set to the caller as an IDataReader. The constructor records the connection target, the source
''' name and a semicolon-separated tag string of options, and Start connects and positions the
''' importer on contacts. Each Read runs QueryACTDomain for the current domain, which first counts
''' and then selects the matching phone rows under uniform column aliases, and then advances to the
''' next domain. Callers loop on Read and consume CurrentDataReader and RecordCount after each True
''' result, checking HasAnError, since query failures are reported through SetError with no reader
''' left open and RecordCount set to 0.
''' </summary>
Public Class ImporterACT
    Inherits BaseErrorMessage
    Private m_Res As New ImporterACTRes("TipTap2.ImporterACT")

    Private m_ACT As ACTSQL
    ''' <summary>
    ''' The domain the next Read will query, not the one whose rows CurrentDataReader currently
    ''' holds.
    ''' </summary>
    Private m_CurrentDomain As Domain

    ''' <summary>
    ''' Owned by this class: every new query closes the previous reader before replacing it.
    ''' </summary>
    Private m_drACT As IDataReader
    Private m_lRecordCount As Integer

    Private m_sDataSourceName As String
    Private m_aTags() As String

    ''' <summary>
    ''' The domain stays NODOMAIN until Start connects, so Read does nothing useful before that.
    ''' </summary>
    Public Sub New(ByVal SourceName As String, ByVal Server As String, ByVal Database As String, ByVal Tag As String)
        m_ACT = New ACTSQL
        m_sDataSourceName = SourceName
        m_ACT.Database = Database
        m_ACT.Server = Server
        m_CurrentDomain = Domain.NODOMAIN

        m_aTags = Split(Tag, ";")
    End Sub

    'Um Optionen aus den Tags, z.B. "ACTCompanyFieldRecordLocation=REGION",
    'nutzen zu können, wird hier gesucht, ob so ein Eintrag existiert
    Private Function GetTagValueFromTags(ByVal ValueName As String, ByVal DefaultValue As String) As String
        ' Finds a "Name=value" tag by case-insensitive prefix on the whole tag; the first match
        ' wins and its value is returned untrimmed. Example: with Tag
        ' "A=1;ACTCompanyFieldRecordLocation=REGION2", asking for ACTCompanyFieldRecordLocation
        ' returns "REGION2", but a tag with a leading blank would not match.
        Dim lLength As Integer = m_aTags.Length
        If lLength = 0 Then Return DefaultValue

        ValueName = ValueName.Trim
        If ValueName.Length = 0 Then Return DefaultValue

        ' The appended "=" stops a name from matching a longer tag name that merely starts with
        ' it, such as "X" against "XY=1".
        If ValueName.Substring(ValueName.Length - 1, 1) <> "=" Then ValueName = ValueName & "="

        For i As Integer = 0 To lLength - 1
            If m_aTags(i).ToLower.IndexOf(ValueName.ToLower) = 0 Then
                Dim sTag As String = m_aTags(i).Substring(ValueName.Length)
                Return sTag
            End If
        Next

        Return DefaultValue
    End Function

    Private Sub PrintStatus(ByVal Message As String, Optional ByVal CurrentValue As Integer = 0, Optional ByVal MaxValue As Integer = 100)
        ' Without a splash screen nothing is shown. Maximum is set before Value so the value fits
        ' the new range; a call with only a message resets the bar to 0 of 100.
        If g_frmSplashScreen Is Nothing Then Exit Sub
        g_frmSplashScreen.ProgressBar.Maximum = MaxValue
        g_frmSplashScreen.ProgressBar.Value = CurrentValue
        If Message.Length > 0 Then g_frmSplashScreen.PrintStatus(Message)
    End Sub

    Public ReadOnly Property CurrentDataReader() As IDataReader
        Get
            Return m_drACT
        End Get
    End Property

    Public ReadOnly Property RecordCount() As Integer
        Get
            Return m_lRecordCount
        End Get
    End Property

    'Verbinden zur ACT-Datenbank
    Public Sub Start()
        ClearError()
        m_ACT.Connect()
        ' On failure the domain is left unchanged and the ACT error text is appended to the
        ' localized message; on success the first Read queries contacts.
        If m_ACT.HasAnError Then
            SetError(m_Res.GetText(ImporterACTRes.Text.CantConnectToACTDatabaseOnServer, m_ACT.Database, m_ACT.Server) & vbCrLf & m_ACT.ErrorMessage)
        Else
            m_CurrentDomain = Domain.CONTACT
        End If
    End Sub

    'weiter zum nächsten Datensatz
    Public Function Read() As Boolean
        ' After Start, four calls return True, querying CONTACT, SECONDARYCONTACT, COMPANY and
        ' GROUP in turn, and the fifth closes the reader, sets RecordCount to 0 and returns False.
        ' A failed query still returns True, with the error set and no reader.
        ClearError()
        ' A lost connection ends the sequence at once, leaving the reader and count from the last
        ' query as they were.
        If m_ACT.IsConnected = False Then
            m_CurrentDomain = Domain.NODOMAIN
            Return False
        End If

        If m_CurrentDomain <> Domain.NODOMAIN Then

            'wenn in einer neuen Domain, dann neue Query erstellen
            QueryACTDomain()
        End If

        Select Case m_CurrentDomain
            Case Domain.NODOMAIN

                'Datenreader auf Null setzen
                If m_drACT IsNot Nothing Then
                    Try
                        m_drACT.Close()
                    Catch exc As Exception
                    End Try
                    m_drACT = Nothing
                End If
                m_lRecordCount = 0

                Return False
            ' The GROUP query has already run for this call; this only makes the next Read return
            ' False.
            Case Domain.GROUP
                'derzeit wird die Group nicht gebraucht
                m_CurrentDomain = Domain.NODOMAIN
            Case Else

                'in die Domain wechseln
                m_CurrentDomain = CType(m_CurrentDomain + 1, Domain)
        End Select
        Return True
    End Function

    ''' <summary>
    ''' The numeric order is the read order, because Read advances with m_CurrentDomain + 1, so
    ''' reordering these values changes which table is queried next.
    ''' </summary>
    Private Enum Domain
        NODOMAIN = 0
        CONTACT = 1
        SECONDARYCONTACT = 2
        COMPANY = 3
        GROUP = 4
    End Enum

    ''' <summary>
    ''' Every domain returns the same column aliases, so consumers read all domains with one set of
    ''' field names; RecordType and RecordSource are constants written into each row.
    ''' </summary>
    Private Sub QueryACTDomain()

        'Set the actual SQL-Query by different tables. We will read in the order of 
        '- Contact
        '- Secondary contact
        '- Company
        '- Group
        'in different queries.
        Dim RecordSourceTable, RecordNameField, RecordLocationField As String
        Dim RecordType As CallHistoryItemTypes
        Dim sRecordSource As String
        Dim sSQLFrom As String
        Dim sSQLWhere As String

        'Felder bestimmen
        Select Case m_CurrentDomain
            Case Domain.CONTACT
                'auslesen der Kontakte
                RecordSourceTable = "CONTACT"
                RecordNameField = "FULLNAME"
                ' A tag overrides the location column, otherwise COMPANYNAME is used; the value is
                ' placed into the SQL as a column name exactly as given.
                RecordLocationField = GetTagValueFromTags("ACTContactFieldRecordLocation", "COMPANYNAME")
                RecordType = CallHistoryItemTypes.ACTContact

                Dim sSQLFields As String = "dbo.TBL_PHONE.NUMBERDISPLAY AS CallNumber, dbo.TBL_PHONE.COUNTRYCODE AS CallCountryCode, dbo.TBL_PHONE.{0}ID AS RecordID, dbo.TBL_{0}.{1} AS RecordName, dbo.TBL_{0}.{2} AS RecordLocation, {3} AS RecordType, '{4}' AS RecordSource, dbo.TBL_SYSCOLUMN.DISPLAYNAME AS RecordPhoneField "
                ' Single quotes in the source name are doubled because it sits inside a SQL string
                ' literal: Bob's list becomes Bob''s list.
                sRecordSource = String.Format(sSQLFields, RecordSourceTable, RecordNameField, RecordLocationField, CInt(RecordType), m_sDataSourceName.Replace("'", "''"))

                sSQLFrom = String.Format("dbo.TBL_SYSTABLE INNER JOIN dbo.TBL_SYSCOLUMN ON dbo.TBL_SYSTABLE.TABLEID = dbo.TBL_SYSCOLUMN.TABLEID INNER JOIN dbo.TBL_PHONE ON dbo.TBL_SYSCOLUMN.REF_TYPEID = dbo.TBL_PHONE.TYPEID INNER JOIN dbo.TBL_{0} ON dbo.TBL_PHONE.{0}ID = dbo.TBL_{0}.{0}ID ", RecordSourceTable)

                sSQLWhere = String.Format("(Not (dbo.TBL_PHONE.{0}ID Is NULL)) And (dbo.TBL_SYSCOLUMN.DATATYPEID = 17) And (dbo.TBL_SYSTABLE.TABLENAME = N'TBL_{0}')", RecordSourceTable) & " AND (dbo.TBL_CONTACT.TYPENUM <> 2)" 'seems that we dont get the contacts assigned as first level persons to our selection without the TYPENUM condition

            Case Domain.SECONDARYCONTACT
                'auslesen der SECONDARYKontakte
                RecordSourceTable = "SECONDARYCONTACT"

                ' Secondary contacts come from TBL_CONTACT joined to TBL_SECONDARY, so RecordID is
                ' the secondary row's CONTACTID, name and location come from the contact row, and
                ' no tag option applies.
                RecordType = CallHistoryItemTypes.ACTSecondaryContact

                sRecordSource = String.Format("dbo.TBL_PHONE.NUMBERDISPLAY AS CallNumber, dbo.TBL_PHONE.COUNTRYCODE AS CallCountryCode, dbo.TBL_SECONDARY.CONTACTID AS RecordID, dbo.TBL_CONTACT.FULLNAME AS RecordName, dbo.TBL_CONTACT.COMPANYNAME AS RecordLocation, {0} AS RecordType, '{1}' AS RecordSource, dbo.TBL_SYSCOLUMN.DISPLAYNAME AS RecordPhoneField", CInt(RecordType), m_sDataSourceName.Replace("'", "''"))

                sSQLFrom = String.Format("dbo.TBL_SYSTABLE INNER JOIN dbo.TBL_SYSCOLUMN ON dbo.TBL_SYSTABLE.TABLEID = dbo.TBL_SYSCOLUMN.TABLEID INNER JOIN dbo.TBL_PHONE ON dbo.TBL_SYSCOLUMN.REF_TYPEID = dbo.TBL_PHONE.TYPEID INNER JOIN dbo.TBL_CONTACT ON dbo.TBL_PHONE.CONTACTID = dbo.TBL_CONTACT.CONTACTID INNER JOIN dbo.TBL_SECONDARY ON dbo.TBL_CONTACT.CONTACTID = dbo.TBL_SECONDARY.SECONDARYID")


                sSQLWhere = String.Format("(NOT (dbo.TBL_PHONE.CONTACTID IS NULL)) AND (dbo.TBL_SYSCOLUMN.DATATYPEID = 17) AND (dbo.TBL_SYSTABLE.TABLENAME = N'TBL_CONTACT')")

            Case Domain.COMPANY
                'auslesen der Firmen
                RecordSourceTable = "COMPANY"
                RecordNameField = "NAME"
                RecordLocationField = GetTagValueFromTags("ACTCompanyFieldRecordLocation", "REGION")
                RecordType = CallHistoryItemTypes.ACTCompany

                Dim sSQLFields As String = "dbo.TBL_PHONE.NUMBERDISPLAY AS CallNumber, dbo.TBL_PHONE.COUNTRYCODE AS CallCountryCode, dbo.TBL_PHONE.{0}ID AS RecordID, dbo.TBL_{0}.{1} AS RecordName, dbo.TBL_{0}.{2} AS RecordLocation, {3} AS RecordType, '{4}' AS RecordSource, dbo.TBL_SYSCOLUMN.DISPLAYNAME AS RecordPhoneField "
                sRecordSource = String.Format(sSQLFields, RecordSourceTable, RecordNameField, RecordLocationField, CInt(RecordType), m_sDataSourceName.Replace("'", "''"))

                sSQLFrom = String.Format("dbo.TBL_SYSTABLE INNER JOIN dbo.TBL_SYSCOLUMN ON dbo.TBL_SYSTABLE.TABLEID = dbo.TBL_SYSCOLUMN.TABLEID INNER JOIN dbo.TBL_PHONE ON dbo.TBL_SYSCOLUMN.REF_TYPEID = dbo.TBL_PHONE.TYPEID INNER JOIN dbo.TBL_{0} ON dbo.TBL_PHONE.{0}ID = dbo.TBL_{0}.{0}ID ", RecordSourceTable)

                sSQLWhere = String.Format("(Not (dbo.TBL_PHONE.{0}ID Is NULL)) And (dbo.TBL_SYSCOLUMN.DATATYPEID = 17) And (dbo.TBL_SYSTABLE.TABLENAME = N'TBL_{0}')", RecordSourceTable)

            Case Domain.GROUP
                'auslesen der Gruppen
                RecordSourceTable = "GROUP"
                RecordNameField = "NAME"
                RecordLocationField = GetTagValueFromTags("ACTGroupFieldRecordLocation", "DESCRIPTION")
                RecordType = CallHistoryItemTypes.ACTGroup

                Dim sSQLFields As String = "dbo.TBL_PHONE.NUMBERDISPLAY AS CallNumber, dbo.TBL_PHONE.COUNTRYCODE AS CallCountryCode, dbo.TBL_PHONE.{0}ID AS RecordID, dbo.TBL_{0}.{1} AS RecordName, dbo.TBL_{0}.{2} AS RecordLocation, {3} AS RecordType, '{4}' AS RecordSource, dbo.TBL_SYSCOLUMN.DISPLAYNAME AS RecordPhoneField "
                sRecordSource = String.Format(sSQLFields, RecordSourceTable, RecordNameField, RecordLocationField, CInt(RecordType), m_sDataSourceName.Replace("'", "''"))

                sSQLFrom = String.Format("dbo.TBL_SYSTABLE INNER JOIN dbo.TBL_SYSCOLUMN ON dbo.TBL_SYSTABLE.TABLEID = dbo.TBL_SYSCOLUMN.TABLEID INNER JOIN dbo.TBL_PHONE ON dbo.TBL_SYSCOLUMN.REF_TYPEID = dbo.TBL_PHONE.TYPEID INNER JOIN dbo.TBL_{0} ON dbo.TBL_PHONE.{0}ID = dbo.TBL_{0}.{0}ID ", RecordSourceTable)

                sSQLWhere = String.Format("(Not (dbo.TBL_PHONE.{0}ID Is NULL)) And (dbo.TBL_SYSCOLUMN.DATATYPEID = 17) And (dbo.TBL_SYSTABLE.TABLENAME = N'TBL_{0}')", RecordSourceTable)
        End Select

        PrintStatus(m_Res.GetText(ImporterACTRes.Text.QueryACTData, RecordSourceTable))

        'Datenreader auf Null setzen
        If m_drACT IsNot Nothing Then
            Try
                m_drACT.Close()
            Catch exc As Exception
            End Try
            m_drACT = Nothing
        End If

        'Anz. Datensätze abfragen
        m_drACT = m_ACT.GetSQLQueryAsDataReader(String.Format("Select {0} From {1} Where {2}", "COUNT(*)", sSQLFrom, sSQLWhere))
        If m_ACT.HasAnError Then
            SetError(m_Res.GetText(ImporterACTRes.Text.CantQueryACTData, RecordSourceTable) & vbCrLf & m_ACT.ErrorMessage)
        ElseIf m_drACT.Read Then
            m_lRecordCount = m_drACT.GetInt32(0)

            ' The count reader is closed before the data query opens, since m_drACT holds one
            ' reader at a time.
            m_drACT.Close()
            'Query ausführen um die Datensätze in die Tabelle zu setzen
            m_drACT = m_ACT.GetSQLQueryAsDataReader(String.Format("Select {0} From {1} Where {2}", sRecordSource, sSQLFrom, sSQLWhere))
            If m_ACT.HasAnError Then
                SetError(m_Res.GetText(ImporterACTRes.Text.CantQueryACTData, RecordSourceTable) & vbCrLf & m_ACT.ErrorMessage)
            Else
                ' Success leaves the data reader open for the caller; only failure paths reach the
                ' cleanup below.
                Exit Sub
            End If
        End If

        'Datenreader auf Null setzen
        If m_drACT IsNot Nothing Then
            Try
                m_drACT.Close()
            Catch exc As Exception
            End Try
            m_drACT = Nothing
        End If
        m_lRecordCount = 0

    End Sub

End Class

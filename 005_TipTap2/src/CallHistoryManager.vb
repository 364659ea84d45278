' Keeps a call history in three places at once: a Jet database file, an in-memory CallHistoryList
' and, when one is attached, a ListView. The constructor makes sure the folder and database exist.
' A new file gets the call table plus three enum lookup tables; an existing file is checked
' against the expected schema and then compacted. Table layout, SQL text, loading and display are
' all driven by reflection over the properties of CallHistoryItem and their AttributeDataMapping
' attribute (IsDB, IsDisplay, IsID, Type, Size). The expected order is: construct, assign
' ListView, call Load, then ShowInListView. After that, AddHistoryItem, UpdateHistoryItem and
' RemoveHistoryItem keep list, view and database in step. Failures are recorded through the
' inherited SetError rather than thrown, and each database write opens its own connection through
' Connect.
Imports System.Data.OleDb
Imports System.Reflection
Imports TipTap2.Configuration

''' <summary>
''' Error state comes from the base class through ClearError, SetError and HasAnError. Many members
''' call ClearError first, either directly or through Connect, so HasAnError after a call mostly
''' reflects that call.
''' </summary>
Public Class CallHistoryManager
    Inherits BaseErrorMessage

    Private m_sDatabaseName As String
    ''' <summary>
    ''' Folder part of the path; the constructor creates it if missing, and CompactDatabase puts its
    ''' temporary file here.
    ''' </summary>
    Private m_sDatabaseFolder As String
    ''' <summary>
    ''' Full file path as given to the constructor; the folder and file name fields below are split
    ''' from it.
    ''' </summary>
    Private m_sDatabasePath As String
    ''' <summary>
    ''' Built once from cMaskConnectionString and reused by Connect, CreateDatabase, FillEnumTable
    ''' and CheckDatabase, so every OLE DB and ADO connection targets the same file.
    ''' </summary>
    Private m_sConnectionString As String
    ''' <summary>
    ''' Call table name; it is concatenated directly into every SELECT, INSERT, UPDATE and DELETE
    ''' and used as the ADOX table name.
    ''' </summary>
    Private m_sTableCall As String
    ''' <summary>
    ''' Source of all localized messages; GetText fills the placeholders of a text key with the
    ''' extra arguments.
    ''' </summary>
    Private m_Res As New CallHistoryManagerRes("TipTap2.CallHistoryManager")
    Private m_sErrorMessage As String

    ''' <summary>
    ''' {0} receives the database file path; CompactDatabase also formats it with the temporary file
    ''' path.
    ''' </summary>
    Private cMaskConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};"

    ''' <summary>
    ''' {0} table, {1} comma-separated column names, {2} SQL literals in the same order as the
    ''' column names.
    ''' </summary>
    Private cMaskSQLInsert As String = "Insert Into {0} ({1}) Values ({2})"
    ''' <summary>
    ''' {0} table, {1} comma-separated "column = literal" pairs, {2} the condition on the ID column.
    ''' </summary>
    Private cMaskSQLUpdate As String = "Update {0} Set {1} Where {2}"
    Private cMaskSQLDelete As String = "Delete From {0} Where {1}"

    ''' <summary>
    ''' In-memory copy of the loaded calls, searched both by index and by CallID Guid.
    ''' </summary>
    Private m_CallList As New CallHistoryList
    ''' <summary>
    ''' Replaced on each Connect and set to Nothing by Disconnect, so at most one connection is held
    ''' through this field.
    ''' </summary>
    Private m_Connection As OleDbConnection
    ''' <summary>
    ''' Optional view; every ListView helper returns early while this is Nothing, so the class also
    ''' works without a UI.
    ''' </summary>
    Private m_ListView As ListView

    Public Sub New(ByVal DatabaseFile As String, ByVal Table As String)

        ' Starts with a clean error state, so HasAnError on the new object reflects only the setup
        ' steps below.
        MyBase.ClearError()

        m_sDatabasePath = DatabaseFile
        m_sDatabaseName = System.IO.Path.GetFileName(m_sDatabasePath)
        m_sDatabaseFolder = System.IO.Path.GetDirectoryName(m_sDatabasePath)
        m_sConnectionString = String.Format(cMaskConnectionString, m_sDatabasePath)
        m_sTableCall = Table

        ' The folder must exist before the database engine can create or compact a file in it. If
        ' creating it fails, the constructor stops with the error set.
        If Not System.IO.Directory.Exists(m_sDatabaseFolder) Then
            Try
                System.IO.Directory.CreateDirectory(m_sDatabaseFolder)
            Catch ex As Exception
                MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantCreateDatabaseFolder, m_sDatabaseFolder, m_sDatabaseName) & ex.Message)
                Exit Sub
            End Try
        End If

        ' A missing file is built from scratch. An existing file is first checked against the
        ' schema and only then compacted.
        If Not System.IO.File.Exists(m_sDatabasePath) Then
            'Database not exists, create new Database
            Try
                ' CreateDatabase reports its own errors; the catch handles exceptions it does not
                ' trap itself.
                If Not CreateDatabase() Then Exit Sub
            Catch ex As Exception
                MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantLoadHistoryList) & vbNewLine & ex.Message)
            End Try
        Else
            'Database exists, check for compact
            Try
                ' If the schema check fails, compaction is skipped and the error recorded by
                ' CheckDatabase remains for the caller.
                If Not CheckDatabase() Then Exit Sub
            Catch ex As Exception
                MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantLoadHistoryList) & vbNewLine & ex.Message)
                Exit Sub
            End Try
            Try
                ' If compaction fails, the user is asked whether to go on. Yes clears the error so
                ' the caller treats the database as usable; No leaves the error set.
                If Not CompactDatabase() Then
                    If MsgBox(m_sErrorMessage & vbNewLine & m_Res.GetText(CallHistoryManagerRes.Text.ShouldProgramContinue), vbYesNo Or vbQuestion) = vbYes Then MyBase.ClearError()
                End If
            Catch ex As Exception
                MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantLoadHistoryList) & vbNewLine & ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Reports progress on the global splash screen only while that form exists. The Maximum is set
    ''' before the Value, so a value such as 5 is accepted even if the previous maximum was 3.
    ''' </summary>
    Private Sub PrintStatus(ByVal Message As String, Optional ByVal CurrentValue As Int32 = 0, Optional ByVal MaxValue As Int32 = 100)
        If Not g_frmSplashScreen Is Nothing Then
            g_frmSplashScreen.ProgressBar.Maximum = MaxValue
            g_frmSplashScreen.ProgressBar.Value = CurrentValue
            g_frmSplashScreen.PrintStatus(Message)
        End If
    End Sub

#Region " List View related Subs must called by User "

    ''' <summary>
    ''' Must be set before ShowInListView and before any add, update or remove that should appear on
    ''' screen; while it is Nothing those steps touch only the list and the database.
    ''' </summary>
    Public Property ListView() As ListView
        Get
            Return Me.m_ListView
        End Get
        Set(ByVal Value As ListView)
            Me.m_ListView = Value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds m_CallList from the call table. Each row is mapped column-by-name onto a
    ''' CallHistoryItem. Rows older than the configured age are deleted instead of kept, and an
    ''' empty table yields one sample item.
    ''' </summary>
    Public Sub Load()

        Dim oCallItem As CallHistoryItem
        Dim oPropInfo As Reflection.PropertyInfo
        Dim oReader As OleDbDataReader
        Dim oAttribData As AttributeDataMapping
        Dim iCounter As Integer
        Dim iColumn As Integer
        Dim oDummy As Object

        ' Connect first discards any previous connection, so a reader opened by an earlier Load on
        ' the old connection becomes unusable here.
        Me.Connect()
        If Not Me.IsConnected Then
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantLoadHistoryList))
            Exit Sub
        End If

        oReader = Me.GetSQLQuery("Select * From " & Me.m_sTableCall)
        ' Or evaluates both operands; a Nothing reader and an error flag set by GetSQLQuery both
        ' abort the load.
        If oReader Is Nothing Or MyBase.HasAnError Then
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantLoadHistoryList))
            Exit Sub
        End If

        ' The list is cleared only after the query succeeded, so a failed connection or query
        ' keeps the previously loaded items.
        m_CallList.Clear()
        Dim lstDeleteCallIDs As New ArrayList

        If oReader.HasRows Then
            'Fill History List
            Do While oReader.Read
                oCallItem = New CallHistoryItem
                ' NewIncoming is only a starting state; a stored value of a DB-mapped CallState
                ' property read below overwrites it.
                oCallItem.CallState = CallHistoryItemStates.NewIncoming
                For Each oPropInfo In oCallItem.GetType.GetProperties
                    oAttribData = Me.GetAttributeDataMappingFromProperty(oPropInfo)
                    ' Only properties whose attribute has IsDB set are read; each is matched to
                    ' the table column with the same name as the property.
                    If oAttribData.IsDB Then
                        iColumn = oReader.GetOrdinal(oPropInfo.Name)
                        If iColumn < 0 Then
                            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantFindColumnInTable, oPropInfo.Name, oReader.ToString))
                            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantLoadHistoryList))
                            Exit Sub
                        End If

                        ' NULL columns are skipped, so such properties keep whatever value a new
                        ' CallHistoryItem starts with.
                        If Not oReader.IsDBNull(iColumn) Then
                            If oPropInfo.PropertyType.IsEnum Then
                                oDummy = oReader.GetValue(iColumn)
                                ' A stored number must match a defined enum member. A value with
                                ' no member aborts the whole load with two errors, leaving
                                ' m_CallList holding only the rows read so far.
                                If System.Enum.IsDefined(oPropInfo.PropertyType, oDummy) Then
                                    oDummy = System.Enum.ToObject(oPropInfo.PropertyType, oDummy)
                                Else
                                    MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.EnumValueKnown, oDummy.ToString, oPropInfo.Name))
                                    MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantLoadHistoryList))
                                    Exit Sub

                                End If
                            Else
                                ' Non-enum values are converted from the provider's type to the
                                ' property's declared type before assignment.
                                oDummy = Convert.ChangeType(oReader.GetValue(iColumn), oPropInfo.PropertyType)
                            End If

                            oPropInfo.SetValue(oCallItem, oDummy, Nothing)
                        End If

                    End If
                Next

                'Check if Item should be deleted
                If g_Configuration.FormTipTap.RemoveOldCalls > -1 Then
                    ' A RemoveOldCalls setting of -1 or lower keeps everything. Days counts whole
                    ' elapsed days, so with a setting of 30 a call started 30 days and 2 hours ago
                    ' is expired. A setting of 0 expires every call that started in the past.
                    If DateTime.Now.Subtract(oCallItem.CallStartDate).Days >= g_Configuration.FormTipTap.RemoveOldCalls Then
                        ' Expired IDs are only collected here. RemoveHistoryItemFromDatabase calls
                        ' Connect, which closes m_Connection and with it the reader still being
                        ' iterated, so deletion has to wait until the loop ends.
                        lstDeleteCallIDs.Add(oCallItem.CallID)
                    Else
                        m_CallList.Add(oCallItem)
                    End If
                Else
                    m_CallList.Add(oCallItem)
                End If
            Loop

            'Delete old Callhistory Items
            If lstDeleteCallIDs.Count > 0 Then
                For iCounter = 0 To lstDeleteCallIDs.Count - 1
                    ' Progress is shown per deletion. Each delete opens and closes its own
                    ' connection, and expired items were never added to m_CallList, so nothing
                    ' else needs removing.
                    Me.PrintStatus(m_Res.GetText(CallHistoryManagerRes.Text.DeletingOldCallHistoryItems, (iCounter + 1).ToString, lstDeleteCallIDs.Count.ToString), iCounter + 1, lstDeleteCallIDs.Count)
                    Me.RemoveHistoryItemFromDatabase(lstDeleteCallIDs.Item(iCounter))
                Next
            End If

        Else
            'No History List exists, make dummy-entry
            oCallItem = New CallHistoryItem
            ' When the table has no rows, a single sample call is built from resource texts so the
            ' view is not empty.
            With oCallItem
                .CallID = System.Guid.NewGuid
                .CallNumber = m_Res.GetText(CallHistoryManagerRes.Text.DalraRelPhone)
                .CallCountryCode = m_Res.GetText(CallHistoryManagerRes.Text.DalraRelCountryCode)
                .CallCountry = m_Res.GetText(CallHistoryManagerRes.Text.DalraRelCountry)
                .CallAreaCode = m_Res.GetText(CallHistoryManagerRes.Text.DalraRelAreaCode)
                .CallArea = m_Res.GetText(CallHistoryManagerRes.Text.DalraRelCity)
                .CallDirection = CallHistoryItemDirection.Incoming
                .CallState = CallHistoryItemStates.Call_Completed
                ' The start lies 11 minutes 34 seconds before the end, so the duration column
                ' shows 00:11:34.
                .CallStartDate = DateTime.Now.Subtract(New TimeSpan(0, 11, 34))
                .CallEndDate = DateTime.Now
                .RecordType = CallHistoryItemTypes.Unkown
                .RecordName = m_Res.GetText(CallHistoryManagerRes.Text.DalraRelName)
                .RecordLocation = m_Res.GetText(CallHistoryManagerRes.Text.DalraRelCity)
                .RecordDescription = m_Res.GetText(CallHistoryManagerRes.Text.DalraRelDescription)
            End With
            ' The sample is added only to m_CallList and never written to the database, so it
            ' reappears on every Load while the table stays empty.
            m_CallList.Add(oCallItem)

        End If

    End Sub

    Public ReadOnly Property Count() As Int32
        Get
            Return Me.m_CallList.Count
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the ListView completely. Columns come from the configured column list, then one row
    ''' is added for each item in m_CallList, and finally the columns are auto-sized.
    ''' </summary>
    Public Sub ShowInListView()

        If m_ListView Is Nothing Then Exit Sub

        'Fill List View with Columns only DB
        Dim lstView As ListView = Me.m_ListView
        Dim oCallItem As CallHistoryItem
        Dim oLVColumn As ExtendedColumnHeader
        Dim oSettingsItem As Configuration.Settings.ColumnItem
        Dim oPropInfo As Reflection.PropertyInfo
        Dim oAttribData As AttributeDataMapping

        ' Clear removes both columns and items. BeginUpdate suspends redrawing until the matching
        ' EndUpdate at the end.
        lstView.Clear()
        lstView.BeginUpdate()

        ' This fresh item is used only for its property metadata while the columns are built; the
        ' row loop below reuses the variable.
        oCallItem = New CallHistoryItem

        'Initialize ListView
        For Each oSettingsItem In g_Configuration.LVCallHistory.Columns

            'Add only enabled columns
            For Each oPropInfo In oCallItem.GetType.GetProperties

                'Check if Attribute of Field must be shown in ListView
                oAttribData = Me.GetAttributeDataMappingFromProperty(oPropInfo)
                ' A column is added only when the property is displayable, its name is checked in
                ' the configuration and it equals the current setting's name. Because the outer
                ' loop runs over the settings, configuration order decides column order.
                If oAttribData.IsDisplay And _
                    g_Configuration.LVCallHistory.Columns.IsChecked(oPropInfo.Name) And _
                    StrComp(oSettingsItem.Name, oPropInfo.Name) = 0 Then

                    'Initialize Column in ListView
                    oLVColumn = New ExtendedColumnHeader
                    ' The translated display name becomes the header. SetListViewItemValues later
                    ' finds a property's column by comparing against this same translated text, so
                    ' the header text is the only link between a column and its property.
                    oLVColumn.Text = Translate(oAttribData.DisplayName)
                    oLVColumn.DataType = oAttribData.Type
                    ' 50 is only a starting width; AutoSizeListViewColumns widens columns whose
                    ' values are longer than their header.
                    oLVColumn.Width = 50
                    ' Numeric and time columns are right-aligned and text, date, Guid and Boolean
                    ' columns left-aligned. An unlisted type shows a message box and falls back to
                    ' left alignment.
                    Select Case oLVColumn.DataType
                        Case DbType.Boolean : oLVColumn.TextAlign = HorizontalAlignment.Left
                        Case DbType.Currency : oLVColumn.TextAlign = HorizontalAlignment.Right
                        Case DbType.Date : oLVColumn.TextAlign = HorizontalAlignment.Left
                        Case DbType.Time : oLVColumn.TextAlign = HorizontalAlignment.Right
                        Case DbType.Decimal, DbType.Double, DbType.Single
                            oLVColumn.TextAlign = HorizontalAlignment.Right
                        Case DbType.Guid : oLVColumn.TextAlign = HorizontalAlignment.Left
                        Case DbType.Int16, DbType.Int32, DbType.Int64, DbType.UInt16, DbType.UInt32, DbType.UInt64
                            oLVColumn.TextAlign = HorizontalAlignment.Right
                        Case DbType.String : oLVColumn.TextAlign = HorizontalAlignment.Left
                        Case Else
                            MsgBox("Der Datentyp wurde noch nicht berücksichtigt. (" & oLVColumn.DataType.ToString & ")")
                            oLVColumn.TextAlign = HorizontalAlignment.Left
                    End Select
                    lstView.Columns.Add(oLVColumn)

                End If
            Next
        Next

        'Insert Row for every call
        Dim iCounter As Int32 = 0
        Dim iCount As Int32 = Me.m_CallList.Count
        For Each oCallItem In Me.m_CallList
            iCounter += 1
            ' Progress is reported only on every 10th row; with 25 calls the splash screen is
            ' updated at rows 10 and 20.
            If iCounter Mod 10 = 0 Then
                Me.PrintStatus(Me.m_Res.GetText(CallHistoryManagerRes.Text.ReadingCallHistoryItems) & " (" & iCounter & "/" & iCount & ")", iCounter, iCount)
            End If

            Me.AddHistoryItemToListView(oCallItem)

        Next

        ' Column sizing runs while updates are still suspended, so the view redraws once, with
        ' final widths, at EndUpdate.
        Me.AutoSizeListViewColumns()

        lstView.EndUpdate()

    End Sub

    ''' <summary>
    ''' For each column, the first row whose cell text is longer than the header text sets the width
    ''' to -1, which sizes the column to its longest item. For example, a header "Nr" with a cell
    ''' "0123456" triggers this. Columns whose cells are never longer keep their current width.
    ''' </summary>
    Private Sub AutoSizeListViewColumns()

        If Me.m_ListView Is Nothing Then Exit Sub
        ' With no rows there is nothing to size against, so the widths set by ShowInListView
        ' remain.
        If Me.m_ListView.Items.Count = 0 Then Exit Sub

        Dim lstView As ListView = Me.m_ListView
        Dim iColumn As Int32
        Dim iRow As Int32

        For iColumn = 0 To lstView.Columns.Count - 1
            For iRow = 0 To lstView.Items.Count - 1
                Try
                    ' The empty Catch absorbs rows that have fewer subitems than there are
                    ' columns.
                    If lstView.Items(iRow).SubItems(iColumn).Text.Length > lstView.Columns(iColumn).Text.Length Then
                        lstView.Columns(iColumn).Width = -1
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next
        Next

    End Sub

    ''' <summary>
    ''' Returns the new row, or Nothing when no ListView is attached; AddHistoryItem passes this
    ''' result on to its caller.
    ''' </summary>
    Private Function AddHistoryItemToListView(ByVal oCallItem As CallHistoryItem) As ListViewItem

        'If a ListView is available, add History Item
        If Not Me.m_ListView Is Nothing Then
            Dim oLVItem As New ListViewItem
            ' The values are filled in before the row is added, so the row appears complete, with
            ' its Tag already set.
            Me.SetListViewItemValues(oLVItem, oCallItem)
            Me.m_ListView.Items.Add(oLVItem)
            AddHistoryItemToListView = oLVItem
        End If

    End Function

    ''' <summary>
    ''' Finds the row whose Tag equals the item's CallID and rewrites all its cells; the Tag is
    ''' assigned from the IsID property in SetListViewItemValues. If no row matches, nothing
    ''' changes.
    ''' </summary>
    Private Sub UpdateHistoryItemInListView(ByVal oCallItem As CallHistoryItem)

        If Me.m_ListView Is Nothing Then Exit Sub

        Dim oLVItem As ListViewItem
        Dim CallID As System.Guid

        For Each oLVItem In Me.m_ListView.Items
            ' The Tag is read back as a Guid, so this lookup depends on the ID property being the
            ' one stored in the Tag.
            CallID = oLVItem.Tag
            If CallID.CompareTo(oCallItem.CallID) = 0 Then
                Me.SetListViewItemValues(oLVItem, oCallItem)
                Exit Sub
            End If
        Next

    End Sub

    'Updates the Duration Value of a Call-Item in active ListView
    Private Sub UpdateDurationInListViewItem(ByVal oCallItem As CallHistoryItem)

        If Me.m_ListView Is Nothing Then Exit Sub

        Dim CallID As Guid
        Dim iCounter As Int32
        Dim sTimeSpan As String
        Dim oTimeSpan As System.TimeSpan

        For iCounter = 0 To Me.m_ListView.Items.Count - 1
            CallID = Me.m_ListView.Items(iCounter).Tag
            If CallID.CompareTo(oCallItem.CallID) = 0 Then
                ' The duration is computed live from CallStartDate to now, not from CallEndDate,
                ' because this is used for calls still in progress.
                oTimeSpan = DateTime.Now.Subtract(oCallItem.CallStartDate)
                sTimeSpan = oTimeSpan.ToString
                ' TimeSpan text such as "00:11:34.1234567" has its last dot at index 8, so it is
                ' cut to "00:11:34". Text without fractions has no dot or only a day dot early on,
                ' as in "2.03:04:05" at index 1, and is left unchanged.
                If sTimeSpan.LastIndexOf(".") > 4 Then
                    sTimeSpan = sTimeSpan.Substring(0, sTimeSpan.LastIndexOf("."))
                End If
                ' The cell is found by the literal header text "Dauer", compared without regard to
                ' case; if no header carries that text, nothing is updated.
                Me.SetListViewItemValue(Me.m_ListView.Items(iCounter), "Dauer", sTimeSpan)
                Exit Sub
            End If
        Next

    End Sub

    Private Sub RemoveHistoryItemFromListView(ByVal CallID As System.Guid)

        If Me.m_ListView Is Nothing Then Exit Sub

        'Remove ComputerItem from active ListView
        Dim oLVItem As ListViewItem
        Dim oItemID As Guid
        Dim bFound As Boolean
        ' oLVItem remains on the matching row after Exit For, and that row is used below.
        For Each oLVItem In Me.m_ListView.Items
            oItemID = oLVItem.Tag
            If oItemID.CompareTo(CallID) = 0 Then
                bFound = True
                Exit For
            End If
        Next

        If bFound Then
            ' Before removal the selection moves to the next row, or to the previous one when the
            ' removed row is last. With three rows, removing index 2 selects index 1; removing the
            ' only row selects nothing.
            If oLVItem.Index < (Me.m_ListView.Items.Count - 1) Then
                Me.m_ListView.Items.Item(oLVItem.Index + 1).Selected = True
            Else
                If Me.m_ListView.Items.Count > 1 Then Me.m_ListView.Items.Item(oLVItem.Index - 1).Selected = True
            End If
            Me.m_ListView.Items.Remove(oLVItem)
        End If

    End Sub

    'Sets all Values of a ListViewItem
    Private Sub SetListViewItemValues(ByVal oLVItem As ListViewItem, ByVal oCallItem As CallHistoryItem)

        Dim oLVColumn As ExtendedColumnHeader
        Dim oPropInfo As Reflection.PropertyInfo
        Dim oAttribData As AttributeDataMapping
        Dim sValue As String

        'Set Values of Properties in ListViewItem
        For Each oLVColumn In Me.m_ListView.Columns
            ' Every column is paired with every property. Text is written where the translated
            ' display name equals the header. ImageIndex, StateImageIndex and Tag are set from
            ' their flagged properties inside this loop, so with zero columns the Tag stays empty
            ' and later lookups by CallID cannot find the row.
            For Each oPropInfo In oCallItem.GetType.GetProperties

                oAttribData = Me.GetAttributeDataMappingFromProperty(oPropInfo)

                ' AndAlso skips the Translate call for properties that are not displayable.
                If oAttribData.IsDisplay AndAlso StrComp(oLVColumn.Text, Translate(oAttribData.DisplayName)) = 0 Then

                    Select Case oAttribData.Type
                        Case DbType.Currency, DbType.Decimal, DbType.Double, DbType.Single
                            ' Numbers are shown with two decimals, so 3.14159 becomes "3.14";
                            ' grouping and leading-digit handling follow the defaults.
                            sValue = FormatNumber(oPropInfo.GetValue(oCallItem, Nothing), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                        Case DbType.Time
                            sValue = oPropInfo.GetValue(oCallItem, Nothing).ToString
                            ' The same trimming as the duration cell removes the fractional
                            ' seconds from TimeSpan text.
                            If sValue.LastIndexOf(".") > 4 Then
                                sValue = sValue.Substring(0, sValue.LastIndexOf("."))
                            End If
                        Case Else
                            sValue = oPropInfo.GetValue(oCallItem, Nothing).ToString
                    End Select

                    ' Column 0 is the item's own Text. Because SubItems(0) is that text, a new row
                    ' has a SubItems count of 1, and column 1 is appended as the second subitem.
                    ' Columns are visited in index order, so appended subitems land at their
                    ' column's index.
                    If oLVColumn.Index = 0 Then
                        oLVItem.Text = sValue
                    Else
                        If oLVItem.SubItems.Count < (oLVColumn.Index + 1) Then
                            oLVItem.SubItems.Add(sValue)
                        Else
                            oLVItem.SubItems.Item(oLVColumn.Index).Text = sValue
                        End If
                    End If

                End If

                ' A property value that cannot be used as an image index raises an exception,
                ' which is swallowed and leaves the previous index.
                If oAttribData.IsImageIndex Then
                    Try
                        oLVItem.ImageIndex = oPropInfo.GetValue(oCallItem, Nothing)
                    Catch ex As Exception
                    End Try
                End If

                If oAttribData.IsStateIndex Then
                    Try
                        oLVItem.StateImageIndex = oPropInfo.GetValue(oCallItem, Nothing)
                    Catch ex As Exception
                    End Try
                End If

                ' The ID value stored in the Tag is what UpdateHistoryItemInListView,
                ' UpdateDurationInListViewItem and RemoveHistoryItemFromListView compare against.
                If oAttribData.IsID Then oLVItem.Tag = oPropInfo.GetValue(oCallItem, Nothing)

            Next
        Next

    End Sub

    Private Sub SetListViewItemValue(ByVal oLVItem As ListViewItem, ByVal ColumnDisplayName As String, ByVal sValue As String)

        Dim oLVColumn As ExtendedColumnHeader

        'Set Value of DisplayNamed Column
        For Each oLVColumn In Me.m_ListView.Columns

            ' The header is matched without regard to case, unlike the StrComp matching in
            ' SetListViewItemValues.
            If String.Compare(oLVColumn.Text, ColumnDisplayName, True) = 0 Then

                If oLVColumn.Index = 0 Then
                    ' The text is written only when it differs ignoring case, so an unchanged
                    ' duration causes no repaint, and a change that affects only letter case is
                    ' not applied.
                    If String.Compare(oLVItem.Text, sValue, True) <> 0 Then oLVItem.Text = sValue
                Else
                    ' This assumes the subitem at the column's index already exists, which
                    ' SetListViewItemValues ensures when it fills the row.
                    If String.Compare(oLVItem.SubItems.Item(oLVColumn.Index).Text, sValue, True) <> 0 Then oLVItem.SubItems.Item(oLVColumn.Index).Text = sValue
                End If

            End If

        Next

    End Sub

#End Region

    Public Function CallExists(ByVal CallID As System.Guid) As Boolean
        ' The result rests only on the position that m_CallList.IndexOf reports for the Guid; any
        ' non-negative index counts as present.
        If Me.m_CallList.IndexOf(CallID) >= 0 Then Return True
        Return False
    End Function

    Public Sub RemoveHistoryItem(ByVal oCallItem As CallHistoryItem)
        Me.RemoveHistoryItem(oCallItem.CallID)
    End Sub

    ''' <summary>
    ''' The item is removed from the list, then the view, then the database. The database step opens
    ''' and closes its own connection and records failures through SetError.
    ''' </summary>
    Public Sub RemoveHistoryItem(ByVal CallID As System.Guid)
        Me.m_CallList.Remove(CallID)
        Me.RemoveHistoryItemFromListView(CallID)
        Me.RemoveHistoryItemFromDatabase(CallID)
    End Sub

    Public Sub RemoveOldHistoryItems(ByVal AgeInDays As Integer)

        ' The cutoff is now minus AgeInDays, compared against each call's CallStartDate; with 7,
        ' every call started more than 7 days ago is removed.
        Dim dMinimumEndDate As DateTime = DateTime.Now.AddDays(-AgeInDays)
        Dim bRemovedAHistoryItem As Boolean
        Dim iCount As Integer

        Do
            bRemovedAHistoryItem = False
            ' The scan restarts after each removal because removing shifts indexes and the For
            ' bound was fixed when the loop began. The Do loop ends after a pass that finds
            ' nothing to remove.
            For iCount = 0 To m_CallList.Count - 1
                If m_CallList.Item(iCount).CallStartDate < dMinimumEndDate Then
                    RemoveHistoryItem(m_CallList.Item(iCount).CallID)
                    bRemovedAHistoryItem = True
                    Exit For
                End If
            Next
        Loop While bRemovedAHistoryItem = True

    End Sub

    ''' <summary>
    ''' A Disconnected state is stored as Call_Attempted. The item is added to the list, then to the
    ''' view, then written to the database. The returned row is Nothing without a ListView, and a
    ''' failed insert leaves the item in list and view with HasAnError set.
    ''' </summary>
    Public Function AddHistoryItem(ByVal oCallItem As CallHistoryItem) As ListViewItem

        MyBase.ClearError()

        If oCallItem.CallState = CallHistoryItemStates.Disconnected Then oCallItem.CallState = CallHistoryItemStates.Call_Attempted

        'Add Item to internal HistoryItem List
        Me.m_CallList.Add(oCallItem)

        'Add Item to ListView possibly standing in Back
        AddHistoryItem = Me.AddHistoryItemToListView(oCallItem)

        'Add Item to SQL-Callhistory Database
        Me.AddHistoryItemToDatabase(oCallItem)

    End Function

    Public Function GetItem(ByVal CallID As System.Guid) As CallHistoryItem
        ' Looks up by Guid in m_CallList; UpdateHistoryItem treats a Nothing result as "not yet
        ' known".
        GetItem = Me.m_CallList.Item(CallID)
    End Function

    ''' <summary>
    ''' Merges an incoming snapshot of a call into the stored item. First the state is advanced by a
    ''' small state machine, then changed DB properties are copied over, and only if something
    ''' changed are the view and the database rewritten. Passing True for bItemChanged forces that
    ''' rewrite.
    ''' </summary>
    Public Sub UpdateHistoryItem(ByVal oCallItem As CallHistoryItem, Optional ByVal bItemChanged As Boolean = False)

        Dim oPropInfo As Reflection.PropertyInfo
        Dim oPropInfoSet As Reflection.PropertyInfo
        Dim oAttribData As AttributeDataMapping
        Dim oThis As CallHistoryItem
        Dim sBuffer As String
        Dim iBuffer As Short
        Dim bBuffer As Boolean
        Dim sNewBuffer As String
        Dim iNewBuffer As Short
        Dim bNewBuffer As Boolean

        'Get Reference to history entry
        oThis = Me.m_CallList.Item(oCallItem.CallID)

        'If Reference not available in Internal List than add Call-History to ListView and Database
        If oThis Is Nothing Then
            'Should not Happen
            Me.AddHistoryItem(oCallItem) : Exit Sub
        End If

        'UpdateCallStatusCode
        Select Case oThis.CallState
            ' The stored state is the current state and the incoming state is the event. When an
            ' incoming call connects, its start date is taken from the event. When it disconnects
            ' before connecting, it ends as Call_Ignored, with the event's CallStartDate serving
            ' as the end time. The intermediate Disconnected assignment is overwritten at once.
            Case CallHistoryItemStates.NewIncoming
                Select Case oCallItem.CallState
                    Case CallHistoryItemStates.Connected
                        oThis.CallState = CallHistoryItemStates.Connected
                        oThis.CallStartDate = oCallItem.CallStartDate
                        bItemChanged = True
                    Case CallHistoryItemStates.Disconnected
                        oThis.CallState = CallHistoryItemStates.Disconnected
                        oThis.CallEndDate = oCallItem.CallStartDate
                        oThis.CallState = CallHistoryItemStates.Call_Ignored
                        bItemChanged = True
                End Select
            ' An outgoing call that disconnects before connecting becomes Call_Attempted. A
            ' repeated NewOutgoing event changes no state but still forces the write below.
            Case CallHistoryItemStates.NewOutgoing
                Select Case oCallItem.CallState
                    Case CallHistoryItemStates.Connected
                        oThis.CallState = CallHistoryItemStates.Connected
                        oThis.CallStartDate = oCallItem.CallStartDate
                        bItemChanged = True
                    Case CallHistoryItemStates.Disconnected
                        oThis.CallState = CallHistoryItemStates.Disconnected
                        oThis.CallEndDate = oCallItem.CallStartDate
                        oThis.CallState = CallHistoryItemStates.Call_Attempted
                        bItemChanged = True
                    Case CallHistoryItemStates.NewOutgoing
                        bItemChanged = True
                End Select
            ' Disconnecting a connected call picks the final state from the event's direction:
            ' Incoming gives Call_Received and Outgoing gives Call_Completed. Any other direction
            ' leaves the state Disconnected. OnHold keeps the original start date.
            Case CallHistoryItemStates.Connected
                Select Case oCallItem.CallState
                    Case CallHistoryItemStates.OnHold
                        oThis.CallState = CallHistoryItemStates.OnHold
                        bItemChanged = True
                    Case CallHistoryItemStates.Disconnected
                        oThis.CallState = CallHistoryItemStates.Disconnected
                        oThis.CallEndDate = oCallItem.CallStartDate
                        Select Case oCallItem.CallDirection
                            Case CallHistoryItemDirection.Incoming
                                oThis.CallState = CallHistoryItemStates.Call_Received
                            Case CallHistoryItemDirection.Outgoing
                                oThis.CallState = CallHistoryItemStates.Call_Completed
                        End Select
                        bItemChanged = True
                End Select
            ' Returning from hold to Connected keeps the first start date, so the live duration
            ' counts from the original connect. State pairs not listed, including any final state,
            ' leave the state unchanged.
            Case CallHistoryItemStates.OnHold
                Select Case oCallItem.CallState
                    Case CallHistoryItemStates.Connected
                        oThis.CallState = CallHistoryItemStates.Connected
                        bItemChanged = True
                    Case CallHistoryItemStates.Disconnected
                        oThis.CallState = CallHistoryItemStates.Disconnected
                        oThis.CallEndDate = oCallItem.CallStartDate
                        Select Case oCallItem.CallDirection
                            Case CallHistoryItemDirection.Incoming
                                oThis.CallState = CallHistoryItemStates.Call_Received
                            Case CallHistoryItemDirection.Outgoing
                                oThis.CallState = CallHistoryItemStates.Call_Completed
                        End Select
                        bItemChanged = True
                End Select
        End Select

        'Update Database and ListView for all Properties
        For Each oPropInfo In oCallItem.GetType.GetProperties
            oAttribData = Me.GetAttributeDataMappingFromProperty(oPropInfo)
            ' Only DB-mapped properties of type String, Boolean and Int16 are copied; Guid, date
            ' and other types change only through the state machine above.
            If oAttribData.IsDB Then
                oPropInfoSet = oThis.GetType.GetProperty(oPropInfo.Name)
                Select Case oAttribData.Type
                    Case DbType.String
                        If Not oPropInfoSet Is Nothing Then
                            sBuffer = oPropInfoSet.GetValue(oThis, Nothing).ToString
                            sNewBuffer = oPropInfo.GetValue(oCallItem, Nothing).ToString
                            ' String values are compared without regard to case through
                            ' UpdateCompare, so a change that only alters letter case is neither
                            ' copied nor saved.
                            If Me.UpdateCompare(sBuffer, sNewBuffer) Then
                                oPropInfoSet.SetValue(oThis, oPropInfo.GetValue(oCallItem, Nothing).ToString, Nothing)
                                bItemChanged = True
                            End If
                        End If
                    Case DbType.Boolean
                        bBuffer = oPropInfoSet.GetValue(oThis, Nothing)
                        bNewBuffer = oPropInfo.GetValue(oCallItem, Nothing)
                        If bBuffer <> bNewBuffer Then
                            oPropInfoSet.SetValue(oThis, oPropInfo.GetValue(oCallItem, Nothing), Nothing)
                            bItemChanged = True
                        End If
                    Case DbType.Int16
                        ' CallState is excluded because it was already set by the state machine;
                        ' copying the raw event state would overwrite the mapped result, for
                        ' example Call_Received with Disconnected.
                        If oPropInfoSet.Name <> "CallState" Then
                            iBuffer = oPropInfoSet.GetValue(oThis, Nothing)
                            iNewBuffer = oPropInfo.GetValue(oCallItem, Nothing)
                            If iBuffer <> iNewBuffer Then
                                oPropInfoSet.SetValue(oThis, oPropInfo.GetValue(oCallItem, Nothing), Nothing)
                                bItemChanged = True
                            End If
                        End If
                End Select
            End If
        Next

        'Update Item in SQL-Database and ListView
        If bItemChanged Then
            ' The view row is refreshed from oThis, the stored item, so it shows the merged values
            ' rather than the incoming snapshot.
            Me.UpdateHistoryItemInListView(oThis)
            Me.UpdateHistoryItemInDatabase(oThis)
        End If

    End Sub

    Private Function UpdateCompare(ByVal OldValue As String, ByVal NewValue As String) As Boolean
        ' Returns True only when the strings differ ignoring case; "Smith" and "SMITH" count as
        ' equal.
        If String.Compare(OldValue, NewValue, True) = 0 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Closes only an open connection and always leaves m_Connection as Nothing, so it can be
    ''' called repeatedly.
    ''' </summary>
    Public Sub Disconnect()
        If Not Me.m_Connection Is Nothing Then
            If Me.m_Connection.State = ConnectionState.Open Then Me.m_Connection.Close()
        End If
        Me.m_Connection = Nothing
    End Sub

    ''' <summary>
    ''' The previous connection is dropped first, so any reader still open on it stops working. If
    ''' Open fails, m_Connection keeps an unopened object and IsConnected reports False.
    ''' </summary>
    Public Sub Connect()

        MyBase.ClearError()
        Me.Disconnect()

        Try
            Me.m_Connection = New OleDbConnection
            Me.m_Connection.ConnectionString = Me.m_sConnectionString
            Me.m_Connection.Open()
        Catch ex As Exception
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantOpenDatabase, m_sDatabasePath) & vbNewLine & ex.Message)
        End Try

    End Sub

    Public ReadOnly Property IsConnected() As Boolean
        Get
            If Not Me.m_Connection Is Nothing Then
                If Me.m_Connection.State = ConnectionState.Open Then Return True
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returns an open reader on m_Connection, or Nothing with the error set when there is no
    ''' connection or the command fails. The reader is usable only until the next Connect or
    ''' Disconnect.
    ''' </summary>
    Public Function GetSQLQuery(ByVal SQLString As String) As OleDbDataReader

        MyBase.ClearError()
        If Not IsConnected() Then
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.NoDatabaseConnection))
            Exit Function
        End If

        Dim oCmd As OleDbCommand

        Try
            oCmd = New OleDbCommand(SQLString, m_Connection)
            oCmd.CommandType = CommandType.Text
            GetSQLQuery = oCmd.ExecuteReader
        Catch ex As Exception
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantLoadData, SQLString, Me.m_sDatabasePath) & vbNewLine & ex.Message)
        End Try

        oCmd = Nothing

    End Function

    ''' <summary>
    ''' Returns the number of affected rows, or -1 with the error set when there is no connection or
    ''' execution fails.
    ''' </summary>
    Public Function ExcuteSQLCommand(ByVal SQLString As String) As Integer

        MyBase.ClearError()
        ExcuteSQLCommand = -1

        If Not Me.IsConnected Then
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.NoDatabaseConnection))
            Exit Function
        End If

        Dim oCmd As OleDbCommand

        Try
            oCmd = New OleDbCommand(SQLString, m_Connection)
            oCmd.CommandType = CommandType.Text
            ExcuteSQLCommand = oCmd.ExecuteNonQuery
        Catch ex As Exception
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantLoadData, SQLString, Me.m_sDatabasePath) & vbNewLine & ex.Message)
        End Try

        oCmd = Nothing

    End Function

    Public Sub UpdateDurationsInListview()

        'Update Duration Column in ListView
        Dim iCounter As Int32
        Dim oTimeSpan As System.TimeSpan

        For iCounter = 0 To Me.m_CallList.Count - 1
            ' Only calls that are Connected or OnHold have a running duration; finished calls keep
            ' the value written when they ended.
            If m_CallList.Item(iCounter).CallState = CallHistoryItemStates.Connected Or _
                 m_CallList.Item(iCounter).CallState = CallHistoryItemStates.OnHold Then
                'If Call still hasend, update TextValue
                oTimeSpan = DateTime.Now.Subtract(m_CallList.Item(iCounter).CallStartDate)
                ' Hours is the hour component of the span, from 0 to 23, not the total; a span of
                ' 9 hours skips the update, while 1 day 2 hours has Hours = 2 and is updated.
                If oTimeSpan.Hours < 8 Then Me.UpdateDurationInListViewItem(m_CallList.Item(iCounter))
            End If
        Next

    End Sub

#Region " DatabaseFunctions "

    ''' <summary>
    ''' Creates the file through an ADOX catalog. It appends the call table built from
    ''' CallHistoryItem's attributes and one lookup table for each of the three enums, releases the
    ''' COM objects and then fills the lookup tables. Any failure before the fill returns False and
    ''' leaves a partly built file, which the next start sends through CheckDatabase.
    ''' </summary>
    Private Function CreateDatabase() As Boolean

        CreateDatabase = False

        Dim oCatalog As ADOX.Catalog
        Dim oTable As ADOX.Table

        Try
            oCatalog = New ADOX.Catalog
        Catch ex As Exception
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantCreateCatalogObject) & vbNewLine & ex.Message)
            Exit Function
        End Try

        Try
            oCatalog.Create(m_sConnectionString)
        Catch ex As Exception
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantCreateNewDatabase, m_sDatabasePath) & vbNewLine & ex.Message)
            Exit Function
        End Try

        'Add Tables
        oTable = Me.GetADOTableFromObject(New CallHistoryItem)
        ' The generated table has no name of its own, so it takes the configured call table name
        ' here.
        oTable.Name = Me.m_sTableCall
        Try
            oCatalog.Tables.Append(oTable)
        Catch ex As Exception
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantAddTableToDatabase, oTable.Name, m_sDatabasePath) & vbNewLine & ex.Message)
            Exit Function
        End Try

        'Add EnumTables
        oTable = Me.GetADOTableFromEnum(New CallHistoryItemTypes)
        Try
            oCatalog.Tables.Append(oTable)
        Catch ex As Exception
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantCreateNewDatabase, oTable.Name, m_sDatabasePath) & vbNewLine & ex.Message)
            Exit Function
        End Try

        oTable = Me.GetADOTableFromEnum(New CallHistoryItemDirection)
        Try
            oCatalog.Tables.Append(oTable)
        Catch ex As Exception
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantCreateNewDatabase, oTable.Name, m_sDatabasePath) & vbNewLine & ex.Message)
            Exit Function
        End Try

        oTable = Me.GetADOTableFromEnum(New CallHistoryItemStates)
        Try
            oCatalog.Tables.Append(oTable)
        Catch ex As Exception
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantCreateNewDatabase, oTable.Name, m_sDatabasePath) & vbNewLine & ex.Message)
            Exit Function
        End Try

        'Fill Enum-Tables
        System.Runtime.InteropServices.Marshal.ReleaseComObject(oTable)
        ' The catalog and table COM references are released explicitly before FillEnumTable opens
        ' its own connections to the same file.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(oCatalog)
        oTable = Nothing
        oCatalog = Nothing

        ' FillEnumTable reports failures only through SetError, so CreateDatabase returns True
        ' once all tables were appended, even if a fill failed.
        Me.FillEnumTable(New CallHistoryItemTypes)
        Me.FillEnumTable(New CallHistoryItemDirection)
        Me.FillEnumTable(New CallHistoryItemStates)

        Return True

    End Function

    ''' <summary>
    ''' Writes one row per enum member into the lookup table built by GetADOTableFromEnum, using a
    ''' separate ADODB connection that is closed at the end.
    ''' </summary>
    Private Sub FillEnumTable(ByVal oEnum As [Enum])

        Dim oConnection As ADODB.Connection
        Dim oCommand As ADODB.Command
        Dim iValues() As Integer
        Dim sDescriptions() As String
        Dim iCounter As Integer
        Dim sEnumTable As String
        Dim sCommand As String

        'Open AccessDatabase
        Try
            oConnection = New ADODB.Connection
            oConnection.ConnectionString = Me.m_sConnectionString
            oConnection.Open()
        Catch ex As Exception
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantOpenDatabase, Me.m_sDatabasePath) & vbNewLine & ex.Message)
            Exit Sub
        End Try

        ' The table name is "TBL_" plus the enum's full type name with dots replaced; a type A.B.C
        ' gives TBL_A_B_C, matching GetADOTableFromEnum and CheckDatabase.
        sEnumTable = "TBL_" & oEnum.GetType.FullName.Replace(".", "_")

        'Initialize ArraysValues
        iValues = System.Enum.GetValues(oEnum.GetType)
        sDescriptions = System.Enum.GetNames(oEnum.GetType)

        'Create Command for Insert data into Table
        oCommand = New ADODB.Command
        oCommand.ActiveConnection = oConnection
        oCommand.CommandType = ADODB.CommandTypeEnum.adCmdText

        'Fill Array
        For iCounter = 0 To iValues.Length - 1

            ' Values are inserted by position, ID first and Description second, matching the
            ' column order defined in GetADOTableFromEnum.
            sCommand = "INSERT INTO " & sEnumTable & " VALUES (" & iValues(iCounter).ToString & " , '" & sDescriptions(iCounter) & "')"
            oCommand.CommandText = sCommand

            Try
                oCommand.Execute()
            Catch ex As Exception
                MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantWriteEnumDataToAccessTable, sEnumTable) & vbNewLine & ex.Message)
                Exit Sub
            End Try

        Next

        oConnection.Close()
        System.Runtime.InteropServices.Marshal.ReleaseComObject(oCommand)
        System.Runtime.InteropServices.Marshal.ReleaseComObject(oConnection)

    End Sub

    ''' <summary>
    ''' Opens the file over ADODB, binds the catalog to it and requires the call table and all three
    ''' enum tables to exist. The call table's columns must match CallHistoryItem. Returns True only
    ''' when every check passes.
    ''' </summary>
    Private Function CheckDatabase() As Boolean

        CheckDatabase = False

        Dim oCatalog As ADOX.Catalog
        Dim oConnection As ADODB.Connection

        Try
            oCatalog = New ADOX.Catalog
        Catch ex As Exception
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantCreateCatalogObject) & vbNewLine & ex.Message)
            Exit Function
        End Try

        Try
            oConnection = New ADODB.Connection
            oConnection.ConnectionString = Me.m_sConnectionString
            oConnection.Open()
        Catch ex As Exception
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantOpenDatabase, Me.m_sDatabasePath) & vbNewLine & ex.Message)
            Exit Function
        End Try

        Try
            oCatalog.ActiveConnection = oConnection
        Catch ex As Exception
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantOpenDatabase, Me.m_sDatabasePath) & vbNewLine & ex.Message)
            Exit Function
        End Try

        ' And evaluates every TableExists call without short-circuit, so each missing table
        ' reaches SetError.
        CheckDatabase = TableExists(m_sTableCall, oCatalog.Tables) And _
            TableExists("TBL_" & New CallHistoryItemTypes().GetType.FullName.Replace(".", "_"), oCatalog.Tables) And _
            TableExists("TBL_" & New CallHistoryItemDirection().GetType.FullName.Replace(".", "_"), oCatalog.Tables) And _
            TableExists("TBL_" & New CallHistoryItemStates().GetType.FullName.Replace(".", "_"), oCatalog.Tables)

        ' If the call table is missing, GetTableFromTables returns Nothing and
        ' CompareTableWithObject returns False.
        CheckDatabase = CheckDatabase And CompareTableWithObject(GetTableFromTables(m_sTableCall, oCatalog.Tables), New CallHistoryItem)

        oConnection.Close()
        System.Runtime.InteropServices.Marshal.ReleaseComObject(oConnection)
        System.Runtime.InteropServices.Marshal.ReleaseComObject(oCatalog)

        oConnection = Nothing
        oCatalog = Nothing

    End Function

    ''' <summary>
    ''' Table names are compared without regard to case; a missing table records an error naming it
    ''' and the file.
    ''' </summary>
    Private Function TableExists(ByVal TableName As String, ByVal oTables As ADOX.Tables) As Boolean
        Dim iCount As Integer
        For iCount = 0 To oTables.Count - 1
            If oTables.Item(iCount).Name.ToLower = TableName.ToLower Then Return True
        Next
        MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantFindTableInDatabase, TableName, Me.m_sDatabasePath))
        Return False
    End Function

    Private Function GetTableFromTables(ByVal TableName As String, ByVal oTables As ADOX.Tables) As ADOX.Table
        Dim iCount As Integer
        For iCount = 0 To oTables.Count - 1
            If oTables.Item(iCount).Name.ToLower = TableName.ToLower Then Return oTables.Item(iCount)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Each DB-mapped property needs a column of the same name, ignoring case, whose type equals
    ''' GetADODataType of the attribute's Type. Extra table columns are ignored. The first mismatch
    ''' records an error and returns False; for example, an Int32 property expects adBigInt, so an
    ''' adInteger column fails.
    ''' </summary>
    Private Function CompareTableWithObject(ByVal oTable As ADOX.Table, ByVal oObject As Object) As Boolean

        If oTable Is Nothing Then Exit Function

        Dim oColumn As ADOX.Column
        Dim oPropInfo As Reflection.PropertyInfo
        Dim oAttribData As AttributeDataMapping

        Dim bExists As Boolean

        For Each oPropInfo In oObject.GetType.GetProperties
            oAttribData = Me.GetAttributeDataMappingFromProperty(oPropInfo)

            If oAttribData.IsDB Then

                bExists = False
                For Each oColumn In oTable.Columns
                    If oColumn.Name.ToLower = oPropInfo.Name.ToLower AndAlso _
                        oColumn.Type = Me.GetADODataType(oAttribData.Type) Then
                        bExists = True
                        Exit For
                    End If
                Next

                If Not bExists Then
                    Me.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantFindTableColumnInDatabase, oTable.Name, oPropInfo.Name, Me.GetADODataType(oAttribData.Type).ToString))
                    Exit Function
                End If

            End If

        Next

        Return True

    End Function

    ''' <summary>
    ''' Compacts the file with JRO into a temporary copy, deletes the original and moves the copy
    ''' into its place. Returns True only after the move. A missing database file returns False
    ''' without setting an error.
    ''' </summary>
    Public Function CompactDatabase() As Boolean
        CompactDatabase = False

        Dim oJetEngine As JRO.JetEngine
        Dim ConnectionString1 As String
        Dim ConnectionString2 As String
        Dim TempFile As String
        Dim DatabaseFile As String

        DatabaseFile = m_sDatabasePath
        ' The temporary file sits beside the database with a "New_" prefix, so Folder\Calls.mdb
        ' compacts into Folder\New_Calls.mdb.
        TempFile = m_sDatabaseFolder & "\New_" & m_sDatabaseName

        If System.IO.File.Exists(DatabaseFile) Then

            'Delete TempFile
            If System.IO.File.Exists(TempFile) Then
                Try
                    System.IO.File.Delete(TempFile)
                Catch ex As Exception
                    MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantDeleteLockedFile, TempFile) & vbNewLine & ex.Message)
                    Exit Function
                End Try
            End If

            '(re-)Create Connectionstrings
            ConnectionString1 = String.Format(Me.cMaskConnectionString, DatabaseFile)
            ConnectionString2 = String.Format(Me.cMaskConnectionString, TempFile)

            'Compact Database
            Try
                oJetEngine = New JRO.JetEngine
            Catch ex As Exception
                MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantCreateJetEngineObject) & vbNewLine & ex.Message)
                Exit Function
            End Try

            Try
                oJetEngine.CompactDatabase(ConnectionString1, ConnectionString2)
            Catch ex As Exception
                MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantCompactDatabase, DatabaseFile) & vbNewLine & ex.Message)
                Exit Function
            End Try

            'Delete old Database and Rename new Database
            If System.IO.File.Exists(TempFile) Then

                Try
                    System.IO.File.Delete(DatabaseFile)
                Catch ex As Exception
                    MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantDeleteLockedFile, DatabaseFile) & vbNewLine & ex.Message)
                    Exit Function
                End Try

                Try
                    System.IO.File.Move(TempFile, DatabaseFile)
                Catch ex As Exception
                    MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantDeleteLockedFile, DatabaseFile) & vbNewLine & ex.Message)
                    Exit Function
                End Try

                CompactDatabase = True
            End If

            System.Runtime.InteropServices.Marshal.ReleaseComObject(oJetEngine)
            oJetEngine = Nothing

        End If

    End Function

    ''' <summary>
    ''' Builds an ADOX table with one column per DB-mapped property, named after the property and
    ''' typed through GetADODataType. A Size above -1 sets the column length. Every column except ID
    ''' and Boolean columns is nullable, and the ID column becomes the primary key
    ''' PK_&lt;property&gt;.
    ''' </summary>
    Private Function GetADOTableFromObject(ByVal DummyObject As Object) As ADOX.Table

        Dim TableCatalog As ADOX.Table
        Dim Column As ADOX.Column
        Dim oPropInfo As Reflection.PropertyInfo
        Dim oAttribData As AttributeDataMapping

        'Create new ADOX.Table
        TableCatalog = New ADOX.Table

        With DummyObject
            For Each oPropInfo In .GetType.GetProperties

                oAttribData = Me.GetAttributeDataMappingFromProperty(oPropInfo)

                With oAttribData
                    If .IsDB Then
                        'Create new AccessColumn
                        Column = New ADOX.Column
                        Column.Name = oPropInfo.Name
                        Column.Type = Me.GetADODataType(.Type)
                        If .Size > -1 Then Column.DefinedSize = .Size
                        ' And on two Booleans acts as a logical and here, so only non-ID,
                        ' non-Boolean columns receive the nullable attribute.
                        If Not .IsID And Not (.Type = DbType.Boolean) Then Column.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                        TableCatalog.Columns.Append(Column, ADOX.DataTypeEnum.adVarWChar, 0)
                        'If Column is an ID than append the PrimaryKey of Table
                        If .IsID Then TableCatalog.Keys.Append("PK_" & oPropInfo.Name, ADOX.KeyTypeEnum.adKeyPrimary, oPropInfo.Name)
                    End If
                End With

            Next
        End With

        Return TableCatalog

    End Function

    ''' <summary>
    ''' Builds the lookup table for an enum with an integer primary key column named after the enum
    ''' plus "ID" and a 50-character Description column, in the column order FillEnumTable inserts.
    ''' </summary>
    Private Function GetADOTableFromEnum(ByVal oEnum As [Enum]) As ADOX.Table

        Dim TableCatalog As ADOX.Table
        Dim Column As ADOX.Column
        Dim sEnumTable As String

        sEnumTable = oEnum.GetType.FullName.Replace(".", "_")

        'Create new ADOX.Table for Enums in Database
        TableCatalog = New ADOX.Table
        TableCatalog.Name = "TBL_" & sEnumTable

        'Create new AccessColumn
        Column = New ADOX.Column
        Column.Name = sEnumTable & "ID"
        Column.Type = ADOX.DataTypeEnum.adInteger
        TableCatalog.Columns.Append(Column, ADOX.DataTypeEnum.adVarWChar, 0)

        'Create new AccessColumn
        Column = New ADOX.Column
        Column.Name = "Description"
        Column.Type = ADOX.DataTypeEnum.adVarWChar
        Column.DefinedSize = 50
        TableCatalog.Columns.Append(Column, ADOX.DataTypeEnum.adVarWChar, 0)

        TableCatalog.Keys.Append("PK_" & sEnumTable, ADOX.KeyTypeEnum.adKeyPrimary, sEnumTable & "ID")

        Return TableCatalog

    End Function

    ''' <summary>
    ''' Maps DbType to the ADOX column type one size step wider for integers: Byte becomes
    ''' adSmallInt, Int16 becomes adInteger and Int32 becomes adBigInt. Table creation and
    ''' CompareTableWithObject both use this mapping, so they agree. Unlisted types, such as Int64,
    ''' show a message box and fall back to adVarWChar.
    ''' </summary>
    Private Function GetADODataType(ByVal Type As DbType) As ADOX.DataTypeEnum

        Select Case Type
            Case DbType.Boolean : Return ADOX.DataTypeEnum.adBoolean
            Case DbType.Byte : Return ADOX.DataTypeEnum.adSmallInt
            Case DbType.Int16 : Return ADOX.DataTypeEnum.adInteger
            Case DbType.Int32 : Return ADOX.DataTypeEnum.adBigInt
            Case DbType.UInt16 : Return ADOX.DataTypeEnum.adUnsignedInt
            Case DbType.UInt32 : Return ADOX.DataTypeEnum.adUnsignedBigInt
            Case DbType.Single : Return ADOX.DataTypeEnum.adSingle
            Case DbType.Double : Return ADOX.DataTypeEnum.adDouble
            Case DbType.Currency : Return ADOX.DataTypeEnum.adCurrency
            Case DbType.Date, DbType.DateTime : Return ADOX.DataTypeEnum.adDate
            Case DbType.Guid : Return ADOX.DataTypeEnum.adGUID
            Case DbType.AnsiStringFixedLength : Return ADOX.DataTypeEnum.adChar
            Case DbType.AnsiString : Return ADOX.DataTypeEnum.adVarChar
            Case DbType.StringFixedLength : Return ADOX.DataTypeEnum.adWChar
            Case DbType.String : Return ADOX.DataTypeEnum.adVarWChar
            Case Else
                MsgBox("Unknown ADO.NET Type '" & Type.ToString & "' to translate in ADO-DataType.")
                Return ADOX.DataTypeEnum.adVarWChar
        End Select

    End Function

    ''' <summary>
    ''' Builds the INSERT from DB-mapped properties, with names and literals appended in the same
    ''' order, for example "Insert Into T (CallID, CallNumber) Values ('{guid}', '0123')". It then
    ''' connects, executes and disconnects.
    ''' </summary>
    Private Sub AddHistoryItemToDatabase(ByVal oCallItem As CallHistoryItem)

        Dim iRowCount As Int32
        Dim sSQLInsert As String
        Dim oPropertyInfo As PropertyInfo
        Dim oAttribData As AttributeDataMapping
        Dim sFields As String = ""
        Dim sValues As String = ""

        'Read Propertynames and
        For Each oPropertyInfo In oCallItem.GetType().GetProperties()
            oAttribData = Me.GetAttributeDataMappingFromProperty(oPropertyInfo)
            If oAttribData.IsDB Then
                If sFields.Length > 0 Then sFields = sFields & ", "
                sFields = sFields & oPropertyInfo.Name
                If sValues.Length > 0 Then sValues = sValues & ", "
                sValues = sValues & Me.GetSQLStringValueFromProperty(oCallItem, oPropertyInfo)

            End If
        Next

        'Generate SQL-Statement
        sSQLInsert = String.Format(Me.cMaskSQLInsert, Me.m_sTableCall, sFields, sValues)

        'Open Connection to Database
        Me.Connect()
        If Not Me.IsConnected Then
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantSaveCallInHistoryDatabase))
            Exit Sub
        End If

        'Execute SQL-Statement
        iRowCount = Me.ExcuteSQLCommand(sSQLInsert)

        ' Or checks both the -1 result and the error flag that ExcuteSQLCommand sets.
        If iRowCount = -1 Or MyBase.HasAnError Then
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantSaveCallInHistoryDatabase))
            Exit Sub
        End If

        'Delete Connection to Database
        Me.Disconnect()

    End Sub

    ''' <summary>
    ''' The IsID property forms the WHERE clause and every other DB-mapped property becomes a
    ''' "column = literal" pair. The row is located by its ID, and all other columns are rewritten
    ''' from the item.
    ''' </summary>
    Private Sub UpdateHistoryItemInDatabase(ByVal oCallItem As CallHistoryItem)

        Dim iRowCount As Int32
        Dim sSQLUpdate As String
        Dim oPropertyInfo As PropertyInfo
        Dim oAttribData As AttributeDataMapping
        Dim sSet As String = ""
        Dim sWhere As String = ""

        'Read Propertynames and
        For Each oPropertyInfo In oCallItem.GetType().GetProperties()
            oAttribData = Me.GetAttributeDataMappingFromProperty(oPropertyInfo)
            If oAttribData.IsDB Then
                If oAttribData.IsID Then
                    ' If several properties carried IsID, the last one would win, because sWhere
                    ' is replaced rather than appended.
                    sWhere = String.Format("{0} = {1}", oPropertyInfo.Name, Me.GetSQLStringValueFromProperty(oCallItem, oPropertyInfo))
                Else
                    If sSet.Length > 0 Then sSet = sSet & ", "
                    sSet = sSet & String.Format("{0} = {1}", oPropertyInfo.Name, Me.GetSQLStringValueFromProperty(oCallItem, oPropertyInfo))
                End If
            End If
        Next

        'Generate SQL-Statement
        sSQLUpdate = String.Format(Me.cMaskSQLUpdate, Me.m_sTableCall, sSet, sWhere)

        'Open Connection to Database
        Me.Connect()
        If Not Me.IsConnected Then
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantUpdateCallInHistoryDatabase))
            Exit Sub
        End If

        'Execute SQL-Statement
        iRowCount = Me.ExcuteSQLCommand(sSQLUpdate)

        If iRowCount = -1 Or MyBase.HasAnError Then
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantUpdateCallInHistoryDatabase))
            Exit Sub
        End If

        'Delete Connection to Database
        Me.Disconnect()

    End Sub

    Private Sub RemoveHistoryItemFromDatabase(ByVal CallID As System.Guid)

        Dim iRowCount As Int32
        Dim sWhere As String
        Dim sSQLDelete As String

        'Read Where-Section
        sWhere = String.Format("{0} = '{{{1}}}'", "CallID", CallID.ToString)

        'Generate SQL-Statement
        sSQLDelete = String.Format(Me.cMaskSQLDelete, Me.m_sTableCall, sWhere)

        'Open Connection to Database
        Me.Connect()
        If Not Me.IsConnected Then
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantDeleteCallInHistoryDatabase))
            Exit Sub
        End If

        'Execute SQL-Statement
        iRowCount = Me.ExcuteSQLCommand(sSQLDelete)

        If iRowCount = -1 Or MyBase.HasAnError Then
            MyBase.SetError(m_Res.GetText(CallHistoryManagerRes.Text.CantDeleteCallInHistoryDatabase))
            Exit Sub
        End If

        'Delete Connection to Database
        Me.Disconnect()

    End Sub

#End Region

#Region " ADO-Datatype-SQLStringReader "

    ''' <summary>
    ''' Returns the first AttributeDataMapping on the property, or a new default instance when there
    ''' is none, so callers never receive Nothing.
    ''' </summary>
    Private Function GetAttributeDataMappingFromProperty(ByVal oProperty As Reflection.PropertyInfo) As AttributeDataMapping
        Dim arAttrib() As Object
        arAttrib = oProperty.GetCustomAttributes(GetType(AttributeDataMapping), False)
        If arAttrib.Length > 0 Then
            Return CType(arAttrib(0), AttributeDataMapping)
        Else
            Return New AttributeDataMapping
        End If
    End Function

    ''' <summary>
    ''' Turns a property value into a Jet SQL literal chosen by the attribute's Type. Blank strings,
    ''' blank Guid text and the zero date become NULL, and unknown types fall back to plain unquoted
    ''' ToString.
    ''' </summary>
    Private Function GetSQLStringValueFromProperty(ByVal oCallItem As CallHistoryItem, ByVal oProperty As Reflection.PropertyInfo) As String

        Dim oAttribData As AttributeDataMapping
        oAttribData = Me.GetAttributeDataMappingFromProperty(oProperty)

        Dim sSQLValue As String = "NULL"

        Select Case oAttribData.Type

            Case DbType.String
                sSQLValue = oProperty.GetValue(oCallItem, Nothing).ToString
                If sSQLValue.Trim.Length = 0 Then
                    sSQLValue = "NULL"
                Else
                    ' Single quotes are doubled, so O'Brien is written as 'O''Brien'.
                    sSQLValue = String.Format("'{0}'", sSQLValue.Replace("'", "''"))
                End If

            Case DbType.Guid
                'VB6.GUID-Format: '5599C217-0016-4877-BB9E-FB8CA7F19F92'
                sSQLValue = oProperty.GetValue(oCallItem, Nothing).ToString
                If sSQLValue.Trim.Length = 0 Then
                    sSQLValue = "NULL"
                Else
                    sSQLValue = String.Format("'{{{0}}}'", sSQLValue)
                End If

            Case DbType.Date
                Dim dDate As Date
                dDate = oProperty.GetValue(oCallItem, Nothing)
                ' Equality with the global g_dZeroDate marks an unset date, which is stored as
                ' NULL rather than as a real timestamp.
                If dDate.CompareTo(g_dZeroDate) = 0 Then
                    sSQLValue = "NULL"
                Else
                    ' The year-month-day order with a 24-hour clock inside # delimiters keeps Jet
                    ' from reading day and month by locale.
                    sSQLValue = dDate.ToString("yyyy-MM-dd HH:mm:ss")
                    sSQLValue = String.Format("#{0}#", sSQLValue)
                End If

            Case DbType.Int16, DbType.Int32, DbType.Int64, DbType.UInt16, DbType.UInt32, DbType.UInt64
                ' Integer types are converted to Int32 before formatting; values outside the Int32
                ' range raise an overflow exception here.
                sSQLValue = CType(oProperty.GetValue(oCallItem, Nothing), Int32).ToString

            Case DbType.Boolean
                Dim bBuffer As Boolean
                bBuffer = oProperty.GetValue(oCallItem, Nothing)
                ' Boolean.ToString yields True or False, which Jet SQL accepts as Boolean
                ' literals.
                sSQLValue = bBuffer.ToString

            Case Else
                MsgBox("Datentyp noch nicht berücksichtigt. GetSQLTextValueFromProperty Type=" & oAttribData.Type.ToString)
                sSQLValue = oProperty.GetValue(oCallItem, Nothing).ToString

        End Select

        Return sSQLValue

    End Function

#End Region

End Class

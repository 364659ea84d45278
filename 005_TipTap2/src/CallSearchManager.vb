''' <summary>
''' In-memory search cache of contacts. Its DataTable columns are built from the CallHistoryItem
''' properties whose AttributeDataMapping has IsSearch set, so adding or renaming such a property
''' changes the cache schema, the filters and the list columns.
''' </summary>
Public Class CallSearchManager
  Inherits BaseErrorMessage

#Region "Declarations"

  Private m_Res As New CallSearchManagerRes("TipTap2.CallSearchManager")

  Private m_dsSearch As New DataSet(cDatasetName)
  Private m_dtSearch As DataTable

  Private Const cTableName As String = "TBL_Search"
  Private Const cDatasetName As String = "DS_Search"

  Private m_oNumberAnalyzer As New NumberAnalyzer

  Private m_ListView As ListView
  Private m_sListViewIconFieldName As String = "[Unknown]"

#End Region


#Region "Properties"

  ''' <summary>
  ''' Setting the list view removes all its items and columns and rebuilds the columns from the
  ''' item attributes.
  ''' </summary>
  Public Property ListView() As ListView
    Get
      Return m_ListView
    End Get
    Set(ByVal Value As ListView)
      m_ListView = Value
      SetListViewColumns()
    End Set
  End Property

  ''' <summary>
  ''' m_dtSearch exists only after Reset, so Count and every Fill, Get and Show method need Reset
  ''' to have run first.
  ''' </summary>
  Public ReadOnly Property Count() As Integer
    Get
      Return (m_dtSearch.Rows.Count)
    End Get
  End Property

#End Region


#Region "Public methods"

  Public Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' Reset also drops the list view, so ListView must be assigned again after every Reset.
  ''' </summary>
  Public Sub Reset()
    m_dsSearch.Clear()

    m_dtSearch = Nothing

    m_dtSearch = GetDataTableFromObject(New CallHistoryItem, cTableName)

    m_dsSearch.Tables.Add(m_dtSearch)

    m_ListView = Nothing
  End Sub

  ''' <summary>
  ''' Appends rows from the reader. Columns are matched to reader fields by name, ignoring case.
  ''' Table columns with no matching field stay null. RecordCount only serves as the progress
  ''' maximum.
  ''' </summary>
  Public Sub FillWithDataReader(ByVal oDataReader As Data.IDataReader, Optional ByVal RecordCount As Integer = -1)
    Const cColumnNotAvailable As Integer = -1
    Dim aiColumnIndexTable() As Integer
    Dim iIndex As Integer
    Dim bFound As Boolean
    Dim drNew As DataRow
    Dim iField As Integer
    Dim iRecords As Integer
    Dim sValue As String
    Dim iDataTableColumn As Integer
    Dim iDataReaderColumn As Integer

    ' Wenn kein DataReader vorhanden ist, Sub beenden
    If (oDataReader Is Nothing) Then
      Exit Sub
    End If

    ' ********************************************************************************
    ' Zunächst den Index aller DataReader-Spalten ermitteln, die am DataTable passen.
    ' Dann muss die lange Schleife beim Einlesen nicht unnötig oft ausgeführt werden.
    ' ********************************************************************************
    ReDim aiColumnIndexTable(m_dtSearch.Columns.Count - 1)

    ' This maps each table column to a reader ordinal once, with -1 for no matching field, so
    ' the per-row loop needs no name lookups.
    For iIndex = 0 To m_dtSearch.Columns.Count - 1
      bFound = False
      For iField = 0 To oDataReader.FieldCount - 1
        If (m_dtSearch.Columns(iIndex).ColumnName.ToLower = oDataReader.GetName(iField).ToLower) Then
          aiColumnIndexTable(iIndex) = iField
          bFound = True
          Exit For
        End If
      Next

      If (bFound = False) Then
        aiColumnIndexTable(iIndex) = cColumnNotAvailable
      End If
    Next


    ' *********************************
    ' DataReader einlesen und übertragen
    ' *********************************
    iRecords = 0
    While (oDataReader.Read())

      iRecords += 1
      ' Progress is reported only every 100 rows.
      If (iRecords Mod 100 = 0) AndAlso (RecordCount >= 0) Then
        PrintStatus("", iRecords, RecordCount)
      End If

      ' Neue Zeile anlegen
      drNew = m_dtSearch.NewRow()

      ' Zeile mit Inhalt füllen
      For iDataTableColumn = 0 To m_dtSearch.Columns.Count - 1
        With m_dtSearch.Columns(iDataTableColumn)

          ' Only the primary key column is Unique. It gets a fresh Guid for every row, whatever
          ' the reader holds, so the key column must be of type Guid and keys are valid only
          ' until the next load.
          If (.Unique = True) Then
            drNew(iDataTableColumn) = System.Guid.NewGuid
          Else

            iDataReaderColumn = aiColumnIndexTable(iDataTableColumn)

            If (iDataReaderColumn > cColumnNotAvailable) Then
              ' MaxLength is set only for columns with a Size. Their values go in as text, and a
              ' DBNull leaves the cell null.
              If (.MaxLength > 0) Then
                If Not (Convert.IsDBNull(oDataReader.Item(iDataReaderColumn))) Then

                  sValue = oDataReader.Item(iDataReaderColumn).ToString()
                  If (sValue.Length <= .MaxLength) Then
                    drNew(iDataTableColumn) = sValue
                  Else
                    drNew(iDataTableColumn) = sValue.Substring(0, .MaxLength)
                  End If
                End If
              Else
                ' All other columns take the raw reader value, and the DataRow converts it to
                ' the column type.
                drNew(iDataTableColumn) = oDataReader.Item(iDataReaderColumn)
              End If

            End If
          End If

        End With
      Next

      ' The number is normalized before it is stored. CallNumber becomes area code plus local
      ' code and CallCountryCode becomes the analyzer's country code, which is the form that all
      ' later Select filters compare against.
      m_oNumberAnalyzer.AnalyzeFast(drNew("CallNumber").ToString, drNew("CallCountryCode").ToString, g_Configuration.Tapi.AddZeroToNumberWhileMissing)

      ' Ländervorwahl w +49 ändern in 0
      sValue = m_oNumberAnalyzer.AreaCode & m_oNumberAnalyzer.LocalCode

      drNew("CallNumber") = sValue
      drNew("CallCountryCode") = m_oNumberAnalyzer.CountryCode

      ' Nur einfügen, wenn eine Nummer existiert.
      If (sValue.Trim <> String.Empty) Then
        ' A row whose normalized number is empty or blank is never added, so every cached row
        ' has a number.
        m_dtSearch.Rows.Add(drNew)
      End If

    End While
    ' This marks all loaded rows as unchanged.
    m_dtSearch.AcceptChanges()
  End Sub

  ''' <summary>
  ''' Loads every result batch from the importer into the same table. A start error ends the
  ''' import, but an error while reading only sets the error and the loop goes on.
  ''' </summary>
  Public Sub FillWithACTData(ByVal SourceName As String, ByVal Server As String, ByVal Database As String, ByVal Tag As String)

    ClearError()
    Dim oImporter As New ImporterACT(SourceName, Server, Database, Tag)

    oImporter.Start()
    If (oImporter.HasAnError = True) Then
      Me.SetError(m_Res.GetText(CallSearchManagerRes.Text.CantGetACTData) & vbNewLine & oImporter.ErrorMessage)
      Exit Sub
    End If

    While oImporter.Read
      If (oImporter.HasAnError = True) Then
        Me.SetError(m_Res.GetText(CallSearchManagerRes.Text.ErrorWhileGettingACTData) & vbNewLine & oImporter.ErrorMessage)
      End If
      If (oImporter.RecordCount > 0) Then
        FillWithDataReader(oImporter.CurrentDataReader, oImporter.RecordCount)
      End If
    End While

  End Sub


  ''' <summary>
  ''' Looks up by primary key. It returns Nothing when the key is unknown, or when a stored enum
  ''' value is undefined (the error is then set).
  ''' </summary>
  Public Function GetItem(ByVal CallSearchID As Guid) As CallHistoryItem
    Dim oRow As DataRow

    If (m_dtSearch.Rows.Contains(CallSearchID)) Then
      oRow = m_dtSearch.Rows.Find(CallSearchID)
      Return ConvertToHistoryItem(oRow)
    Else
      Return Nothing
    End If

  End Function

  ''' <summary>
  ''' Fills the given item from the best cache match and returns that same object. With no match,
  ''' the item comes back unchanged.
  ''' </summary>
  Public Function GetMatchingCallItem(ByVal oCallItem As CallHistoryItem) As CallHistoryItem
    Dim drResult() As DataRow
    Dim oAttributeDataMapping As AttributeDataMapping
    Dim oPropInfo As Reflection.PropertyInfo
    Dim oValue As Object
    Dim sFilter As String
    Dim sLocal As String
    Dim sCountry As String

    ' CallNumber must not be Nothing here, since Length is read directly.
    If (oCallItem.CallNumber.Length = 0) Then
      Return (oCallItem)
    End If

    ' Telefonnummer analysieren
    m_oNumberAnalyzer.AnalyzeFast(oCallItem.CallNumber, oCallItem.CallCountryCode, False)

    sLocal = m_oNumberAnalyzer.LocalCode
    ' Entfernen aller * bzw. Trenner
    sLocal = sLocal.Replace("*", "")
    sCountry = m_oNumberAnalyzer.CountryCode


    ' 1. Wird vermutlich sehr oft zutreffen: Vorwahl und Ortsvorwahl sind identisch.
    sFilter = String.Format("CallNumber='{0}' And CallCountryCode='{1}'", sLocal, sCountry)
    ' Rows are sorted by RecordType and only the first one is used, so the lowest RecordType
    ' wins when several records share a number.
    drResult = m_dtSearch.Select(sFilter, "RecordType")

    ' Es wurde nicht gefunden: Vorwahl und Ortsvorwahl stimmen nicht überein.
    If ((drResult.Length = 0) And (m_oNumberAnalyzer.AreaCode.Length > 0)) Then
      ' A second try prefixes the area code without its leading "0". For example, area code
      ' "030" and local code "1234" are searched as "301234".
      If (m_oNumberAnalyzer.AreaCode.IndexOf("0") = 0) Then
        sLocal = m_oNumberAnalyzer.AreaCode.Substring(1) & sLocal
      Else
        sLocal = m_oNumberAnalyzer.AreaCode & sLocal
      End If

      sFilter = String.Format("CallNumber='{0}' And CallCountryCode='{1}'", sLocal, sCountry)
      drResult = m_dtSearch.Select(sFilter, "RecordType")
    End If


    ' FERTIG: Werte von Suchergebnis in ein neues CallItem übertragen
    If (drResult.Length > 0) Then

      ' Alle Properties des original Items durchlaufen
      For Each oPropInfo In oCallItem.GetType.GetProperties

        ' Abrufen der Mapping Informationen
        oAttributeDataMapping = GetAttributeDataMappingFromProperty(oPropInfo)

        ' Die Property nur dann aktualisieren, wenn sie existiert
        ' im Suchergebnis aktualisieren ( = gespeicherte CAllID,
        ' Username der den Anruf erstellt hat). Ebenso PersonID
        ' (wird ggf. vom Kategorien-Dialog erstellt) nicht überschreiben
        If (oAttributeDataMapping.IsSearch And _
        Not oAttributeDataMapping.IsID And _
        oPropInfo.Name <> "CallNumber") Then

          ' Every IsSearch property has a column of the same name, so this lookup by name always
          ' finds one.
          oValue = drResult(0)(oPropInfo.Name)

          ' SPECIAL: Wir haben es ggf. mit einer Kombination zu tun !
          If Not IsDBNull(oValue) Then
            If (oPropInfo.PropertyType.IsEnum = True) Then
              ' An undefined enum value sets the error and stops copying. Properties copied
              ' before it keep their new values, and the item is still returned.
              If (System.Enum.IsDefined(oPropInfo.PropertyType, oValue) = True) Then
                oValue = System.Enum.ToObject(oPropInfo.PropertyType, oValue)
              Else
                SetError(m_Res.GetText(CallSearchManagerRes.Text.BadEnumerationValueInField, oValue.ToString, oPropInfo.Name))
                ' Import abbrechen (zumindest den dynamischen Teil)
                Exit For
              End If

            Else
              ' Alle anderen Datentypen mit Convert konvertieren)
              '  Alles andere umwandeln ( String zu String und alles von Access zu Windows-Datentypen. Integer z.B. von Int32 zu Integer)
              oValue = Convert.ChangeType(oValue, oPropInfo.PropertyType)
            End If

            oPropInfo.SetValue(oCallItem, oValue, Nothing)

          End If
        End If

      Next
    End If

    Return (oCallItem)
  End Function

  ''' <summary>
  ''' The list is cleared before any check, so an empty ACTGuid or no result leaves an empty list.
  ''' </summary>
  Public Sub ShowACTRecordsInListView(ByVal ACTGuid As String)
    Dim iRecord As Integer
    Dim oRow As DataRow
    Dim drResult() As DataRow

    ' Ohne Liste geht nichts
    If (m_ListView Is Nothing) Then Exit Sub

    m_ListView.Items.Clear()

    ' ACTGuid must not be Nothing.
    If (ACTGuid.Length = 0) Then Exit Sub

    drResult = SelectACTGuidDataRows(ACTGuid)

    ' Suche wurde ausgeführt
    If (drResult Is Nothing) Then Exit Sub

    m_ListView.BeginUpdate()

    ' Neue ListViewItems erzeugen
    For iRecord = LBound(drResult) To UBound(drResult)
      oRow = drResult(iRecord)
      AddDataRowToListView(oRow)
    Next

    ' Spaltenbreite optimieren
    AutoSizeListViewColumns()

    m_ListView.EndUpdate()
  End Sub

  ''' <summary>
  ''' Lists numbers that resemble the item's number. The list is cleared first, and an empty
  ''' number or "***" leaves it empty.
  ''' </summary>
  Public Sub ShowSimilarRecordsInListView(ByVal oCallItem As CallHistoryItem)
    Dim iRecord As Integer
    Dim oRow As DataRow
    Dim drResult() As DataRow

    ' Ohne Liste geht nichts
    If (m_ListView Is Nothing) Then Exit Sub

    m_ListView.Items.Clear()

    If (oCallItem.CallNumber.Length = 0) Then Exit Sub
    If (oCallItem.CallNumber = "***") Then Exit Sub

    drResult = SelectSimilarDataRows(oCallItem)

    ' Suche wurde ausgeführt
    If (drResult Is Nothing) Then Exit Sub

    m_ListView.BeginUpdate()

    ' Neue ListViewItems erzeugen
    For iRecord = LBound(drResult) To UBound(drResult)
      oRow = drResult(iRecord)
      AddDataRowToListView(oRow)
    Next

    ' Spaltenbreite optimieren
    AutoSizeListViewColumns()

    m_ListView.EndUpdate()
  End Sub

  ''' <summary>
  ''' The list is cleared first. Input of fewer than 4 characters is not searched, which keeps
  ''' each keystroke from scanning the whole cache.
  ''' </summary>
  Public Sub ShowRecordLookupInListView(ByVal sValue As String)
    Dim iRecord As Integer
    Dim oRow As DataRow
    Dim drResult() As DataRow

    ClearError()

    ' Ohne Liste geht nichts
    If (m_ListView Is Nothing) Then Exit Sub

    m_ListView.Items.Clear()

    ' Erst wenn 4 Buchstaben erreicht sind, beginnen m.E. schnelle suche )
    If (sValue.Length < 4) Then Exit Sub

    ' A star is searched as a character: in a DataTable filter brackets escape it.
    sValue = sValue.Replace("*", "[*]")

    ' Nummer abholen
    drResult = SelectLookupDataRows(sValue)

    ' Suche wurde ausgeführt
    If (drResult Is Nothing) Then Exit Sub

    m_ListView.BeginUpdate()

    ' Neue ListViewItems erzeugen
    For iRecord = LBound(drResult) To UBound(drResult)
      oRow = drResult(iRecord)
      AddDataRowToListView(oRow)
    Next

    ' Spaltenbreite optimieren
    AutoSizeListViewColumns()

    m_ListView.EndUpdate()
  End Sub

#End Region


#Region "Private Methods"

  ''' <summary>
  ''' The bar is touched only while the splash screen exists. The ProgressBar throws if
  ''' CurrentValue lies outside 0 to MaxValue, or if MaxValue is negative.
  ''' </summary>
  Private Sub PrintStatus(ByVal Message As String, Optional ByVal CurrentValue As Integer = 0, Optional ByVal MaxValue As Integer = 100)
    ' Bild anzeigen
    If (Not g_frmSplashScreen Is Nothing) Then
      g_frmSplashScreen.ProgressBar.Maximum = MaxValue
      g_frmSplashScreen.ProgressBar.Value = CurrentValue

      If (Message.Length > 0) Then
        g_frmSplashScreen.PrintStatus(Message)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Only DummyObject's type is used. Size -1 means no length limit. IsID columns become non-null
  ''' and form the primary key, which Rows.Find and Rows.Contains in GetItem rely on, and their
  ''' Unique flag is what FillWithDataReader checks.
  ''' </summary>
  Private Function GetDataTableFromObject(ByVal DummyObject As Object, ByVal TableName As String) As DataTable
    Dim oNewTable As DataTable
    Dim oNewColumn As DataColumn
    Dim oAttributeDataMapping As AttributeDataMapping
    Dim oPropInfo As Reflection.PropertyInfo
    Dim oPropInfoList() As Reflection.PropertyInfo

    ' Tabelle erzeugen
    oNewTable = New DataTable()

    oPropInfoList = DummyObject.GetType.GetProperties

    ' Alle Properties des Items durchlaufen
    For Each oPropInfo In oPropInfoList

      ' Abrufen der Mapping Informationen
      oAttributeDataMapping = GetAttributeDataMappingFromProperty(oPropInfo)

      With oAttributeDataMapping

        If (.IsSearch = True) Then

          ' Spalte erzeugen
          oNewColumn = New DataColumn(oPropInfo.Name)

          ' Datentyp zuweisen
          oNewColumn.DataType = oPropInfo.PropertyType
          If (.Size > -1) Then oNewColumn.MaxLength = .Size

          If (.IsID = False) Then
            oNewColumn.AllowDBNull = True
          Else
            oNewColumn.AllowDBNull = False
          End If

          ' Beschriftung
          If (.DisplayName.Length > 0) Then
            ' The caption is the translated DisplayName. SetListViewItemValues pairs list
            ' columns with table columns by comparing this caption with the header text, so both
            ' must use the same Translate result.
            oNewColumn.Caption = Translate(.DisplayName)
          End If

          oNewTable.Columns.Add(oNewColumn)

          ' Primary Key
          If (.IsID) Then
            oNewTable.Constraints.Add("PK_" & oPropInfo.Name, oNewColumn, True)
          End If
        End If
      End With
    Next

    Return oNewTable
  End Function

  ''' <summary>
  ''' Columns appear only for properties that are both IsDisplay and IsSearch, in GetProperties
  ''' order. If no property has IsImageIndex, the icon field keeps its placeholder name and items
  ''' get no image.
  ''' </summary>
  Private Sub SetListViewColumns()
    Dim oAttributeDataMapping As AttributeDataMapping
    Dim oNewItem As CallHistoryItem
    Dim oNewColumn As ExtendedColumnHeader
    Dim oPropInfo As Reflection.PropertyInfo

    If (m_ListView Is Nothing) Then Exit Sub

    With m_ListView
      .Clear()
      .BeginUpdate()

      oNewItem = New CallHistoryItem

      ' Alle Properties des Items durchlaufen
      For Each oPropInfo In oNewItem.GetType.GetProperties

        ' Abrufen der Mapping Informationen
        oAttributeDataMapping = GetAttributeDataMappingFromProperty(oPropInfo)

        ' Legt fest, ob die Spalte angezeigt werden kann
        If (oAttributeDataMapping.IsDisplay = True) And _
            (oAttributeDataMapping.IsSearch = True) Then

          ' Einspaltigen Header erstellen
          oNewColumn = New ExtendedColumnHeader

          ' Spaltenüberschrift
          oNewColumn.Text = Translate(oAttributeDataMapping.DisplayName)
          ' The DbType from the attribute only decides the alignment below. Types not listed
          ' show a message box and fall back to left alignment.
          oNewColumn.DataType = oAttributeDataMapping.Type


          ' Aktueller Standardwert
          oNewColumn.Width = 80

          ' Ausrichtung der Spalte
          Select Case oNewColumn.DataType
            ' Linksbündig
            Case DbType.String
              oNewColumn.TextAlign = HorizontalAlignment.Left

            Case DbType.Date
              oNewColumn.TextAlign = HorizontalAlignment.Left

              ' Rechtsbündig
            Case DbType.Time
              oNewColumn.TextAlign = HorizontalAlignment.Right

            Case DbType.Int16, DbType.Int32, DbType.Int64, DbType.UInt16, DbType.UInt32, DbType.UInt64
              oNewColumn.TextAlign = HorizontalAlignment.Right

            Case DbType.Currency, DbType.Decimal, DbType.Double, DbType.Single
              oNewColumn.TextAlign = HorizontalAlignment.Right

            Case DbType.Guid
              oNewColumn.TextAlign = HorizontalAlignment.Left

            Case DbType.Boolean
              oNewColumn.TextAlign = HorizontalAlignment.Left

            Case Else
              MsgBox("Der Datentyp wurde noch nicht berücksichtigt. (" & oNewColumn.DataType.ToString & ")")
              ' Der Vollständigkeit halber arbeiten wir standardmäßig mit linksbündig weiter
              oNewColumn.TextAlign = HorizontalAlignment.Left
          End Select

          ' Column zur ListView hinzufügen
          .Columns.Add(oNewColumn)
        End If

        ' Icon Bild
        If (oAttributeDataMapping.IsImageIndex = True) Then
          m_sListViewIconFieldName = oPropInfo.Name
        End If
      Next

      .EndUpdate()
    End With
  End Sub

  ''' <summary>
  ''' Properties without a column, or with a DBNull value, keep the defaults of a new
  ''' CallHistoryItem. A single undefined enum value makes the whole result Nothing and sets the
  ''' error.
  ''' </summary>
  Private Function ConvertToHistoryItem(ByVal oRow As DataRow) As CallHistoryItem
    Dim oNewItem As CallHistoryItem
    Dim oPropInfo As Reflection.PropertyInfo
    Dim oColumn As DataColumn
    Dim iColumn As Integer
    Dim oValue As Object

    ' Fehlercheck: Wenn keine Zeile abgefragt wurde ist Suchergebnis = Nothing
    If (oRow Is Nothing) Then
      Return Nothing
    End If

    oNewItem = New CallHistoryItem


    ' Alle Properties des Items durchlaufen
    For Each oPropInfo In oNewItem.GetType.GetProperties

      ' Index der Spalte in der DataTable ermitteln (alle möglichen Kolonnen durchlaufen)
      For iColumn = 0 To m_dtSearch.Columns.Count - 1
        oColumn = m_dtSearch.Columns(iColumn)

        If (oColumn.ColumnName = oPropInfo.Name) Then

          oValue = oRow(iColumn)

          ' Wenn kein Wert gesetzt (DbNull), Rest obsolet -> Zum nächsten Wert
          If (IsDBNull(oValue) = True) Then Exit For

          ' Autom. Konvertierung
          If (oPropInfo.PropertyType.IsEnum = True) Then
            ' ACHTUNG!!!
            ' OldValue von Access als Integer
            ' NewValue hat den endgültigen Datentyp
            ' Error: Convertierung von Int32 in Enumeration Objekten geht nicht

            oValue = oRow(iColumn)

            ' Test, ob Enumeration überhaupt vorhanden ist.
            If ([Enum].IsDefined(oPropInfo.PropertyType, oValue) = True) Then
              oValue = [Enum].ToObject(oPropInfo.PropertyType, oValue)
            Else
              SetError(m_Res.GetText(CallSearchManagerRes.Text.BadEnumerationValueInField, oValue.ToString, oPropInfo.Name))
              ' Import abbrechen (zumindest den dynamischen Teil)
              Return Nothing
            End If

          Else
            oValue = Convert.ChangeType(oValue, oPropInfo.PropertyType)
          End If

          ' Wert übertragen
          oPropInfo.SetValue(oNewItem, oValue, Nothing)

          Exit For
        Else
          ' Genauso weitermachen. Nicht übertragene Werte sollen leer sein.
        End If
      Next
    Next

    Return oNewItem
  End Function


  ''' <summary>
  ''' A column is set to width -1 (size to content) only if at least one item's text is longer
  ''' than its header. Otherwise it keeps the width of 80 set in SetListViewColumns.
  ''' </summary>
  Private Sub AutoSizeListViewColumns()
    Dim iColumn As Integer
    Dim iRecord As Integer

    If (m_ListView Is Nothing) Then Exit Sub

    ' Setzen der Spaltenbreite
    With m_ListView
      ' Jeder Record durch eine Spaltennummer
      For iColumn = 0 To .Columns.Count - 1

        ' Jeden Spaltenwert checken
        For iRecord = 0 To .Items.Count - 1
          ' Prüfen, ob Inhalt größer als Spaltenbeschriftung
          Try
            If (.Items(iRecord).SubItems(iColumn).Text.Length > .Columns(iColumn).Text.Length) Then
              ' Spalte auf Automatik stellen
              .Columns(iColumn).Width = -1

              ' Bei der ersten Zeile, die passt, ist gut.)
              Exit For
            End If

          Catch exp As Exception
            ' Sub Item existiert noch nicht
          End Try
        Next
      Next
    End With

  End Sub

  ''' <summary>
  ''' SetListViewColumns must have run, since values are placed by matching column captions.
  ''' </summary>
  Private Sub AddDataRowToListView(ByVal oRow As DataRow)
    Dim oLVItem As ListViewItem

    If (m_ListView Is Nothing) Then Exit Sub

    ' Neues Item erzeugen
    oLVItem = New ListViewItem()

    ' Werte zum Item zuweisen
    SetListViewItemValues(oLVItem, oRow)

    'Item der ListView hinzufügen.
    m_ListView.Items.Add(oLVItem)
  End Sub

  ''' <summary>
  ''' The outer loop goes through the list columns in index order, so subitems are appended one by
  ''' one and each lands at the index of its column.
  ''' </summary>
  Private Sub SetListViewItemValues(ByVal oLVItem As ListViewItem, ByVal oRow As DataRow)
    Dim oColumn As DataColumn
    Dim oListView As ExtendedColumnHeader
    Dim oValue As String
    Dim sDataType As String

    For Each oListView In m_ListView.Columns
      For Each oColumn In m_dtSearch.Columns
        If (oListView.Text = oColumn.Caption) Then
          sDataType = oColumn.DataType.FullName

          If (sDataType = "System.String") Then
            oValue = oRow.Item(oColumn.Ordinal).ToString

          ElseIf (sDataType = "System.TimeSpan") Then
            oValue = oRow.Item(oColumn.Ordinal).ToString

            ' Zeiten
            If (oValue.LastIndexOf(".") > 4) Then
              oValue = oValue.Substring(0, oValue.LastIndexOf("."))
            End If

          ElseIf (sDataType = "System.Single") OrElse (sDataType = "System.Double") Then
            ' FormatNumber uses two decimals and the current culture's format.
            oValue = FormatNumber(oRow.Item(oColumn.Ordinal), 2)

          Else
            oValue = oRow.Item(oColumn.Ordinal).ToString
          End If


          '  Spaltenwerte hinzufügen
          If (oListView.Index = 0) Then
            oLVItem.Text = oValue

          ElseIf (oLVItem.SubItems.Count < (oListView.Index + 1)) Then
            oLVItem.SubItems.Add(oValue)

          Else
            oLVItem.SubItems(oListView.Index).Text = oValue
          End If
        End If

        ' Icon Bild
        If (oColumn.ColumnName = m_sListViewIconFieldName) Then
          Try
            ' A null or non-numeric image value is ignored and the item shows without an icon.
            oLVItem.ImageIndex = CInt(oRow.Item(oColumn.Ordinal))
          Catch exp As Exception
            ' Sollte es irgendwann dazu kommen, dass das Item-Image nicht funktioniert,
            ' kann das Abfangen über den ImageIndex ausschlaggebend sein.
          End Try
        End If

        ' Spezial: Die CommonName zum Item (für Popup-Menü)
        If (oColumn.Unique = True) Then
          ' The Tag holds the row's primary key Guid, which GetItem accepts to fetch the full
          ' record.
          oLVItem.Tag = oRow.Item(oColumn.Ordinal)
        End If

      Next
    Next
  End Sub

  ''' <summary>
  ''' Properties without the attribute get a default mapping instead of Nothing, so callers can
  ''' read its flags without a null check.
  ''' </summary>
  Private Function GetAttributeDataMappingFromProperty(ByVal oProperty As Reflection.PropertyInfo) As AttributeDataMapping
    Dim oAttributeArray() As Object

    oAttributeArray = oProperty.GetCustomAttributes(GetType(AttributeDataMapping), False)

    If (oAttributeArray.Length > 0) Then
      'Wenn überhaupt ein Attribute zurückgegeben wird
      Return (CType(oAttributeArray(0), AttributeDataMapping))
    Else
      ' wenn nicht, dann zurückgeben was es gibt
      Return New AttributeDataMapping()
    End If
  End Function

  Private Function SelectSimilarDataRows(ByVal oCallItem As CallHistoryItem) As DataRow()
    Dim sFilter As String
    Dim sSortBy As String = "RecordType"
    Dim sCountry As String
    Dim sLocal As String

    If (oCallItem.CallNumber.Length = 0) Then
      Return Nothing
    End If

    ' Validieren der Eingabe
    m_oNumberAnalyzer.AnalyzeFast(oCallItem.CallNumber, oCallItem.CallCountryCode, False)

    ' Nummer festlegen
    sCountry = m_oNumberAnalyzer.CountryCode
    sLocal = m_oNumberAnalyzer.LocalCode

    ' Entfernen aller * bzw. Trenner
    sLocal = sLocal.Replace("*", "")

    ' The filter depends on the local code's length. With 1 to 3 digits it needs an exact match.
    ' With 4 to 6 it is a prefix search. Above 6 the last three digits are dropped before the
    ' prefix search, so "1234567" becomes Like '1234*'.
    Select Case sLocal.Length
      Case 1 To 3
        ' ersten drei Zahlen genau vergleichen
        sFilter = String.Format("CallNumber='{0}' And CallCountryCode='{1}'", sLocal, sCountry)

      Case 4 To 6
        ' Nummern die eine ähnliche Startfolge haben suchen
        sFilter = String.Format("CallNumber Like '{0}*' And CallCountryCode='{1}'", sLocal, sCountry)

      Case Is > 6
        ' Nummern die größer 6 sind, sollen auch gesucht und gefunden werden
        sLocal = sLocal.Substring(0, sLocal.Length - 3)
        sFilter = String.Format("CallNumber Like '{0}*' And CallCountryCode='{1}'", sLocal, sCountry)
    End Select


    ' Nach Anrufen suchen
    Dim drResult() As DataRow

    drResult = m_dtSearch.Select(sFilter, sSortBy)

    ' Es wurde nicht gefunden: Vorwahl und Ortsvorwahl stimmen nicht überein.
    If ((drResult.Length = 0) And (m_oNumberAnalyzer.AreaCode.Length > 0) And (sLocal.Length >= 3)) Then
      If (m_oNumberAnalyzer.AreaCode.IndexOf("0") = 0) Then
        sLocal = m_oNumberAnalyzer.AreaCode.Substring(1) & sLocal
      Else
        sLocal = m_oNumberAnalyzer.AreaCode & sLocal
      End If

      sFilter = String.Format("CallNumber Like '{0}*' And CallCountryCode='{1}'", sLocal, sCountry)
      drResult = m_dtSearch.Select(sFilter, "RecordType")
    End If

    Return (drResult)
  End Function

  Private Function SelectLookupDataRows(ByVal sValue As String) As DataRow()
    Dim sFilter As String
    Dim sSortBy As String = "RecordType"
    Dim drResult() As DataRow
    Dim sSearchItem As String

    If (sValue.Length = 0) Then
      Return Nothing
    End If

    ' Single quotes are doubled so the value stays one literal inside the filter. The
    ' surrounding "*" makes it a contains-match on number, name and location.
    sSearchItem = "*" & Replace(sValue, "'", "''") & "*"

    ' Sucht man in der Nummer oder in der Bezeichnung
    sFilter = String.Format("CallNumber Like '{0}' Or RecordName Like '{0}' Or RecordLocation Like '{0}'", sSearchItem)

    Try
      drResult = m_dtSearch.Select(sFilter, sSortBy)
    Catch exp As Exception
      ' A filter that cannot be parsed sets the error, and Nothing is returned, which the
      ' callers treat as no result.
      SetError(m_Res.GetText(CallSearchManagerRes.Text.ErrorWhileSettingFilterForSearchCache) & vbNewLine & exp.Message)
    End Try

    Return (drResult)
  End Function


  Private Function SelectACTGuidDataRows(ByVal ACTGuid As String) As DataRow()
    Dim sFilter As String
    Dim sSortBy As String = ""
    Dim drResult() As DataRow

    If (ACTGuid.Length = 0) Then
      Return Nothing
    End If

    ' RecordID is compared as a string, and the rows are returned unsorted.
    sFilter = String.Format("RecordID='{0}'", ACTGuid)

    drResult = m_dtSearch.Select(sFilter, sSortBy)

    Return (drResult)
  End Function

  Private Function GetDataView(ByVal oCallItem As CallHistoryItem) As DataView
    Dim sFilter As String

    If (oCallItem.CallNumber = "") Then
      m_dtSearch.DefaultView.RowFilter = "CallNumber='NULL'"
    Else
      ' Validierung der Eingabe
      m_oNumberAnalyzer.AnalyzeFast(oCallItem.CallNumber, oCallItem.CallCountryCode, False)

      Dim sCountry As String = m_oNumberAnalyzer.CountryCode
      Dim sLocal As String

      If (m_oNumberAnalyzer.LocalCode.Length > 6) Then
        sLocal = m_oNumberAnalyzer.LocalCode.Substring(0, m_oNumberAnalyzer.LocalCode.Length - 3)
        sFilter = String.Format("CallNumber Like '{0}*' And CallCountryCode='{1}'", sLocal, sCountry)
      Else
        sLocal = m_oNumberAnalyzer.LocalCode
        sFilter = String.Format("CallNumber='{0}' And CallCountryCode='{1}'", sLocal, sCountry)
      End If

      m_dtSearch.DefaultView.RowFilter = sFilter
      m_dtSearch.DefaultView.Sort = "RecordType DESC"
    End If

    Return (m_dtSearch.DefaultView)
  End Function


#End Region

End Class

' Stand-in for Microsoft SQL Server: TDS data types. Reads RPC parameter values as SqlClient sends them and writes
' rowset columns (COLMETADATA and ROW values) for the .NET types sqlite hands back.

Friend Class TdsValue
    Private Const NVarChar As Byte = &HE7, VarChar As Byte = &HA7, NChar As Byte = &HEF, [Char] As Byte = &HAF
    Private Const VarBinary As Byte = &HA5, Binary As Byte = &HAD
    Private Const IntN As Byte = &H26, BitN As Byte = &H68, FloatN As Byte = &H6D, MoneyN As Byte = &H6E
    Private Const DateTimeN As Byte = &H6F, GuidN As Byte = &H24, DecimalN As Byte = &H6A, NumericN As Byte = &H6C
    Private Const DateN As Byte = &H28, DateTime2N As Byte = &H2A
    Private Shared ReadOnly Base1900 As New DateTime(1900, 1, 1)

    ''' <summary>Reads TYPE_INFO and the value of one RPC parameter.</summary>
    Public Shared Function Read(ByVal Data() As Byte, ByRef Pos As Integer) As Object
        Dim bType = Data(Pos)
        Pos += 1
        Select Case bType
            Case NVarChar, VarChar, NChar, [Char], VarBinary, Binary
                Dim iMax As Integer = BitConverter.ToUInt16(Data, Pos)
                Pos += 2
                ' The five collation bytes of a char or varchar parameter are skipped unread, so
                ' its value is decoded with code page 1252 whatever collation came with it; SQL
                ' Server decodes such a value by the code page of the collation that was sent.
                If bType <> VarBinary AndAlso bType <> Binary Then Pos += 5
                Dim aValue = If(iMax = &HFFFF, ReadPlp(Data, Pos), ReadShortBytes(Data, Pos))
                If aValue Is Nothing Then Return DBNull.Value
                If bType = NVarChar OrElse bType = NChar Then Return Encoding.Unicode.GetString(aValue)
                If bType = VarChar OrElse bType = [Char] Then Return Encoding.GetEncoding(1252).GetString(aValue)
                Return aValue
            Case IntN, BitN, FloatN, MoneyN, DateTimeN, GuidN
                Pos += 1
                Dim iLength As Integer = Data(Pos)
                Pos += 1
                If iLength = 0 Then Return DBNull.Value
                Dim iAt = Pos
                Pos += iLength
                Select Case bType
                    Case IntN
                        Select Case iLength
                            Case 1 : Return Data(iAt)
                            Case 2 : Return BitConverter.ToInt16(Data, iAt)
                            Case 4 : Return BitConverter.ToInt32(Data, iAt)
                            Case Else : Return BitConverter.ToInt64(Data, iAt)
                        End Select
                    Case BitN : Return Data(iAt) <> 0
                    Case FloatN : Return If(iLength = 4, CDbl(BitConverter.ToSingle(Data, iAt)), BitConverter.ToDouble(Data, iAt))
                    Case MoneyN
                        If iLength = 4 Then Return BitConverter.ToInt32(Data, iAt) / 10000D
                        Return ((CLng(BitConverter.ToInt32(Data, iAt)) << 32) Or BitConverter.ToUInt32(Data, iAt + 4)) / 10000D
                    Case DateTimeN
                        If iLength = 4 Then Return Base1900.AddDays(BitConverter.ToUInt16(Data, iAt)).AddMinutes(BitConverter.ToUInt16(Data, iAt + 2))
                        Return Base1900.AddDays(BitConverter.ToInt32(Data, iAt)).AddMilliseconds(BitConverter.ToUInt32(Data, iAt + 4) / 0.3)
                    Case Else
                        Dim aGuid(15) As Byte
                        Array.Copy(Data, iAt, aGuid, 0, 16)
                        Return New Guid(aGuid)
                End Select
            Case DecimalN, NumericN
                Dim iScale As Integer = Data(Pos + 2)
                Pos += 3
                Dim iLength As Integer = Data(Pos)
                Pos += 1
                If iLength = 0 Then Return DBNull.Value
                Dim dValue As Decimal = 0
                For i = iLength - 1 To 1 Step -1
                    dValue = dValue * 256 + Data(Pos + i)
                Next
                Dim bPositive = Data(Pos) = 1
                Pos += iLength
                dValue = dValue / CDec(Math.Pow(10, iScale))
                Return If(bPositive, dValue, -dValue)
            Case DateN, DateTime2N
                Dim iScale = 0
                If bType = DateTime2N Then
                    iScale = Data(Pos)
                    Pos += 1
                End If
                Dim iLength As Integer = Data(Pos)
                Pos += 1
                If iLength = 0 Then Return DBNull.Value
                Dim lTime As Long = 0
                For i = iLength - 4 To 0 Step -1
                    lTime = lTime * 256 + Data(Pos + i)
                Next
                Dim iDays = Data(Pos + iLength - 3) + Data(Pos + iLength - 2) * 256 + Data(Pos + iLength - 1) * 65536
                Pos += iLength
                Dim dtValue = New DateTime(1, 1, 1).AddDays(iDays)
                If bType = DateTime2N Then dtValue = dtValue.AddTicks(CLng(lTime * Math.Pow(10, 7 - iScale)))
                Return dtValue
            Case Else
                ' Only the types listed above are read here, so parameters of other types, such as
                ' time, datetimeoffset or xml, make this stub throw; SQL Server accepts those
                ' types as RPC parameters.
                Throw New ServerErrorException(8016, String.Format("The incoming RPC request has a parameter of TDS type 0x{0:X2} that this server does not read.", bType))
        End Select
    End Function

    Private Shared Function ReadShortBytes(ByVal Data() As Byte, ByRef Pos As Integer) As Byte()
        Dim iLength As Integer = BitConverter.ToUInt16(Data, Pos)
        Pos += 2
        If iLength = &HFFFF Then Return Nothing
        Dim aValue(iLength - 1) As Byte
        Array.Copy(Data, Pos, aValue, 0, iLength)
        Pos += iLength
        Return aValue
    End Function

    ''' <summary>PLP: total length (all ones = NULL), then chunks up to a zero-length one.</summary>
    Private Shared Function ReadPlp(ByVal Data() As Byte, ByRef Pos As Integer) As Byte()
        Dim lTotal = BitConverter.ToUInt64(Data, Pos)
        Pos += 8
        If lTotal = ULong.MaxValue Then Return Nothing
        Dim oValue As New MemoryStream
        Do
            Dim iChunk = BitConverter.ToInt32(Data, Pos)
            Pos += 4
            If iChunk = 0 Then Exit Do
            oValue.Write(Data, Pos, iChunk)
            Pos += iChunk
        Loop
        Return oValue.ToArray()
    End Function

#Region "Rowsets"
    ''' <summary>Kinds of column written: the TDS type, and for strings/binaries whether MAX (PLP) is needed.</summary>
    Friend Enum Kind
        Text
        TextMax
        Int8
        Int4
        Int2
        Int1
        Bit
        Float
        DateTime
        Guid
        Bin
        BinMax
    End Enum

    ''' <summary>Writes COLMETADATA and returns each column's kind.</summary>
    Public Shared Function WriteColumns(ByVal Out As TokenWriter, ByVal Columns As List(Of ColumnInfo), ByVal Rows As List(Of Object())) As Kind()
        Dim aKind(Columns.Count - 1) As Kind
        Out.Byte(&H81)
        Out.U16(Columns.Count)
        For c = 0 To Columns.Count - 1
            Dim oType = Columns(c).Type
            Dim iMaxLength = 0
            For Each aRow In Rows
                If oType Is Nothing OrElse oType Is GetType(Object) OrElse oType Is GetType(DBNull) Then
                    If aRow(c) IsNot Nothing AndAlso Not IsDBNull(aRow(c)) Then oType = aRow(c).GetType()
                End If
                If TypeOf aRow(c) Is String Then iMaxLength = Math.Max(iMaxLength, CStr(aRow(c)).Length)
                If TypeOf aRow(c) Is Byte() Then iMaxLength = Math.Max(iMaxLength, CType(aRow(c), Byte()).Length)
            Next
            Select Case Type.GetTypeCode(oType)
                Case TypeCode.Int64, TypeCode.UInt32, TypeCode.UInt64 : aKind(c) = Kind.Int8
                Case TypeCode.Int32, TypeCode.UInt16 : aKind(c) = Kind.Int4
                Case TypeCode.Int16, TypeCode.SByte : aKind(c) = Kind.Int2
                Case TypeCode.Byte : aKind(c) = Kind.Int1
                Case TypeCode.Boolean : aKind(c) = Kind.Bit
                ' Decimal values go out as 8-byte float, so digits beyond double precision are
                ' lost; SQL Server returns a decimal column as decimal with its own precision and
                ' scale.
                Case TypeCode.Double, TypeCode.Single, TypeCode.Decimal : aKind(c) = Kind.Float
                Case TypeCode.DateTime : aKind(c) = Kind.DateTime
                Case Else
                    If oType Is GetType(Guid) Then
                        aKind(c) = Kind.Guid
                    ElseIf oType Is GetType(Byte()) Then
                        aKind(c) = If(iMaxLength > 8000, Kind.BinMax, Kind.Bin)
                    Else
                        ' The column type comes from the data, not from a declared type as it does
                        ' in SQL Server: a column becomes nvarchar(max) only when some value in
                        ' Rows is longer than 4000 characters (4001 is enough), else
                        ' nvarchar(4000), and a column of only nulls falls through to text.
                        aKind(c) = If(iMaxLength > 4000, Kind.TextMax, Kind.Text)
                    End If
            End Select
            Out.Int(0)
            ' Flags of 1 mark every column as nullable, whereas SQL Server sets the nullable flag
            ' from each column's definition.
            Out.U16(1)
            Select Case aKind(c)
                Case Kind.Text, Kind.TextMax
                    Out.Byte(NVarChar)
                    Out.U16(If(aKind(c) = Kind.Text, 8000, &HFFFF))
                    Out.Bytes(TokenWriter.Collation)
                Case Kind.Bin, Kind.BinMax
                    Out.Byte(VarBinary)
                    Out.U16(If(aKind(c) = Kind.Bin, 8000, &HFFFF))
                Case Kind.Int8 : Out.Byte(IntN) : Out.Byte(8)
                Case Kind.Int4 : Out.Byte(IntN) : Out.Byte(4)
                Case Kind.Int2 : Out.Byte(IntN) : Out.Byte(2)
                Case Kind.Int1 : Out.Byte(IntN) : Out.Byte(1)
                Case Kind.Bit : Out.Byte(BitN) : Out.Byte(1)
                Case Kind.Float : Out.Byte(FloatN) : Out.Byte(8)
                ' Every DateTime column is sent as 8-byte datetime, which Write rounds to 1/300
                ' second; SQL Server sends a datetime2 column as datetime2 with its full
                ' precision.
                Case Kind.DateTime : Out.Byte(DateTimeN) : Out.Byte(8)
                Case Kind.Guid : Out.Byte(GuidN) : Out.Byte(16)
            End Select
            Out.BVarChar(Columns(c).Name)
        Next
        Return aKind
    End Function

    ''' <summary>Writes one value of a ROW.</summary>
    Public Shared Sub Write(ByVal Out As TokenWriter, ByVal ColumnKind As Kind, ByVal Value As Object)
        Dim bNull = Value Is Nothing OrElse IsDBNull(Value)
        Select Case ColumnKind
            Case Kind.Text, Kind.Bin
                If bNull Then
                    Out.U16(&HFFFF)
                Else
                    Dim aData = ToBytes(ColumnKind, Value)
                    Out.U16(aData.Length)
                    Out.Bytes(aData)
                End If
            Case Kind.TextMax, Kind.BinMax
                If bNull Then
                    Out.I64(-1)
                Else
                    Dim aData = ToBytes(ColumnKind, Value)
                    Out.I64(aData.Length)
                    If aData.Length > 0 Then
                        Out.Int(aData.Length)
                        Out.Bytes(aData)
                    End If
                    Out.Int(0)
                End If
            Case Else
                If bNull Then
                    Out.Byte(0)
                    Exit Sub
                End If
                Select Case ColumnKind
                    Case Kind.Int8 : Out.Byte(8) : Out.I64(Convert.ToInt64(Value))
                    Case Kind.Int4 : Out.Byte(4) : Out.Int(Convert.ToInt32(Value))
                    Case Kind.Int2 : Out.Byte(2) : Out.Bytes(BitConverter.GetBytes(Convert.ToInt16(Value)))
                    Case Kind.Int1 : Out.Byte(1) : Out.Byte(Convert.ToByte(Value))
                    Case Kind.Bit : Out.Byte(1) : Out.Byte(CByte(If(Convert.ToBoolean(Value), 1, 0)))
                    Case Kind.Float : Out.Byte(8) : Out.Bytes(BitConverter.GetBytes(Convert.ToDouble(Value)))
                    Case Kind.DateTime
                        Dim dtValue = Convert.ToDateTime(Value)
                        Dim iTicks = CLng(Math.Round(dtValue.TimeOfDay.TotalMilliseconds * 0.3))
                        Dim iDays = (dtValue.Date - Base1900).Days
                        If iTicks >= 25920000 Then
                            iTicks = 0
                            iDays += 1
                        End If
                        Out.Byte(8) : Out.Int(iDays) : Out.Int(CInt(iTicks))
                    Case Kind.Guid
                        Dim oGuid = If(TypeOf Value Is Guid, CType(Value, Guid), If(TypeOf Value Is Byte(), New Guid(CType(Value, Byte())), New Guid(CStr(Value))))
                        Out.Byte(16) : Out.Bytes(oGuid.ToByteArray())
                End Select
        End Select
    End Sub

    Private Shared Function ToBytes(ByVal ColumnKind As Kind, ByVal Value As Object) As Byte()
        If ColumnKind = Kind.Bin OrElse ColumnKind = Kind.BinMax Then
            If TypeOf Value Is Byte() Then Return CType(Value, Byte())
            Return Encoding.UTF8.GetBytes(Convert.ToString(Value))
        End If
        Return Encoding.Unicode.GetBytes(Convert.ToString(Value, Globalization.CultureInfo.InvariantCulture))
    End Function
#End Region
End Class

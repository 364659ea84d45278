' Stand-in for Microsoft SQL Server: the network side. A TDS 7.4 listener on 127.0.0.1 (no encryption, SQL logins
' only) as Mono's managed SqlClient speaks it: PRELOGIN, LOGIN7, SQL batches and RPC calls.

Public Class TdsServer
    Private ReadOnly m_oEngine As Engine
    Private m_oListener As TcpListener

    Public Sub New(ByVal Engine As Engine)
        m_oEngine = Engine
    End Sub

    ''' <summary>Listens on 127.0.0.1 (port 0 = a free one) and returns the port.</summary>
    Public Function Start(ByVal Port As Integer) As Integer
        ' Only the loopback address is listened on; SQL Server can accept connections from other
        ' hosts.
        m_oListener = New TcpListener(IPAddress.Loopback, Port)
        m_oListener.Start()
        Dim oThread As New Thread(AddressOf AcceptClients)
        oThread.IsBackground = True
        oThread.Start()
        Return CType(m_oListener.LocalEndpoint, IPEndPoint).Port
    End Function

    Public Sub [Stop]()
        m_oListener.Stop()
    End Sub

    Private Sub AcceptClients()
        Try
            Do
                Dim oSession As New TdsSession(m_oListener.AcceptTcpClient(), m_oEngine)
                Dim oThread As New Thread(AddressOf oSession.Run)
                oThread.IsBackground = True
                oThread.Start()
            Loop
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        End Try
    End Sub
End Class

''' <summary>One client connection.</summary>
Friend Class TdsSession
    Private Const PacketPreLogin As Byte = &H12, PacketLogin As Byte = &H10, PacketBatch As Byte = &H1
    Private Const PacketRpc As Byte = &H3, PacketAttention As Byte = &H6, PacketReply As Byte = &H4
    Private Const DoneMore As Integer = &H1, DoneError As Integer = &H2, DoneCount As Integer = &H10, DoneAttention As Integer = &H20
    Private Const TokenDone As Byte = &HFD, TokenDoneProc As Byte = &HFE, TokenDoneInProc As Byte = &HFF
    Private Const ServerName As String = "SQLServer"

    Private ReadOnly m_oClient As TcpClient
    Private ReadOnly m_oStream As NetworkStream
    Private ReadOnly m_oEngine As Engine
    Private m_iPacketSize As Integer = 4096
    Private m_sLoginDatabase As String = "master"
    Private m_sDatabase As String = "master"

    Public Sub New(ByVal Client As TcpClient, ByVal Engine As Engine)
        m_oClient = Client
        m_oStream = Client.GetStream()
        m_oEngine = Engine
    End Sub

    Public Sub Run()
        Try
            Do
                Dim bType As Byte
                Dim bReset As Boolean
                Dim aMessage = ReadMessage(bType, bReset)
                If aMessage Is Nothing Then Exit Do
                ' a pooled connection handed out again starts over in its login database
                If bReset Then m_sDatabase = m_sLoginDatabase
                Select Case bType
                    ' The client's PRELOGIN options are not read; the reply is the same for every
                    ' client, whereas SQL Server answers according to what the client asks for.
                    Case PacketPreLogin : PreLogin()
                    Case PacketLogin : Login(aMessage)
                    Case PacketBatch : Batch(aMessage)
                    Case PacketRpc : Rpc(aMessage)
                    Case PacketAttention
                        Dim oOut As New TokenWriter
                        oOut.Done(TokenDone, DoneAttention, 0, 0)
                        Send(oOut)
                    Case Else
                        Exit Do
                End Select
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        Finally
            m_oClient.Close()
        End Try
    End Sub

#Region "Packets"
    Private Function ReadMessage(ByRef PacketType As Byte, ByRef Reset As Boolean) As Byte()
        Dim oMessage As New MemoryStream
        Dim aHeader(7) As Byte
        Reset = False
        Do
            If Not ReadExactly(aHeader, 8) Then Return Nothing
            PacketType = aHeader(0)
            If (aHeader(1) And &H18) <> 0 Then Reset = True
            Dim iLength = aHeader(2) * 256 + aHeader(3) - 8
            Dim aData(iLength - 1) As Byte
            If iLength > 0 AndAlso Not ReadExactly(aData, iLength) Then Return Nothing
            oMessage.Write(aData, 0, iLength)
            If (aHeader(1) And &H1) <> 0 Then Exit Do
        Loop
        Return oMessage.ToArray()
    End Function

    Private Function ReadExactly(ByVal Buffer() As Byte, ByVal Count As Integer) As Boolean
        Dim iRead = 0
        While iRead < Count
            Dim n = m_oStream.Read(Buffer, iRead, Count - iRead)
            If n <= 0 Then Return False
            iRead += n
        End While
        Return True
    End Function

    Private Sub Send(ByVal Tokens As TokenWriter)
        Dim aData = Tokens.ToArray()
        Dim iChunk = m_iPacketSize - 8
        Dim iPos = 0
        Dim iPacket = 1
        Do
            Dim n = Math.Min(iChunk, aData.Length - iPos)
            Dim bLast = (iPos + n >= aData.Length)
            Dim aPacket(n + 7) As Byte
            aPacket(0) = PacketReply
            aPacket(1) = CByte(If(bLast, 1, 0))
            aPacket(2) = CByte((n + 8) >> 8)
            aPacket(3) = CByte((n + 8) And &HFF)
            ' Bytes 4 and 5, the session id, stay zero here; SQL Server fills in the id of the
            ' session.
            aPacket(6) = CByte(iPacket Mod 256)
            Array.Copy(aData, iPos, aPacket, 8, n)
            m_oStream.Write(aPacket, 0, aPacket.Length)
            iPos += n
            iPacket += 1
            If bLast Then Exit Do
        Loop
    End Sub
#End Region

#Region "Requests"
    ''' <summary>Answers PRELOGIN: version 15.0, encryption not supported, no instance check, no MARS.</summary>
    Private Sub PreLogin()
        Dim oOut As New TokenWriter
        ' option, offset, length (big endian); four options, 21 header bytes
        Dim aOption = New Byte()() {New Byte() {0, 15, 0, 7, &HD0, 0, 0}, New Byte() {1, 2}, New Byte() {2, 0}, New Byte() {4, 0}}
        Dim iOffset = aOption.Length * 5 + 1
        For Each aItem In aOption
            oOut.Byte(aItem(0))
            oOut.Byte(CByte(iOffset >> 8)) : oOut.Byte(CByte(iOffset And &HFF))
            oOut.Byte(0) : oOut.Byte(CByte(aItem.Length - 1))
            iOffset += aItem.Length - 1
        Next
        oOut.Byte(&HFF)
        For Each aItem In aOption
            oOut.Bytes(aItem, 1, aItem.Length - 1)
        Next
        Send(oOut)
    End Sub

    ''' <summary>LOGIN7: takes the packet size and the database; any SQL login is accepted.</summary>
    Private Sub Login(ByVal Message() As Byte)
        Dim iPacketSize = BitConverter.ToInt32(Message, 8)
        ' The password in LOGIN7 is never read, so any user name and password log in; SQL Server
        ' checks them.
        Dim sUser = LoginString(Message, 40)
        Dim sDatabase = LoginString(Message, 68)
        If sDatabase = "" Then sDatabase = "master"
        Dim oOut As New TokenWriter
        Try
            sDatabase = m_oEngine.OpenDatabase(sDatabase)
        Catch ex As ServerErrorException
            oOut.ErrorToken(ex.Number, 14, ex.Message, ServerName, "")
            oOut.ErrorToken(18456, 14, String.Format("Login failed for user '{0}'.", sUser), ServerName, "")
            oOut.Done(TokenDone, DoneError, 0, 0)
            Send(oOut)
            Exit Sub
        End Try
        m_sLoginDatabase = sDatabase
        m_sDatabase = sDatabase
        If iPacketSize >= 512 AndAlso iPacketSize <= 32767 Then m_iPacketSize = iPacketSize
        oOut.EnvChange(1, sDatabase, "master")
        oOut.EnvCollation()
        oOut.EnvChange(4, CStr(m_iPacketSize), CStr(m_iPacketSize))
        oOut.LoginAck()
        oOut.Done(TokenDone, 0, 0, 0)
        Send(oOut)
    End Sub

    Private Shared Function LoginString(ByVal Message() As Byte, ByVal Position As Integer) As String
        Dim iOffset = BitConverter.ToUInt16(Message, Position)
        Dim iChars = BitConverter.ToUInt16(Message, Position + 2)
        Return Encoding.Unicode.GetString(Message, iOffset, iChars * 2)
    End Function

    Private Sub Batch(ByVal Message() As Byte)
        Dim iHeaders = BitConverter.ToInt32(Message, 0)
        Dim sSql = Encoding.Unicode.GetString(Message, iHeaders, Message.Length - iHeaders)
        Dim oOut As New TokenWriter
        WriteResults(oOut, m_oEngine.ExecuteBatch(sSql, m_sDatabase, Nothing), TokenDone, "")
        Send(oOut)
    End Sub

    ''' <summary>RPC: procedure name (or the id of sp_executesql), flags, then the parameters.</summary>
    Private Sub Rpc(ByVal Message() As Byte)
        Dim iPos = BitConverter.ToInt32(Message, 0)
        Dim iNameLength = BitConverter.ToUInt16(Message, iPos)
        Dim sProcedure As String
        iPos += 2
        If iNameLength = &HFFFF Then
            Dim iId = BitConverter.ToUInt16(Message, iPos)
            ' Only procedure id 10 is mapped; SQL Server also answers other well-known ids such as
            ' those of sp_prepare and sp_execute, which here become a name starting with # and
            ' fail with 2812.
            sProcedure = If(iId = 10, "sp_executesql", "#" & iId)
            iPos += 2
        Else
            sProcedure = Encoding.Unicode.GetString(Message, iPos, iNameLength * 2)
            iPos += iNameLength * 2
        End If
        iPos += 2
        Dim oParameters As New List(Of KeyValuePair(Of String, Object))
        Dim oOut As New TokenWriter
        Try
            While iPos < Message.Length AndAlso Message(iPos) <> &HFF AndAlso Message(iPos) <> &H80
                Dim iChars As Integer = Message(iPos)
                Dim sName = Encoding.Unicode.GetString(Message, iPos + 1, iChars * 2)
                ' The status byte after the name is skipped, so output parameters are treated as
                ' input and no RETURNVALUE tokens are sent back, as SQL Server would send.
                iPos += 1 + iChars * 2 + 1
                oParameters.Add(New KeyValuePair(Of String, Object)(sName, TdsValue.Read(Message, iPos)))
            End While
        Catch ex As ServerErrorException
            oOut.ErrorToken(ex.Number, 16, ex.Message, ServerName, sProcedure)
            oOut.Done(TokenDoneProc, DoneError, 0, 0)
            Send(oOut)
            Exit Sub
        End Try
        Dim oResults = m_oEngine.ExecuteProcedure(sProcedure, oParameters, m_sDatabase)
        Dim bError = WriteResults(oOut, oResults, TokenDoneInProc, sProcedure)
        oOut.ReturnStatus(If(bError, 1, 0))
        oOut.Done(TokenDoneProc, If(bError, DoneError, 0), 0, 0)
        Send(oOut)
    End Sub

    ''' <summary>Writes each result with its DONE token; True when one was an error.</summary>
    Private Function WriteResults(ByVal Out As TokenWriter, ByVal Results As List(Of StatementResult), ByVal DoneToken As Byte, ByVal Procedure As String) As Boolean
        Dim bError = False
        For i = 0 To Results.Count - 1
            Dim oResult = Results(i)
            Dim iMore = If(DoneToken = TokenDoneInProc OrElse i < Results.Count - 1, DoneMore, 0)
            If oResult.ErrorMessage IsNot Nothing Then
                ' Severity is fixed at 16 and the state at 1 for every error; SQL Server sends
                ' each error's own severity and state.
                Out.ErrorToken(oResult.ErrorNumber, 16, oResult.ErrorMessage, ServerName, Procedure)
                Out.Done(DoneToken, DoneError Or iMore, 0, 0)
                bError = True
            ElseIf oResult.NewDatabase IsNot Nothing Then
                Out.EnvChange(1, oResult.NewDatabase, m_sDatabase)
                m_sDatabase = oResult.NewDatabase
                Out.Done(DoneToken, iMore, 0, 0)
            ElseIf oResult.Columns IsNot Nothing Then
                Dim aKind = TdsValue.WriteColumns(Out, oResult.Columns, oResult.Rows)
                For Each aRow In oResult.Rows
                    Out.Byte(&HD1)
                    For c = 0 To aRow.Length - 1
                        TdsValue.Write(Out, aKind(c), aRow(c))
                    Next
                Next
                Out.Done(DoneToken, DoneCount Or iMore, &HC1, oResult.Rows.Count)
            ElseIf oResult.RowCount >= 0 Then
                Out.Done(DoneToken, DoneCount Or iMore, 0, oResult.RowCount)
            Else
                Out.Done(DoneToken, iMore, 0, 0)
            End If
        Next
        If Results.Count = 0 AndAlso DoneToken = TokenDone Then Out.Done(DoneToken, 0, 0, 0)
        Return bError
    End Function
#End Region
End Class

''' <summary>Little-endian token stream of a reply.</summary>
Friend Class TokenWriter
    Private ReadOnly m_oData As New MemoryStream
    Private ReadOnly m_oWriter As New BinaryWriter(m_oData, Encoding.Unicode)

    Public Function ToArray() As Byte()
        m_oWriter.Flush()
        Return m_oData.ToArray()
    End Function
    Public Sub [Byte](ByVal Value As Byte)
        m_oWriter.Write(Value)
    End Sub
    Public Sub Bytes(ByVal Value() As Byte, Optional ByVal Offset As Integer = 0, Optional ByVal Count As Integer = -1)
        m_oWriter.Write(Value, Offset, If(Count < 0, Value.Length - Offset, Count))
    End Sub
    Public Sub U16(ByVal Value As Integer)
        m_oWriter.Write(CUShort(Value))
    End Sub
    Public Sub Int(ByVal Value As Integer)
        m_oWriter.Write(Value)
    End Sub
    Public Sub I64(ByVal Value As Long)
        m_oWriter.Write(Value)
    End Sub
    ''' <summary>B_VARCHAR: length in characters as one byte, UTF-16.</summary>
    Public Sub BVarChar(ByVal Value As String)
        m_oWriter.Write(CByte(Value.Length))
        Bytes(Encoding.Unicode.GetBytes(Value))
    End Sub
    ''' <summary>US_VARCHAR: length in characters as two bytes, UTF-16.</summary>
    Public Sub UsVarChar(ByVal Value As String)
        U16(Value.Length)
        Bytes(Encoding.Unicode.GetBytes(Value))
    End Sub
    ''' <summary>SQL_Latin1_General_CP1_CI_AS.</summary>
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Sub EnvChange(ByVal Type As Byte, ByVal NewValue As String, ByVal OldValue As String)
        [Byte](&HE3)
        U16(3 + 2 * (NewValue.Length + OldValue.Length))
        [Byte](Type)
        BVarChar(NewValue)
        BVarChar(OldValue)
    End Sub
    Public Sub EnvCollation()
        [Byte](&HE3)
        U16(8)
        [Byte](7)
        [Byte](5)
        Bytes(Collation)
        [Byte](0)
    End Sub
    ''' <summary>LOGINACK: T-SQL interface, TDS 7.4, server version 15.0.2000.</summary>
    Public Sub LoginAck()
        Dim sName = "Microsoft SQL Server"
        [Byte](&HAD)
        U16(1 + 4 + 1 + 2 * sName.Length + 4)
        [Byte](1)
        Bytes(New Byte() {&H74, 0, 0, 4})
        BVarChar(sName)
        Bytes(New Byte() {15, 0, 7, &HD0})
    End Sub
    Public Sub Done(ByVal Token As Byte, ByVal Status As Integer, ByVal Command As Integer, ByVal RowCount As Long)
        [Byte](Token)
        U16(Status)
        U16(Command)
        I64(RowCount)
    End Sub
    Public Sub ErrorToken(ByVal Number As Integer, ByVal Severity As Byte, ByVal Message As String, ByVal Server As String, ByVal Procedure As String)
        [Byte](&HAA)
        U16(4 + 1 + 1 + 2 + 2 * Message.Length + 1 + 2 * Server.Length + 1 + 2 * Procedure.Length + 4)
        Int(Number)
        [Byte](1)
        [Byte](Severity)
        UsVarChar(Message)
        BVarChar(Server)
        BVarChar(Procedure)
        ' The line number is always 1, whereas SQL Server reports the line of the batch where the
        ' error occurred.
        Int(1)
    End Sub
    Public Sub ReturnStatus(ByVal Value As Integer)
        [Byte](&H79)
        Int(Value)
    End Sub
End Class

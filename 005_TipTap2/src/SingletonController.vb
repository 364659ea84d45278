Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' Sorgt dafür, dass TipTap2 je Benutzer nur einmal läuft. The first instance listens on a port of
''' 127.0.0.1 (one per user name); a later instance finds the port taken, sends its arguments there
''' and ends. The first instance gets them on its UI thread through the callback given to IamFirst.
''' </summary>
Public Class SingletonController

    Public Delegate Sub ReceiveDelegate(ByVal Args() As String)

    Private Shared s_Listener As TcpListener
    Private Shared s_Callback As ReceiveDelegate

    ''' <summary>The port of this user: 40000 to 49999.</summary>
    Private Shared ReadOnly Property Port() As Integer
        Get
            Dim iHash As Integer = 0
            For Each c As Char In Environment.UserName
                iHash = (iHash * 31 + AscW(c)) Mod 10000
            Next
            Return 40000 + iHash
        End Get
    End Property

    ''' <summary>True for the first instance, which then receives the others' arguments in Callback.</summary>
    Public Shared Function IamFirst(ByVal Callback As ReceiveDelegate) As Boolean
        Try
            s_Listener = New TcpListener(IPAddress.Loopback, Port)
            s_Listener.Start()
        Catch ex As SocketException
            s_Listener = Nothing
            Return False
        End Try
        s_Callback = Callback
        Dim oThread As New Thread(AddressOf Listen)
        oThread.IsBackground = True
        oThread.Start()
        Return True
    End Function

    ''' <summary>Hands the arguments to the first instance.</summary>
    Public Shared Sub Send(ByVal Args() As String)
        Try
            Using oClient As New TcpClient
                oClient.Connect(IPAddress.Loopback, Port)
                Dim bData() As Byte = Encoding.UTF8.GetBytes(String.Join(ControlChars.NullChar, Args))
                oClient.GetStream.Write(bData, 0, bData.Length)
            End Using
        Catch ex As SocketException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Public Shared Sub Cleanup()
        If Not s_Listener Is Nothing Then
            s_Listener.Stop()
            s_Listener = Nothing
        End If
    End Sub

    Private Shared Sub Listen()
        Do
            Dim oListener As TcpListener = s_Listener
            If oListener Is Nothing Then Exit Sub
            Dim sText As String
            Try
                Using oClient As TcpClient = oListener.AcceptTcpClient, oReader As New IO.StreamReader(oClient.GetStream, Encoding.UTF8)
                    sText = oReader.ReadToEnd
                End Using
            Catch ex As Exception
                Exit Sub
            End Try
            Dim sArgs() As String = If(sText = "", New String() {}, sText.Split(ControlChars.NullChar))
            ' Without an open main window (during a reload) the command is dropped; one that closes
            ' between the check and the call drops it too, and the program runs on.
            Try
                Dim oForm As Form = MainForm()
                If Not oForm Is Nothing Then oForm.BeginInvoke(s_Callback, New Object() {sArgs})
            Catch ex As InvalidOperationException
            End Try
        Loop
    End Sub

    ''' <summary>The open main window with its handle, Nothing while it is not there. Mono lists a form
    ''' again whenever it is activated, also once it has closed, so a form without handle is skipped.</summary>
    Private Shared Function MainForm() As FormTipTap
        For Each oForm As Form In Application.OpenForms
            If TypeOf oForm Is FormTipTap AndAlso oForm.IsHandleCreated Then Return CType(oForm, FormTipTap)
        Next
        Return Nothing
    End Function

    ''' <summary>Brings the first instance's main window to the front.</summary>
    Public Shared Sub ShowFirstInstance()
        Dim oForm As FormTipTap = MainForm()
        If Not oForm Is Nothing Then oForm.SendToTopOfDesktop()
    End Sub

    ''' <summary>Runs a command in the first instance's main window.</summary>
    Public Shared Sub MainFormDoCommand(ByVal Command As String, ByVal Value As String, ByVal IsFirstRun As Boolean)
        Dim oForm As FormTipTap = MainForm()
        If Not oForm Is Nothing Then oForm.DoCommand(Command, Value, IsFirstRun)
    End Sub

End Class

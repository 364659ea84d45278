' Stand-in for WMI (System.Management: ManagementScope, ObjectQuery, ManagementObjectSearcher,
' ManagementObjectCollection, ManagementObject) as TipTap2's ACTApplication queries Win32_Process.
' Mono has no WMI; the query "select * from Win32_Process where <Prop> = "<value>" [or|and ...]" is
' answered from the running processes (/proc): Name (the program file, for Mono programs the .exe
' they run), ProcessId, CommandLine, and the method GetOwner (user name, machine name).
' The classes are in the global namespace, so the callers' "Imports System.Management" finds these first.
Imports System.Text.RegularExpressions

Public Class ConnectionOptions
End Class

''' <summary>Only this machine's processes are answered: the path is not needed.</summary>
Public Class ManagementScope
    ''' <summary>
    ''' Path and Options are ignored: the searcher always reads this machine's /proc, unlike
    ''' System.Management, which connects to the namespace the path names.
    ''' </summary>
    Public Sub New(ByVal Path As String, ByVal Options As ConnectionOptions)
    End Sub
End Class

Public Class ObjectQuery
    Private ReadOnly m_sQuery As String
    Public Sub New(ByVal Query As String)
        m_sQuery = Query
    End Sub
    Public ReadOnly Property QueryString As String
        Get
            Return m_sQuery
        End Get
    End Property
End Class

Public Class ManagementObject
    Private ReadOnly m_Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly m_sOwner As String

    Friend Sub New(ByVal Pid As Integer, ByVal Name As String, ByVal CommandLine As String, ByVal Owner As String)
        m_Properties("ProcessId") = CUInt(Pid)
        m_Properties("Handle") = Pid.ToString
        m_Properties("Name") = Name
        m_Properties("Caption") = Name
        m_Properties("CommandLine") = CommandLine
        m_sOwner = Owner
    End Sub

    Public Function GetPropertyValue(ByVal PropertyName As String) As Object
        ' An unknown property throws ArgumentException in this stub, where System.Management
        ' throws ManagementException; only ProcessId, Handle, Name, Caption and CommandLine exist.
        If Not m_Properties.ContainsKey(PropertyName) Then Throw New ArgumentException("Not found", PropertyName)
        Return m_Properties(PropertyName)
    End Function

    ''' <summary>GetOwner: args(0) = user name, args(1) = domain (the machine name); 0 = success.</summary>
    Public Function InvokeMethod(ByVal MethodName As String, ByVal Args As Object()) As Object
        ' Any method other than GetOwner throws NotSupportedException here; System.Management
        ' throws ManagementException instead.
        If String.Compare(MethodName, "GetOwner", True) <> 0 Then Throw New NotSupportedException("Method not found: " & MethodName)
        If m_sOwner = "" Then Return CUInt(2)
        Args(0) = m_sOwner
        Args(1) = Environment.MachineName
        Return CUInt(0)
    End Function
End Class

Public Class ManagementObjectCollection
    Implements IEnumerable

    Private ReadOnly m_Items As New List(Of ManagementObject)

    Friend Sub Add(ByVal Item As ManagementObject)
        m_Items.Add(Item)
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return m_Items.Count
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return m_Items.GetEnumerator
    End Function
End Class

Public Class ManagementObjectSearcher
    Private ReadOnly m_Query As ObjectQuery

    Public Sub New(ByVal Scope As ManagementScope, ByVal Query As ObjectQuery)
        m_Query = Query
    End Sub

    Public Function [Get]() As ManagementObjectCollection
        Dim oMatch As Match = Regex.Match(m_Query.QueryString, "^\s*select\s+\*\s+from\s+Win32_Process(\s+where\s+(?<where>.*))?$", RegexOptions.IgnoreCase)
        ' Only this narrow WQL form is accepted; anything else throws NotSupportedException, where
        ' System.Management would raise ManagementException.
        If Not oMatch.Success Then Throw New NotSupportedException("Invalid query: " & m_Query.QueryString)
        Dim sWhere As String = oMatch.Groups("where").Value
        Dim oResult As New ManagementObjectCollection
        For Each sDir As String In Directory.GetDirectories("/proc")
            Dim iPid As Integer
            If Not Integer.TryParse(Path.GetFileName(sDir), iPid) Then Continue For
            Dim oItem As ManagementObject = ReadProcess(sDir, iPid)
            If oItem IsNot Nothing AndAlso Matches(oItem, sWhere) Then oResult.Add(oItem)
        Next
        Return oResult
    End Function

    Private Shared Function ReadProcess(ByVal sDir As String, ByVal iPid As Integer) As ManagementObject
        Dim sArgs() As String
        Try
            sArgs = File.ReadAllText(Path.Combine(sDir, "cmdline")).Split(ChrW(0))
        Catch ex As Exception
            Return Nothing
        End Try
        If sArgs.Length = 0 OrElse sArgs(0) = "" Then Return Nothing
        Dim sName As String = Path.GetFileName(sArgs(0))
        ' A Mono program is named after the .exe it runs.
        If sName.StartsWith("mono") Then
            For i As Integer = 1 To sArgs.Length - 1
                If sArgs(i).EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then
                    sName = Path.GetFileName(sArgs(i).Replace("\"c, "/"c))
                    Exit For
                End If
            Next
        End If
        Return New ManagementObject(iPid, sName, String.Join(" ", sArgs).Trim, OwnerOf(sDir))
    End Function

    Private Shared Function OwnerOf(ByVal sDir As String) As String
        Try
            Dim sUid As String = ""
            For Each sLine As String In File.ReadAllLines(Path.Combine(sDir, "status"))
                If sLine.StartsWith("Uid:") Then sUid = sLine.Substring(4).Trim.Split(ControlChars.Tab, " "c)(0)
            Next
            For Each sLine As String In File.ReadAllLines("/etc/passwd")
                Dim sParts() As String = sLine.Split(":"c)
                If sParts.Length > 2 AndAlso sParts(2) = sUid Then Return sParts(0)
            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>Conditions "Prop = 'value'" (or "value" in double quotes) joined by or/and; and binds first.</summary>
    Private Shared Function Matches(ByVal oItem As ManagementObject, ByVal sWhere As String) As Boolean
        If sWhere.Trim = "" Then Return True
        For Each sOr As String In Regex.Split(sWhere, "\s+or\s+", RegexOptions.IgnoreCase)
            Dim bAll As Boolean = True
            For Each sAnd As String In Regex.Split(sOr, "\s+and\s+", RegexOptions.IgnoreCase)
                Dim oCond As Match = Regex.Match(sAnd, "^\s*(?<p>\w+)\s*=\s*(""(?<v>[^""]*)""|'(?<v>[^']*)'|(?<v>\d+))\s*$")
                If Not oCond.Success Then Throw New NotSupportedException("Invalid query condition: " & sAnd)
                Dim oValue As Object = oItem.GetPropertyValue(oCond.Groups("p").Value)
                If String.Compare(CStr(oValue), oCond.Groups("v").Value, True) <> 0 Then bAll = False
            Next
            If bAll Then Return True
        Next
        Return False
    End Function
End Class

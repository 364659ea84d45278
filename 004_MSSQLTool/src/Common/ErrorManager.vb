Namespace Common
	Public Class ErrorManager


#Region "VARIABLES"
#Region "Private variables"

	Private m_sErrorMessage As String

#End Region
#End Region


#Region "PROPERTs"
	Public ReadOnly Property Message() As String
		Get
			Return m_sErrorMessage
		End Get
	End Property

	Public ReadOnly Property Occurred() As Boolean
		Get
			' Any text added makes this True until Clear resets the message to empty.
			Return (m_sErrorMessage.Length <> 0)
		End Get
	End Property
#End Region


#Region "FUNCTIONALITY"
#Region "Public functions"
	Sub New()
		m_sErrorMessage = String.Empty
	End Sub
	Public Sub Add(ByVal Message As String, ByVal ParamArray Args() As Object)
		AddNewError(Nothing, Nothing, Message, Args)
	End Sub
	Public Sub Add(ByVal CurrentException As Exception, ByVal Message As String, ByVal ParamArray Args() As Object)
		AddNewError(Nothing, CurrentException, Message, Args)
	End Sub
	Public Sub Add(ByVal SubError As ErrorManager, ByVal Message As String, ByVal ParamArray Args() As Object)
		AddNewError(SubError, Nothing, Message, Args)
	End Sub


	Public Sub Add(ByVal SubError As ErrorManager, ByVal CurrentException As Exception, ByVal Message As String, ByVal ParamArray Args() As Object)
		AddNewError(SubError, CurrentException, Message, Args)
	End Sub


	Public Sub Clear()
		m_sErrorMessage = String.Empty
	End Sub
	''' <summary>
	''' Fügt einen Fehler in strukturierter Form in die Klassenvariable ein
	''' </summary>
	''' <param name="SubError">The suberror manager, perhaps an errormanager from called classes or methods</param>
	''' <param name="CurrentException">the current occured exception during this method</param>
	''' <param name="Message">the main message text</param>
	''' <param name="Args">the parameter Collection to fill placeholders in the <paramref name="Message">message</paramref></param>
	Private Sub AddNewError(ByVal SubError As ErrorManager, ByVal CurrentException As Exception, ByVal Message As String, ByVal ParamArray Args() As Object)

		' Frame 0 is AddNewError and frame 1 is the public Add overload, so frame 2 is the method
		' that called Add. Every Add overload must call AddNewError directly, or a different
		' method gets reported.
		Dim objStackFrame As New StackFrame(2)

		' The class name is written only for the first error. Later errors add only their method
		' lines, so the class shown is always that of the first caller.
		If m_sErrorMessage = String.Empty Then
			m_sErrorMessage = "Class: " & objStackFrame.GetMethod.ReflectedType.FullName
		End If

		m_sErrorMessage = m_sErrorMessage & vbNewLine & "Method: " & objStackFrame.GetMethod.Name
		' Message is a format string. Literal braces must be doubled, and a placeholder without a
		' matching argument throws a FormatException.
		m_sErrorMessage = m_sErrorMessage & vbNewLine & String.Format(Message, Args)
		If CurrentException IsNot Nothing Then m_sErrorMessage = m_sErrorMessage & vbNewLine & CurrentException.Message
		If SubError IsNot Nothing Then m_sErrorMessage = m_sErrorMessage & vbNewLine & SubError.Message
	End Sub
#End Region
#End Region

	End Class
End Namespace

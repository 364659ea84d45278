' Base for plugin items that keeps an enabled flag and a simple error record. init must run first:
' it stores the host objects and clears the error fields, and ErrorReset later clears them back to
' the same defaults.
Partial Public MustInherit Class clPluginItem

	Inherits clPlugin

	' Fehler ==============================
	Public bError As Boolean
	Public sError As String
	Public Enum enmErrorType
		Unknown
		InitError
	End Enum
	Public lErrorType As enmErrorType

	Public Sub New()
	End Sub

	Public Overridable Sub init(ByVal ACTApp As Act.UI.ActApplication, ByVal registration As clRegistration, ByVal res As clRes)
		m_ACTApp = ACTApp
		' The framework is read from the application just stored, so ACTApp must not be Nothing.
		m_ACTFramework = m_ACTApp.ActFramework
		m_Registration = registration
		m_Res = res
		bError = False
		sError = ""
		lErrorType = enmErrorType.Unknown
	End Sub

	' Plugin Status =======================
	Protected m_enabled As Boolean
	Public ReadOnly Property enabled() As Boolean
		Get
			Return m_enabled
		End Get
	End Property

	Public Overridable Sub enable()
		m_enabled = True
	End Sub

	Public Overridable Sub disable()
		m_enabled = False
	End Sub

	' ERROR =================================================

	Public Sub ErrorReset()
		bError = False
		sError = ""
		lErrorType = enmErrorType.Unknown
	End Sub

End Class

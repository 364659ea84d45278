' Defines a command contract: Run takes a list of ParameterItem arguments, and Error exposes an
' ErrorManager that reports problems.
Imports MSSQLTool.Common


Namespace Command

	'################################################################################################################################
#Region "INTERFACE (+ELEMENTS)"
	Public Interface ICmd

		'INTERFACE ELEMENTS#############################################################################################################################################################
		#Region "INTERFACE ELEMENTS"
		#End Region



		'INTERFACE FUNCTIONALITY########################################################################################################################################################
		#Region "FUNTIONALITY"

			'	Analyses and runs a command

			Sub Run(ByVal Args As List(Of ParameterItem))

		#End Region

		''' <summary>
		''' Error.Occurred turns true once any message has been added to the ErrorManager and stays
		''' true until Clear is called.
		''' </summary>
		ReadOnly Property [Error]() As ErrorManager

	End Interface

#End Region


End Namespace

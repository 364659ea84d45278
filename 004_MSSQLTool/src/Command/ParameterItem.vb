' Wraps one command-line token given to a command; Manager creates it from the raw string and
' commands read it back through Value.
Namespace Command
    Public Class ParameterItem
        Private m_sValue As String = String.Empty

        Public Sub New()
        End Sub
        Public Sub New(ByVal ParameterValue As String)
            Me.New()
            m_sValue = ParameterValue
        End Sub

        Public Property Value() As String
            Get
                Return m_sValue
            End Get
            Set(ByVal Value As String)
                m_sValue = Value
            End Set
        End Property
    End Class
End Namespace

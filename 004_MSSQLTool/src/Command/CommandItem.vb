' Holds one parsed command-line command, its letter plus the parameter tokens that followed it,
' with ToString rebuilding a readable form for error messages.
Namespace Command
    Public Class CommandItem
        Private m_sLetter As String = String.Empty
        Private m_sName As String = String.Empty
        Private m_sDescription As String = String.Empty
        ''' <summary>
        ''' Created once and exposed read-only, so callers fill it in place, as Manager does with
        ''' AddRange.
        ''' </summary>
        Private m_ParameterList As New List(Of ParameterItem)

        Public Sub New()
        End Sub
        ''' <summary>
        ''' Manager passes empty strings for name and description, so after parsing only the letter
        ''' and parameters are set.
        ''' </summary>
        Public Sub New(ByVal sLetter As String, ByVal sName As String, ByVal sDescription As String)
            Me.New()
            Me.m_sLetter = sLetter
            Me.m_sName = sName
            Me.m_sDescription = sDescription
        End Sub

        Public Property Letter() As String
            Get
                Return m_sLetter
            End Get
            Set(ByVal value As String)
                m_sLetter = value
            End Set
        End Property
        Public Property Name() As String
            Get
                Return m_sName
            End Get
            Set(ByVal value As String)
                m_sName = value
            End Set
        End Property
        Public Property Description() As String
            Get
                Return m_sDescription
            End Get
            Set(ByVal value As String)
                m_sDescription = value
            End Set
        End Property
        Public ReadOnly Property Parameters() As List(Of ParameterItem)
            Get
                Return m_ParameterList
            End Get
        End Property
        ''' <summary>
        ''' Joins the parameter values with single spaces after the letter; for letter d with
        ''' parameters MyDb and C:\x.mdf the result is "d MyDb C:\x.mdf", and with no parameters the
        ''' trailing space is trimmed away to give "d".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim iPos As Integer
            Dim sParameters As String = String.Empty
            For iPos = 0 To Parameters.Count - 1
                If sParameters = String.Empty Then
                    sParameters = m_ParameterList.Item(iPos).Value
                Else
                    sParameters = sParameters & " " & m_ParameterList.Item(iPos).Value
                End If
            Next
            Return String.Format("{0} {1}", Me.m_sLetter, sParameters).Trim
        End Function
    End Class
End Namespace

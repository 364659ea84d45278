''' <summary>
''' Collects error text for subclasses: the first SetError call starts the text with the runtime
''' type's full name, and each message is appended on a new line. ClearError empties it, and
''' HasAnError reports whether any text is stored.
''' </summary>
Public MustInherit Class BaseErrorMessage

    Private m_sErrorMessage As String = ""

    ''' <summary>
    ''' Returns the error messages
    ''' </summary>
    Public ReadOnly Property ErrorMessage() As String
        Get
            Return m_sErrorMessage
        End Get
    End Property

    ''' <summary>
    ''' Returns true if an error has occured
    ''' </summary>
    Public ReadOnly Property HasAnError() As Boolean
        Get
            Return m_sErrorMessage.Length <> 0
        End Get
    End Property


    Protected Sub SetError(ByVal Message As String)
        If m_sErrorMessage = "" Then
            m_sErrorMessage = "Class: " & Me.GetType().FullName
        End If

        m_sErrorMessage = m_sErrorMessage & vbNewLine & Message
    End Sub

    Protected Sub ClearError()
        m_sErrorMessage = ""
    End Sub
End Class

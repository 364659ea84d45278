' Serializable settings for the call popup: its duration (default 3), which call directions raise
' it, and what clicking it does.
#Region "Imports"

Imports Microsoft.Win32

#End Region

Namespace Configuration.Settings

    <Serializable()> _
    Public Class FormPopup

#Region "Fields"

        Public PopupDuration As Integer = 3
        Public PopUpOnIncomingCall As Boolean = True
        Public PopUpOnOutgoingCall As Boolean = False
        Public PopUpClickShowCallHistory As Boolean = True
        Public PopUpClickShowInACT As Boolean = False
        Public PopUpShowInACTAutomatic As Boolean = False
        Public PopUpClickAnswerDropCall As Boolean = False

#End Region

    End Class

End Namespace

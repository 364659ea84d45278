' Serializable holder for the remote connection choice: standard connection on by default,
' user-defined off, and an empty URL.
#Region "Imports"

Imports Microsoft.Win32

#End Region

Namespace Configuration.Settings

    <Serializable()> _
    Public Class ACTRemote

#Region "Fields"

        Public ConnectionStandard As Boolean = True
        Public ConnectionUserDefined As Boolean = False
        Public URL As String = ""

#End Region

    End Class

End Namespace

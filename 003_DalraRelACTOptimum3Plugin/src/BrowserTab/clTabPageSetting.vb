Namespace BrowserTab
    ''' <summary>
    ''' Serializable lets .NET serializers persist instances, and every field here is a plain
    ''' String, Boolean or Integer.
    ''' </summary>
    <Serializable()> _
    Public Class clTabPageSetting
        Enum enmRefreshType As Integer
            refreshUrlAndPage = 0
            refreshOnlyPage = 1
        End Enum

        Public Title As String
        Public URL As String
        Public Refresh As Boolean
        ''' <summary>
        ''' Holds an enmRefreshType value as a plain Integer; the default 0 means refreshUrlAndPage.
        ''' </summary>
        Public refreshType As Integer = 0
        Public UTF8Encoding As Boolean
        Public Enabled As Boolean


        ''' <summary>
        ''' Leaves each field at its default: Nothing for Title and URL, False for the flags, and 0
        ''' for refreshType.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' lRefreshType takes an enmRefreshType value.
        ''' </summary>
        Public Sub New(ByVal sTitle As String, _
                ByVal sURL As String, _
                ByVal bRefresh As Boolean, _
                ByVal lRefreshType As Integer, _
                ByVal bUTF8Encoding As Boolean, _
                ByVal bEnabled As Boolean)

            Title = sTitle
            URL = sURL
            Refresh = bRefresh
            ' The value is stored without a range check, so numbers other than 0 or 1 are kept as
            ' given.
            refreshType = lRefreshType
            UTF8Encoding = bUTF8Encoding
            Enabled = bEnabled
        End Sub


    End Class

End Namespace

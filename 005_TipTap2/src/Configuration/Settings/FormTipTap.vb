' Serializable state of the main window: position and size (800 by 600 at 0,0 by default), window
' state, splitter position, and startup and taskbar options.
#Region "Imports"

Imports Microsoft.Win32
Imports System.Management

#End Region

Namespace Configuration.Settings

    <Serializable()> _
    Public Class FormTipTap

#Region "Fields"

        Public Top As Integer = 0
        Public Left As Integer = 0
        Public Width As Integer = 800
        Public Height As Integer = 600

        ''' <summary>
        ''' With no initializer this starts as FormWindowState.Normal, the enum's zero value.
        ''' </summary>
        Public State As System.Windows.Forms.FormWindowState                    'Assembly System.Windows.Forms
        Public SplitterPosition As Integer = 200                                        'Position des Splitters im MainForm
        Public ShowInTaskbar As Boolean = True
        Public StartMinimized As Boolean = False
        Public PopUpOnIncomingCall As Boolean = True
        Public RemoveOldCalls As Integer = 28

#End Region

    End Class

End Namespace

' Serializable telephony settings, including comma-separated prefix lists for incoming and
' outgoing numbers. Each prefix property setter stores the raw string and splits it at commas into
' a cached array, which the matching read-only property returns. The constructor assigns '0' to
' all four prefix properties so that every array exists before first use.
#Region "Imports"

Imports Microsoft.Win32
Imports System.ComponentModel

#End Region

Namespace Configuration.Settings

    <Serializable()> _
    Public Class TAPI

#Region "Fields"

        Public DeviceName As String = ""
        Public EnableLogging As Boolean = False
        Public IncomingCallRemovePrefix As Boolean = False
        Public OutgoingCallRemovePrefix As Boolean = False
        Public IncomingCallAddPrefix As Boolean = False
        Public OutgoingCallAddPrefix As Boolean = False
        Public UseIdleStateAsDisconnectEvent As Boolean = True
        Private m_bAddZeroToNumberWhileMissing As Boolean = False
        Public UseOwnDialSettings As Boolean = False
        ''' <summary>
        ''' DialPrefix is a plain string and is not split like the prefix properties below.
        ''' </summary>
        Public DialPrefix As String = "0"

        'temp
        Private m_sIncomingCallPrefix As String
        Private m_aIncomingPrefixes() As String
        Private m_sOutgoingCallPrefix As String
        Private m_aOutgoingPrefixes() As String

        'temp 
        Private m_sIncomingCallAddPrefix As String
        Private m_aIncomingAddPrefixes() As String
        Private m_sOutgoingCallAddPrefix As String
        Private m_aOutgoingAddPrefixes() As String

        ''' <summary>
        ''' Shared by all four setters; '0,00' is split into {'0', '00'}.
        ''' </summary>
        Private Const cPrefixSeperator As Char = ","c

#End Region

#Region "Constructor"

        Public Sub New()
            ' Assigning through the properties rather than the fields fills the arrays as well, so
            ' none of the array properties returns Nothing after construction.
            Me.IncomingCallPrefix = "0"
            Me.OutgoingCallPrefix = "0"
            Me.IncomingCallAddPrefixes = "0"
            Me.OutgoingCallAddPrefixes = "0"
        End Sub

#End Region

        Public Property AddZeroToNumberWhileMissing() As Boolean
            Get
                Return m_bAddZeroToNumberWhileMissing
            End Get
            Set(ByVal Value As Boolean)
                m_bAddZeroToNumberWhileMissing = Value
            End Set
        End Property

        Public Property IncomingCallPrefix() As String
            Get
                Return m_sIncomingCallPrefix
            End Get
            Set(ByVal Value As String)
                m_sIncomingCallPrefix = Value
                ' An empty string yields an array with one empty element; assigning Nothing throws
                ' NullReferenceException before the array is replaced.
                Me.m_aIncomingPrefixes = m_sIncomingCallPrefix.Split(cPrefixSeperator)
            End Set
        End Property

        Public Property OutgoingCallPrefix() As String
            Get
                Return m_sOutgoingCallPrefix
            End Get
            Set(ByVal Value As String)
                m_sOutgoingCallPrefix = Value
                Me.m_aOutgoingPrefixes = m_sOutgoingCallPrefix.Split(cPrefixSeperator)
            End Set
        End Property

        Public ReadOnly Property IncomingPrefixes() As String()
            Get
                ' The cached array instance itself is returned, so changing its elements changes
                ' this object's prefixes until IncomingCallPrefix is set again.
                Return Me.m_aIncomingPrefixes
            End Get
        End Property

        Public ReadOnly Property OutgoingPrefixes() As String()
            Get
                Return Me.m_aOutgoingPrefixes
            End Get
        End Property

        'These are the "Add" prefix properties
        Public Property IncomingCallAddPrefixes() As String
            Get
                Return m_sIncomingCallAddPrefix
            End Get
            Set(ByVal Value As String)
                m_sIncomingCallAddPrefix = Value
                ' Split the same way as the removal prefixes: '0' gives the one-element array
                ' {'0'}.
                Me.m_aIncomingAddPrefixes = m_sIncomingCallAddPrefix.Split(cPrefixSeperator)
            End Set
        End Property

        Public Property OutgoingCallAddPrefixes() As String
            Get
                Return m_sOutgoingCallAddPrefix
            End Get
            Set(ByVal Value As String)
                m_sOutgoingCallAddPrefix = Value
                Me.m_aOutgoingAddPrefixes = m_sOutgoingCallAddPrefix.Split(cPrefixSeperator)
            End Set
        End Property


        Public ReadOnly Property IncomingAddPrefixes() As String()
            Get
                Return Me.m_aIncomingAddPrefixes
            End Get
        End Property

        Public ReadOnly Property OutgoingAddPrefixes() As String()
            Get
                Return Me.m_aOutgoingAddPrefixes
            End Get
        End Property

    End Class

End Namespace

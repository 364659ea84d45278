' The call history database (callhistory.mdb) through CallHistoryManager as TipTapApplication joins
' it: created when missing, calls added, changed and removed, read back by a new manager as after a
' restart, old calls purged on Load. Runs on the Access-file stand-in (stubs/Jet).
Imports System.IO
Imports TipTap2
Imports Xunit

Public Class CallHistoryDatabaseTests
    Implements IDisposable

    Private Const cTable As String = "TBL_TipTap2_CallHistory"
    Private ReadOnly m_sFolder As String = Path.Combine(Path.GetTempPath(), "TipTap2Tests_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly m_sFile As String = Path.Combine(m_sFolder, "callhistory.mdb")

    Public Sub New()
        ' As ModuleMain.Main and TipTapApplication.Run set them before the history is opened.
        ModuleMain.g_Res = New GlobalRes("TipTap2.Global")
        ModuleMain.g_dZeroDate = New Date(1900, 1, 1, 0, 0, 0)
        ModuleMain.g_Configuration = New Configuration.TipTapConfiguration
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(m_sFolder) Then Directory.Delete(m_sFolder, True)
    End Sub

    ''' <summary>A new manager on the file, loaded, as at program start.</summary>
    Private Function Start() As CallHistoryManager
        Dim oManager As New CallHistoryManager(m_sFile, cTable)
        Assert.False(oManager.HasAnError, oManager.ErrorMessage)
        oManager.Load()
        Assert.False(oManager.HasAnError, oManager.ErrorMessage)
        Return oManager
    End Function

    Private Shared Function NewCall(ByVal CallID As Guid, ByVal State As CallHistoryItemStates, ByVal Time As Date) As CallHistoryItem
        Dim oCall As New CallHistoryItem
        With oCall
            .CallID = CallID
            .CallNumber = "+49 (30) 1234567"
            .CallCountryCode = "49"
            .CallAreaCode = "30"
            .CallArea = "Berlin"
            .CallDirection = CallHistoryItemDirection.Incoming
            .CallState = State
            .CallStartDate = Time
            .CallEndDate = ModuleMain.g_dZeroDate
            .RecordName = "O'Brien"
        End With
        Return oCall
    End Function

    <Fact>
    Public Sub CallIsStoredChangedAndRemovedAcrossRestarts()
        Dim dNow As Date = Date.Now
        dNow = dNow.AddTicks(-(dNow.Ticks Mod TimeSpan.TicksPerSecond))
        Dim gCallID As Guid = Guid.NewGuid

        ' First start creates folder and database; the empty table shows only the sample call.
        Dim oManager As CallHistoryManager = Start()
        Assert.True(File.Exists(m_sFile))
        Assert.Equal(1, oManager.Count)

        oManager.AddHistoryItem(NewCall(gCallID, CallHistoryItemStates.NewIncoming, dNow))
        Assert.False(oManager.HasAnError, oManager.ErrorMessage)
        oManager.UpdateHistoryItem(NewCall(gCallID, CallHistoryItemStates.Connected, dNow.AddSeconds(5)))
        oManager.UpdateHistoryItem(NewCall(gCallID, CallHistoryItemStates.Disconnected, dNow.AddSeconds(65)))
        Assert.False(oManager.HasAnError, oManager.ErrorMessage)

        ' Restart: the schema check and the compaction pass, the call comes back as stored.
        oManager = Start()
        Assert.Equal(1, oManager.Count)
        Dim oCall As CallHistoryItem = oManager.GetItem(gCallID)
        Assert.Equal(gCallID, oCall.CallID)
        Assert.Equal(CallHistoryItemStates.Call_Received, oCall.CallState)
        Assert.Equal(CallHistoryItemDirection.Incoming, oCall.CallDirection)
        Assert.Equal(dNow.AddSeconds(5), oCall.CallStartDate)
        Assert.Equal(dNow.AddSeconds(65), oCall.CallEndDate)
        Assert.Equal("+49 (30) 1234567", oCall.CallNumber)
        Assert.Equal("Berlin", oCall.CallArea)
        Assert.Equal("O'Brien", oCall.RecordName)

        oManager.RemoveHistoryItem(gCallID)
        Assert.False(oManager.HasAnError, oManager.ErrorMessage)
        oManager = Start()
        Assert.False(oManager.CallExists(gCallID))
        Assert.Equal(1, oManager.Count)
    End Sub

    <Fact>
    Public Sub LoadDeletesCallsOlderThanTheConfiguredDays()
        Dim gOld As Guid = Guid.NewGuid
        Dim gNew As Guid = Guid.NewGuid
        ModuleMain.g_Configuration.FormTipTap.RemoveOldCalls = 7

        Dim oManager As CallHistoryManager = Start()
        oManager.AddHistoryItem(NewCall(gOld, CallHistoryItemStates.Call_Received, Date.Now.AddDays(-8)))
        oManager.AddHistoryItem(NewCall(gNew, CallHistoryItemStates.Call_Received, Date.Now.AddDays(-6)))
        Assert.False(oManager.HasAnError, oManager.ErrorMessage)

        oManager = Start()
        Assert.False(oManager.CallExists(gOld))
        Assert.True(oManager.CallExists(gNew))

        ' Deleted from the file, not only left out of the list.
        ModuleMain.g_Configuration.FormTipTap.RemoveOldCalls = -1
        oManager = Start()
        Assert.False(oManager.CallExists(gOld))
        Assert.Equal(1, oManager.Count)
    End Sub

End Class

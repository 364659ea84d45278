''' <summary>
''' Collects activity types and history types passed in one pair at a time, then fills the activity,
''' history and regarding comboboxes so a user can pick a history type. Callers add every pair with
''' AddActivityHistoryType, then call InitComboboxes with the history ID to preselect, then read the
''' choice through GetSelectedHistoryID. Both lists live in arrays that grow by one slot per new ID,
''' with separate counters for the filled slots. Each history type stores its activity ID, and that
''' link is what filters the history list to the chosen activity.
''' </summary>
Public Class FormCreateACTHistory
    Inherits System.Windows.Forms.Form

    ' Members
    Private m_aActivityTypes() As ActivityType
    Private m_aHistoryTypes() As HistoryType
    ''' <summary>
    ''' Filled slots in m_aActivityTypes; the array always has at least one slot, so loops are
    ''' bounded by this count rather than the array length.
    ''' </summary>
    Private m_lActivityTypeCount As Integer
    Private m_lHistoryTypeCount As Integer

    ' Class init
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_lActivityTypeCount = 0
        m_lHistoryTypeCount = 0
        ' Each array starts with one empty slot; with the counts at zero no loop reads it, and the
        ' first add fills that same slot because ReDim Preserve to index 0 keeps the length at
        ' one.
        ReDim m_aActivityTypes(0)
        ReDim m_aHistoryTypes(0)

    End Sub

    ' Member classes
    Private Class ActivityType
        Public ID As Integer
        Public Name As String
        Public Regardings() As String

        Public Sub New(ByVal sName As String, ByVal lID As Integer, ByVal aRegardings() As String)
            Name = sName
            ID = lID
            Regardings = aRegardings
        End Sub

        ''' <summary>
        ''' The comboboxes display items through ToString, so the user sees Name while the item
        ''' still carries its ID.
        ''' </summary>
        Public Overrides Function ToString() As String
            ToString = Name
        End Function
    End Class
    Private Class HistoryType
        Public ID As Integer
        Public Name As String
        ''' <summary>
        ''' Activity this history type belongs to; used to filter the history combobox.
        ''' </summary>
        Public ActivityID As Integer

        Public Sub New(ByVal sName As String, ByVal lID As Integer, ByVal lActivityID As Integer)
            Name = sName
            ID = lID
            ActivityID = lActivityID
        End Sub

        Public Overrides Function ToString() As String
            ToString = Name
        End Function
    End Class

#Region "Public: AddActivityHistoryType"
    ''' <summary>
    ''' Each ID is stored once: a repeated history or activity ID is skipped, keeping the first name
    ''' and, for activities, the first regardings array. Adding (Call, 1, Inbound, 10) then (Call,
    ''' 1, Outbound, 11) gives two history types and one activity type.
    ''' </summary>
    Public Sub AddActivityHistoryType(ByVal ActivityName As String, _
                                      ByVal ActivityID As Integer, _
                                      ByVal HistoryName As String, _
                                      ByVal HistoryID As Integer, _
                                      ByVal aRegardings() As String)
        Dim i As Integer
        Dim bFound As Boolean

        ' Init
        bFound = False

        ' Add history type
        For i = 0 To m_lHistoryTypeCount - 1
            If m_aHistoryTypes(i).ID = HistoryID Then
                bFound = True
                Exit For
            End If
        Next i
        If Not bFound Then
            m_lHistoryTypeCount = m_lHistoryTypeCount + 1
            ' The count is raised first, so count - 1 is both the new upper bound and the index of
            ' the new slot.
            ReDim Preserve m_aHistoryTypes(m_lHistoryTypeCount - 1)
            m_aHistoryTypes(m_lHistoryTypeCount - 1) = New HistoryType(HistoryName, HistoryID, ActivityID)
        End If

        ' Add activity type
        bFound = False
        For i = 0 To m_lActivityTypeCount - 1
            If m_aActivityTypes(i).ID = ActivityID Then
                bFound = True
                Exit For
            End If
        Next i
        If Not bFound Then
            m_lActivityTypeCount = m_lActivityTypeCount + 1
            ReDim Preserve m_aActivityTypes(m_lActivityTypeCount - 1)
            m_aActivityTypes(UBound(m_aActivityTypes)) = New ActivityType(ActivityName, ActivityID, aRegardings)
        End If

    End Sub
#End Region

#Region "Public: InitComboboxes"
    Public Sub InitComboboxes(ByVal HistoryID As Integer)
        Dim lActivityID As Integer

        ' Get activity type
        lActivityID = GetActivityID(HistoryID)

        ' First reset combobox
        With cbxActivityType
            .Items.Clear()
            .Items.AddRange(m_aActivityTypes)
        End With

        ' An unknown history ID falls back to history type 17; if that is not stored either, the
        ' second lookup also gives -999 and only the activity list is filled.
        If lActivityID = -999 Then
            ' Set default history type
            HistoryID = 17
            lActivityID = GetActivityID(HistoryID)
        End If

        If lActivityID > -999 Then
            ' Selecting the activity fires the change handler, but it does nothing until the form
            ' is visible, so the lists are refilled here. SetHistoryTypes selects the first entry,
            ' which SelectHistoryType then replaces with the requested one.
            SelectActivityType(lActivityID)
            SetRegardings(lActivityID)
            SetHistoryTypes(lActivityID)
            SelectHistoryType(HistoryID)
        End If

    End Sub
#End Region

#Region "Private: GetActivityID"
    Private Function GetActivityID(ByVal HistoryID As Integer) As Integer
        Dim i As Integer

        For i = 0 To m_lHistoryTypeCount - 1
            If m_aHistoryTypes(i).ID = HistoryID Then
                GetActivityID = m_aHistoryTypes(i).ActivityID
                Exit Function
            End If
        Next i

        ' -999 means no history type has this ID; the first match wins.
        GetActivityID = -999
    End Function
#End Region

#Region "Private: SelectActivityType"
    Private Sub SelectActivityType(ByVal ActivityID As Integer)
        Dim i As Integer

        With cbxActivityType
            For i = 0 To .Items.Count - 1
                If CType(.Items(i), ActivityType).ID = ActivityID Then
                    .SelectedIndex = i
                End If
            Next i
        End With
    End Sub
#End Region

#Region "Private: SelectHistoryType"
    Private Sub SelectHistoryType(ByVal HistoryID As Integer)
        Dim i As Integer

        With cbxHistoryType
            For i = 0 To .Items.Count - 1
                If CType(.Items(i), HistoryType).ID = HistoryID Then
                    .SelectedIndex = i
                End If
            Next i
        End With
    End Sub
#End Region

#Region "Private: SetHistoryTypes"
    Private Function GetHistoryTypeCount(ByVal ActivityID As Integer) As Integer
        Dim i As Integer

        GetHistoryTypeCount = 0
        For i = 0 To m_lHistoryTypeCount - 1
            If m_aHistoryTypes(i).ActivityID = ActivityID Then
                GetHistoryTypeCount = GetHistoryTypeCount + 1
            End If
        Next i
    End Function

    Private Sub SetHistoryTypes(ByVal ActivityID As Integer)
        Dim aTypes() As HistoryType
        Dim lCounter As Integer
        Dim i As Integer

        ' A count of zero gives ReDim aTypes(-1), an empty array, so the history combobox ends up
        ' empty with no selection.
        ReDim aTypes(GetHistoryTypeCount(ActivityID) - 1)
        lCounter = 0
        For i = 0 To m_lHistoryTypeCount - 1
            If m_aHistoryTypes(i).ActivityID = ActivityID Then
                aTypes(lCounter) = m_aHistoryTypes(i)
                lCounter = lCounter + 1
            End If
        Next i

        With cbxHistoryType
            .Items.Clear()
            .Items.AddRange(aTypes)
            If .Items.Count > 0 Then
                .SelectedIndex = 0
            End If
        End With
    End Sub
#End Region

#Region "Private: SetRegardings"
    Private Sub SetRegardings(ByVal ActivityID As Integer)
        Dim i As Integer

        ' The regarding list is cleared only when the activity ID is found; an unknown ID leaves
        ' the previous items in place.
        For i = 0 To m_lActivityTypeCount - 1
            If m_aActivityTypes(i).ID = ActivityID Then
                cbxRegarding.Items.Clear()
                If Not (m_aActivityTypes(i).Regardings Is Nothing) Then
                    cbxRegarding.Items.AddRange(m_aActivityTypes(i).Regardings)
                End If
            End If
        Next i
    End Sub
#End Region


    ' Controlevents
    Private Sub cbxActivityType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxActivityType.SelectedIndexChanged
        ' Skipped while the form is hidden, so selections made during InitComboboxes do not refill
        ' the lists twice.
        If Me.Visible Then
            SetHistoryTypes(CType(cbxActivityType.SelectedItem, ActivityType).ID)
            SetRegardings(CType(cbxActivityType.SelectedItem, ActivityType).ID)
        End If
    End Sub

    Public Function GetSelectedHistoryID() As Integer
        If cbxHistoryType.SelectedItem Is Nothing Then
            ' With no history type selected, 1 is returned.
            GetSelectedHistoryID = 1
        Else
            GetSelectedHistoryID = CType(cbxHistoryType.SelectedItem, HistoryType).ID
        End If

    End Function
End Class

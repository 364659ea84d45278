' Stand-in for the ACT! SDK members that DalraRel.ACTRemote.Remote.ACTApp (the plug-in's ACTRemote
' object) uses beyond those of the plug-in: name and server of the open database, recording a history
' of a contact, clicking a named control of the ACT! window.

Namespace Act.Framework
    Partial Public Class ActFramework
        ''' <summary>Name of the open database ("" when none is open).</summary>
        Public ReadOnly Property DatabaseName() As String
            Get
                Return If(IsLoggedOn, m_DatabaseName, "")
            End Get
        End Property

        ''' <summary>SQL Server instance of the open database ("" when none is open).</summary>
        Public ReadOnly Property ServerName() As String
            Get
                Return If(IsLoggedOn, m_ServerName, "")
            End Get
        End Property

        ''' <summary>Records a history entry of the contact for the logged-on user.</summary>
        Public Function CreateHistory(ByVal contactID As Guid, ByVal historyTypeID As Integer, ByVal startTime As DateTime, ByVal endTime As DateTime, ByVal regarding As String, ByVal details As String) As Act.Framework.Histories.History
            If Not IsLoggedOn Then Throw New InvalidOperationException("Es ist keine Datenbank geöffnet.")
            Dim contact As Act.Framework.MutableEntities.MutableEntity = m_Contacts.Store.Find(contactID)
            If contact Is Nothing Then Throw New ArgumentException(String.Format("Der Kontakt mit der ID {0} ist nicht vorhanden.", contactID))
            If Not m_Histories.Types.Any(Function(t) t.ID = historyTypeID) Then Throw New ArgumentException(String.Format("Die Historienart {0} ist nicht vorhanden.", historyTypeID))
            Dim h As New Act.Framework.Histories.History
            h.ID = Guid.NewGuid
            h.ContactID = contactID
            h.HistoryTypeID = historyTypeID
            h.StartTime = startTime
            h.EndTime = endTime
            h.Regarding = If(regarding, "")
            h.Details = If(details, "")
            h.RecordManager = m_CurrentUser.Name
            m_Histories.Items.Add(h)
            OnRecordUpdated(contact)
            Return h
        End Function
    End Class
End Namespace

Namespace Act.UI
    Partial Public Class ActApplication
        ''' <summary>Clicks the control of that name in the window (a visible one first); False when there is none.</summary>
        Public Function ClickControl(ByVal name As String) As Boolean
            Dim found As Control() = Controls.Find(name, True)
            If found.Length = 0 Then Return False
            Dim c As Control = found.FirstOrDefault(Function(x) x.Visible)
            If c Is Nothing Then c = found(0)
            If TypeOf c Is IButtonControl Then
                CType(c, IButtonControl).PerformClick()
            Else
                InvokeOnClick(c, EventArgs.Empty)
            End If
            Return True
        End Function
    End Class
End Namespace

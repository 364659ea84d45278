' Lets the user pick which fields in the list are checked, keeping at least one checked, and folds
' the window to hide or show that list. Load reads the registration state, derives a collapsed and
' an expanded window height from control positions, and starts collapsed. If no field is checked,
' Load opens the list and disables OK. The check handler blocks unchecking the last field, while
' mouse and key handlers refresh a label and tooltip with the checked names. m_Res and
' m_Registration are read during Load, so they are set before the form is shown.
Imports DalraRel.ACTRemote.Remote
Imports Act.UI
Imports Act.UI.FormTools
Imports Act.UI.Core
Imports Act.Shared.Windows
Imports Act.Framework.Classes

Namespace SchnellSuche5

Public Class frmSchnellSuche5
    Public m_Res As clRes
    Public m_Registration As clRegistration

    ''' <summary>
    ''' The two heights are compared exactly in cmdFelderauswahl_Click to decide which way to
    ''' toggle.
    ''' </summary>
    Private m_iWindowHeightMax As Integer
    Private m_iWindowHeightMin As Integer

    Public WithEvents m_ACTApp As ActApplication
    Public Const m_sAnwendung As String = "SchnellSuche5"

    Public Sub frmSchnellSuche_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If m_Registration.RegistrierungsModus = RegistrationMode.Blocked Then Me.Close()
        Catch ex As Exception
            MsgBox("Fehler bei der Initialisierung der Registrierung!" & vbNewLine & vbNewLine & ex.Message)
            Me.Close()
        End Try

        ' Height minus ClientSize.Height is the frame and title overhead. Expanded ends below
        ' gbFelder with a margin equal to picBanner.Top, and collapsed cuts off just above
        ' gbFelder. Example: overhead 30, gbFelder at 100 with height 200, banner top 8 gives 338
        ' and 122.
        m_iWindowHeightMax = Height - ClientSize.Height + gbFelder.Top + gbFelder.Height + picBanner.Top
        m_iWindowHeightMin = Height - ClientSize.Height + gbFelder.Top - picBanner.Top

        Text = "DalraRel SchnellSuche5"
        ' The owner form is taken as the ACT application, so the form has to be shown with that
        ' application as its owner.
        m_ACTApp = Owner

        ' Fenster am Anfang auf kleine Höhe
        Me.Height = m_iWindowHeightMin

        ToolTip.SetToolTip(picBanner, "Info über DalraRel SchnellSuche5")

        'Minimal ein Feld muss selektiert sein
        Dim iSelektierteElemente As Integer
        iSelektierteElemente = 0
        ' The loop stops at the first checked item, so the count ends as 0 or 1 and only tells
        ' whether any field is checked.
        For intIndex As Integer = 0 To lvFelder.Items.Count - 1
            If lvFelder.Items(intIndex).Checked = True Then
                'Feld ist ausgewählt
                iSelektierteElemente = iSelektierteElemente + 1
                If iSelektierteElemente = 1 Then Exit For
            End If
        Next

        If iSelektierteElemente = 0 Then
            'cmd-OK erst aktivieren, wenn mind. ein Feld selektiert
            cmdOK.Enabled = False
            ' Fenster aufmachen
            Me.Height = m_iWindowHeightMax
            'Meldung ausgeben
            MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.MinEinFeld, New String() {}), vbOKOnly + vbExclamation)
        End If

    End Sub

    Private Sub cmdFelderauswahl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFelderauswahl.Click
        ' Any height other than the collapsed one, for example after a manual resize, collapses
        ' the window.
        If Me.Height = m_iWindowHeightMin Then
            Me.Height = m_iWindowHeightMax
            UpdateFieldSelectionToolTip()
        Else
            Me.Height = m_iWindowHeightMin
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the checked state changes, so the label is refreshed after the mouse
    ''' or key action ends.
    ''' </summary>
    Private Sub lvFelder_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvFelder.MouseUp
        UpdateFieldSelectionToolTip()
    End Sub

    Private Sub lvFelder_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvFelder.KeyUp
        UpdateFieldSelectionToolTip()
    End Sub

    Private Sub lvFelder_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvFelder.ItemCheck

        Select Case e.NewValue
            ' During ItemCheck, CheckedItems still holds the old state, so a count below 2 means
            ' this item is the last checked one. Resetting NewValue cancels the uncheck.
            Case CheckState.Unchecked
                ' Feld wird deselektiert
                If lvFelder.CheckedItems.Count < 2 Then
                    'Das letzte verbleibende Feld kann nicht deselektiert werden
                    e.NewValue = CheckState.Checked
                    MsgBox(m_Res.GetTextMsg(clRes.enmResTextMsg.MinEinFeld, New String() {}), vbOKOnly + vbExclamation)
                End If
            Case CheckState.Checked
                ' Feld ist ausgewählt => cmd-OK aktivieren
                cmdOK.Enabled = True
        End Select
    End Sub

    Private Sub UpdateFieldSelectionToolTip()
        Dim _item As Windows.Forms.ListViewItem
        Dim sSelectedFields As String = ""

        For Each _item In lvFelder.CheckedItems
            sSelectedFields = sSelectedFields & _item.Text & ", "
        Next

        ' Each name is followed by ", ", so the last two characters are dropped. "A, B, " becomes
        ' "A, B", and an empty selection stays empty.
        If sSelectedFields.Length > 0 Then sSelectedFields = sSelectedFields.Substring(0, sSelectedFields.Length - 2)

        lblFeldAuswahl.Text = sSelectedFields
        ToolTip.SetToolTip(lblFeldAuswahl, sSelectedFields)
    End Sub

    Private Sub picBanner_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBanner.MouseHover
        ' Image list slots are 0 normal, 1 hover and 2 pressed.
        picBanner.Image = ilBanner.Images(1)
    End Sub

    Private Sub picBanner_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBanner.MouseLeave
        picBanner.Image = ilBanner.Images(0)
    End Sub

    Private Sub picBanner_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picBanner.MouseDown
        ' Banner, Button gedrückt
        picBanner.Image = ilBanner.Images(2)
    End Sub

    ''' <summary>
    ''' Releasing the button returns to the normal image, not the hover one.
    ''' </summary>
    Private Sub picBanner_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picBanner.MouseUp
        picBanner.Image = ilBanner.Images(0)
    End Sub

End Class
End Namespace

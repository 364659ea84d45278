' Runs one long contact-fetching call of clACTPlus behind a status form. Mode and statusParent
' must be set before the form loads. On load the timer starts; its first tick calls the parent
' method chosen by Mode, passing the form, shows any exception in a message box, then closes the
' form. The cancel button only sets bCancel, which the running method can read through the form it
' received.
Imports DalraRel.ACTOptimum3.Plugin.ACTPlus

Namespace ACTPlus

    Public Class frmStatusACTPlus1
        Inherits System.Windows.Forms.Form

        Public Enum enmMode
            getContactsGroup
            getContactsCompany
        End Enum

        Public Mode As enmMode
        Public statusParent As clACTPlus
        Public bCancel As Boolean

        Private Sub frmStatus1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' Reset on each load so that a cancel from an earlier showing does not stop a new run.
            bCancel = False
            Timer1.Enabled = True
        End Sub

        Private Sub cmdAbbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbruch.Click
            bCancel = True
        End Sub

        Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
            ' Disabled before the call so the tick cannot fire again if messages are pumped while
            ' the work runs.
            Timer1.Enabled = False

            Select Case Me.Mode
                Case enmMode.getContactsGroup
                    Try
                        Me.statusParent.getContactsGroup(Me)
                    Catch exErr As Exception
                        MsgBox("Beim Aufruf von getContactsGroup() ist ein Fehler aufgetreten." & vbCrLf & vbCrLf & exErr.Message)
                    End Try
                Case enmMode.getContactsCompany
                    Try
                        Me.statusParent.getContactsCompany(Me)
                    Catch exErr As Exception
                        MsgBox("Beim Aufruf von getContactsCompany() ist ein Fehler aufgetreten." & vbCrLf & vbCrLf & exErr.Message)
                    End Try
            End Select

            Me.Close()
        End Sub
    End Class
End Namespace

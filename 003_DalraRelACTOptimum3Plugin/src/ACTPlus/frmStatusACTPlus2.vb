' Runs clACTPlus.searchNotSelected behind a status form. On load the timer starts; its first tick
' passes the form to the search, reports any exception in a message box and closes the form.
' cmdAbbruch only sets bCancel, which the search can read through the form.
Namespace ACTPlus

    Public Class frmStatusACTPlus2
        Inherits System.Windows.Forms.Form

        Public Enum enmMode
            searchNotSelected
        End Enum

        Public Mode As enmMode
        Public statusParent As clACTPlus
        Public bCancel As Boolean

        Private Sub frmStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            bCancel = False
            Timer1.Enabled = True
        End Sub

        Private Sub cmdAbbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbruch.Click
            bCancel = True
        End Sub

        Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
            ' Turned off first so the search starts exactly once, even if the message loop runs
            ' during it.
            Timer1.Enabled = False

            Select Case Me.Mode
                Case enmMode.searchNotSelected
                    Try
                        statusParent.searchNotSelected(Me)
                    Catch exErr As Exception
                        MsgBox("Beim Aufruf von searchNotSelected() ist ein Fehler aufgetreten." & vbCrLf & vbCrLf & exErr.Message)
                    End Try
            End Select

            Me.Close()
        End Sub

    End Class
End Namespace

' Status dialog that, once shown, runs statusParent.anpassen for the region picked by Mode and
' then closes itself. Load starts Timer1, and the tick does the work, so the call begins only
' after the form has appeared. The form passes itself into anpassen, which gives that code access
' to bCancel.
Imports VB = Microsoft.VisualBasic
Imports System
Imports Act.Common
Imports Act.Shared.Windows.Forms

Namespace AutoNum2
Partial Public Class frmStatusAutoNum2
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Enum enmMode As Integer
        anpassenContact = 0
        anpassenGroup = 1
        anpassenCompany = 2
    End Enum

    Public bAbbrechen As Boolean

    ''' <summary>
    ''' Set Mode and statusParent before showing the form; a Mode outside the three enum values runs
    ''' nothing and the form just closes.
    ''' </summary>
    Public Mode As enmMode
    Public statusParent As clAutoNum2Settings

    ''' <summary>
    ''' Reset on each load and set by the Cancel button.
    ''' </summary>
    Public bCancel As Boolean

    Private Sub frmStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bCancel = False

        'Start...
        Timer1.Enabled = True
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        bCancel = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabled first so anpassen runs only once, even if the call takes longer than the timer
        ' interval.
        Timer1.Enabled = False

        Select Case Mode
            Case enmMode.anpassenContact
                Me.statusParent.anpassen(Plugin.clPlugin.enmRegion.Contact, Me)

            Case enmMode.anpassenGroup
                Me.statusParent.anpassen(Plugin.clPlugin.enmRegion.Group, Me)

            Case enmMode.anpassenCompany
                Me.statusParent.anpassen(Plugin.clPlugin.enmRegion.Company, Me)
        End Select

        Me.Close()
    End Sub

End Class
End Namespace

' Faults found by trying TipTap2 as a user under Mono.
Imports TipTap2

<Collection("TipTap2 program")>
Public Class TryTests

    <Fact>
    Public Sub AltAndADigitDialsThatSpeedDial()
        App.NewConfiguration(True, Sub(c)
                                       c.SpeedDialList.Reset()
                                       c.SpeedDialList(3).Number = "0407777"
                                   End Sub)
        Dim iLog As Integer = App.LineLog.Length
        App.Run(New String() {}, Sub(oForm)
            ' Mono's KeyValue holds the modifier keys too (Alt+3 is not Keys.D3).
            App.Command(oForm, "FormTipTap_KeyUp", oForm, New KeyEventArgs(Keys.Alt Or Keys.D3))
            Assert.True(App.WaitFor(Function() App.LineLog.Substring(iLog).Contains(" 0407777" & vbLf)))
            App.Line("hangup")
            Assert.True(App.WaitFor(Function() App.SelectedCall(oForm).CallState = CallHistoryItemStates.Call_Attempted))
        End Sub)
    End Sub

    <Fact>
    Public Sub DropDownListsHaveRoomForTheirText()
        App.Prepare()
        ' Mono draws no text in a drop-down entry that is not higher than the font.
        For Each oForm As Form In New Form() {New Configuration.FormConfiguration, New FormCreateACTHistory}
            Using oForm
                Dim oControls As New Stack(Of Control)(oForm.Controls.Cast(Of Control))
                Do While oControls.Count > 0
                    Dim oControl As Control = oControls.Pop
                    If TypeOf oControl Is ComboBox Then Assert.True(CType(oControl, ComboBox).ItemHeight > oControl.Font.Height, oControl.Name)
                    For Each oChild As Control In oControl.Controls
                        oControls.Push(oChild)
                    Next
                Loop
            End Using
        Next
    End Sub

End Class

' ポート番号の選択（CommSelect / CommPortInit）
Public Class PortChoiceTests

    <Fact>
    Public Sub ChoosingAnotherPortReopensAndSavesIt()
        Dim Program As ProgramRun = ProgramRun.OnCom1()
        ' A second instrument, so that ./COM2 exists before the program starts; the scenario
        ' expects the port list to hold both ports.
        Program.Instrument(2)
        Program.Run(GetType(PortChoiceTests), NameOf(SecondPortIsChosen)).AssertPassed()
        Assert.Equal(2, Program.Config.PortNumber)
        ' The typed "b" is logged by COM2 alone, which shows that keys go out on the reopened
        ' port.
        Assert.Equal(New String() {"b"}, Program.Received(2))
    End Sub

    Public Shared Sub SecondPortIsChosen(ByVal Op As Attendant)
        Assert.Equal(New String() {"   1", "   2"}, Op.OnUi(Function() Op.Form.PortNumberSelect.Items.Cast(Of String).ToArray()))
        Op.OnUi(Sub() Op.Form.PortNumberSelect.SelectedIndex = 1)
        Assert.True(Op.OnUi(Function() Op.Form.CommPort.PortOpen AndAlso Op.Form.CommPort.CommPort = 2))
        ' The CR ends the line, so the instrument logs it.
        Op.KeyIn("b" & vbCr)
    End Sub

    <Fact>
    Public Sub APortThatCannotOpenIsReportedAndTheMonitorDisabled()
        Dim Program As ProgramRun = ProgramRun.OnCom1()
        Program.Instrument(2)
        Program.Run(GetType(PortChoiceTests), NameOf(VanishedPortFails)).AssertPassed()
        ' The failed switch leaves port 1 saved in config.dat.
        Assert.Equal(1, Program.Config.PortNumber)
    End Sub

    Public Shared Sub VanishedPortFails(ByVal Op As Attendant)
        ' The COM2 entry is removed after start-up so that opening it fails; Post is used because
        ' the error dialog is modal.
        IO.File.Delete("COM2")
        Op.Post(Sub() Op.Form.PortNumberSelect.SelectedIndex = 1)
        Op.WaitUntil(Function() Op.DialogSeen("ポートを使用出来ません。") AndAlso Not Op.Form.TextBox1.Enabled)
        Assert.False(Op.OnUi(Function() Op.Form.CommPort.PortOpen))
    End Sub

End Class

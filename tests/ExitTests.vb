' 終了（End で終わるので、プロセスが残した config.dat を読む）
Public Class ExitTests

    <Fact>
    Public Sub ExitSavesIntervalAndMeasuringTimeAndEnds()
        ' Run is used rather than Passes: a clean exit ends the process before the scenario can
        ' print anything, so exit code 0 with no SCENARIO line is the pass.
        Dim Program As ProgramRun = ProgramRun.OnCom1().Run(GetType(ExitTests), NameOf(ExitClicked))
        Assert.Equal(0, Program.ExitCode)
        Assert.DoesNotContain("SCENARIO", Program.Output)
        ' The indexes chosen in the scenario, read back from the config.dat that the exit left.
        Assert.Equal(9, Program.Config.IntervalTimeNo)
        Assert.Equal(8, Program.Config.RunTimeNo)
    End Sub

    Public Shared Sub ExitClicked(ByVal Op As Attendant)
        Op.OnUi(Sub()
                    Op.Form.TimeIntervalSelect.SelectedIndex = 9
                    Op.Form.TestingTimeSelect.SelectedIndex = 8
                End Sub)
        Op.Post(Sub() Op.Form.EndCommand.PerformClick())
        ' The 20 seconds is the time the program has to end; if it is still running, the throw
        ' reports failure and the exit code becomes 1.
        Threading.Thread.Sleep(20000)
        Throw New Exception("終了しませんでした")
    End Sub

    <Fact>
    Public Sub ExitDuringAutoSendAsksAndNoKeepsItRunning()
        Dim Program As ProgramRun = ProgramRun.OnCom1().Run(GetType(ExitTests), NameOf(ExitAsked))
        Assert.Equal(0, Program.ExitCode)
        Assert.DoesNotContain("SCENARIO", Program.Output)
    End Sub

    Public Shared Sub ExitAsked(ByVal Op As Attendant)
        Op.OnUi(Sub() Op.Form.AutoCommand.PerformClick())
        Op.Yes = False
        Op.Post(Sub() Op.Form.EndCommand.PerformClick())
        Op.WaitAnswered("自動発行処理を停止しますか？")
        Assert.Equal(RunModeList.Auto, CType(RunMode, RunModeList))
        ' After "Yes" the exit goes ahead; Password is left empty, matching the empty OpePassWord
        ' in Defaults.
        Op.Yes = True
        Op.Post(Sub() Op.Form.EndCommand.PerformClick())
        Threading.Thread.Sleep(20000)
        Throw New Exception("終了しませんでした")
    End Sub

End Class

' 自動発行／停止
Public Class AutoSendTests

    ''' <summary>
    ''' What the instrument program logs for one send with the first-run CommPassWord.
    ''' </summary>
    Private Shared ReadOnly Sequence() As String = {"PSW CHANGE_ME", "RUN60", "END"}

    <Fact>
    Public Sub AutoSendRepeatsOnTimer1UntilTheTrialLimitOfThree()
        Dim Program As ProgramRun = ProgramRun.Passes(GetType(AutoSendTests), NameOf(ThreeSendsThenTrialStop))
        ' Exactly three copies: three sends on Timer1, then the trial limit stops it.
        Assert.Equal(Sequence.Concat(Sequence).Concat(Sequence), Program.Received(1))
    End Sub

    Public Shared Sub ThreeSendsThenTrialStop(ByVal Op As Attendant)
        ' Starting auto send opens no dialog, so OnUi is safe to use here.
        Op.OnUi(Sub() Op.Form.AutoCommand.PerformClick())
        Assert.Equal("停止", Op.OnUi(Function() Op.Form.AutoCommand.Text))
        ' At 1.5 s between sends, all three fit inside the 30-second wait that follows.
        Op.HurryTimer1(1500)
        Op.WaitUntil(Function() RunMode = RunModeList.Ready, 30)
        Dim Panel As String = Op.OnUi(Function() Op.Form.AutoProcInfo.Text)
        ' Lines of non-space text with an arrow between them, a blank line, and then the count
        ' "３回" in full-width digits.
        Assert.Matches("^\S+\r\n\S+\r\n↓\r\n\S+\r\n\S+\r\n\r\n３回$", Panel)
        Assert.Contains("★発行処理を終了します。", Op.Monitor())
        Assert.Equal("自動発行", Op.OnUi(Function() Op.Form.AutoCommand.Text))
    End Sub

    <Fact>
    Public Sub CountEndStopsAfterThatManySends()
        Dim Program As ProgramRun = ProgramRun.Passes(GetType(AutoSendTests), NameOf(TwoSendsByCount))
        Assert.Equal(Sequence.Concat(Sequence), Program.Received(1))
    End Sub

    Public Shared Sub TwoSendsByCount(ByVal Op As Attendant)
        Op.OnUi(Sub()
                    ' With EndTimeSelect at index 1 and EndLoopData at 2, the test expects two
                    ' sends logged and the panel to end in "２回".
                    Op.Form.EndTimeSelect.SelectedIndex = 1
                    Op.Form.EndLoopData.Value = 2
                    Op.Form.AutoCommand.PerformClick()
                End Sub)
        Op.HurryTimer1(1500)
        Op.WaitUntil(Function() RunMode = RunModeList.Ready, 30)
        Assert.EndsWith("２回", Op.OnUi(Function() Op.Form.AutoProcInfo.Text))
    End Sub

    <Fact>
    Public Sub PastEndDateIsRefusedAndNothingIsSent()
        Dim Program As ProgramRun = ProgramRun.Passes(GetType(AutoSendTests), NameOf(PastEndRefused))
        Assert.Empty(Program.Received(1))
    End Sub

    Public Shared Sub PastEndRefused(ByVal Op As Attendant)
        Op.OnUi(Sub()
                    ' Index 2 with an end time five minutes in the past must be refused.
                    Op.Form.EndTimeSelect.SelectedIndex = 2
                    Op.Form.EndDateTime.Value = Now.AddMinutes(-5)
                End Sub)
        Op.Post(Sub() Op.Form.AutoCommand.PerformClick())
        Op.WaitAnswered("・終了日時が現在日時より前にあります。")
        ' Refusal gives no event to wait for, so the pause lets a send that was started by mistake
        ' show up before RunMode is checked.
        Threading.Thread.Sleep(1000)
        Assert.Equal(RunModeList.Ready, CType(RunMode, RunModeList))
    End Sub

    <Fact>
    Public Sub TrialCapsIntervalAtFiveMinutesAndMeasuringTimeAtOne()
        ProgramRun.Passes(GetType(AutoSendTests), NameOf(LongSettingsCapped))
    End Sub

    ' 試用モードの案内どおり「５分以下」「１分以下」に制限し、短い方はそのまま
    Public Shared Sub LongSettingsCapped(ByVal Op As Attendant)
        Op.OnUi(Sub()
                    Op.Form.TimeIntervalSelect.SelectedIndex = 0
                    Op.Form.TestingTimeSelect.SelectedIndex = 0
                End Sub)
        ' Index 0 reads back as "５ 分" and "１ 分", the trial caps, while index 9 is short enough to
        ' stay "３０ 秒".
        Assert.Equal("　５ 分", Op.OnUi(Function() Op.Form.TimeIntervalSelect.SelectedItem))
        Assert.Equal("　１ 分", Op.OnUi(Function() Op.Form.TestingTimeSelect.SelectedItem))
        Op.OnUi(Sub() Op.Form.TimeIntervalSelect.SelectedIndex = 9)
        Assert.Equal("３０ 秒", Op.OnUi(Function() Op.Form.TimeIntervalSelect.SelectedItem))
    End Sub

    <Fact>
    Public Sub StopAsksForConfirmationAndTheAdminPassword()
        Dim Config As SettingForm = ProgramRun.Defaults(1)
        ' A non-empty admin password makes stopping ask for it.
        Config.OpePassWord = "kanri"
        Dim Program As ProgramRun = ProgramRun.Passes(GetType(AutoSendTests), NameOf(StopConfirmed), Config)
        ' Timer1 is not hurried, so only the send made on starting is logged before the stop.
        Assert.Equal(Sequence, Program.Received(1))
    End Sub

    Public Shared Sub StopConfirmed(ByVal Op As Attendant)
        Op.OnUi(Sub() Op.Form.AutoCommand.PerformClick())
        ' First a "No", then a wrong password, then the right one; RunMode must stay Auto after
        ' each of the first two.
        Op.Yes = False
        Op.Post(Sub() Op.Form.AutoCommand.PerformClick())
        Op.WaitAnswered("自動発行処理を停止しますか？")
        Assert.Equal(RunModeList.Auto, CType(RunMode, RunModeList))
        Op.Yes = True
        Op.Password = "wrong"
        Op.Post(Sub() Op.Form.AutoCommand.PerformClick())
        Op.WaitAnswered("パスワードが一致しません！")
        Assert.Equal(RunModeList.Auto, CType(RunMode, RunModeList))
        Op.Password = "kanri"
        Op.Post(Sub() Op.Form.AutoCommand.PerformClick())
        Op.WaitUntil(Function() RunMode = RunModeList.Ready)
        Assert.Contains("★発行処理を終了します。", Op.Monitor())
    End Sub

End Class

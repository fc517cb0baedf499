' 単発発行
Public Class SpotSendTests

    <Fact>
    Public Sub ImmediateSpotSendsTheSequenceAfterEachPrompt()
        Dim Program As ProgramRun = ProgramRun.Passes(GetType(SpotSendTests), NameOf(SpotIsSent))
        ' Port 1 received the password line, then RUN60, then END, in that order.
        Assert.Equal(New String() {"PSW CHANGE_ME", "RUN60", "END"}, Program.Received(1))
    End Sub

    Public Shared Sub SpotIsSent(ByVal Op As Attendant)
        Op.OnUi(Sub() Op.Form.SpotCommand.PerformClick())
        ' The spot send is finished once the mode is back to Ready and END shows in the monitor.
        Op.WaitUntil(Function() RunMode = RunModeList.Ready AndAlso Op.Form.TextBox1.Text.Contains("END"))
        ' A header line with two fields is followed by each sent line after a ">" prompt, each
        ' returned line ending in CR, CR, LF.
        Assert.Matches("単発：\S+  \S+\r\n>>PSW CHANGE_ME\r\r\n>\nRUN60\r\r\n>\nEND", Op.Monitor())
    End Sub

    <Fact>
    Public Sub PastStartIsRefusedAndNothingIsSent()
        Dim Program As ProgramRun = ProgramRun.Passes(GetType(SpotSendTests), NameOf(PastStartRefused))
        Assert.Empty(Program.Received(1))
    End Sub

    Public Shared Sub PastStartRefused(ByVal Op As Attendant)
        Op.OnUi(Sub()
                    ' Start time index 1 uses the date and time field, here set five minutes in
                    ' the past.
                    Op.Form.StartTimeSelect.SelectedIndex = 1
                    Op.Form.StartDateTime.Value = Now.AddMinutes(-5)
                End Sub)
        Op.Post(Sub() Op.Form.SpotCommand.PerformClick())
        Op.WaitAnswered("・開始日時が現在日時より前にあります。")
        ' The refusal leaves the mode at Ready, and nothing reaches port 1.
        Assert.Equal(RunModeList.Ready, CType(RunMode, RunModeList))
    End Sub

    <Fact>
    Public Sub MinuteStartWaitsForThatMinuteAndAKeyEndsTheWait()
        Dim Config As SettingForm = ProgramRun.Defaults(1)
        ' The adjustment appears in the waiting header as "-3000ms".
        Config.TimeAdjust = -3000
        Dim Program As ProgramRun = ProgramRun.Passes(GetType(SpotSendTests), NameOf(MinuteWaitEndedByKey), Config)
        Assert.Empty(Program.Received(1))
    End Sub

    Public Shared Sub MinuteWaitEndedByKey(ByVal Op As Attendant)
        ' 今の 10 分区切りの :M0 を選ぶと、次の :M0（次の時間）まで待つ
        Dim Minute As Integer = (Now.Minute \ 10) * 10
        ' Start is cut to the whole minute and stepped a minute at a time: from 14:37 it stops at
        ' 15:30, and from 14:30 it also stops at 15:30, an hour on.
        Dim Start As Date = Now.AddSeconds(-Now.Second)
        Do
            Start = Start.AddMinutes(1)
        Loop Until Start.Minute = Minute
        ' Index 2 is :00, so each ten minutes adds one; for :30 the index is 5.
        Op.OnUi(Sub() Op.Form.StartTimeSelect.SelectedIndex = 2 + Minute \ 10)
        Op.Post(Sub() Op.Form.SpotCommand.PerformClick())
        Op.WaitUntil(Function() Op.Form.TextBox1.Text.Contains("★発行時間待ち"))
        Assert.Contains(Start.ToString("　　　yyyy/MM/dd HH:mm 開始(") & "-3000ms)", Op.Monitor())
        Assert.Equal(RunModeList.Spot, CType(RunMode, RunModeList))
        ' One key ends the wait, and the mode goes back to Ready without sending.
        Op.KeyIn("k")
        Op.WaitUntil(Function() RunMode = RunModeList.Ready)
        Assert.Contains("★発行処理を終了します。", Op.Monitor())
    End Sub

End Class

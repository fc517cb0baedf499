' 監視窓の会話（KeyInProc、OnComm → SendData → MonitorDisplay）
Public Class TerminalTests

    <Fact>
    Public Sub TypedLineGoesToTheInstrumentAndItsReplyIsShown()
        Dim Program As ProgramRun = ProgramRun.Passes(GetType(TerminalTests), NameOf(LineIsTyped))
        ' Port 1 received the typed line without its CR.
        Assert.Equal(New String() {"ver"}, Program.Received(1))
    End Sub

    Public Shared Sub LineIsTyped(ByVal Op As Attendant)
        Op.KeyIn("ver" & vbCr)
        ' 計測器の代わりは受けた文字を返し、行末にプロンプトを返す。エコーが無いので一度だけ見える。
        Assert.Matches("ver\r\r\n>\n$", Op.Monitor())
    End Sub

    <Fact>
    Public Sub CrDelimiterBreaksLinesAndLocalEchoShowsWhatIsSent()
        Dim Config As SettingForm = ProgramRun.Defaults(1)
        Config.DelimiterNo = 0
        ' Delimiter index 0 is CR, and local echo shows each character as it is sent.
        Config.LocalEcho = True
        Dim Program As ProgramRun = ProgramRun.Passes(GetType(TerminalTests), NameOf(EchoedAndBroken), Config)
        Assert.Equal(New String() {"ab"}, Program.Received(1))
    End Sub

    Public Shared Sub EchoedAndBroken(ByVal Op As Attendant)
        Op.KeyIn("ab" & vbCr)
        ' Each character appears twice, once echoed and once returned; the line ends in breaks and
        ' the ">" prompt.
        Assert.EndsWith("aabb" & vbCrLf & vbCrLf & vbCrLf & vbLf & ">", Op.Monitor())
    End Sub

    <Fact>
    Public Sub PastTheLimitTheOldestTextIsDropped()
        ProgramRun.Passes(GetType(TerminalTests), NameOf(OldTextDropped))
    End Sub

    Public Shared Sub OldTextDropped(ByVal Op As Attendant)
        ' 2100 characters are past the monitor's limit, so the next input trims the text.
        Op.OnUi(Sub() Op.Form.TextBox1.Text = New String("x"c, 2100))
        Op.KeyIn("q")
        ' After "q" the text would be 2101 characters; only the last 601, that is 600 x's and q,
        ' remain.
        Assert.Equal(New String("x"c, 600) & "q", Op.Monitor())
    End Sub

End Class

' 起動（MainForm_Load）
Public Class StartTests

    <Fact>
    Public Sub ListsOpensAndSavesTheInstrumentPortWhenTheStoredOneIsGone()
        Dim Program As New ProgramRun
        ' The default settings store port 1, but only port 3 is available.
        Program.Config = ProgramRun.Defaults(1)
        Program.Instrument(3)
        Program.Run(GetType(StartTests), NameOf(InstrumentPortIsChosen)).AssertPassed()
        ' The port that was chosen is written back to the settings.
        Assert.Equal(3, Program.Config.PortNumber)
    End Sub

    Public Shared Sub InstrumentPortIsChosen(ByVal Op As Attendant)
        Assert.True(Op.DialogSeen("以前のポート番号がありません"))
        ' The list holds only port 3, padded to four characters, and it is selected.
        Assert.Equal(New String() {"   3"}, Op.OnUi(Function() Op.Form.PortNumberSelect.Items.Cast(Of String).ToArray()))
        Assert.Equal(0, Op.OnUi(Function() Op.Form.PortNumberSelect.SelectedIndex))
        Assert.True(Op.OnUi(Function() Op.Form.CommPort.PortOpen AndAlso Op.Form.CommPort.CommPort = 3))
        ' The trial mode notice appears in both the monitor and the window title.
        Assert.Contains("現在「試用モード」で実行しています。", Op.OnUi(Function() Op.Form.TextBox1.Text))
        Assert.Contains("（試用モード）", Op.OnUi(Function() Op.Form.Text))
    End Sub

    <Fact>
    Public Sub FirstStartCreatesTheConfigFile()
        Dim Program As New ProgramRun
        ' No settings are given, so the program starts without a settings file.
        Program.Instrument(1)
        Program.Run(GetType(StartTests), NameOf(ConfigIsCreated)).AssertPassed()
        ' The new file holds the default comm password.
        Assert.Equal("CHANGE_ME", Program.Config.CommPassWord)
    End Sub

    Public Shared Sub ConfigIsCreated(ByVal Op As Attendant)
        Assert.True(Op.DialogSeen("環境ファイルを新規作成します。"))
        ' Port 1 exists, so no missing-port notice is shown.
        Assert.False(Op.DialogSeen("以前のポート番号がありません"))
    End Sub

    <Fact>
    Public Sub WithoutAnyPortItReportsAndEnds()
        Dim Program As New ProgramRun
        Program.Config = ProgramRun.Defaults(1)
        ' No port is made available for this run.
        Program.Run()
        Assert.Contains("DIALOG: 使用可能なポートがありません。", Program.Output)
        ' Even with no port the program ends with exit code 0.
        Assert.Equal(0, Program.ExitCode)
    End Sub

    <Fact>
    Public Sub ASecondStartReportsAndLeavesTheSettingsAlone()
        ' The run is given an extra argument, and the program reports that it cannot be started
        ' more than once.
        Dim Program As ProgramRun = ProgramRun.OnCom1(ProgramRun.Defaults(2)).Run(Nothing, "MIROVAN-8200_QUAVONIX")
        Assert.Contains("DIALOG: 複数の起動は出来ません！！", Program.Output)
        Assert.DoesNotContain("Exception", Program.Output)
        ' The missing-port notice never shows, and stored port 2 is left as it was, so the
        ' second-start check happens before any port handling.
        Assert.DoesNotContain("以前のポート番号がありません", Program.Output)
        Assert.Equal(2, Program.Config.PortNumber)
    End Sub

End Class

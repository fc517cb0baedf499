' 環境設定（ConfigForm）
Public Class SettingsTests

    <Fact>
    Public Sub SettingsAreSavedAndThePortReopenedWithThem()
        ' The scenario runs inside the program by name, and the test then reads the settings file
        ' the program saved.
        Dim Program As ProgramRun = ProgramRun.Passes(GetType(SettingsTests), NameOf(SettingsApplied))
        Dim Saved As SettingForm = Program.Config
        ' The expected indexes and font size mirror what SettingsApplied sets on the dialog,
        ' paired field by field in the same order, so a change on one side needs the same change
        ' on the other.
        Assert.Equal({5, 3, 1, 2, 0, 0, 9}, {Saved.SpeedNo, Saved.DataLengthNo, Saved.ParityNo, Saved.StopBitNo, Saved.DelimiterNo, Saved.HandshakingNo, Saved.MonitorFontSize})
        Assert.True(Saved.LocalEcho)
        ' The field was filled with "  NEWPW  ", spaces on both sides, so this shows the saved
        ' value is trimmed.
        Assert.Equal("NEWPW", Saved.CommPassWord)
    End Sub

    Public Shared Sub SettingsApplied(ByVal Op As Attendant)
        Op.Post(Sub() Op.Form.ConfigCommand.PerformClick())
        Dim Config As ConfigForm = Op.Dialog(Of ConfigForm)()
        ' Before any change the dialog shows the default comm password and the 115200 speed entry,
        ' so it opened with the stored settings.
        Assert.Equal("CHANGE_ME", Op.OnUi(Function() Config.MIROVAN_PasswordField.Text))
        Assert.Equal(" 115200", " " & Op.OnUi(Function() CStr(Config.SpeedSelect.SelectedItem)))
        ' Every value and the close click are set in one UI call, so the save sees all the new
        ' values together.
        Op.OnUi(Sub()
                    ' Speed index 5 is expected to reopen the port at 9600 baud, as the stty check
                    ' below shows.
                    Config.SpeedSelect.SelectedIndex = 5
                    Config.DataLengthSelect.SelectedIndex = 3
                    Config.ParitySelect.SelectedIndex = 1
                    Config.StopbitSelect.SelectedIndex = 2
                    Config.DelimiterSelect.SelectedIndex = 0
                    Config.HandshakingSelect.SelectedIndex = 0
                    Config.LocalEchoCheck.Checked = True
                    Config.FontSizeData.Value = 9
                    Config.MIROVAN_PasswordField.Text = "  NEWPW  "
                    Config.CloseCommand.PerformClick()
                End Sub)
        ' Closing is complete only when the dialog is hidden and the monitor has taken font size
        ' 9, so the port is read after the new settings are in effect.
        Op.WaitUntil(Function() Not Config.Visible AndAlso Op.Form.TextBox1.Font.Size = 9)
        ' 開き直したポート（擬似端末）の設定：9600、ストップビット 2、ハンドシェイクなし
        ' （擬似端末はデータ長とパリティを受けず、いつも 8 ビット・パリティなし）
        Dim Stty As Process = Process.Start(New ProcessStartInfo("stty", "-a -F COM1") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' ReadToEnd waits until stty has written all its output.
        Dim Termios As String = Stty.StandardOutput.ReadToEnd()
        Assert.Matches("speed 9600 baud", Termios)
        ' The pattern needs a line start or whitespace before "cstopb", so "-cstopb" (one stop
        ' bit) cannot match.
        Assert.Matches("(^|\s)cstopb\s", Termios)
        ' "-crtscts" means hardware flow control is off, matching handshaking index 0.
        Assert.Matches("(^|\s)-crtscts\s", Termios)
        ' The port is open again after being reconfigured.
        Assert.True(Op.OnUi(Function() Op.Form.CommPort.PortOpen))
    End Sub

    <Fact>
    Public Sub CancelAndAdminPasswordMismatchSaveNothing()
        Dim Program As ProgramRun = ProgramRun.Passes(GetType(SettingsTests), NameOf(NothingSaved))
        ' The default speed index 9 and the empty admin password show that neither the refused
        ' close nor the cancel saved anything, though the speed was set to 5.
        Assert.Equal(9, Program.Config.SpeedNo)
        Assert.True(Program.Config.OpePassWord = "")
    End Sub

    Public Shared Sub NothingSaved(ByVal Op As Attendant)
        Op.Post(Sub() Op.Form.ConfigCommand.PerformClick())
        Dim Config As ConfigForm = Op.Dialog(Of ConfigForm)()
        ' 管理者パスワードが無ければ、最初のキーで確認欄が出る
        Op.OnUi(Sub() Attendant.Fire(Config.OperatorPasswordField, "OnKeyDown", New KeyEventArgs(Keys.A)))
        ' The password and its confirmation differ by one letter, and the speed change must be
        ' discarded with them.
        Op.OnUi(Sub()
                    Config.OperatorPasswordField.Text = "abc"
                    Config.OperatorPasswordField1.Text = "abd"
                    Config.SpeedSelect.SelectedIndex = 5
                End Sub)
        ' The click is posted rather than run and awaited, because it leads to a message box that
        ' WaitAnswered then answers.
        Op.Post(Sub() Config.CloseCommand.PerformClick())
        Op.WaitAnswered("システム管理者用パスワードが一致しません！")
        ' After the mismatch message the dialog stays open.
        Assert.True(Op.OnUi(Function() Config.Visible))
        Op.OnUi(Sub() Config.CancelCommand.PerformClick())
        Op.WaitUntil(Function() Not Config.Visible)
    End Sub

    <Fact>
    Public Sub AdminPasswordGuardsItsFieldAndTheTimeAdjustment()
        Dim Config As SettingForm = ProgramRun.Defaults(1)
        Config.OpePassWord = "kanri"
        Dim Program As ProgramRun = ProgramRun.Passes(GetType(SettingsTests), NameOf(AdminPasswordAsked), Config)
        ' The stored admin password is unchanged, although "nusumi" was pasted into its field.
        Assert.Equal("kanri", Program.Config.OpePassWord)
    End Sub

    Public Shared Sub AdminPasswordAsked(ByVal Op As Attendant)
        Op.Post(Sub() Op.Form.ConfigCommand.PerformClick())
        Dim Config As ConfigForm = Op.Dialog(Of ConfigForm)()
        ' The answer is set before the key press that asks for it; "wrong" makes the check fail.
        Op.Password = "wrong"
        Op.Post(Sub() Attendant.Fire(Config.OperatorPasswordField, "OnKeyDown", New KeyEventArgs(Keys.A)))
        Op.WaitAnswered("パスワードが一致しません！")
        ' After the failed check the confirmation field stays hidden.
        Assert.False(Op.OnUi(Function() Config.OperatorPasswordField1.Visible))
        Assert.True(Op.DialogSeen("パスワードが設定されています。"))
        ' 右クリックのメニューからの貼り付けはキーを通らない。閉じても保存されない。
        Op.OnUi(Sub()
                    Config.OperatorPasswordField.SelectAll()
                    Config.OperatorPasswordField.Paste("nusumi")
                End Sub)
        ' With the right password ready, ticking time adjustment must end with both time
        ' adjustment inputs enabled.
        Op.Password = "kanri"
        Op.Post(Sub() Config.TimeAdjustCheck.Checked = True)
        Op.WaitUntil(Function() Config.TimeAdjustData.Enabled AndAlso Config.IntervalTimeAdjustData.Enabled)
        Op.OnUi(Sub() Config.CloseCommand.PerformClick())
        Op.WaitUntil(Function() Not Config.Visible)
    End Sub

    <Fact>
    Public Sub DuringAutoSendOnlyTheFontSizeChanges()
        Dim Program As ProgramRun = ProgramRun.Passes(GetType(SettingsTests), NameOf(OnlyFontChanged))
        ' The new font size 12 is saved while the speed keeps its default index 9.
        Assert.Equal(12, Program.Config.MonitorFontSize)
        Assert.Equal(9, Program.Config.SpeedNo)
    End Sub

    Public Shared Sub OnlyFontChanged(ByVal Op As Attendant)
        ' Auto send is started first, so the dialog opens while it runs.
        Op.OnUi(Sub() Op.Form.AutoCommand.PerformClick())
        Op.Post(Sub() Op.Form.ConfigCommand.PerformClick())
        Dim Config As ConfigForm = Op.Dialog(Of ConfigForm)()
        ' Speed and the comm password cannot be changed during auto send.
        Assert.False(Op.OnUi(Function() Config.SpeedSelect.Enabled OrElse Config.MIROVAN_PasswordField.Enabled))
        Op.OnUi(Sub()
                    ' Even when set from code, the speed index is not saved while auto send runs.
                    Config.SpeedSelect.SelectedIndex = 5
                    Config.FontSizeData.Value = 12
                    Config.CloseCommand.PerformClick()
                End Sub)
        Op.WaitUntil(Function() Not Config.Visible AndAlso Op.Form.TextBox1.Font.Size = 12)
        ' Auto send keeps running after the dialog closes.
        Assert.Equal(RunModeList.Auto, CType(RunMode, RunModeList))
    End Sub

End Class

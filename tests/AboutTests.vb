' このソフトウェアについて（AboutForm）
Public Class AboutTests

    <Fact>
    Public Sub AboutShowsTitleVersionAndTermsAndFindsTheLicenceNote()
        ' Passes runs AboutShown in a separate program process, using first-run settings and an
        ' instrument on COM1, and then checks that the process printed SCENARIO PASSED.
        ProgramRun.Passes(GetType(AboutTests), NameOf(AboutShown))
    End Sub

    Public Shared Sub AboutShown(ByVal Op As Attendant)
        ' Post, not OnUi, because the click opens AboutForm modally and OnUi would block until it
        ' closed; Dialog then waits until the form is visible.
        Op.Post(Sub() Op.Form.AboutCommand.PerformClick())
        Dim About As AboutForm = Op.Dialog(Of AboutForm)()
        Assert.Equal("強制記録コマンド発行ツール（試用モード）", Op.OnUi(Function() About.Label2.Text))
        Assert.Equal("ＡＪＥ－８２００　Ver. 1.0.0.0", Op.OnUi(Function() About.Label3.Text))
        Assert.StartsWith("著作：サンプル工房（山田太郎）", Op.OnUi(Function() About.Label1.Text))
        Assert.True(Op.OnUi(Function() About.Button2.Visible AndAlso About.TextBox1.Visible))
        Assert.True(IO.File.Exists(IO.Path.Combine(Application.StartupPath, "使用許諾.rtf")))
        Op.OnUi(Sub() About.NoteDispCommand.PerformClick())
        ' Nothing signals that no error appeared, so the pause gives a wrong dialog time to be
        ' recorded before the negative check.
        Threading.Thread.Sleep(1000)
        Assert.False(Op.DialogSeen("表示するファイル見当たりません。"))
        Op.OnUi(Sub() About.Button1.PerformClick())
        Op.WaitUntil(Function() About.IsDisposed)
    End Sub

    <Fact>
    Public Sub MissingNoteAndAWrongUnlockCodeAreReported()
        Dim Program As ProgramRun = ProgramRun.Passes(GetType(AboutTests), NameOf(ErrorsReported))
        ' Defaults leaves ProjectID at 0, so reading 0 back from config.dat shows that the
        ' rejected unlock code was not stored.
        Assert.Equal(0, Program.Config.ProjectID)
    End Sub

    Public Shared Sub ErrorsReported(ByVal Op As Attendant)
        ' The note file is removed before the click so that looking it up fails.
        IO.File.Delete(IO.Path.Combine(Application.StartupPath, "使用許諾.rtf"))
        Op.Post(Sub() Op.Form.AboutCommand.PerformClick())
        Dim About As AboutForm = Op.Dialog(Of AboutForm)()
        Op.Post(Sub() About.NoteDispCommand.PerformClick())
        Op.WaitAnswered("表示するファイル見当たりません。")
        ' 解除コード欄は数字だけを受ける
        Dim Letter As New KeyPressEventArgs("a"c)
        Dim Digit As New KeyPressEventArgs("5"c)
        Op.OnUi(Sub()
                    Attendant.Fire(About.TextBox1, "OnKeyPress", Letter)
                    Attendant.Fire(About.TextBox1, "OnKeyPress", Digit)
                    About.TextBox1.Text = "1234567"
                End Sub)
        ' Handled set on the letter and not on the digit shows the filter; setting Text directly
        ' afterwards skips that filter.
        Assert.True(Letter.Handled)
        Assert.False(Digit.Handled)
        ' Post is used because the rejection comes as a modal dialog.
        Op.Post(Sub() About.Button2.PerformClick())
        Op.WaitAnswered("解除コードが不正です！")
        Op.OnUi(Sub() About.Button1.PerformClick())
        Op.WaitUntil(Function() About.IsDisposed)
    End Sub

End Class

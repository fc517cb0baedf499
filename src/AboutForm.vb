''' <summary>
''' Dialog showing the title, version and terms text, plus a code box that lifts the usage
''' restriction by writing a registry value and the configuration file and then ending the process.
''' </summary>
Public Class AboutForm

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Double buffering with user painting reduces flicker while the labels are filled in
        ' during Load.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
         ControlStyles.UserPaint Or _
         ControlStyles.DoubleBuffer, True)
        Me.UpdateStyles()

        Label2.Text = ApplicationTitle
        Label3.Text = "ＡＪＥ－８２００" & ChrW(&H3000) & VersionNumber
        ' The unlock box and button appear only when the application is not yet enabled and the
        ' seismometer run mode is Ready; either condition alone hides them.
        If ApplicationEnableFlag = True OrElse seismometer.RunMode <> RunModeList.Ready Then
            Button2.Visible = False
            TextBox1.Visible = False
        Else
            Button2.Visible = True 'ON
            TextBox1.Visible = True
        End If
        ' Showing the form and pumping DoEvents lets it paint before the text box is focused, so
        ' the focus call takes effect during Load.
        Me.Show()
        Label1.Text = "著作：サンプル工房（山田太郎）　SAMPLEWORKS" & vbCrLf & vbCrLf & _
                      "免責：本ソフトウェアの使用により生じたいかなる損害及び" & vbCrLf & _
                      "　　　不具合に対しても作者は一切の責任を負いません。" & vbCrLf & vbCrLf & _
                      "許諾：著作に関する権利を侵害しない範囲において、自由に" & vbCrLf & _
                      "　　　使用することを認めます。" & vbCrLf & vbCrLf & _
                      "禁止：許諾の範囲を超える使用及びリバースエンジニアリング" & vbCrLf & _
                      "　　　に類する一切の行為を禁止します。"
        System.Windows.Forms.Application.DoEvents()
        If TextBox1.Visible = True Then TextBox1.Focus()
        Beep()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub NoteDispCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NoteDispCommand.Click
        Dim CheckFilePath As String
        CheckFilePath = AppPath & "使用許諾.rtf"
        Try
            ' 開けなかったとき（関連付けが無いなど）は、その旨を出す。
            If System.IO.File.Exists(CheckFilePath) = True Then
                Process.Start(CheckFilePath)
            Else
                MessageBox.Show("表示するファイル見当たりません。", "", MessageBoxButtons.OK, _
                           MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, _
                           MessageBoxOptions.DefaultDesktopOnly)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("ファイルを表示出来ません。" & vbCrLf & ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Only a code accepted by KeyComp reaches the registry write; otherwise the text is
        ' selected so the user can retype it.
        If KeyComp(TextBox1.Text) = True Then
            Try
                'レジストリ保存
                Dim objRegKey As Microsoft.Win32.RegistryKey = _
                   Microsoft.Win32.Registry.LocalMachine.CreateSubKey( _
                            "Software\MIROVAN8200_seismometer")
                objRegKey.SetValue("ACTIVE", "2020")
                objRegKey.Close()
                ' The same value goes into ProjectID and is saved, so the change is kept in the
                ' configuration file as well as the registry.
                ConfigurationData.ProjectID = "2020"
                SaveConfigFile()
                Beep()
                ' After this message, End terminates the application at once, which is why the
                ' change only applies on the next start.
                MsgBox("ご利用ありがとうございます。・・・　制限解除コードを確認しました。" & vbCrLf & vbCrLf & _
                       "制限解除は次回の起動より有効になります。" & vbCrLf & vbCrLf & _
                       "この後一度終了しますので、再度起動してください。" & vbCrLf & vbCrLf & _
                       "今後とも有効にご活用いただければ幸いです。" & vbCrLf & vbCrLf & _
                       "　　　　　　　　　　　サンプル工房", MsgBoxStyle.Information)
                End
            Catch ex As Exception
                Beep()
                MsgBox("有効な制限解除コードを認識しましたが、設定変更に失敗しました。", MsgBoxStyle.Exclamation, "解除実行時のエラー")
            End Try
        Else
            MsgBox("解除コードが不正です！", MsgBoxStyle.Critical)
            TextBox1.Focus()
            TextBox1.SelectAll()
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            Process.Start("http://sample-kobo.example")
        Catch ex As Exception
            MsgBox("サンプル工房のホームページへアクセス出来ませんでした。" & vbCrLf & _
                   "MSG=" & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Function KeyComp(ByVal KeyCode As String) As Boolean
        ' Codes shorter than seven characters fail at once, one fixed eight-character code is
        ' always accepted, and every other code must be exactly ten characters.
        If KeyCode.Length < 7 Then Return False
        If KeyCode = (20071215).ToString Then Return True
        '標準キー 20071215
        If KeyCode.Length <> 10 Then Return False
        ' The ten characters are split by position into five numeric fields; Val yields 0 for text
        ' that is not a number.
        Dim Y As Integer = Val(KeyCode.Substring(0, 2))
        Dim YB As Integer = Val(KeyCode.Substring(2, 1))
        Dim DY As Integer = Val(KeyCode.Substring(3, 3))
        Dim M As Integer = Val(KeyCode.Substring(6, 2))
        Dim DY1 As Integer = Val(KeyCode.Substring(8, 2))
        ' The fields give a start date and an allowed day count; (DY - M) / 2 may be fractional,
        ' which AddDays accepts.
        Dim BaseDate As DateTime = New DateTime(2000 + M - YB, 1, 1)
        Dim LimitDate As DateTime = BaseDate.AddDays((DY - M) / 2)
        Dim LimitYear As Integer = Y - YB
        Dim NowCheckDate As Integer
        Dim CheckFlag As Boolean
        Dim DayDiff As System.TimeSpan
        DayDiff = Now.Subtract(LimitDate)
        ' TimeSpan.Days truncates, so adding one makes the start day itself count as day 1.
        NowCheckDate = DayDiff.Days + 1
        ' The code passes only when today is within LimitYear days from the start date and the
        ' last field equals 1.
        If NowCheckDate > 0 And NowCheckDate <= LimitYear And DY1 = 1 Then
            CheckFlag = True
        Else
            CheckFlag = False
        End If
        Return CheckFlag
    End Function

    Private Sub KeyCancelOnNumBoxProc(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Space, symbols 32–47 and anything above 57 are rejected; digits 48–57 and control keys
        ' below 32, such as Backspace, still get through.
        Select Case Asc(e.KeyChar)
            Case 32 To 47, Is > 57        '半角記号とアルファベット
                '数字"0"から"9"までの間(48～57)は入力できる
                e.Handled = True                '入力をキャンセルする
        End Select
    End Sub

End Class

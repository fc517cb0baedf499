' Edits the program-wide settings held in ConfigurationData and writes them back through
' SaveConfigFile. These cover time adjustments, serial line parameters, monitor font size and two
' passwords. Load fills the controls from ConfigurationData; when RunMode is not Ready it locks
' everything but the font size, so closing then saves only a changed font size. When a password is
' stored, PasswordCheck gates changes to the operator password and to the time adjustments. The
' three OperatorPasswordField handlers share PasswordEditActive to decide whether keystrokes reach
' that field, and Cancel sets FormStatusVar to -1 and discards the edits.
Option Strict On
Option Explicit On
Public Class ConfigForm

	Public Sub New()
		MyBase.New()
		
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

		'InitializeComponent() 呼び出しの後で初期化を追加します。
	End Sub

    ''' <summary>
    ''' True while the operator password field accepts keystrokes. It is set on the first key down
    ''' after PasswordCheck passes or once the confirm field is showing, and cleared whenever the
    ''' field loses focus.
    ''' </summary>
    Private PasswordEditActive As Boolean

    ''' <summary>
    ''' Resets the shared state, disables controls outside Ready mode, then loads the lists and
    ''' values. FontSizeData is never disabled here, so the font size stays editable in every mode.
    ''' </summary>
    Private Sub ConfigForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        PasswordEditActive = False
        FormStatusVar = 0   'フォームの処理状態控え

        '-- ラベルの初期値設定とフォーム表示 --
        TimeAdjustLabel.Text = "発行開始や終了の時間に加算されます。" & vbNewLine & "±10000（±10秒）まで可。"
        IntervalTimeAdjustLabel.Text = "自動発行間隔の設定値に加算されます。" & vbNewLine & "-500 ～ 0 まで可。"
        DateTimeSetLabel.Text = "※厳密な時間設定ではありません。" & vbNewLine & "　システム時計の設定は慎重に行って下さい。"
        Me.Show()
        If RunMode <> RunModeList.Ready Then  ' 稼動モードが取得モード以外
            TimeAdjustData.Enabled = False              '現在時刻の時間調整指定窓を無効にする
            IntervalTimeAdjustData.Enabled = False      '自動発行間隔の時間調整指定窓を無効にする
            SpeedSelect.Enabled = False                 '通信速度設定ボタンを無効
            DataLengthSelect.Enabled = False            'データービット数設定ボタンを無効
            ParitySelect.Enabled = False                'パリティ設定ボタンを無効
            DelimiterSelect.Enabled = False             'デリミッター設定ボタンを無効
            StopbitSelect.Enabled = False               'ストップビット設定ボタンを無効
            LocalEchoCheck.Enabled = False              'ローカルエコー設定ボタンを無効
            MIROVAN_PasswordField.Enabled = False              '計測器操作のパスワード設定欄を無効にする
            OperatorPasswordField.Enabled = False          'システム管理者用パスワード設定欄を無効にする
            OperatorPasswordField1.Enabled = False          'システム管理者用パスワード確認欄を無効にする
            CancelCommand.Enabled = False
            HandshakingSelect.Enabled = False
            CloseCommand.Text = "閉じる"
            TimeAdjustCheck.Enabled = False         '時間調整指定窓のチェックボックスを無効にする
            CheckBox1.Enabled = False               'システム時間設定窓を無効にする
        End If

        '-- 通信速度設定窓にリストをセット --
        SpeedSelect.Items.AddRange(SpeedData)
        '-- データービット数設定窓にリストをセット --
        DataLengthSelect.Items.AddRange(LengthData)
        '-- パリティ設定窓にリストをセット --
        ParitySelect.Items.AddRange(ParityData)
        '-- デリミッター設定窓にリストをセット --
        DelimiterSelect.Items.AddRange(DelimiterData)
        '-- ストップビット設定窓にリストをセット --
        StopbitSelect.Items.AddRange(StopBitData)
        '-- ハンドシェイク設定窓にリストをセット --
        HandshakingSelect.Items.AddRange(HandshakingData)

        '-- 各データをデータ入力欄に反映 --
        TimeAdjustData.Value = ConfigurationData.TimeAdjust
        IntervalTimeAdjustData.Value = ConfigurationData.IntervalTimeAdjust
        ' The lists must be added before these indexes are set, since an index beyond the item
        ' count makes SelectedIndex throw.
        SpeedSelect.SelectedIndex = ConfigurationData.SpeedNo
        DataLengthSelect.SelectedIndex = ConfigurationData.DataLengthNo
        ParitySelect.SelectedIndex = ConfigurationData.ParityNo
        DelimiterSelect.SelectedIndex = ConfigurationData.DelimiterNo
        StopbitSelect.SelectedIndex = ConfigurationData.StopBitNo
        HandshakingSelect.SelectedIndex = ConfigurationData.HandshakingNo
        LocalEchoCheck.Checked = ConfigurationData.LocalEcho
        FontSizeData.Value = ConfigurationData.MonitorFontSize
        MIROVAN_PasswordField.Text = ConfigurationData.CommPassWord
        OperatorPasswordField.Text = ConfigurationData.OpePassWord

    End Sub

    ''' <summary>
    ''' Outside Ready mode only the font size is compared and saved. In Ready mode a visible confirm
    ''' field must match before any value is copied back; otherwise the form stays open with the
    ''' edits intact.
    ''' </summary>
    Private Sub CloseCommand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseCommand.Click

        If RunMode <> RunModeList.Ready Then  ' 稼動モードが取得モード以外
            '-- モニタ表示中なら文字サイズを更新する --
            If ConfigurationData.MonitorFontSize <> FontSizeData.Value Then
                ConfigurationData.MonitorFontSize = CInt(FontSizeData.Value)
                SaveConfigFile()
            End If
            Close()
            Exit Sub
        End If

        With OperatorPasswordField1
            '-- パスワード入力の確認をする --
            If (.Visible) Then
                If OperatorPasswordField.Text <> OperatorPasswordField1.Text Then
                    Beep()
                    MessageBox.Show("システム管理者用パスワードが一致しません！", "パスワード不一致の通知", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If
        End With

        '-- 各データをファイルに上書き --
        ConfigurationData.TimeAdjust = CInt(TimeAdjustData.Value)                           '現在時刻の時間調整指定をメモリー上へ
        ConfigurationData.IntervalTimeAdjust = CInt(IntervalTimeAdjustData.Value)           '自動発行間隔の時間調整指定をメモリー上へ
        ConfigurationData.SpeedNo = SpeedSelect.SelectedIndex                                   '通信速度の設定番号をメモリー上へ
        ConfigurationData.DataLengthNo = DataLengthSelect.SelectedIndex                     'データービット数の設定番号をメモリー上へ
        ConfigurationData.StopBitNo = StopbitSelect.SelectedIndex                           'ストップビットの設定番号をメモリー上へ
        ConfigurationData.ParityNo = ParitySelect.SelectedIndex                             'パリティの設定番号をメモリー上へ
        ConfigurationData.DelimiterNo = DelimiterSelect.SelectedIndex                         'デリミッターの設定番号をメモリー上へ
        ConfigurationData.HandshakingNo = HandshakingSelect.SelectedIndex                   'ハンドシェイクの設定番号をメモリー上へ
        ConfigurationData.LocalEcho = LocalEchoCheck.Checked                                        'ローカルエコーの設定値をメモリー上へ
        ConfigurationData.MonitorFontSize = CInt(FontSizeData.Value)                              'モニターのフォントサイズをメモリー上へ
        ' Trimmed so leading or trailing blanks are not stored. The operator password is stored as
        ' entered, but typed spaces are already refused on key press.
        ConfigurationData.CommPassWord = MIROVAN_PasswordField.Text.Trim                           '計測器操作のパスワードをメモリー上へ
        ' 確認欄が出ている（入力が認められた）ときだけ。貼り付けなどキーを通らない変更は保存しない。
        If OperatorPasswordField1.Visible Then ConfigurationData.OpePassWord = OperatorPasswordField.Text 'システム管理者用パスワードをメモリー上へ

        SaveConfigFile()    '各データをファイルに上書き

        Close() ' このフォームに割り当てられているオブジェクトの処分

    End Sub

    Private Sub CancelCommand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelCommand.Click
        ' -1 tells a cancel apart from the 0 set on Load; ConfigurationData is left untouched.
        FormStatusVar = -1   '設定キャンセル
        Close() ' このフォームに割り当てられているオブジェクトの処分
    End Sub

    ''' <summary>
    ''' TimeOfDay and Today set the system clock from the picker, with 10 ms added to the time.
    ''' Unchecking CheckBox1 afterwards fires its handler, which hides this button and disables the
    ''' picker again.
    ''' </summary>
    Private Sub DateTimeSetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimeSetButton.Click

        '微妙な時間のずれ調整
        TimeOfDay = DateTimePicker1.Value.AddMilliseconds(10)     ' 時刻の設定
        '-- 表示の日時で日付を設定 -------
        Today = DateTimePicker1.Value
        CheckBox1.Checked = False
    End Sub

    ''' <summary>
    ''' Only while the box is checked can the user pick and apply a new system date and time.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

        If CheckBox1.Checked Then
            DateTimeSetButton.Visible = True
            DateTimePicker1.Enabled = True
        Else
            DateTimeSetButton.Visible = False
            DateTimePicker1.Enabled = False
        End If

    End Sub

    Private Sub TimeAdjustCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimeAdjustCheck.CheckedChanged

        ' AndAlso skips the password prompt when the box is being unchecked. If the check fails,
        ' setting Checked to False re-enters this handler once. That pass sees False, skips
        ' PasswordCheck and leaves the box and both inputs disabled, so there is no loop.
        Dim Isp As Boolean = TimeAdjustCheck.Checked AndAlso PasswordCheck()

        TimeAdjustCheck.Checked = Isp
        TimeAdjustData.Enabled = Isp
        IntervalTimeAdjustData.Enabled = Isp

    End Sub

    ''' <summary>
    ''' Runs on key down so the field can be cleared before the first character lands. For example,
    ''' with a stored password the first key prompts PasswordCheck; on success both fields are
    ''' emptied, the confirm field appears, and the key itself is then typed into the empty field.
    ''' After focus leaves and returns, the visible confirm field skips the prompt, but the next key
    ''' clears both fields again.
    ''' </summary>
    Private Sub PasswordFieldKeyDownProc(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles OperatorPasswordField.KeyDown
        'パスワード入力欄でのキーダウン処理
        ' パスワード再入力設定状態でないとき
        If Not PasswordEditActive Then
            '管理者の再入力を既に求めている
            If OperatorPasswordField1.Visible Then
                ' パスワード変更状態
                PasswordEditActive = True
            Else
                PasswordEditActive = PasswordCheck()
            End If
            If PasswordEditActive Then      ' パスワード入力モードでは
                OperatorPasswordField.Text = ""        ' パスワード欄クリア
                OperatorPasswordField1.Text = ""        ' パスワード欄クリア
                OperatorPasswordField1.Show() ' 再入力欄表示 
                OperatorPasswordLabel1.Show()
            Else
                ' With PasswordEditActive still False, PasswordFieldKeyInProc also rejects the
                ' character, so the stored password cannot be overtyped.
                e.Handled = True                 '上記以外のキーダウンは無効
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refuses every character while the field is not in edit mode, and refuses the space character
    ''' at all times.
    ''' </summary>
    Private Sub PasswordFieldKeyInProc(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles OperatorPasswordField.KeyPress
        'パスワード入力欄でのキー入力処理
        If Not PasswordEditActive OrElse e.KeyChar.ToString = " " Then
            e.Handled = True         '入力モード以外や空白のキー入力は無効
        End If
    End Sub

    ''' <summary>
    ''' Makes the next key down after refocusing go through PasswordFieldKeyDownProc again, which
    ''' clears both fields.
    ''' </summary>
    Private Sub PasswordFieldLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles OperatorPasswordField.LostFocus
        '管理者パスワード入力欄のフォーカスが外れたときの処理
        PasswordEditActive = False
    End Sub

    ''' <summary>
    ''' Returns True without prompting when no operator password is stored. Otherwise the result of
    ''' DispMessage, which is given the stored password, decides.
    ''' </summary>
    Private Function PasswordCheck() As Boolean
        'パスワードの照合と確認　合ってない旨のメッセージ
        Dim Rp As Boolean = True
        If ConfigurationData.OpePassWord <> "" Then
            Rp = DispMessage("　　パスワードが設定されています。", "パスワード確認", 1, ConfigurationData.OpePassWord)
        End If
        Return Rp
    End Function

End Class

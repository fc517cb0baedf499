Partial Class ConfigForm
	Inherits System.Windows.Forms.Form

	'フォームが dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents StopbitSelect As System.Windows.Forms.ComboBox
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents DelimiterSelect As System.Windows.Forms.ComboBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents ParitySelect As System.Windows.Forms.ComboBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents DataLengthSelect As System.Windows.Forms.ComboBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents SpeedSelect As System.Windows.Forms.ComboBox
	Friend WithEvents LocalEchoCheck As System.Windows.Forms.CheckBox
	Friend WithEvents CloseCommand As System.Windows.Forms.Button
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents MIROVAN_PasswordField As System.Windows.Forms.TextBox
	Friend WithEvents OperatorPasswordField As System.Windows.Forms.TextBox
	Friend WithEvents OperatorPasswordField1 As System.Windows.Forms.TextBox
	Friend WithEvents CancelCommand As System.Windows.Forms.Button
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents HandshakingSelect As System.Windows.Forms.ComboBox
	Friend WithEvents OperatorPasswordLabel1 As System.Windows.Forms.Label
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents TimeAdjustLabel As System.Windows.Forms.Label
	Friend WithEvents TimeAdjustData As System.Windows.Forms.NumericUpDown
	Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
	Friend WithEvents DateTimeSetButton As System.Windows.Forms.Button
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
	Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
	Friend WithEvents DateTimeSetLabel As System.Windows.Forms.Label
	Friend WithEvents IntervalTimeAdjustData As System.Windows.Forms.NumericUpDown
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents IntervalTimeAdjustLabel As System.Windows.Forms.Label
	Friend WithEvents TimeAdjustCheck As System.Windows.Forms.CheckBox
	Friend WithEvents FontSizeData As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
	'この手順は、Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.HandshakingSelect = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.StopbitSelect = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DelimiterSelect = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ParitySelect = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DataLengthSelect = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SpeedSelect = New System.Windows.Forms.ComboBox()
        Me.LocalEchoCheck = New System.Windows.Forms.CheckBox()
        Me.CloseCommand = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.OperatorPasswordLabel1 = New System.Windows.Forms.Label()
        Me.OperatorPasswordField1 = New System.Windows.Forms.TextBox()
        Me.OperatorPasswordField = New System.Windows.Forms.TextBox()
        Me.MIROVAN_PasswordField = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CancelCommand = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.IntervalTimeAdjustLabel = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.IntervalTimeAdjustData = New System.Windows.Forms.NumericUpDown()
        Me.TimeAdjustLabel = New System.Windows.Forms.Label()
        Me.TimeAdjustData = New System.Windows.Forms.NumericUpDown()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimeSetButton = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.DateTimeSetLabel = New System.Windows.Forms.Label()
        Me.TimeAdjustCheck = New System.Windows.Forms.CheckBox()
        Me.FontSizeData = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.IntervalTimeAdjustData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeAdjustData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.FontSizeData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.FontSizeData)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.HandshakingSelect)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.StopbitSelect)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.DelimiterSelect)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.ParitySelect)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.DataLengthSelect)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.SpeedSelect)
        Me.GroupBox1.Controls.Add(Me.LocalEchoCheck)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox1.Location = New System.Drawing.Point(5, 235)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(410, 150)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "通信仕様"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(10, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 20)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "ハンドシェイク："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'HandshakingSelect
        '
        Me.HandshakingSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HandshakingSelect.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HandshakingSelect.Location = New System.Drawing.Point(140, 120)
        Me.HandshakingSelect.Name = "HandshakingSelect"
        Me.HandshakingSelect.Size = New System.Drawing.Size(140, 23)
        Me.HandshakingSelect.TabIndex = 27
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(185, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(130, 20)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "ストップビット："
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'StopbitSelect
        '
        Me.StopbitSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StopbitSelect.Location = New System.Drawing.Point(315, 70)
        Me.StopbitSelect.Name = "StopbitSelect"
        Me.StopbitSelect.Size = New System.Drawing.Size(85, 23)
        Me.StopbitSelect.TabIndex = 25
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(185, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(130, 20)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "デリミッター："
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'DelimiterSelect
        '
        Me.DelimiterSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DelimiterSelect.Location = New System.Drawing.Point(315, 45)
        Me.DelimiterSelect.Name = "DelimiterSelect"
        Me.DelimiterSelect.Size = New System.Drawing.Size(85, 23)
        Me.DelimiterSelect.TabIndex = 23
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(10, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 20)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "パリティ："
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'ParitySelect
        '
        Me.ParitySelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ParitySelect.Location = New System.Drawing.Point(95, 95)
        Me.ParitySelect.Name = "ParitySelect"
        Me.ParitySelect.Size = New System.Drawing.Size(80, 23)
        Me.ParitySelect.TabIndex = 21
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(10, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 20)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "データ長："
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'DataLengthSelect
        '
        Me.DataLengthSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DataLengthSelect.Location = New System.Drawing.Point(95, 70)
        Me.DataLengthSelect.Name = "DataLengthSelect"
        Me.DataLengthSelect.Size = New System.Drawing.Size(80, 23)
        Me.DataLengthSelect.TabIndex = 19
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(10, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 20)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "通信速度："
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'SpeedSelect
        '
        Me.SpeedSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SpeedSelect.Location = New System.Drawing.Point(95, 45)
        Me.SpeedSelect.Name = "SpeedSelect"
        Me.SpeedSelect.Size = New System.Drawing.Size(80, 23)
        Me.SpeedSelect.TabIndex = 17
        '
        'LocalEchoCheck
        '
        Me.LocalEchoCheck.ForeColor = System.Drawing.Color.Black
        Me.LocalEchoCheck.Location = New System.Drawing.Point(15, 20)
        Me.LocalEchoCheck.Name = "LocalEchoCheck"
        Me.LocalEchoCheck.Size = New System.Drawing.Size(145, 20)
        Me.LocalEchoCheck.TabIndex = 16
        Me.LocalEchoCheck.Text = "ローカルエコー"
        Me.LocalEchoCheck.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'CloseCommand
        '
        Me.CloseCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseCommand.Location = New System.Drawing.Point(330, 505)
        Me.CloseCommand.Name = "CloseCommand"
        Me.CloseCommand.Size = New System.Drawing.Size(80, 30)
        Me.CloseCommand.TabIndex = 10
        Me.CloseCommand.Text = "設定実行"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.OperatorPasswordLabel1)
        Me.GroupBox2.Controls.Add(Me.OperatorPasswordField1)
        Me.GroupBox2.Controls.Add(Me.OperatorPasswordField)
        Me.GroupBox2.Controls.Add(Me.MIROVAN_PasswordField)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox2.Location = New System.Drawing.Point(5, 395)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(410, 100)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "パスワード"
        '
        'OperatorPasswordLabel1
        '
        Me.OperatorPasswordLabel1.ForeColor = System.Drawing.Color.Black
        Me.OperatorPasswordLabel1.Location = New System.Drawing.Point(15, 70)
        Me.OperatorPasswordLabel1.Name = "OperatorPasswordLabel1"
        Me.OperatorPasswordLabel1.Size = New System.Drawing.Size(190, 20)
        Me.OperatorPasswordLabel1.TabIndex = 5
        Me.OperatorPasswordLabel1.Text = "→ 管理者用確認："
        Me.OperatorPasswordLabel1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.OperatorPasswordLabel1.Visible = False
        '
        'OperatorPasswordField1
        '
        Me.OperatorPasswordField1.Location = New System.Drawing.Point(210, 70)
        Me.OperatorPasswordField1.MaxLength = 30
        Me.OperatorPasswordField1.Name = "OperatorPasswordField1"
        Me.OperatorPasswordField1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.OperatorPasswordField1.Size = New System.Drawing.Size(195, 22)
        Me.OperatorPasswordField1.TabIndex = 4
        Me.OperatorPasswordField1.Text = ""
        Me.OperatorPasswordField1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.OperatorPasswordField1.Visible = False
        '
        'OperatorPasswordField
        '
        Me.OperatorPasswordField.Location = New System.Drawing.Point(185, 45)
        Me.OperatorPasswordField.MaxLength = 30
        Me.OperatorPasswordField.Name = "OperatorPasswordField"
        Me.OperatorPasswordField.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.OperatorPasswordField.Size = New System.Drawing.Size(195, 22)
        Me.OperatorPasswordField.TabIndex = 3
        Me.OperatorPasswordField.Text = ""
        Me.OperatorPasswordField.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MIROVAN_PasswordField
        '
        Me.MIROVAN_PasswordField.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.MIROVAN_PasswordField.Location = New System.Drawing.Point(185, 20)
        Me.MIROVAN_PasswordField.MaxLength = 30
        Me.MIROVAN_PasswordField.Name = "MIROVAN_PasswordField"
        Me.MIROVAN_PasswordField.Size = New System.Drawing.Size(195, 22)
        Me.MIROVAN_PasswordField.TabIndex = 2
        Me.MIROVAN_PasswordField.Text = ""
        Me.MIROVAN_PasswordField.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(10, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(170, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "システム管理者用："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(10, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ＡＪＥ－８２００："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'CancelCommand
        '
        Me.CancelCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelCommand.Location = New System.Drawing.Point(215, 505)
        Me.CancelCommand.Name = "CancelCommand"
        Me.CancelCommand.Size = New System.Drawing.Size(80, 30)
        Me.CancelCommand.TabIndex = 12
        Me.CancelCommand.Text = "設定中止"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.IntervalTimeAdjustLabel)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.IntervalTimeAdjustData)
        Me.GroupBox4.Controls.Add(Me.TimeAdjustLabel)
        Me.GroupBox4.Controls.Add(Me.TimeAdjustData)
        Me.GroupBox4.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox4.Location = New System.Drawing.Point(5, 105)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(410, 120)
        Me.GroupBox4.TabIndex = 14
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "時間調整（ミリ秒）"
        '
        'IntervalTimeAdjustLabel
        '
        Me.IntervalTimeAdjustLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IntervalTimeAdjustLabel.ForeColor = System.Drawing.Color.Black
        Me.IntervalTimeAdjustLabel.Location = New System.Drawing.Point(150, 75)
        Me.IntervalTimeAdjustLabel.Name = "IntervalTimeAdjustLabel"
        Me.IntervalTimeAdjustLabel.Size = New System.Drawing.Size(255, 40)
        Me.IntervalTimeAdjustLabel.TabIndex = 5
        Me.IntervalTimeAdjustLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(5, 70)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(135, 20)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "自動発行間隔："
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(5, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(135, 20)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "発行開始・終了："
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'IntervalTimeAdjustData
        '
        Me.IntervalTimeAdjustData.Enabled = False
        Me.IntervalTimeAdjustData.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IntervalTimeAdjustData.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.IntervalTimeAdjustData.Location = New System.Drawing.Point(50, 90)
        Me.IntervalTimeAdjustData.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.IntervalTimeAdjustData.Minimum = New Decimal(New Integer() {500, 0, 0, -2147483648})
        Me.IntervalTimeAdjustData.Name = "IntervalTimeAdjustData"
        Me.IntervalTimeAdjustData.Size = New System.Drawing.Size(85, 22)
        Me.IntervalTimeAdjustData.TabIndex = 2
        Me.IntervalTimeAdjustData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TimeAdjustLabel
        '
        Me.TimeAdjustLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TimeAdjustLabel.ForeColor = System.Drawing.Color.Black
        Me.TimeAdjustLabel.Location = New System.Drawing.Point(150, 25)
        Me.TimeAdjustLabel.Name = "TimeAdjustLabel"
        Me.TimeAdjustLabel.Size = New System.Drawing.Size(255, 40)
        Me.TimeAdjustLabel.TabIndex = 1
        Me.TimeAdjustLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimeAdjustData
        '
        Me.TimeAdjustData.Enabled = False
        Me.TimeAdjustData.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TimeAdjustData.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TimeAdjustData.Location = New System.Drawing.Point(50, 40)
        Me.TimeAdjustData.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.TimeAdjustData.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.TimeAdjustData.Name = "TimeAdjustData"
        Me.TimeAdjustData.Size = New System.Drawing.Size(85, 22)
        Me.TimeAdjustData.TabIndex = 0
        Me.TimeAdjustData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = " yyyy/MM/dd HH:mm:ss"
        Me.DateTimePicker1.Enabled = False
        Me.DateTimePicker1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.DateTimePicker1.Location = New System.Drawing.Point(25, 20)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.ShowUpDown = True
        Me.DateTimePicker1.Size = New System.Drawing.Size(205, 23)
        Me.DateTimePicker1.TabIndex = 2
        '
        'DateTimeSetButton
        '
        Me.DateTimeSetButton.BackColor = System.Drawing.Color.Red
        Me.DateTimeSetButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateTimeSetButton.ForeColor = System.Drawing.Color.Yellow
        Me.DateTimeSetButton.Location = New System.Drawing.Point(245, 20)
        Me.DateTimeSetButton.Name = "DateTimeSetButton"
        Me.DateTimeSetButton.Size = New System.Drawing.Size(130, 25)
        Me.DateTimeSetButton.TabIndex = 3
        Me.DateTimeSetButton.Text = "システムに適用"
        Me.DateTimeSetButton.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.CheckBox1)
        Me.GroupBox5.Controls.Add(Me.DateTimeSetLabel)
        Me.GroupBox5.Controls.Add(Me.DateTimeSetButton)
        Me.GroupBox5.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox5.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox5.Location = New System.Drawing.Point(5, 10)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(410, 85)
        Me.GroupBox5.TabIndex = 15
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "現在日時設定　:"
        '
        'CheckBox1
        '
        Me.CheckBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1.Location = New System.Drawing.Point(115, -5)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(80, 25)
        Me.CheckBox1.TabIndex = 4
        Me.CheckBox1.Text = "設定する"
        '
        'DateTimeSetLabel
        '
        Me.DateTimeSetLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateTimeSetLabel.ForeColor = System.Drawing.Color.Black
        Me.DateTimeSetLabel.Location = New System.Drawing.Point(25, 50)
        Me.DateTimeSetLabel.Name = "DateTimeSetLabel"
        Me.DateTimeSetLabel.Size = New System.Drawing.Size(365, 30)
        Me.DateTimeSetLabel.TabIndex = 5
        Me.DateTimeSetLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimeAdjustCheck
        '
        Me.TimeAdjustCheck.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TimeAdjustCheck.Location = New System.Drawing.Point(155, 100)
        Me.TimeAdjustCheck.Name = "TimeAdjustCheck"
        Me.TimeAdjustCheck.Size = New System.Drawing.Size(80, 25)
        Me.TimeAdjustCheck.TabIndex = 16
        Me.TimeAdjustCheck.Text = "設定する"
        '
        'FontSizeData
        '
        Me.FontSizeData.BackColor = System.Drawing.Color.White
        Me.FontSizeData.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FontSizeData.Location = New System.Drawing.Point(350, 20)
        Me.FontSizeData.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.FontSizeData.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.FontSizeData.Name = "FontSizeData"
        Me.FontSizeData.ReadOnly = True
        Me.FontSizeData.Size = New System.Drawing.Size(50, 22)
        Me.FontSizeData.TabIndex = 29
        Me.FontSizeData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.FontSizeData.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(150, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(200, 20)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "モニターフォントサイズ："
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ConfigForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 15)
        Me.ClientSize = New System.Drawing.Size(419, 540)
        Me.ControlBox = False
        Me.Controls.Add(Me.TimeAdjustCheck)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.CancelCommand)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.CloseCommand)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "ConfigForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "環境設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.IntervalTimeAdjustData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeAdjustData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.FontSizeData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

Partial Class MainForm
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainForm))
        Me.EndCommand = New System.Windows.Forms.Button
        Me.SpotCommand = New System.Windows.Forms.Button
        Me.AutoCommand = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.CommPort = New AxMSCommLib.AxMSComm
        Me.AboutCommand = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StartTimeSelect = New System.Windows.Forms.ComboBox
        Me.EndTimeSelect = New System.Windows.Forms.ComboBox
        Me.TestingTimeSelect = New System.Windows.Forms.ComboBox
        Me.TimeIntervalSelect = New System.Windows.Forms.ComboBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.PortNumberSelect = New System.Windows.Forms.ComboBox
        Me.EndLoopData = New System.Windows.Forms.NumericUpDown
        Me.ConfigCommand = New System.Windows.Forms.Button
        Me.StartTimeSelectLabel = New System.Windows.Forms.Label
        Me.ProcInfo = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.StartDateTime = New System.Windows.Forms.DateTimePicker
        Me.EndDateTime = New System.Windows.Forms.DateTimePicker
        Me.ConditionGroup = New System.Windows.Forms.GroupBox
        Me.EndTimeArrow = New System.Windows.Forms.Label
        Me.StartTimeArrow = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.AutoProcInfo = New System.Windows.Forms.Label
        CType(Me.CommPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndLoopData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ConditionGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'EndCommand
        '
        Me.EndCommand.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndCommand.Location = New System.Drawing.Point(345, 415)
        Me.EndCommand.Name = "EndCommand"
        Me.EndCommand.Size = New System.Drawing.Size(90, 35)
        Me.EndCommand.TabIndex = 0
        Me.EndCommand.Text = "終了"
        Me.ToolTip1.SetToolTip(Me.EndCommand, "本プログラムを終了します。")
        '
        'SpotCommand
        '
        Me.SpotCommand.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SpotCommand.Location = New System.Drawing.Point(340, 170)
        Me.SpotCommand.Name = "SpotCommand"
        Me.SpotCommand.Size = New System.Drawing.Size(95, 30)
        Me.SpotCommand.TabIndex = 1
        Me.SpotCommand.Text = "単発発行"
        Me.ToolTip1.SetToolTip(Me.SpotCommand, "計測コマンドを１回だけ発行します。")
        '
        'AutoCommand
        '
        Me.AutoCommand.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AutoCommand.Location = New System.Drawing.Point(340, 135)
        Me.AutoCommand.Name = "AutoCommand"
        Me.AutoCommand.Size = New System.Drawing.Size(95, 30)
        Me.AutoCommand.TabIndex = 2
        Me.AutoCommand.Text = "自動発行"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(5, 135)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(330, 285)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.Text = ""
        '
        'CommPort
        '
        Me.CommPort.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CommPort.Enabled = True
        Me.CommPort.Location = New System.Drawing.Point(280, 415)
        Me.CommPort.Name = "CommPort"
        Me.CommPort.OcxState = CType(resources.GetObject("CommPort.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CommPort.Size = New System.Drawing.Size(38, 38)
        Me.CommPort.TabIndex = 4
        Me.CommPort.TabStop = False
        Me.CommPort.Visible = False
        '
        'AboutCommand
        '
        Me.AboutCommand.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AboutCommand.Location = New System.Drawing.Point(5, 425)
        Me.AboutCommand.Name = "AboutCommand"
        Me.AboutCommand.Size = New System.Drawing.Size(195, 25)
        Me.AboutCommand.TabIndex = 7
        Me.AboutCommand.Text = "このソフトウェアについて"
        Me.ToolTip1.SetToolTip(Me.AboutCommand, "ソフトウェアについての情報を表示します。")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 300
        Me.ToolTip1.ReshowDelay = 100
        '
        'StartTimeSelect
        '
        Me.StartTimeSelect.BackColor = System.Drawing.Color.White
        Me.StartTimeSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StartTimeSelect.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StartTimeSelect.Items.AddRange(New Object() {"即時発行", "日時指定", "００ 分", "１０ 分", "２０ 分", "３０ 分", "４０ 分", "５０ 分"})
        Me.StartTimeSelect.Location = New System.Drawing.Point(105, 70)
        Me.StartTimeSelect.Name = "StartTimeSelect"
        Me.StartTimeSelect.Size = New System.Drawing.Size(95, 23)
        Me.StartTimeSelect.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.StartTimeSelect, "発行開始条件を設定します。（単発発行にも有効です）")
        '
        'EndTimeSelect
        '
        Me.EndTimeSelect.BackColor = System.Drawing.Color.White
        Me.EndTimeSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EndTimeSelect.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndTimeSelect.Items.AddRange(New Object() {"期限なし", "回数指定", "日時指定"})
        Me.EndTimeSelect.Location = New System.Drawing.Point(105, 95)
        Me.EndTimeSelect.Name = "EndTimeSelect"
        Me.EndTimeSelect.Size = New System.Drawing.Size(95, 23)
        Me.EndTimeSelect.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.EndTimeSelect, "自動発行の発行終了条件を選択します。")
        '
        'TestingTimeSelect
        '
        Me.TestingTimeSelect.BackColor = System.Drawing.Color.White
        Me.TestingTimeSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TestingTimeSelect.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TestingTimeSelect.Items.AddRange(New Object() {"３０ 分", "１５ 分", "１０ 分", "　５ 分", "　３ 分", "　１ 分", "４０ 秒", "２０ 秒", "１５ 秒"})
        Me.TestingTimeSelect.Location = New System.Drawing.Point(310, 45)
        Me.TestingTimeSelect.Name = "TestingTimeSelect"
        Me.TestingTimeSelect.Size = New System.Drawing.Size(90, 23)
        Me.TestingTimeSelect.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.TestingTimeSelect, "１回の計測時間を選択します。")
        '
        'TimeIntervalSelect
        '
        Me.TimeIntervalSelect.BackColor = System.Drawing.Color.White
        Me.TimeIntervalSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TimeIntervalSelect.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TimeIntervalSelect.Items.AddRange(New Object() {"２ 時間", "１ 時間", "４５ 分", "３０ 分", "１５ 分", "１０ 分", "　５ 分", "　３ 分", "　１ 分", "３０ 秒"})
        Me.TimeIntervalSelect.Location = New System.Drawing.Point(105, 45)
        Me.TimeIntervalSelect.Name = "TimeIntervalSelect"
        Me.TimeIntervalSelect.Size = New System.Drawing.Size(95, 23)
        Me.TimeIntervalSelect.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.TimeIntervalSelect, "自動発行の時間間隔を指定します。")
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(205, 20)
        Me.ProgressBar1.Maximum = 16
        Me.ProgressBar1.Minimum = 1
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(220, 20)
        Me.ProgressBar1.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.ProgressBar1, "ポート検査の進行状況を表示")
        Me.ProgressBar1.Value = 1
        '
        'PortNumberSelect
        '
        Me.PortNumberSelect.BackColor = System.Drawing.Color.White
        Me.PortNumberSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PortNumberSelect.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PortNumberSelect.Location = New System.Drawing.Point(105, 20)
        Me.PortNumberSelect.Name = "PortNumberSelect"
        Me.PortNumberSelect.Size = New System.Drawing.Size(95, 23)
        Me.PortNumberSelect.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.PortNumberSelect, "使用するシリアルポートを選択します。")
        '
        'EndLoopData
        '
        Me.EndLoopData.BackColor = System.Drawing.Color.White
        Me.EndLoopData.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndLoopData.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.EndLoopData.Location = New System.Drawing.Point(230, 95)
        Me.EndLoopData.Maximum = New Decimal(New Integer() {65000, 0, 0, 0})
        Me.EndLoopData.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.EndLoopData.Name = "EndLoopData"
        Me.EndLoopData.Size = New System.Drawing.Size(95, 22)
        Me.EndLoopData.TabIndex = 30
        Me.EndLoopData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.EndLoopData, "65000まで設定可能です。")
        Me.EndLoopData.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.EndLoopData.Visible = False
        '
        'ConfigCommand
        '
        Me.ConfigCommand.Location = New System.Drawing.Point(200, 425)
        Me.ConfigCommand.Name = "ConfigCommand"
        Me.ConfigCommand.Size = New System.Drawing.Size(135, 25)
        Me.ConfigCommand.TabIndex = 15
        Me.ConfigCommand.Text = "環境設定"
        Me.ToolTip1.SetToolTip(Me.ConfigCommand, "通信条件やパスワード等を設定します。")
        '
        'StartTimeSelectLabel
        '
        Me.StartTimeSelectLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StartTimeSelectLabel.ForeColor = System.Drawing.Color.Black
        Me.StartTimeSelectLabel.Location = New System.Drawing.Point(20, 70)
        Me.StartTimeSelectLabel.Name = "StartTimeSelectLabel"
        Me.StartTimeSelectLabel.Size = New System.Drawing.Size(85, 20)
        Me.StartTimeSelectLabel.TabIndex = 17
        Me.StartTimeSelectLabel.Text = "発行開始："
        Me.StartTimeSelectLabel.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'ProcInfo
        '
        Me.ProcInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ProcInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ProcInfo.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ProcInfo.ForeColor = System.Drawing.Color.White
        Me.ProcInfo.Location = New System.Drawing.Point(340, 205)
        Me.ProcInfo.Name = "ProcInfo"
        Me.ProcInfo.Size = New System.Drawing.Size(95, 40)
        Me.ProcInfo.TabIndex = 18
        Me.ProcInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ProcInfo.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(20, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 20)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "発行期間："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'StartDateTime
        '
        Me.StartDateTime.CalendarMonthBackground = System.Drawing.Color.White
        Me.StartDateTime.CustomFormat = " yyyy/MM/dd  HH:mm"
        Me.StartDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.StartDateTime.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.StartDateTime.Location = New System.Drawing.Point(230, 70)
        Me.StartDateTime.Name = "StartDateTime"
        Me.StartDateTime.ShowUpDown = True
        Me.StartDateTime.Size = New System.Drawing.Size(175, 22)
        Me.StartDateTime.TabIndex = 21
        Me.StartDateTime.Visible = False
        '
        'EndDateTime
        '
        Me.EndDateTime.CalendarMonthBackground = System.Drawing.Color.White
        Me.EndDateTime.CustomFormat = " yyyy/MM/dd  HH:mm"
        Me.EndDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.EndDateTime.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.EndDateTime.Location = New System.Drawing.Point(230, 95)
        Me.EndDateTime.Name = "EndDateTime"
        Me.EndDateTime.ShowUpDown = True
        Me.EndDateTime.Size = New System.Drawing.Size(175, 22)
        Me.EndDateTime.TabIndex = 22
        Me.EndDateTime.Visible = False
        '
        'ConditionGroup
        '
        Me.ConditionGroup.Controls.Add(Me.EndTimeArrow)
        Me.ConditionGroup.Controls.Add(Me.StartTimeArrow)
        Me.ConditionGroup.Controls.Add(Me.EndLoopData)
        Me.ConditionGroup.Controls.Add(Me.TestingTimeSelect)
        Me.ConditionGroup.Controls.Add(Me.Label4)
        Me.ConditionGroup.Controls.Add(Me.Label3)
        Me.ConditionGroup.Controls.Add(Me.TimeIntervalSelect)
        Me.ConditionGroup.Controls.Add(Me.ProgressBar1)
        Me.ConditionGroup.Controls.Add(Me.Label1)
        Me.ConditionGroup.Controls.Add(Me.PortNumberSelect)
        Me.ConditionGroup.Controls.Add(Me.StartTimeSelect)
        Me.ConditionGroup.Controls.Add(Me.Label2)
        Me.ConditionGroup.Controls.Add(Me.EndTimeSelect)
        Me.ConditionGroup.Controls.Add(Me.StartDateTime)
        Me.ConditionGroup.Controls.Add(Me.EndDateTime)
        Me.ConditionGroup.Controls.Add(Me.StartTimeSelectLabel)
        Me.ConditionGroup.ForeColor = System.Drawing.Color.Blue
        Me.ConditionGroup.Location = New System.Drawing.Point(5, 5)
        Me.ConditionGroup.Name = "ConditionGroup"
        Me.ConditionGroup.Size = New System.Drawing.Size(430, 125)
        Me.ConditionGroup.TabIndex = 23
        Me.ConditionGroup.TabStop = False
        Me.ConditionGroup.Text = "条件設定"
        '
        'EndTimeArrow
        '
        Me.EndTimeArrow.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndTimeArrow.ForeColor = System.Drawing.Color.Black
        Me.EndTimeArrow.Location = New System.Drawing.Point(205, 100)
        Me.EndTimeArrow.Name = "EndTimeArrow"
        Me.EndTimeArrow.Size = New System.Drawing.Size(20, 15)
        Me.EndTimeArrow.TabIndex = 32
        Me.EndTimeArrow.Text = "→"
        Me.EndTimeArrow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.EndTimeArrow.Visible = False
        '
        'StartTimeArrow
        '
        Me.StartTimeArrow.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StartTimeArrow.ForeColor = System.Drawing.Color.Black
        Me.StartTimeArrow.Location = New System.Drawing.Point(205, 75)
        Me.StartTimeArrow.Name = "StartTimeArrow"
        Me.StartTimeArrow.Size = New System.Drawing.Size(20, 15)
        Me.StartTimeArrow.TabIndex = 31
        Me.StartTimeArrow.Text = "→"
        Me.StartTimeArrow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.StartTimeArrow.Visible = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(225, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 20)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "計測時間："
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(10, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 20)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "発行間隔："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(5, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "ポート番号："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'AutoProcInfo
        '
        Me.AutoProcInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AutoProcInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AutoProcInfo.ForeColor = System.Drawing.Color.Blue
        Me.AutoProcInfo.Location = New System.Drawing.Point(340, 250)
        Me.AutoProcInfo.Name = "AutoProcInfo"
        Me.AutoProcInfo.Size = New System.Drawing.Size(95, 140)
        Me.AutoProcInfo.TabIndex = 24
        Me.AutoProcInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 15)
        Me.ClientSize = New System.Drawing.Size(439, 455)
        Me.Controls.Add(Me.AutoProcInfo)
        Me.Controls.Add(Me.ConditionGroup)
        Me.Controls.Add(Me.ProcInfo)
        Me.Controls.Add(Me.ConfigCommand)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.AboutCommand)
        Me.Controls.Add(Me.CommPort)
        Me.Controls.Add(Me.AutoCommand)
        Me.Controls.Add(Me.SpotCommand)
        Me.Controls.Add(Me.EndCommand)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MIROVAN-8200　強制記録コマンド発行ツール"
        CType(Me.CommPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndLoopData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ConditionGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents EndCommand As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CommPort As AxMSCommLib.AxMSComm
    Friend WithEvents AboutCommand As System.Windows.Forms.Button
    Friend WithEvents AutoCommand As System.Windows.Forms.Button
    Friend WithEvents SpotCommand As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ConfigCommand As System.Windows.Forms.Button
    Friend WithEvents StartTimeSelect As System.Windows.Forms.ComboBox
    Friend WithEvents StartTimeSelectLabel As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StartDateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndTimeSelect As System.Windows.Forms.ComboBox
    Friend WithEvents EndDateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents ConditionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents TestingTimeSelect As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TimeIntervalSelect As System.Windows.Forms.ComboBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PortNumberSelect As System.Windows.Forms.ComboBox
    Friend WithEvents EndLoopData As System.Windows.Forms.NumericUpDown
    Friend WithEvents ProcInfo As System.Windows.Forms.Label
    Friend WithEvents StartTimeArrow As System.Windows.Forms.Label
    Friend WithEvents EndTimeArrow As System.Windows.Forms.Label
    Friend WithEvents AutoProcInfo As System.Windows.Forms.Label
#End Region
End Class

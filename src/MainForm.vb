' Drives a serial-connected device from a single form. Load scans ports 1 to 16, reads the
' settings file and a registry value to choose full or trial mode, and opens the chosen port. A
' spot or automatic send first passes StartWaitProc, which checks the start and end settings and
' pumps messages until the start time. PreMeasureProc then starts MeasureProc on a new thread,
' which sends the prompt, password, RUN and END strings and waits for ">" after each. Bytes
' received in the OnComm handler pile up in CommInputData, which CommInWait polls. ErrorMessage is
' the shared stop signal: any non-empty value, including "stop", makes every send and wait loop
' give up.
Option Strict Off
Option Explicit On
Imports System.Timers
Imports System.Threading
Public Class MainForm
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Adds the CS_NOCLOSE window class style, which disables the title-bar close box, so
    ''' EndCommand, which saves settings and closes the port, is the exit the form offers.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim baseParams As System.Windows.Forms.CreateParams = MyBase.CreateParams

            Const CS_NOCLOSE As Integer = &H200
            baseParams.ClassStyle = baseParams.ClassStyle Or CS_NOCLOSE

            Return baseParams
        End Get
    End Property
#Region "変数等"
    ''' <summary>
    ''' Named mutex held in a field for the life of the form; a second instance cannot acquire it
    ''' and quits at load.
    ''' </summary>
    Private ApplicationCheck As System.Threading.Mutex
    ''' <summary>
    ''' Repeating timer for automatic sends; its Elapsed handler is PreMeasureProc and its Interval
    ''' is set in AutoControl.
    ''' </summary>
    Private Timer1 As New System.Timers.Timer
    Private StartTime As Date
    Private EndTime As Date
    Private AutoProcLoopCounter As Integer
    Private ContinueFlag As Boolean
    Private DateStack As Date
    Private CommReceiveBuffer As String
    Private CommInputData As String
    ''' <summary>
    ''' Port numbers that opened during Make232CInfo, packed from index 0; the first zero ends the
    ''' list, and at most 16 slots are used.
    ''' </summary>
    Private CommPortInfo(255) As Integer
    Private CommDelimiter As String
    Private RunModeString As String
    Private FirstCommandDateTime As String
    Private CommandCounter As Integer
    ''' <summary>
    ''' 0 when idle, 1 while StartWaitProc waits for the start time, -1 while a MeasureProc thread
    ''' runs; PreMeasureProc refuses a new send while it is negative.
    ''' </summary>
    Private SingleTestStatus As Integer
    Private TestingCommandString As String
    Private PasswordCommandString As String
    Private DateData As String
    Private TimeData As String
    Private ErrorMessage As String
    Private CommErrorTitle As String
    ''' <summary>
    ''' Seconds CommOut waits for the output buffer to drain before it reports a send failure; set
    ''' to 3 at load.
    ''' </summary>
    Private CommTimeLimit As Integer
    Private CommTimeComp As Date
    Private TempString As String
    ''' <summary>
    ''' When true, CommOut copies what it sends into the monitor box; refreshed from the settings in
    ''' AutoControl and SetCommPortParameter.
    ''' </summary>
    Private LocalEchoStatus As Boolean
    Private DelimiterCode As String
    ''' <summary>
    ''' A fresh thread object is made for every send in PreMeasureProc.
    ''' </summary>
    Private OneTimeCommand As System.Threading.Thread
#End Region
#Region "ウインドウ状態を制御"
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Info As System.Diagnostics.FileVersionInfo
        Dim OpeID As String
        '▼▲--------------------------------------------
        '　アプリケーションのパスを得る
        AppPath = System.Windows.Forms.Application.StartupPath
        '　パス名末に「\」が無い場合は付加する
        If Not AppPath.EndsWith("\") Then
            ' The trailing backslash lets ConfigurationFileName be appended directly to build the
            ' settings file path.
            AppPath = AppPath + "\"
        End If
        '　設定ファイルのフルパス名を得る
        ConfigurationFile = AppPath & ConfigurationFileName
        '▲▼--------------------------------------------
        '多重起動防止
        ApplicationCheck = New Mutex(False, "MIROVAN-8200_QUAVONIX")
        '自分自身は、2回目のアプリケーション・チェック
        If ApplicationCheck.WaitOne(0, False) = False Then
            ErrorMessageProc(1, "複数の起動は出来ません！！")
            System.Windows.Forms.Application.Exit()
            Exit Sub
        End If
        'フォームのちらつき対策
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)
        ' UpdateStyles applies the double-buffer style flags set on the line above.
        Me.UpdateStyles()

        'シリアルポート関連初期化
        '使用可能ポートをプルダウン
        Dim I As Integer
        '▼▲--------------------------------------------
        Info = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
        VersionNumber = "Ver. " & Info.ProductMajorPart & "." & Info.ProductMinorPart & "." & Info.ProductBuildPart & "." & Info.ProductPrivatePart
        ApplicationTitle = Info.ProductName
        Info = Nothing
        '▲▼--------------------------------------------
        'フォームの表示
        Me.Show()
        '設定ファイル読込
        LoadConfigFile()
        'ソフトプロテクトチェック
        Try
            Dim regkey As Microsoft.Win32.RegistryKey
            ' If the key is absent, OpenSubKey yields Nothing and the next call throws; the empty
            ' Catch then leaves OpeID as Nothing, which selects trial mode.
            regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\MIROVAN8200_seismometer")
            OpeID = CType(regkey.GetValue("ACTIVE"), String)
            regkey.Close()
        Catch ex As Exception
        End Try
        ' Full mode needs both the configured ProjectID and the registry value to equal "2020";
        ' otherwise the trial limits in the two selection handlers and in MeasureProc apply.
        ApplicationEnableFlag = (ConfigurationData.ProjectID.ToString = "2020") And (OpeID = "2020")
        '▲-タイトル
        TextBox1.Font = New System.Drawing.Font(TextBox1.Font.Name, ConfigurationData.MonitorFontSize)
        If Not ApplicationEnableFlag Then
            ApplicationTitle = ApplicationTitle & "（試用モード）"
            TextBox1.Text = vbCrLf & vbCrLf & "現在「試用モード」で実行しています。" & vbCrLf & vbCrLf _
                & "試用モード時は以下の制限があります。" & vbCrLf & vbCrLf _
                & "１）計測時間の設定を１分以下に制限" & vbCrLf _
                & "２）発行間隔を５分以下に制限" & vbCrLf _
                & "３）自動発行の期間は３０分及び発行回数" & vbCrLf _
                & "　　３回の先に達した条件で終了します" & vbCrLf
        End If
        Me.Text = "　" & ApplicationTitle & "　" & VersionNumber
        ' Lets the title and the trial notice paint before the port scan blocks the form.
        Application.DoEvents()

        ' Fills CommPortInfo; the loop below copies entries into the dropdown in the same order,
        ' so an index in the array is also an index in the list.
        Make232CInfo()
        I = 0
        PortNumberSelect.BeginUpdate()
        Do While CommPortInfo(I) <> 0
            PortNumberSelect.Items.Add("   " & CommPortInfo(I).ToString())
            I = I + 1
        Loop
        PortNumberSelect.EndUpdate()
        ' With no usable port the process ends at once, without saving settings.
        If I = 0 Then
            ErrorMessageProc(-1, "使用可能なポートがありません。" & vbCrLf & "処理を終了します。")
            End
        End If
        ' Setting SelectedIndex raises CommSelect, which opens that port; if the saved port was
        ' not found, the first port in the list is opened instead.
        I = Array.IndexOf(CommPortInfo, ConfigurationData.PortNumber)
        If I = -1 Then
            ErrorMessageProc(-1, "　以前のポート番号がありません。")
            PortNumberSelect.SelectedIndex = 0
        Else
            PortNumberSelect.SelectedIndex = I
        End If

        ' An out-of-range saved interval index falls back to item 5; RunTimeNo below is used
        ' without this check.
        If ConfigurationData.IntervalTimeNo > TimeIntervalSelect.Items.Count - 1 Then
            ConfigurationData.IntervalTimeNo = 5
        End If
        TimeIntervalSelect.SelectedIndex = ConfigurationData.IntervalTimeNo
        TestingTimeSelect.SelectedIndex = ConfigurationData.RunTimeNo
        StartTimeSelect.SelectedIndex = 0
        EndTimeSelect.SelectedIndex = 0
        ProcInfo.Text = "会話処理中"
        CommTimeLimit = 3
        ' The handler is attached only here, so each tick makes exactly one PreMeasureProc call.
        AddHandler Timer1.Elapsed, AddressOf PreMeasureProc
        ' Timer1 の発行もフォームのスレッドで行う。コントロールと DoEvents はフォームのスレッドだけのもので、
        ' 発行用スレッド（MeasureProc）は表示を Invoke で渡し、受信待ちは Sleep で待つ。
        Timer1.SynchronizingObject = Me
        ' Puts the buttons, the condition group and RunMode into their idle state before the user
        ' acts.
        AutoProcEnd()

    End Sub
    ''' <summary>
    ''' One handler for five buttons, dispatched on the control's Name.
    ''' </summary>
    Private Sub CommandProc(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndCommand.Click, AutoCommand.Click, SpotCommand.Click, ConfigCommand.Click, AboutCommand.Click
        Select Case sender.Name
            Case "AutoCommand"
                ' The auto button toggles: during an automatic run it asks ProcStopCheck before
                ' stopping; otherwise it builds the commands and starts with the interval in
                ' seconds, so an item such as "10 分" gives 600.
                If RunMode = RunModeList.Auto Then
                    If ProcStopCheck() Then
                        AutoProcEnd()
                    End If
                Else
                    MakeTestingCommand()
                    AutoControl(TimeStringToSec(TimeIntervalSelect.SelectedItem))
                End If
            Case "SpotCommand"
                ' Any automatic run is ended first; RunMode Spot makes MeasureProc return to Ready
                ' after this single send.
                AutoProcEnd()
                RunMode = RunModeList.Spot
                RunModeString = "単発"
                ErrorMessage = ""
                MakeTestingCommand()
                AutoProcInfo.Text = ""
                TextBox1.SelectionStart = TextBox1.TextLength
                TextBox1.Focus()
                ' StartWaitProc may pump messages until the start time; on success exactly one
                ' send runs, and the timer is not started.
                If StartWaitProc() Then
                    PreMeasureProc(Nothing, Nothing)
                End If
            Case "ConfigCommand"
                Dim ConfigDialog As New ConfigForm
                ConfigDialog.ShowDialog()
                ConfigDialog.Dispose()
                ' The port is reopened with the new dialog settings only when no send is active.
                If RunMode = RunModeList.Ready Then
                    If CommPort.PortOpen Then
                        CommPort.PortOpen = False
                    End If
                    SetCommPortParameter()
                    Try
                        CommPort.PortOpen = True
                    Catch ex As Exception
                        ErrorMessageProc(0, "ポートを再設定出来ません")
                        ErrorStatus = -1
                    End Try
                End If
                TextBox1.Font = New System.Drawing.Font(TextBox1.Font.Name, ConfigurationData.MonitorFontSize)
                TextBox1.Focus()
            Case "AboutCommand"
                Dim AboutDialog As New AboutForm
                AboutDialog.ShowDialog()
                AboutDialog.Dispose()
                TextBox1.Focus()
            Case "EndCommand"
                '終了処理
                If Not ProcStopCheck() Then
                    Exit Sub
                End If
                AutoProcEnd()
                ConfigurationData.RunTimeNo = TestingTimeSelect.SelectedIndex
                ConfigurationData.IntervalTimeNo = TimeIntervalSelect.SelectedIndex
                SaveConfigFile()
                If CommPort.PortOpen Then
                    CommPort.PortOpen = False
                End If
                End
        End Select
    End Sub
    Private Sub StartTimeSelect_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartTimeSelect.SelectedIndexChanged
        Dim D As Boolean
        ' Item 1 means "start at a chosen date and time", so only that choice shows the picker,
        ' seeded with the current time.
        D = (StartTimeSelect.SelectedIndex = 1)
        StartDateTime.Visible = D
        StartTimeArrow.Visible = D
        If StartTimeSelect.SelectedIndex = 1 Then
            StartDateTime.Value = Now
            StartDateTime.Focus()
        End If
    End Sub
    Private Sub EndTimeSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles EndTimeSelect.SelectedIndexChanged
        ' Item 1 shows the send-count box and item 2 the end date picker; item 0 shows neither and
        ' means no end.
        EndDateTime.Visible = (EndTimeSelect.SelectedIndex = 2)
        EndLoopData.Visible = (EndTimeSelect.SelectedIndex = 1)
        EndTimeArrow.Visible = EndDateTime.Visible Or EndLoopData.Visible
        Select Case EndTimeSelect.SelectedIndex
            Case 0
            Case 1
                EndLoopData.Focus()
            Case 2
                EndDateTime.Value = Now
                EndDateTime.Focus()
        End Select
    End Sub
    Private Sub TestingTimeSelect_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestingTimeSelect.SelectedIndexChanged
        ' In trial mode, choices below index 5 are forced back to 5; the assignment re-raises this
        ' event, which then passes through.
        If Not ApplicationEnableFlag Then
            If TestingTimeSelect.SelectedIndex < 5 Then
                TestingTimeSelect.SelectedIndex = 5
            End If
        End If
    End Sub
    Private Sub TimeIntervalSelect_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimeIntervalSelect.SelectedIndexChanged
        ' Same trial clamp as above, for the send interval with a floor at index 6.
        If Not ApplicationEnableFlag Then
            If TimeIntervalSelect.SelectedIndex < 6 Then
                TimeIntervalSelect.SelectedIndex = 6
            End If
        End If
    End Sub
#End Region
#Region "発行条件等"
    Private Function ProcStopCheck() As Boolean
        ' Outside an automatic run nothing needs stopping, so stopping is allowed; otherwise
        ' DispMessage, given the operator password setting, decides.
        If RunMode <> RunModeList.Auto Then
            Return True
        End If
        Return DispMessage("自動発行処理を停止しますか？", "処理中止の確認", 1, ConfigurationData.OpePassWord)
    End Function
    Private Function StartWaitProc() As Boolean
        ' Cleared first; it is raised to 1 only once the checks pass and the wait begins.
        SingleTestStatus = 0
        If RunMode = RunModeList.Auto Then
            Select Case EndTimeSelect.SelectedIndex
                Case 0
                    ' AutoProcLoopCounter is -1 for no limit, -2 to run until EndTime, and a
                    ' positive value for the number of sends left. A spot send always uses -1.
                    AutoProcLoopCounter = -1
                Case 1
                    ' Number of sends allowed; MeasureProc counts it down.
                    AutoProcLoopCounter = EndLoopData.Value
                Case 2
                    ' The end time from the picker gets the same TimeAdjust milliseconds as the
                    ' start time, so both compare consistently against Now.
                    EndTime = CType(EndDateTime.Text & ":00", Date)
                    EndTime = EndTime.AddMilliseconds(ConfigurationData.TimeAdjust)
                    AutoProcLoopCounter = -2
            End Select
        Else
            AutoProcLoopCounter = -1
        End If
        Select Case StartTimeSelect.SelectedIndex
            ' "Start now" does no waiting: it only checks the end time. Callers must have cleared
            ' ErrorMessage beforehand, or a stale message fails this check.
            Case 0
                StartEnd_TimeCheck()
                Return (ErrorMessage = "")
            Case 1
                StartTime = CType(StartDateTime.Text & ":00", Date)
            Case Else
                Dim StartMinute As Integer
                Dim S As Date
                Dim H As Integer
                ' Other items give a minute of the hour. With item "３０": at 10:15 the start is
                ' 10:30:00, but at 10:45 minute 45 is not below 30, so an hour is added and the
                ' start becomes 11:30:00.
                StartMinute = CType(Val(StrConv(CType(StartTimeSelect.SelectedItem, String), VbStrConv.Narrow).Trim), Integer)
                S = Now()
                If S.Minute < StartMinute Then
                    H = 0
                Else
                    H = 1
                End If
                StartTime = CType(S.AddHours(H).ToString("yyyy/MM/dd HH:" & StartMinute.ToString() & ":00"), Date)
        End Select
        ' Re-run for the two cases that set StartTime, now that it is known.
        StartEnd_TimeCheck()
        If ErrorMessage = "" Then
            SingleTestStatus = 1
            TextBox1.AppendText(vbCrLf & "★発行時間待ち ----------" & vbCrLf _
                                & StartTime.ToString("　　　yyyy/MM/dd HH:mm 開始(") _
                                & ConfigurationData.TimeAdjust.ToString() & "ms)" _
                                & vbCrLf)
            ' The adjustment is added after the start time is shown, so the displayed time is the
            ' unadjusted one.
            StartTime = StartTime.AddMilliseconds(ConfigurationData.TimeAdjust)
            ' Busy-waits while pumping messages so the form stays usable; a stop or error sets
            ' ErrorMessage and ends the wait, and the function then returns False.
            Do While StartTime >= Now
                If ErrorMessage <> "" Then
                    SingleTestStatus = 0
                    Exit Do
                End If
                Application.DoEvents()
            Loop
        End If
        Return (ErrorMessage = "")
    End Function
    Private Sub StartEnd_TimeCheck()
        ' The start-in-the-past check is skipped for "start now", where StartTime is not set.
        If StartTimeSelect.SelectedIndex <> 0 Then
            If StartTime <= Now Then
                ErrorMessage = "・開始日時が現在日時より前にあります。" & vbCrLf
            End If
        End If
        If AutoProcLoopCounter = -2 Then
            If EndTime <= Now Then
                ErrorMessage = ErrorMessage & "・終了日時が現在日時より前にあります。" & vbCrLf
            End If
        End If
        If StartTimeSelect.SelectedIndex <> 0 Then
            If AutoProcLoopCounter = -2 Then
                If StartTime > EndTime Then
                    ErrorMessage = ErrorMessage & "・終了日時が開始日時より前に設定されています。"
                End If
            End If
        End If
        ' ErrorMessageProc replaces ErrorMessage with the full text, which stays non-empty, so
        ' callers still see the failure.
        If ErrorMessage <> "" Then
            ErrorMessageProc(2, "発行開始／期間の設定に以下の不整合があります。" & vbCrLf & vbCrLf & ErrorMessage)
        End If
    End Sub
    Private Sub MakeTestingCommand()
        ' For example, "1 分" becomes "RUN60"; the password line is "PSW " followed by the
        ' configured password.
        TestingCommandString = "RUN" & TimeStringToSec(TestingTimeSelect.SelectedItem).ToString
        PasswordCommandString = "PSW " & ConfigurationData.CommPassWord
    End Sub
    Private Function TimeStringToSec(ByRef TimeStr As String) As Integer
        Dim Str1 As String
        Dim TimeUnit As String
        Dim ReturnValue As Integer
        Dim StrAnalysis As String()

        ' The item is converted to narrow characters and split on single spaces; it needs a number
        ' and a unit, or the index below throws.
        Str1 = StrConv(TimeStr, vbNarrow, 0).Trim
        StrAnalysis = Str1.Split(New Char() {" "c})
        TimeUnit = StrAnalysis(1).Trim.ToUpper
        If TimeUnit = "時間" OrElse TimeUnit = "時" OrElse TimeUnit = "H" OrElse TimeUnit = "HOUR" Then
            ReturnValue = 3600
        ElseIf TimeUnit = "分" OrElse TimeUnit = "M" OrElse TimeUnit = "MIN" Then
            ReturnValue = 60
        ElseIf TimeUnit = "秒" OrElse TimeUnit = "S" OrElse TimeUnit = "SEC" Then
            ReturnValue = 1
        Else
            ReturnValue = 1
        End If
        ' "2 時間" gives 2 × 3600 = 7200; an unrecognised unit is treated as seconds.
        Return (CType(StrAnalysis(0), Integer) * ReturnValue)
    End Function
    Private Sub ProcStop()
        ' "stop" is written only when no message is pending, so an earlier error text is kept;
        ' either value makes the send and wait loops exit.
        If ErrorMessage = "" Then
            ErrorMessage = "stop"
        End If
        ' With a send thread running, this waits up to 10 seconds, pumping messages, for
        ' MeasureProc to set the status back to 0.
        If SingleTestStatus = -1 Then
            Dim T As Date
            T = Now.AddSeconds(10)
            Do While SingleTestStatus <> 0
                Application.DoEvents()
                If Now > T Then
                    ' 待つのはここまで。ErrorMessageProc からの AutoProcEnd も待たずに戻る。
                    SingleTestStatus = 0
                    ErrorMessageProc(2, "処理終了を確認出来ません。")
                End If
            Loop
        End If
    End Sub
    Private Sub PreMeasureProc(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs)
        ' In end-time mode, a tick after the end time stops the run instead of sending.
        If AutoProcLoopCounter = -2 Then
            If EndTime < Now Then
                AutoProcEnd()
                Exit Sub
            End If
        End If
        ' The timestamp is taken here, on the caller's thread; MeasureProc prints it as the header
        ' of this send.
        DateStack = Date.Now()
        DateData = DateStack.ToShortDateString()
        TimeData = DateStack.ToLongTimeString()

        OneTimeCommand = New System.Threading.Thread(AddressOf MeasureProc)
        OneTimeCommand.Priority = ThreadPriority.Highest
        OneTimeCommand.Name = "MIROVAN-8200_Command"
        ' If a previous send has not finished, no thread starts; ErrorMessageProc ends an
        ' automatic run.
        If SingleTestStatus < 0 Then
            ErrorMessageProc(1, vbCrLf & "前回の処理が終了していません！" & vbCrLf & "通信系統その他を確認してください。")
        Else
            ' Marked busy before Start, so a tick that arrives during the send sees the thread as
            ' running.
            SingleTestStatus = -1
            OneTimeCommand.Start()
            ProcInfo.Show()
            If RunMode = RunModeList.Auto Then
                ' The first send's date and time are kept for the whole run; the trial 30-minute
                ' limit in MeasureProc is measured from it.
                If FirstCommandDateTime = "" Then
                    FirstCommandDateTime = DateData & vbCrLf & TimeData
                End If
                CommandCounter = CommandCounter + 1
                AutoProcInfo.Text = FirstCommandDateTime _
                                        & vbCrLf & "↓" & vbCrLf _
                                        & DateData & vbCrLf _
                                        & TimeData & vbCrLf _
                                        & vbCrLf & StrConv(CommandCounter.ToString(), VbStrConv.Wide) & "回"
            End If
        End If
    End Sub
    Private Sub AutoControl(ByVal TimeInterval As Integer)
        ' An unfinished earlier send is stopped first, with the same wait as in AutoProcEnd.
        If SingleTestStatus <> 0 Then
            ProcStop()
        End If
        RunMode = RunModeList.Auto
        CommandCounter = 0
        RunModeString = "自動"
        AutoCommand.Text = "停止"
        ToolTip1.SetToolTip(AutoCommand, "自動発行終了の手続きを開始します。")
        AutoCommand.BackColor = Color.Red
        AutoCommand.ForeColor = Color.White
        TextBox1.SelectionStart = TextBox1.TextLength
        TextBox1.Focus()
        TextBox1.ReadOnly = True
        SpotCommand.Hide()
        '-------
        ConditionGroup.Enabled = False

        FirstCommandDateTime = ""
        ErrorMessage = ""
        AutoProcInfo.Text = ""
        LocalEchoStatus = ConfigurationData.LocalEcho
        ' Seconds to milliseconds plus the configured correction: 600 s with an adjustment of -20
        ' gives 599980 ms.
        Timer1.Interval = TimeInterval * 1000 + ConfigurationData.IntervalTimeAdjust
        Timer1.AutoReset = True
        ' The first send happens right after the wait, and the timer then fires one interval later
        ' and every interval after that.
        If StartWaitProc() Then
            Timer1.Start()
            PreMeasureProc(Nothing, Nothing)
        End If
    End Sub
    Private Sub AutoProcEnd()
        ' The timer stops before ProcStop, so no new tick can start a send while the running one
        ' is awaited.
        Timer1.Stop()
        ProcStop()
        ' The end line is written only when a run was active, so the call at load prints nothing.
        If RunMode <> RunModeList.Ready Then
            TextBox1.AppendText(vbCrLf & vbCrLf & "★発行処理を終了します。(" & Now.ToLongTimeString() & ")" & vbCrLf & vbCrLf)
        End If
        RunMode = RunModeList.Ready
        AutoCommand.Text = "自動発行"
        ToolTip1.SetToolTip(AutoCommand, "指定の時間間隔で計測コマンドを発行します。")
        AutoCommand.BackColor = System.Drawing.SystemColors.Control
        AutoCommand.ForeColor = System.Drawing.Color.Black
        TextBox1.ReadOnly = False
        SpotCommand.Show()
        '--------
        ConditionGroup.Enabled = True
        TextBox1.Focus()
    End Sub
    Private Sub MeasureProc()
        Dim ContinueTime As Date
        ' A stop that arrived between the tick and this thread's start ends here without sending.
        If RunMode = RunModeList.Ready Then
            SingleTestStatus = 0
            Exit Sub
        End If
        ' This runs on the send thread, so all form and control access goes through Invoke.
        Invoke(New MethodInvoker(Sub() TextBox1.AppendText(vbCrLf & RunModeString & "：" & DateData & "  " & TimeData & vbCrLf)))
        ' Prompt, password, RUN command, then END, waiting for ">" between steps; once
        ' ErrorMessage is set, every later CommOut and CommInWait returns at once, so the rest
        ' falls through quickly.
        CommOut(">")
        CommInWait(">")
        CommStringOut(PasswordCommandString)
        CommInWait(">")
        CommStringOut(TestingCommandString)
        CommInWait(">")
        CommStringOut("END")
        Invoke(New MethodInvoker(AddressOf ProcInfo.Hide))

        ' -1 always continues, -2 continues until EndTime, and a count continues while sends
        ' remain: with 3, sends one and two continue and the third stops.
        Select Case AutoProcLoopCounter
            Case -1
                ContinueFlag = True
            Case -2
                ContinueFlag = EndTime > Now
            Case Else
                AutoProcLoopCounter = AutoProcLoopCounter - 1
                ContinueFlag = (AutoProcLoopCounter > 0)
        End Select
        ' Cleared before the Invoke calls below: ErrorMessageProc and AutoProcEnd call ProcStop,
        ' which would otherwise wait on this very thread while it is blocked inside Invoke.
        SingleTestStatus = 0
        If ErrorMessage <> "" Then
            ' A user stop ("stop") is not shown as an error; any other message is shown and ends
            ' continuation.
            If ErrorMessage <> "stop" Then
                Invoke(New MethodInvoker(Sub() ErrorMessageProc(0, ErrorMessage)))
                ContinueFlag = False
            End If
        End If
        Select Case RunMode
            Case RunModeList.Spot
                RunMode = RunModeList.Ready
            Case RunModeList.Auto
                'トライアル時の制限
                If Not ApplicationEnableFlag Then
                    ' Trial limits: the run ends after 3 sends, or once 30 minutes have passed
                    ' since the first send, using the stored first-send text parsed back to a
                    ' date.
                    If CommandCounter >= 3 Then
                        ContinueFlag = False
                    End If
                    ContinueTime = CType(FirstCommandDateTime, Date)
                    If ContinueTime.AddMinutes(30) <= Date.Now Then
                        ContinueFlag = False
                    End If
                End If
                '-----------------
                If Not ContinueFlag Then
                    ' Stopping goes through the form thread, because AutoProcEnd touches controls.
                    Invoke(New MethodInvoker(AddressOf AutoProcEnd))
                End If
        End Select
    End Sub
    Private Sub MakeNowDateTime()
        ' This local DateStack hides the field of the same name; only DateData and TimeData are
        ' updated.
        Dim DateStack As Date
        DateStack = Date.Now()
        DateData = DateStack.ToShortDateString()
        TimeData = DateStack.ToLongTimeString()
    End Sub
#End Region
#Region "ポート制御"
    Private Sub SetCommPortParameter()
        Dim commsetting As String
        ' Builds the usual "speed,parity,data bits,stop bits" settings string, such as
        ' "9600,N,8,1"; parity contributes only its first character.
        commsetting = SpeedData(ConfigurationData.SpeedNo).Trim() _
        & "," & ParityData(ConfigurationData.ParityNo).Trim.Chars(0) _
        & "," & LengthData(ConfigurationData.DataLengthNo).Trim() _
        & "," & StopBitData(ConfigurationData.StopBitNo).Trim()
        ' The delimiter CommStringOut appends to each command, and the one KeyInProc substitutes
        ' for Enter.
        DelimiterCode = DelimiterDataReal(ConfigurationData.DelimiterNo)
        LocalEchoStatus = ConfigurationData.LocalEcho
        CommPort.Handshaking = ConfigurationData.HandshakingNo
        CommPort.Settings = commsetting
    End Sub
    Private Sub Make232CInfo()
        Dim I As Integer
        Dim K As Integer

        I = 0
        Array.Clear(CommPortInfo, 0, 255)
        ' A port counts as usable when selecting it and opening and closing it raise no exception;
        ' a port that is already open is counted without reopening.
        For K = 1 To 16
            ProgressBar1.Value = K
            Try
                CommPort.CommPort = CType(K, Short)
                If Not CommPort.PortOpen Then
                    CommPort.PortOpen = True
                    Application.DoEvents()
                    CommPort.PortOpen = False
                End If
                CommPortInfo(I) = K
                I = I + 1
            Catch ex As Exception
            End Try
        Next
        ' The progress bar is only for this scan and is disposed once it ends.
        ProgressBar1.Dispose()
    End Sub
    Private Sub CommSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PortNumberSelect.SelectedIndexChanged
        ' Reset so that only a failure inside CommPortInit disables the monitor box; on success
        ' the chosen port is saved to the settings file.
        ErrorStatus = 0
        CommPortInit()
        If ErrorStatus = -1 Then
            TextBox1.Enabled = False
        Else
            TextBox1.Enabled = True
            TextBox1.SelectionStart = TextBox1.TextLength
            TextBox1.Focus()
            SaveConfigFile()
        End If
    End Sub
    Private Sub CommPortInit()
        Dim thePort As Short
        thePort = CType(Val(PortNumberSelect.SelectedItem), Short)
        ' Re-selecting the current port only makes sure it is open; a different port is closed,
        ' reconfigured, switched and opened.
        If CommPort.CommPort = thePort Then
            If Not CommPort.PortOpen Then
                CommPort.PortOpen = True
            End If
        Else
            If CommPort.PortOpen Then
                CommPort.PortOpen = False
            End If
            SetCommPortParameter()
            Try
                CommPort.CommPort = thePort
                CommPort.PortOpen = True
                ' The port number is saved only once the open succeeds.
                ConfigurationData.PortNumber = thePort
            Catch ex As Exception
                ErrorMessageProc(0, "ポートを使用出来ません。")
                ErrorStatus = -1
            End Try
        End If
    End Sub
    Private Sub CommStringOut(ByRef StrData As String)
        CommOut(StrData & DelimiterCode)
    End Sub
    Private Sub CommOut(ByVal OutputData As String)
        ' Once an error or stop is pending, nothing more is sent.
        If ErrorMessage <> "" Then
            Exit Sub
        End If
        ' ポートと CommInputData は SendData と同じフォームのスレッドで扱う
        Invoke(New MethodInvoker(Sub()
                                     ' The receive buffer and CommInputData are cleared just
                                     ' before sending, so CommInWait sees only the reply to this
                                     ' output.
                                     CommPort.InBufferCount = 0
                                     CommInputData = ""
                                     CommPort.Output = OutputData
                                 End Sub))
        ' Waits up to CommTimeLimit seconds for the driver to drain. The send thread sleeps; the
        ' form thread, reached from KeyInProc, pumps messages so OnComm events still arrive.
        CommTimeComp = Now.AddSeconds(CommTimeLimit)
        Do While CommPort.OutBufferCount > 0
            If InvokeRequired Then Thread.Sleep(10) Else Application.DoEvents()
            If ErrorMessage <> "" Then
                Exit Do
            End If
            If Now > CommTimeComp Then
                ErrorMessage = "データを送信出来ません。" & vbCrLf & "通信系統を確認してください。"
                Exit Do
            End If
        Loop
        If LocalEchoStatus Then
            Invoke(New MethodInvoker(Sub() MonitorDisplay(OutputData)))
        End If
    End Sub
    Private Sub CommInWait(ByRef WaitData As String)
        ' Case-insensitive search in everything received since the last CommOut; it returns only
        ' when the text appears or ErrorMessage becomes non-empty, which a stop, an OnComm error
        ' or a CommOut timeout can cause.
        Do While InStr(CommInputData, WaitData, CompareMethod.Text) = 0
            If ErrorMessage <> "" Then
                Exit Do
            End If
            Thread.Sleep(10)
        Loop
    End Sub
    Private Sub SendData(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommPort.OnComm
        ' 送信・回線状態などの知らせは ErrorMessage に触れない（停止の "stop" や先のエラーを消さない）
        Select Case CommPort.CommEvent
            ' Only the receive case and the listed error codes act; the received text is added to
            ' CommInputData and shown in the monitor, and each error code sets ErrorMessage, which
            ' ends pending sends and waits.
            Case 5
            Case 3
            Case 4
            Case 7
            Case 2
                CommReceiveBuffer = CType(CommPort.Input, String)
                CommInputData = CommInputData & CommReceiveBuffer
                MonitorDisplay(CommReceiveBuffer)
            Case 6
            Case 1
            Case 8000
            Case 1010
                ErrorMessage = "　送信バッファー　オーバーフロー"
            Case 1004
                ErrorMessage = "　フレームエラー"
            Case 1003
                ErrorMessage = "　ＤＳＲタイムアウト"
            Case 1002
                ErrorMessage = "　ＣＴＳタイムアウト"
            Case 1006
                ErrorMessage = "　ポートオーバーラン"
            Case 1009
                ErrorMessage = "　パリティーエラー"
            Case 8012
                ErrorMessage = "　ポート未開エラー"
            Case 1011
                ErrorMessage = "　ＤＣＢ内で予期しないエラー"
            Case Else
        End Select
    End Sub
    Private Sub ErrorMessageProc(ByVal Mode As Integer, ByVal Message As String)
        Dim Title As String
        ' Any active run is ended before the message box opens, so no tick fires behind it.
        If RunMode <> RunModeList.Ready Then
            AutoProcEnd()
        End If
        Select Case Mode
            Case 0
                Title = "通信エラー"
            Case 1
                Title = "制御エラー"
            Case Else
                Title = "その他のエラー"
        End Select
        ' The message stays in ErrorMessage after display; SpotCommand, AutoControl and KeyInProc
        ' clear it before their next send.
        ErrorMessage = Message
        DispMessage(ErrorMessage, Title, 0, "")
    End Sub
#End Region
#Region "見張り窓"
    Private Sub MonitorDisplay(ByRef TextData As String)
        ' Trims the monitor: past 2048 characters the first 1500 are dropped, so 2100 characters
        ' leave 600.
        If TextBox1.TextLength > 2048 Then
            TextBox1.Text = TextBox1.Text.Substring(1500)
        End If
        ' A bare CR or LF delimiter is widened to CRLF, since the TextBox breaks lines only on
        ' CRLF.
        Select Case ConfigurationData.DelimiterNo
            Case DelimiterList.CR
                TextBox1.AppendText(TextData.Replace("" & vbCr, vbCrLf))
            Case DelimiterList.LF
                TextBox1.AppendText(TextData.Replace("" & vbLf, vbCrLf))
            Case Else
                TextBox1.AppendText(TextData)
        End Select
    End Sub
    Private Sub KeyInProc(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' A key during a spot send ends it; in Ready each character goes straight to the port,
        ' with Enter replaced by the delimiter; during an automatic run keys are ignored.
        Select Case RunMode
            Case RunModeList.Spot
                AutoProcEnd()
            Case RunModeList.Ready
                ErrorMessage = ""
                CommOut(e.KeyChar.ToString.Replace(ChrW(13), DelimiterCode))
                If ErrorMessage <> "" Then
                    ErrorMessageProc(0, ErrorMessage)
                End If
        End Select
        ' The typed character is never inserted; the box shows only what local echo or the device
        ' sends back.
        e.Handled = True
    End Sub
#End Region
End Class

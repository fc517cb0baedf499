Option Explicit On 
Imports Microsoft.Win32
Module Module1

    ''' <summary>
    ''' Written and read whole by FilePut and FileGet in binary mode, so the order and types of
    ''' these fields are the layout of config.dat; changing either means a file saved before no
    ''' longer reads back as the same values.
    ''' </summary>
    Public Structure SettingForm
        Public ProjectID As Integer
        Public IntervalTimeNo As Integer    '計測間隔
        Public RunTimeNo As Integer         '計測時間(分)
        Public PortNumber As Integer        ' ポート(CONは1)
        Public LocalEcho As Boolean         'ローカルエコーするしない（False)
        Public DelimiterNo As Integer
        ''' <summary>
        ''' The first-run values line up with the lookup arrays below by index: SpeedNo 9 is
        ''' SpeedData(9) "115200", and DataLengthNo 4 is LengthData(4) "  8".
        ''' </summary>
        Public SpeedNo As Integer           ' ボーレート
        Public DataLengthNo As Integer      ' ByteSize
        Public StopBitNo As Integer         ' 停止ビット
        Public ParityNo As Integer          'パリティビット
        Public HandshakingNo As Integer     'ハンドシェイク
        Public CommPassWord As String       'RS232システム通信時パスワード
        Public OpePassWord As String                 'システム通信許可時パスワード
        Public TimeAdjust As Integer             '計測時刻調整用（±x0()秒）
        Public IntervalTimeAdjust As Integer   '計測間隔補正（±５０秒）
        Public MonitorFontSize As Integer   '監視画面表示用火山灰量フォントサイズ
        Public ControlBit As Integer '1は日付管理より転送継続。
    End Structure

    ''' <summary>
    ''' The one shared copy of the settings: LoadConfigFile fills it, SaveConfigFile writes it out,
    ''' and the tests' ProgramRun.Config calls both against the folder it chooses.
    ''' </summary>
    Public ConfigurationData As SettingForm

    Friend AppPath As String

    Public ApplicationTitle As String           'アプリケーションタイトル 

    Public VersionNumber As String              'バージョン
    Public ApplicationEnableFlag As Boolean
    Public FormStatusStr As String
    Friend FormStatusVar As Integer
    Public RunMode As Integer

    ''' <summary>
    ''' Both LoadConfigFile and SaveConfigFile use this path as it stands, so it must be set before
    ''' either is called.
    ''' </summary>
    Friend ConfigurationFile As String          ' ファイル名

    Friend ErrorStatus As Integer               ' ファイルの存在

    ''' <summary>
    ''' DispMessage sets FormMessage, FormTitle, FormMode and FormPassword just before it shows
    ''' MSGForm, and it returns FormStatus once the form closes, so these fields hold the state of
    ''' one dialog at a time.
    ''' </summary>
    Friend FormMessage As String                 'Form Temp Message 
    Friend FormTitle As String
    Friend FormStatus As Boolean
    Friend FormMode As Integer                   ' 表示スタイル
    Friend FormPassword As String

    Friend Const ProductNo As Integer = 1

    'レジストリーキーネーム＆サブキーネーム
    Friend Const RegistryKeyName As String = "Software\MIROVAN8200_seismometer"
    Friend Const RegistrySubKeyName As String = "ACTIVE"

    'レジストリーサブキーバリュー
    Friend Const ApplicationActiveCode As String = "2020"

    'ゴミProject.iniを消す日数
    Friend Const TimeLimit As Integer = 3

    ' 共通環境構成ファイル
    Friend Const ConfigurationFileName As String = "config.dat"

    ' ボーレートデータ
    Friend SpeedData() As String = {"   300", "   600", "  1200", "  2400", "  4800", "  9600", " 19200", " 38400", " 57600", "115200"}

    ' parityデータ
    Friend ParityData() As String = {"None", "Even", " Odd", "Mark", "Space"}

    ' ByteSizeデータ
    Friend LengthData() As String = {"  4", "  5", "  6", "  7", "  8"}

    ' Delimiterデータ
    Friend DelimiterData() As String = {" CR", " LF", "CRLF"}
    ''' <summary>
    ''' Parallel by index to DelimiterData and DelimiterList: CR is 0, LF is 1 and CRLF is 2, so the
    ''' first-run DelimiterNo of 2 is CrLf.
    ''' </summary>
    Friend DelimiterDataReal() As String = {ControlChars.Cr, ControlChars.Lf, ControlChars.CrLf}

    Public Enum RunModeList
        Ready = 0   '待機（会話処理中）
        Auto        '自動発行
        Spot        '単発発行
    End Enum

    Public Enum DelimiterList
        CR = 0
        LF
        CRLF
    End Enum

    ' stop bitデータ
    Friend StopBitData() As String = {"  1", " 1.5", "  2"}

    ' handshakingデータ
    Friend HandshakingData() As String = {"  None", " XOnXOff", " RTS/CTS", "RTS/CTS&XOnOff"}

    ''' <summary>
    ''' Tries to restore the settings from config.dat; if the file is missing or cannot be read, it
    ''' shows a notice, fills in first-run values and saves them straight away.
    ''' </summary>
    Public Sub LoadConfigFile()

        Dim Err As Boolean
        'ファイル「初期化ファイル」を読み込む
        Err = Not IO.File.Exists(ConfigurationFile)
        If Err = False Then
            Try
                'シリアライズされたコードを復元する
                FileOpen(1, ConfigurationFile, OpenMode.Binary, OpenAccess.Read)
                ' An exception here, for example from a short or damaged file, sends control to
                ' the first-run branch, which overwrites every field and then the file.
                FileGet(1, ConfigurationData)
            Catch ex As Exception
                Err = True
            End Try
            FileClose(1)
        End If

        If Err = True Then
            Dim key As RegistryKey
            Dim ProjectID As String
            Dim ex As Exception
            Dim str, str1 As String
            Try
                'アップデート　レジストリー　keyを取り出す
                key = Registry.LocalMachine.OpenSubKey(RegistryKeyName)
                ' If the key is missing, OpenSubKey gives Nothing, the GetValue call throws, and
                ' the empty Catch swallows it, so ProjectID stays Nothing; Val then gives 0, which
                ' is the ProjectID the About tests expect.
                ProjectID = CType(key.GetValue(RegistrySubKeyName), String)
                key.Close()
            Catch ex
            End Try
            str1 = "　環境ファイルを新規作成します。"
            str = "環境ファイルエラー通知"
            ' The dialog is modal, so loading waits here until it is answered.
            DispMessage(str1, str, 0, "")
            '初期化ファイルが存在しない場合(システムの初めての起動)
            ConfigurationData.ProjectID = CInt(Val(ProjectID))

            ConfigurationData.IntervalTimeNo = 1 '１分間隔

            ConfigurationData.RunTimeNo = 3    '3分間
            ConfigurationData.PortNumber = 1

            ConfigurationData.LocalEcho = False
            ConfigurationData.DelimiterNo = 2

            ConfigurationData.SpeedNo = 9   '115200
            ConfigurationData.ParityNo = 0
            ConfigurationData.StopBitNo = 0
            ConfigurationData.DataLengthNo = 4  '8
            ConfigurationData.HandshakingNo = 2
            ConfigurationData.CommPassWord = "CHANGE_ME"
            ConfigurationData.OpePassWord = ""
            ConfigurationData.TimeAdjust = 0
            ConfigurationData.IntervalTimeAdjust = 0
            ConfigurationData.MonitorFontSize = 11
            ConfigurationData.ControlBit = 1

            ' Saving at once means the next start finds the file and skips this branch.
            SaveConfigFile()
        End If
    End Sub
    Public Sub SaveConfigFile()
        Try
            FileOpen(1, ConfigurationFile, OpenMode.Binary, OpenAccess.Default, OpenShare.LockWrite)
            FilePut(1, ConfigurationData)
            FileClose(1)
        Catch ex As Exception
            ' The failure is only shown to the user; callers are not told that nothing was saved.
            Dim str, str1 As String
            str1 = "環境ファイルの書込みが出来ません。"
            str = "環境ファイルエラー通知"
            DispMessage(str1, str, 0, "")
        End Try

    End Sub

    '**********************************************************************
    Public Function DispMessage(ByRef MSG As String, _
                                Optional ByRef MSGtitle As String = "", _
                                Optional ByVal Fmode As Integer = 0, _
                                Optional ByVal PassWord As String = "") As Boolean
        Dim M_MSGForm As System.Windows.Forms.Form = New MSGForm()
        FormMessage = "　" & MSG.Replace(ControlChars.CrLf, ControlChars.CrLf & "　")
        FormTitle = MSGtitle
        FormMode = Fmode
        FormPassword = PassWord
        M_MSGForm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, hence the explicit Dispose.
        M_MSGForm.Dispose()
        ' FormStatus is not reset before the dialog opens, so the result is whatever value it
        ' holds when the dialog closes.
        Return FormStatus
    End Function
End Module

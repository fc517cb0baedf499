Imports System.IO

' テスト用：組み立て済みのプログラムを一時フォルダーに置き、計測器の代わり（stubs/instrument.sh）を
' そこの ./COMn につないでから、Attendant を入口として別プロセス（mono）で動かす。
' config.dat はそのフォルダー（プログラムのフォルダー）に置かれ、Module1 の読み書きで扱う。
Friend Class ProgramRun
    ''' <summary>
    ''' A fresh folder for each ProgramRun; nothing here deletes it.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "seismometer-" & Guid.NewGuid().ToString("N"))
    Public Output As String = ""
    Public ExitCode As Integer

    Private Shared ReadOnly Top As String = FindTop()

    Public Sub New()
        Directory.CreateDirectory(Folder)
        ' Copies everything in the test output folder, including the test executable and the
        ' licence note that the About tests look for.
        For Each F As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            File.Copy(F, Path.Combine(Folder, Path.GetFileName(F)))
        Next
    End Sub

    Private Shared Function FindTop() As String
        Dim D As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(D, "stubs", "instrument.sh"))
            ' Trimming the trailing slash keeps GetDirectoryName from returning the same folder
            ' again.
            D = Path.GetDirectoryName(D.TrimEnd("/"c))
        Loop
        Return D
    End Function

    ' 初回起動で作られるのと同じ設定（ポートだけ指定）
    Public Shared Function Defaults(ByVal Port As Integer) As SettingForm
        ' Fields not set here stay at 0, False or Nothing; ProjectID, ParityNo and StopBitNo, for
        ' example, are 0.
        Dim C As New SettingForm
        C.IntervalTimeNo = 6 : C.RunTimeNo = 5 : C.PortNumber = Port
        C.DelimiterNo = 2 : C.SpeedNo = 9 : C.DataLengthNo = 4 : C.HandshakingNo = 2
        C.CommPassWord = "CHANGE_ME" : C.OpePassWord = "" : C.MonitorFontSize = 11 : C.ControlBit = 1
        Return C
    End Function

    Public Property Config() As SettingForm
        Get
            ' This runs in the test process, on Module1's shared state; if config.dat is missing,
            ' LoadConfigFile shows its notice and writes first-run values here.
            ConfigurationFile = Path.Combine(Folder, "config.dat")
            LoadConfigFile()
            Return ConfigurationData
        End Get
        Set(ByVal Value As SettingForm)
            ConfigurationFile = Path.Combine(Folder, "config.dat")
            ConfigurationData = Value
            ' Writing before Run means the program process loads these settings when it starts.
            SaveConfigFile()
        End Set
    End Property

    ' 計測器の代わりを ./COMn に置く。プロセスの終わりまで動く。
    Public Sub Instrument(ByVal Port As Integer)
        ' Starting in Folder makes ./COMn appear beside the program, where the program looks for
        ' it.
        Dim Info As New ProcessStartInfo("bash", Path.Combine(Top, "stubs", "instrument.sh") & " " & Port)
        Info.WorkingDirectory = Folder
        Info.UseShellExecute = False
        Instruments.Add(Process.Start(Info))
        Dim Limit As Date = Now.AddSeconds(120)
        ' Gives up silently after 120 seconds; a port that never appeared then shows up as a
        ' failure in the program.
        Do Until File.Exists(Path.Combine(Folder, "COM" & Port)) OrElse Now > Limit
            Threading.Thread.Sleep(100)
        Loop
    End Sub
    ''' <summary>
    ''' Kept so that Run can kill every instrument once the program has ended.
    ''' </summary>
    Private ReadOnly Instruments As New List(Of Process)

    ' 計測器の代わりが受けた行
    Public Function Received(ByVal Port As Integer) As String()
        Dim LogFile As String = Path.Combine(Folder, "COM" & Port & ".log")
        ' If the instrument never logged anything, the result is empty rather than an error.
        If Not File.Exists(LogFile) Then Return New String() {}
        Return File.ReadAllLines(LogFile)
    End Function

    ' 場面（Scenario はテストクラスの Shared Sub 名）を別プロセスで動かし、終わるのを待つ。
    ' TestClass が無ければ Scenario は、先に動いている起動が持つ Mutex の名前。
    Public Function Run(Optional ByVal TestClass As Type = Nothing, Optional ByVal Scenario As String = "") As ProgramRun
        ' With a test class, Attendant.Main gets two arguments and runs the scenario; without one,
        ' Scenario alone becomes the mutex name.
        Dim Arguments As String = "seismometer.Tests.exe"
        If TestClass IsNot Nothing Then Arguments &= " " & TestClass.FullName
        Arguments &= " " & Scenario
        Dim Info As New ProcessStartInfo("mono", Arguments)
        Info.WorkingDirectory = Folder
        Info.UseShellExecute = False
        Info.RedirectStandardOutput = True
        Info.EnvironmentVariables("MONO_IOMAP") = "all"
        Info.EnvironmentVariables("LD_PRELOAD") = Path.Combine(Top, "stubs", "modemlines.so")
        Using P As Process = Process.Start(Info)
            ' Reading starts before the wait, so a full output pipe cannot stall the child; after
            ' 180 seconds it is killed, and the second WaitForExit lets the exit finish.
            Dim Reading As Threading.Tasks.Task(Of String) = P.StandardOutput.ReadToEndAsync()
            If Not P.WaitForExit(180000) Then P.Kill()
            P.WaitForExit()
            Output = Reading.Result
            ExitCode = P.ExitCode
        End Using
        ' Instruments are killed after each Run, so a ProgramRun that has them is good for a
        ' single Run.
        For Each I As Process In Instruments
            If Not I.HasExited Then I.Kill()
        Next
        Return Me
    End Function

    ' よくある形：初回と同じ設定（Config を渡せばその設定）で、COM1 に計測器の代わりを置く
    Public Shared Function OnCom1(Optional ByVal Config As SettingForm? = Nothing) As ProgramRun
        Dim Program As New ProgramRun
        Program.Config = If(Config, Defaults(1))
        Program.Instrument(1)
        Return Program
    End Function

    ' そのうえで場面が通ることを確かめる
    Public Shared Function Passes(ByVal TestClass As Type, ByVal Scenario As String, Optional ByVal Config As SettingForm? = Nothing) As ProgramRun
        Dim Program As ProgramRun = OnCom1(Config)
        Program.Run(TestClass, Scenario).AssertPassed()
        Return Program
    End Function

    Public Sub AssertPassed()
        ' The whole output is the failure message, so DIALOG and SCENARIO lines appear when this
        ' fails.
        Assert.True(ExitCode = 0 AndAlso Output.Contains("SCENARIO PASSED"), Output)
    End Sub
End Class

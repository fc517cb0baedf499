Imports System.Threading

' テスト用：組み立て済みのプログラムを別プロセスで動かす側（seismometer.Tests.exe の Main）。
' 本物どおり MainForm を Application.Run で動かし、操作員の代わりに場面（テストの Shared Sub）を
' 別スレッドで進め、ダイアログには答えてその文言を "DIALOG: " の行で出す。
Public Class Attendant
    ''' <summary>
    ''' Set in Main before Application.Run; OnUi, Post and WaitUntil all reach the UI thread through
    ''' this form.
    ''' </summary>
    Public Form As MainForm
    ''' <summary>
    ''' Filled from the UI-thread timer and read from the scenario thread, hence the SyncLock around
    ''' every use.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    ' はい／いいえのダイアログに「はい」で答えるか、その時に入れるパスワード
    Public Yes As Boolean = True
    Public Password As String = ""

    ''' <summary>
    ''' The argument count picks the mode: one argument is a mutex name to hold beforehand, two are
    ''' a test class full name and a Shared Sub name to run as the scenario, and none just runs the
    ''' form.
    ''' </summary>
    Public Shared Sub Main(ByVal Args() As String)
        Dim Op As New Attendant
        ' A Forms timer runs AnswerDialogs on the UI thread, and it keeps ticking inside the
        ' message loop of a modal dialog, so it can answer dialogs that block a Post.
        Dim Watcher As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler Watcher.Tick, AddressOf Op.AnswerDialogs
        Watcher.Start()
        If Args.Length = 1 Then
            ' 先に動いている起動の代わりに、その名前の Mutex を別スレッドで持ち続ける
            Dim Held As New ManualResetEvent(False)
            Dim Other As New Thread(
                Sub()
                    ' Created as owned by this thread, which then sleeps forever and never
                    ' releases it; as a background thread it does not keep the process alive.
                    Dim FirstStart As New Mutex(True, Args(0))
                    Held.Set()
                    Thread.Sleep(Timeout.Infinite)
                End Sub)
            Other.IsBackground = True
            Other.Start()
            ' Waits until the mutex is owned, so MainForm never starts before it.
            Held.WaitOne()
        End If
        Op.Form = New MainForm
        If Args.Length = 2 Then
            ' A name without an assembly is enough because the scenarios live in this same
            ' executable; Invoke is given Nothing as the target because scenarios are Shared.
            Dim Scenario As Reflection.MethodInfo = Type.GetType(Args(0)).GetMethod(Args(1))
            Dim Worker As New Thread(
                Sub()
                    Try
                        ' Waits up to 60 seconds for the status text that shows start-up has
                        ' finished.
                        Op.WaitUntil(Function() Op.Form.ProcInfo.Text = "会話処理中", 60)
                        Scenario.Invoke(Nothing, New Object() {Op})
                        Console.WriteLine("SCENARIO PASSED")
                        Environment.Exit(0)
                    Catch ex As Exception
                        ' Invoke wraps a scenario's exception in another, so the inner one is
                        ' printed when present; the exit code and these lines are what
                        ' ProgramRun.AssertPassed reads.
                        Console.WriteLine("SCENARIO FAILED: " & If(ex.InnerException, ex).ToString())
                        Environment.Exit(1)
                    End Try
                End Sub)
            Worker.IsBackground = True
            Worker.Start()
        End If
        Application.Run(Op.Form)
    End Sub

    ' UI スレッドで実行して戻るのを待つ（モーダルを開く操作には Post を使う）
    Public Function OnUi(Of T)(ByVal Work As Func(Of T)) As T
        ' Invoke returns only after the work ends, so work that opens a modal dialog must use Post
        ' instead.
        Return CType(Form.Invoke(Work), T)
    End Function

    Public Sub OnUi(ByVal Work As Action)
        Form.Invoke(Work)
    End Sub

    Public Sub Post(ByVal Work As Action)
        Form.BeginInvoke(Work)
    End Sub

    Public Sub WaitUntil(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Integer = 20)
        Dim Limit As Date = Now.AddSeconds(Seconds)
        ' Invoke would fail before the handle exists, so that is checked first; the condition is
        ' polled every 100 ms on the UI thread.
        Do Until Form.IsHandleCreated AndAlso OnUi(Condition)
            If Now > Limit Then Throw New TimeoutException("待ち時間切れ: " & Condition.Method.Name)
            Thread.Sleep(100)
        Loop
    End Sub

    ' コントロールの保護された On…（OnKeyPress など）を呼んで、そのイベントを起こす
    Public Shared Sub Fire(ByVal Target As Control, ByVal OnEvent As String, ByVal Args As EventArgs)
        ' The method is looked up on Control itself, so only On… methods declared there can be
        ' named; an override in the control is still what runs.
        GetType(Control).GetMethod(OnEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, New Object() {Args})
    End Sub

    ' 監視窓でキーを打つ。返事が届くよう 1 文字ずつ間を置く。
    Public Sub KeyIn(ByVal Keys As String)
        For Each Key As Char In Keys
            OnUi(Sub() Fire(Form.TextBox1, "OnKeyPress", New KeyPressEventArgs(Key)))
            Thread.Sleep(300)
        Next
    End Sub

    ' 開いて見えているフォーム（ConfigForm、AboutForm）を待って返す
    Public Function Dialog(Of T As Form)() As T
        Dim Found As T = Nothing
        WaitUntil(Function()
                      ' Found is assigned inside the condition and kept after the loop, so the
                      ' form seen on the last check is the one returned.
                      Found = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(F) F.Visible)
                      Return Found IsNot Nothing
                  End Function)
        Return Found
    End Function

    Public Function Monitor() As String
        Return OnUi(Function() Form.TextBox1.Text)
    End Function

    ' 自動発行の Timer1 を早める（発行はプログラム自身の Timer1 の処理を通る）
    Public Sub HurryTimer1(ByVal Milliseconds As Integer)
        ' Works only while MainForm has a private instance field Timer1 of type
        ' System.Timers.Timer; otherwise GetField gives Nothing or the cast fails.
        CType(GetType(MainForm).GetField("Timer1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Form), Timers.Timer).Interval = Milliseconds
    End Sub

    ' その文言のダイアログが出て、答え終わるまで待つ
    Public Sub WaitAnswered(ByVal Text As String)
        ' Succeeds once the text has been recorded and no tagged form is still visible;
        ' AnswerDialogs sets Tag only on dialogs, so this means every recorded dialog has been
        ' answered.
        WaitUntil(Function() DialogSeen(Text) AndAlso Not Application.OpenForms.Cast(Of Form).Any(Function(F) F.Tag IsNot Nothing AndAlso F.Visible))
    End Sub

    Public Function DialogSeen(ByVal Text As String) As Boolean
        SyncLock Messages
            ' A substring match, so a scenario can give just part of a multi-line message.
            Return Messages.Any(Function(M) M.Contains(Text))
        End SyncLock
    End Function

    ' 開いているフォームのうち、ダイアログ（MSGForm と MessageBox）に答える。
    ' 見えた次の刻みで答えるので、ダイアログの Load は終わっている。
    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        ' A copy is iterated because answering closes forms, which changes OpenForms.
        For Each Dialog As Form In Application.OpenForms.Cast(Of Form).ToList()
            Dim Text As String
            If TypeOf Dialog Is MSGForm Then
                Text = CType(Dialog, MSGForm).Label1.Text
            ElseIf Dialog.GetType().Name = "MessageBoxForm" Then
                ' Found by reflection on the runtime's private type and field names, so message
                ' boxes are recognised only where those names exist.
                Text = CStr(Dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Dialog))
            Else
                Continue For
            End If
            If Not Dialog.Visible Then Continue For
            If Dialog.Tag Is Nothing Then
                ' The Tag marks the dialog as recorded, so the next tick answers it and
                ' WaitAnswered can tell it apart from other forms.
                Dialog.Tag = "seen"
                Record(Text)
            ElseIf TypeOf Dialog Is MSGForm Then
                Answer(CType(Dialog, MSGForm))
            Else
                ' Message boxes are simply closed, with no choice of button.
                Dialog.Close()
            End If
        Next
    End Sub

    Private Sub Answer(ByVal Dialog As MSGForm)
        ' A visible Button3 is taken to mean a notice with a single button; otherwise Yes picks
        ' Button1, after the password is filled in, or Button2.
        If Dialog.Button3.Visible Then
            Dialog.Button3.PerformClick()
        ElseIf Yes Then
            Dialog.PasswordField.Text = Password
            Dialog.Button1.PerformClick()
            ' A red PasswordLabel is treated as a rejected password: its text is recorded so that
            ' WaitAnswered can find it, and the dialog is then cancelled.
            If Dialog.PasswordLabel.BackColor = Color.Red Then
                Record(Dialog.PasswordLabel.Text)
                Dialog.Button2.PerformClick()
            End If
        Else
            Dialog.Button2.PerformClick()
        End If
    End Sub

    Private Sub Record(ByVal Text As String)
        SyncLock Messages
            Messages.Add(Text)
        End SyncLock
        ' CrLf is flattened so that each dialog stays on one output line.
        Console.WriteLine("DIALOG: " & Text.Replace(vbCrLf, " ").Trim())
    End Sub
End Class

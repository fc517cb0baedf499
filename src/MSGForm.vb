Option Strict On
Option Explicit On 
''' <summary>
''' Message box whose text, buttons and optional password check are set by FormTitle, FormMessage,
''' FormMode and FormPassword, and whose result is left in FormStatus.
''' </summary>
Public Class MSGForm

    Public TTR As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub MSGForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = FormTitle
        Label1.Text = FormMessage
        Me.Show()
        ' FormMode 0 shows the single Button3, 1 shows the Button1/Button2 pair, and any other
        ' value shows no button.
        Select Case FormMode
            Case 0
                Button3.Show()
            Case 1
                Button1.Show()
                Button2.Show()
        End Select
        If FormPassword <> "" Then
            PasswordLabel.Show()
            PasswordField.Show()
            ' Processes pending window messages so the newly shown field can take focus.
            System.Windows.Forms.Application.DoEvents()
            PasswordField.Focus()
        End If
        Beep()
    End Sub

    ''' <summary>
    ''' Accepts only when FormPassword is empty or equals the trimmed entry; a mismatch shows a red
    ''' warning, selects the entry for retyping and keeps the form open.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If FormPassword <> "" Then
            If FormPassword.Trim <> PasswordField.Text.Trim Then
                Beep()
                PasswordLabel.Text = "パスワードが一致しません！"
                PasswordLabel.BackColor = Color.Red
                PasswordLabel.ForeColor = Color.White
                Beep()
                PasswordField.Focus()
                PasswordField.SelectAll()
                Exit Sub
            End If
        End If
        FormStatus = True
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' False marks the choice as declined.
        FormStatus = False
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        FormStatus = True
        Me.Close()
    End Sub
End Class

' 代替部品：MSComm ActiveX コントロールの代わり（ここでは ActiveX を使えないため）。
' MainForm が呼ぶメンバーだけを持ち、実際の通信は System.IO.Ports.SerialPort に任せる。
' 受信の有無は UI スレッドのタイマーで調べ、受信データがあれば CommEvent = 2 で OnComm を発生させる
' （本物のコントロールの RThreshold = 1 と同じ動き）。
Namespace AxMSCommLib
    Public Class AxMSComm
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Private WithEvents Port As New System.IO.Ports.SerialPort
        Private WithEvents ReceiveTimer As New System.Windows.Forms.Timer With {.Interval = 20}
        Private PortNumber As Short

        Public Event OnComm As EventHandler

        Public Property CommPort() As Short
            Get
                Return PortNumber
            End Get
            Set(ByVal Value As Short)
                Port.PortName = "COM" & Value
                PortNumber = Value
            End Set
        End Property

        Public Property PortOpen() As Boolean
            Get
                Return Port.IsOpen
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Port.Open()
                Else
                    Port.Close()
                End If
                ReceiveTimer.Enabled = Port.IsOpen
            End Set
        End Property

        ' "速度,パリティ文字,データ長,ストップビット" 例："115200,N,8,1"
        Public WriteOnly Property Settings() As String
            Set(ByVal Value As String)
                Dim Items() As String = Value.Split(","c)
                Port.BaudRate = CInt(Items(0))
                Port.Parity = CType("NOEMS".IndexOf(Items(1).ToUpper), System.IO.Ports.Parity)
                Port.DataBits = CInt(Items(2))
                Select Case Items(3)
                    Case "1.5"
                        Port.StopBits = System.IO.Ports.StopBits.OnePointFive
                    Case "2"
                        Port.StopBits = System.IO.Ports.StopBits.Two
                    Case Else
                        Port.StopBits = System.IO.Ports.StopBits.One
                End Select
            End Set
        End Property

        ' 0:なし 1:XOn/XOff 2:RTS/CTS 3:両方（System.IO.Ports.Handshake と同じ値）
        Public WriteOnly Property Handshaking() As Integer
            Set(ByVal Value As Integer)
                Port.Handshake = CType(Value, System.IO.Ports.Handshake)
            End Set
        End Property

        Public WriteOnly Property Output() As String
            Set(ByVal Value As String)
                Port.Write(Value)
            End Set
        End Property

        Public ReadOnly Property Input() As String
            Get
                Return Port.ReadExisting()
            End Get
        End Property

        ' 0 を設定すると受信バッファーを空にする
        Public Property InBufferCount() As Integer
            Get
                Return Port.BytesToRead
            End Get
            Set(ByVal Value As Integer)
                Port.DiscardInBuffer()
            End Set
        End Property

        Public ReadOnly Property OutBufferCount() As Integer
            Get
                Return Port.BytesToWrite
            End Get
        End Property

        ''' <summary>
        ''' Any caller can write this property here, whereas in the MSComm control CommEvent is
        ''' read-only at run time; here only the timer sets it, and always to 2.
        ''' </summary>
        Public Property CommEvent() As Short

        ' デザイナが設定する ActiveX の状態。ここでは何も保持しない。
        Public WriteOnly Property OcxState() As System.Windows.Forms.AxHost.State
            Set(ByVal Value As System.Windows.Forms.AxHost.State)
            End Set
        End Property

        Private Sub ReceiveTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ReceiveTimer.Tick
            If Port.IsOpen AndAlso Port.BytesToRead > 0 Then
                CommEvent = 2
                RaiseEvent OnComm(Me, EventArgs.Empty)
            End If
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

' 代替部品：シリアル回線の先にいる地震計（計測器）の代わり。本物の計測器は再現しない。
' 標準入出力で話し、socat が擬似端末 ./COMn につなぐ（stubs/instrument.sh）。
' 受けたバイトはそのまま返し（エコー）、1 行（CR・LF・CRLF のどれで終わっても 1 回）ごとに
' CR LF とプロンプト ">" を返す。単独の ">" には ">" で答える。
' 受けた行（PSW …、RUN…、END）は引数のファイルに 1 行ずつ追記する。
Module Instrument

    Sub Main(ByVal Args() As String)
        Dim LogFile As String = If(Args.Length > 0, Args(0), "instrument.log")
        Dim InStream As IO.Stream = Console.OpenStandardInput()
        Dim OutStream As IO.Stream = Console.OpenStandardOutput()
        Dim Line As New Text.StringBuilder
        Dim LastWasCr As Boolean = False
        Dim Data As Integer = InStream.ReadByte()
        Do While Data >= 0
            Dim Reply As New Text.StringBuilder(ChrW(Data))
            If Data = 10 AndAlso LastWasCr Then
                ' CRLF の LF は数えない
            ElseIf Data = 13 OrElse Data = 10 Then
                IO.File.AppendAllText(LogFile, Line.ToString() & vbLf)
                Line.Clear()
                Reply.Append(vbCrLf & ">")
            ElseIf Data = AscW(">") AndAlso Line.Length = 0 Then
                Reply.Append(">")
            Else
                Line.Append(ChrW(Data))
            End If
            LastWasCr = (Data = 13)
            Dim Bytes() As Byte = Text.Encoding.ASCII.GetBytes(Reply.ToString())
            OutStream.Write(Bytes, 0, Bytes.Length)
            OutStream.Flush()
            Data = InStream.ReadByte()
        Loop
    End Sub

End Module

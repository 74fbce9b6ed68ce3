' 代替: Web ホストの取り込みページ（create.php と drop.php）の代わり。localhost で HTTPS に答える。
' 使い方: mono WebHost.exe <ポート> <証明書 .pfx（パスワード無し）>
' .../secure/b/import/create.php?rkey=K と .../secure/b/import/drop.php?rkey=K&reset=1 に、
' <input type="hidden" id="ret"> の値が "OK"（K が14桁の数字、drop.php は reset=1 も）か "NG" のページを返す。
' ほかのパスは 404。答えたリクエストを1行ずつ表示する。
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Text.RegularExpressions

Module Program

    Sub Main(ByVal args As String())
        Dim cert As New X509Certificate2(args(1), "")
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("https://localhost:" & args(0) & "/ で待ち受け中")
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Answer(client, cert)
                Catch ex As Exception
                    Console.WriteLine("エラー: " & ex.Message)
                End Try
            End Using
        Loop
    End Sub

    Private Sub Answer(ByVal client As TcpClient, ByVal cert As X509Certificate2)
        Using ssl As New SslStream(client.GetStream())
            ssl.AuthenticateAsServer(cert, False, SslProtocols.Tls12, False)
            Dim reader As New StreamReader(ssl, Encoding.ASCII)
            Dim request As String() = reader.ReadLine().Split(" "c)
            Do Until String.IsNullOrEmpty(reader.ReadLine())
            Loop

            Dim target As String = request(1)
            Dim page As Match = Regex.Match(target, "/secure/b/import/(create|drop)\.php(?:\?(.*))?$")
            Dim status As String = "404 Not Found"
            Dim body As String = "<html><body>Not Found</body></html>"
            Dim ret As String = ""
            If request(0) = "GET" AndAlso page.Success Then
                ret = If(Regex.IsMatch(page.Groups(2).Value, "^rkey=\d{14}" & If(page.Groups(1).Value = "drop", "&reset=1", "") & "$"), "OK", "NG")
                status = "200 OK"
                body = "<html><body><input type=""hidden"" id=""ret"" value=""" & ret & """></body></html>"
            End If
            Console.WriteLine(request(0) & " " & target & " -> " & status & " " & ret)

            Dim data As Byte() = Encoding.UTF8.GetBytes(body)
            Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf &
                "Content-Type: text/html; charset=utf-8" & vbCrLf & "Content-Length: " & data.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            ssl.Write(head, 0, head.Length)
            ssl.Write(data, 0, data.Length)
        End Using
    End Sub

End Module

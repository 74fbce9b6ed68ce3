Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports Mono.Data.Sqlite

' テスト用の dyn\srv.xml と dyn\DynamicHP.mdb を作る補助
Module Data

    ''' <summary>srv.xml を書く。ドメイン名と FTP サーバは frmURL と同じキーで暗号化する。</summary>
    Public Sub WriteSrv(ByVal domain As String, ByVal ftp As String, ByVal sslType As String, ByVal sslName As String)
        ' The folder is created if needed, so the program under test finds srv.xml where frmURL
        ' looks.
        Directory.CreateDirectory(DynDir)
        ' The ssl values stay plain because frmURL reads them without decrypting. An empty domain
        ' still encrypts to one padded block, which decrypts to "", so frmURL falls back to the
        ' FTP server name.
        Dim xml As XElement =
            <srv>
                <domain><name><%= Encrypt(domain) %></name></domain>
                <ftp><sv><%= Encrypt(ftp) %></sv></ftp>
                <ssl><type><%= sslType %></type><name><%= sslName %></name></ssl>
            </srv>
        xml.Save(Path.Combine(DynDir, "srv.xml"))
    End Sub

    ''' <summary>cEnc.DecryptString の逆: Base64(IV + AES-256-CBC 暗号文)、鍵はキーの SHA-256</summary>
    Private Function Encrypt(ByVal text As String) As String
        Using aes As Aes = Aes.Create(), sha As SHA256 = SHA256.Create()
            aes.Key = sha.ComputeHash(Encoding.UTF8.GetBytes("YOUR_ENCRYPTION_KEY"))
            Dim plain As Byte() = Encoding.UTF8.GetBytes(text)
            Using enc As ICryptoTransform = aes.CreateEncryptor()
                ' Aes.Create makes a random IV, so the same text encrypts differently on each
                ' call. Putting the IV first matches the 16 bytes DecryptString reads first.
                Return Convert.ToBase64String(aes.IV.Concat(enc.TransformFinalBlock(plain, 0, plain.Length)).ToArray())
            End Using
        End Using
    End Function

    ''' <summary>stubs/DynamicHP.sql から DynamicHP.mdb を作り直し、extraSql を続けて実行する。</summary>
    Public Sub MakeDB(Optional ByVal extraSql As String = "")
        Dim file As String = Path.Combine(DynDir, "DynamicHP.mdb")
        ' File.Delete does not throw for a missing file, so the first run works. SqliteConnection
        ' then creates a new empty file on Open.
        IO.File.Delete(file)
        Using cn As New SqliteConnection("Data Source=" & file)
            cn.Open()
            Dim script As String = IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DynamicHP.sql"))
            ' The script and extraSql run as one command text, so extraSql must be complete
            ' statements.
            Using cmd As New SqliteCommand(script & extraSql, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

End Module

Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' srv.xml の暗号化項目の復号。Base64 の中身は IV（16バイト）と AES-256-CBC の暗号文で、
''' 鍵はキー文字列（UTF-8）の SHA-256。
''' </summary>
Public Class cEnc

    Public Shared Function DecryptString(ByVal text As String, ByVal key As String) As String
        '空欄は空文字
        If String.IsNullOrWhiteSpace(text) Then Return ""

        ' Text that is not Base64 throws FormatException here; the first 16 bytes are the IV and
        ' the rest is the ciphertext.
        Dim data As Byte() = Convert.FromBase64String(text)
        Using aes As Aes = Aes.Create(), sha As SHA256 = SHA256.Create()
            ' SHA-256 always gives 32 bytes, so the key is AES-256 whatever the length of the key
            ' string.
            aes.Key = sha.ComputeHash(Encoding.UTF8.GetBytes(key))
            ' Data shorter than 16 bytes gives an IV of the wrong size, which the setter rejects.
            aes.IV = data.Take(16).ToArray()
            Using dec As ICryptoTransform = aes.CreateDecryptor()
                Return Encoding.UTF8.GetString(dec.TransformFinalBlock(data, 16, data.Length - 16))
            End Using
        End Using
    End Function

End Class

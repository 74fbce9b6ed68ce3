''' <summary>
''' エラーログ。プログラムのフォルダの DynamicHP.log に日時付きで1行ずつ追記する。
''' </summary>
Public Class clsLog

    Public Shared Sub WriteLog(ByVal msg As String)
        ' The first write creates the file. Each call appends one line stamped with the local
        ' time.
        System.IO.File.AppendAllText(System.IO.Path.Combine(Application.StartupPath, "DynamicHP.log"),
                                     Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & msg & vbNewLine)
    End Sub

End Class

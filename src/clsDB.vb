Imports System.Data.OleDb

''' <summary>
''' データベース（dyn\DynamicHP.mdb、Jet OLE DB）へのアクセス。
''' </summary>
Public Class clsDB

    ''' <summary>
    ''' 接続を開いて返す。isExclusive が True なら排他モードで開く。
    ''' </summary>
    Public Shared Function OpenDB(ByVal isExclusive As Boolean) As OleDbConnection
        ' The database path is fixed under the program folder, whatever the current directory is.
        Dim conStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dyn\DynamicHP.mdb"
        If isExclusive Then conStr &= ";Mode=Share Exclusive"

        Dim cn As New OleDbConnection(conStr)
        ' A missing file, or an exclusive open while the file is in use, throws here. The
        ' exception reaches the caller, so cn stays Nothing in frmURL.
        cn.Open()
        Return cn
    End Function

    ''' <summary>
    ''' Runs a query and returns all its rows in a new table. The caller keeps ownership of cn and
    ''' closes it.
    ''' </summary>
    Public Shared Function GetDataFromSql(ByVal cn As OleDbConnection, ByVal sql As String) As DataTable
        Dim dt As New DataTable
        Using da As New OleDbDataAdapter(sql, cn)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' 接続を閉じる。開けなかった（Nothing の）場合は何もしない。
    ''' </summary>
    Public Shared Sub CloseDB(ByVal cn As OleDbConnection)
        ' This is why frmURL can call CloseDB in its Finally blocks even when OpenDB threw.
        If cn IsNot Nothing Then
            cn.Close()
            cn.Dispose()
        End If
    End Sub

End Class

' 代替: Access（Jet）の OLE DB プロバイダの代わり。Windows 以外でのみ組み込む（DynamicHP.vbproj）。
' Mono の System.Data.OleDb は OleDbConnection を作るだけで例外になり、その終了処理でプロセスも落ちるため、
' 同じ名前の型をここに置く（ソースの型が参照アセンブリの型より優先される）。
' clsDB が呼ぶメンバだけを持ち、SQL はそのまま Mono.Data.Sqlite に渡して、
' 接続文字列の Data Source が示すファイルを SQLite のデータベースとして開く。
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Connection As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Dim builder As New DbConnectionStringBuilder()
            builder.ConnectionString = connectionString
            '\ 区切りのパスをこの OS の区切りにする。Jet と同じく、ファイルが無ければ開けない
            Dim file As String = CStr(builder("Data Source")).Replace("\"c, IO.Path.DirectorySeparatorChar)
            ' Only Data Source is read, so Provider and Mode=Share Exclusive are ignored. Unlike
            ' Jet, an exclusive OpenDB here does not keep other connections out.
            Connection = New SqliteConnection(New SqliteConnectionStringBuilder() With {.DataSource = file, .FailIfMissing = True}.ConnectionString)
        End Sub

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Connection.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly adapter As SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            adapter = New SqliteDataAdapter(selectCommandText, selectConnection.Connection)
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return adapter.Fill(dataTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            adapter.Dispose()
        End Sub
    End Class

End Namespace

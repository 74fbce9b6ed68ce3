''' <summary>
''' Navigates the embedded browser to a server import page and reports the outcome as the form's
''' DialogResult. Load reads srv.xml to choose the host and path, then navigates. Each completed
''' document starts Timer1, whose ticks poll the page for an element "ret" with value "OK" and end
''' the dialog with OK. FormClosing repeats that check and sets OK or Abort, so any other way of
''' closing ends in Abort.
''' </summary>
Public Class frmWebUpd

    ''' <summary>
    ''' Load appends a trailing backslash once if it is missing, so the path concatenation below can
    ''' add "dyn\srv.xml" directly.
    ''' </summary>
    Private gPath As String = Application.StartupPath
    Private Const gHomeDir As String = "dyn"
    ''' <summary>
    ''' Set only by the constructor, this picks drop.php with "&amp;reset=1" instead of create.php
    ''' in every URL branch of Load.
    ''' </summary>
    Private isResetUpload As Boolean = False

#Region "コンストラクタ"
    Public Sub New(ByVal isReset As Boolean)
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        isResetUpload = isReset
    End Sub
#End Region

#Region "フォーム・クロージング"
    Private Sub frmWebUpd_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Timer1.Stop()
            ' If no document or no "ret" element exists yet, this line throws, and the Catch turns
            ' it into Abort.
            If Me.wbUpd.Document.GetElementById("ret").GetAttribute("value") = "OK" Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Abort
            End If
        Catch ex As Exception
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub
#End Region

#Region "フォーム・ロード"
    Private Sub frmWebUpd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' For example, "C:\App" becomes "C:\App\", while "C:\App\" is left unchanged.
            If gPath.Substring(gPath.Length - 1, 1) <> "\" Then gPath &= "\"
            Dim ds As New DataSet
            ds.ReadXml(gPath & gHomeDir & "\srv.xml")
            'Web更新サーバからWebクライアントへ更新の後、セーフモードから抜ける時にタイミングによって例外になる問題修正
            Dim sv As String
            ' A non-empty decrypted domain name takes precedence, and only then is the ftp table's
            ' "sv" value used.
            If cEnc.DecryptString(ds.Tables("domain").Rows(0).Item("name").ToString, "YOUR_ENCRYPTION_KEY") <> "" Then
                sv = cEnc.DecryptString(ds.Tables("domain").Rows(0).Item("name").ToString, "YOUR_ENCRYPTION_KEY")
            Else
                sv = cEnc.DecryptString(ds.Tables("ftp").Rows(0).Item("sv").ToString, "YOUR_ENCRYPTION_KEY")
            End If
            '各ツールの開始コールサイン用
            Dim rKey As String = ""
            ' "HH" is the 24-hour hour, so 14:05:09 contributes "140509".
            rKey = Now.ToString("yyyyMMddHHmmss")
            'レガシースマート（旧スマートモデル）だった場合
            If ds.Tables("ssl").Rows(0).Item("type").ToString = "2" Then
                If isResetUpload Then
                    Me.wbUpd.Navigate("https://" & sv & "/secure/b/import/drop.php?rkey=" & rKey & "&reset=1")
                Else
                    Me.wbUpd.Navigate("https://" & sv & "/secure/b/import/create.php?rkey=" & rKey)
                End If
            Else
                ' Otherwise sv becomes the first path segment, under the ssl name as host or under
                ' a fixed host when that name is empty.
                If ds.Tables("ssl").Rows(0).Item("name").ToString <> "" Then
                    If isResetUpload Then
                        Me.wbUpd.Navigate("https://" & ds.Tables("ssl").Rows(0).Item("name").ToString & "/" & sv & "/secure/b/import/drop.php?rkey=" & rKey & "&reset=1")
                    Else
                        Me.wbUpd.Navigate("https://" & ds.Tables("ssl").Rows(0).Item("name").ToString & "/" & sv & "/secure/b/import/create.php?rkey=" & rKey)
                    End If
                Else
                    If isResetUpload Then
                        Me.wbUpd.Navigate("https://web.hosting.example/" & sv & "/secure/b/import/drop.php?rkey=" & rKey & "&reset=1")
                    Else
                        Me.wbUpd.Navigate("https://web.hosting.example/" & sv & "/secure/b/import/create.php?rkey=" & rKey)
                    End If
                End If
            End If
        Catch ex As Exception
            ' A missing file, table, row or column lands here. Closing then reaches FormClosing,
            ' which sets Abort.
            MsgBox("エラーが発生しました。" & vbNewLine & "処理を中止します。", MsgBoxStyle.Critical, "更新エラー")
            Me.Close()
        End Try
    End Sub
#End Region

#Region "タイマー"
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The AndAlso chain stops at the first Nothing, so polling before the page is ready does
        ' not throw.
        If (Not Me.wbUpd.Document Is Nothing) AndAlso (Not Me.wbUpd.Document.GetElementById("ret") Is Nothing) AndAlso Me.wbUpd.Document.GetElementById("ret").GetAttribute("value") = "OK" Then
            Timer1.Stop()
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
#End Region

#Region "WebBrowserイベント"
    Private Sub wbUpd_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbUpd.DocumentCompleted
        Timer1.Start()
    End Sub
#End Region

End Class

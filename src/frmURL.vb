Imports System.Drawing.Color
Imports System.Xml
Imports System.Data.OleDb
Imports System.Text
Public Class frmURL
    ''' <summary>
    ''' Load adds a trailing backslash to this path before building the srv.xml path from it.
    ''' </summary>
    Dim gPath As String = Application.StartupPath
    Const gHomeDir As String = "dyn"

    ''' <summary>
    ''' Filled once in Load and read by CreateUrlTable for both list page types, one grid row per
    ''' station.
    ''' </summary>
    Dim _dtEnsenEki As DataTable = Nothing
    ''' <summary>
    ''' Filled once in Load and filtered by Syubetu in CreateUrlTable for both theme page types.
    ''' </summary>
    Dim _dtSearchSet As DataTable = Nothing

    ''' <summary>
    ''' Set in Load only when the domain is non-blank; CreateUrlTable puts it into every grid URL.
    ''' </summary>
    Dim _domain As String = ""

    ''' <summary>
    ''' Both fields start at value 0 (ListPC, Kodate), which matches the grid that Load builds
    ''' before any radio button changes.
    ''' </summary>
    Private _pageType As PageType
    Private _syubetuType As SyubetuType
    Private Enum PageType
        ListPC = 0
        ThemePC = 1
        ListSMF = 2
        ThemeSMF = 3
    End Enum
    ''' <summary>
    ''' The numeric value is used directly as the sb= query value and as the SearchSet.Syubetu
    ''' filter, e.g. Tochi gives sb=2.
    ''' </summary>
    Private Enum SyubetuType
        Kodate = 0 '戸建て
        Mansyon = 1 'マンション
        Tochi = 2   '土地
        Zenbu = 3   '建物全部
        Ichibu = 4  '建物一部
    End Enum

    Private cLog As clsLog = Nothing

    Public Sub New()
        InitializeComponent()
        ' Handlers are attached after InitializeComponent and detached in Form_Exit; all nine
        ' radio buttons share RadioButton_CheckedChanged, which reads both groups' state each
        ' time.
        AddHandler Me.FormClosed, AddressOf Form_Exit

        'ラジオボタンのイベントを追加
        AddHandler rdbSyubetu1.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        AddHandler rdbSyubetu2.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        AddHandler rdbSyubetu3.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        AddHandler rdbSyubetu4.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        AddHandler rdbSyubetu5.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        AddHandler rdbListPC.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        AddHandler rdbThemePC.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        AddHandler rdbListSMF.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        AddHandler rdbThemeSMF.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
    End Sub

    Private Sub Form_Exit(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs on FormClosed, which comes after FormClosing has already disposed the cached
        ' tables.
        RemoveHandler Me.FormClosed, AddressOf Form_Exit

        'ラジオボタンのイベントを解除
        RemoveHandler rdbSyubetu1.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        RemoveHandler rdbSyubetu2.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        RemoveHandler rdbSyubetu3.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        RemoveHandler rdbSyubetu4.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        RemoveHandler rdbSyubetu5.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        RemoveHandler rdbListPC.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        RemoveHandler rdbThemePC.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        RemoveHandler rdbListSMF.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged
        RemoveHandler rdbThemeSMF.CheckedChanged, AddressOf Me.RadioButton_CheckedChanged

    End Sub

    Private Sub frmURL_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Each table is set to Nothing after Dispose so a second pass through this handler skips
        ' it.
        If _dtEnsenEki IsNot Nothing Then
            _dtEnsenEki.Dispose()
            _dtEnsenEki = Nothing
        End If
        If _dtSearchSet IsNot Nothing Then
            _dtSearchSet.Dispose()
            _dtSearchSet = Nothing
        End If
    End Sub
    Private Sub frmURL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim ds As DataSet = New DataSet()
        Dim domainName As String = ""
        Dim addUrlHead As String = ""

        Try
            ' Adds the backslash only when it is missing, so the concatenation below always yields
            ' a path ending in dyn\srv.xml.
            If gPath.Substring(gPath.Length - 1, 1) <> "\" Then
                gPath = gPath & "\"
            End If

            If System.IO.File.Exists(gPath & gHomeDir & "\srv.xml") Then
                ds.ReadXml(gPath & gHomeDir & "\srv.xml")
                '検索タグ設定に使う「ドメイン名称」を取得

                If ds.Tables("domain") IsNot Nothing Then
                    ' The same value goes through DecryptString twice, once for the test and once
                    ' for the assignment.
                    If cEnc.DecryptString(ds.Tables("domain").Rows(0)("name").ToString(), "YOUR_ENCRYPTION_KEY") <> "" Then
                        domainName = cEnc.DecryptString(ds.Tables("domain").Rows(0)("name").ToString(), "YOUR_ENCRYPTION_KEY")
                    Else
                        domainName = cEnc.DecryptString(ds.Tables("ftp").Rows(0)("sv").ToString(), "YOUR_ENCRYPTION_KEY")
                    End If
                Else
                    domainName = cEnc.DecryptString(ds.Tables("ftp").Rows(0)("sv").ToString(), "YOUR_ENCRYPTION_KEY")
                End If

                ' With a blank domain, every box gets the error text and Exit Try skips the grid
                ' setup; Finally still disposes the DataSet, and _domain and the cached tables
                ' stay unset.
                If domainName.Trim = "" Then
                    lblInputCheck.Visible = True
                    txtPC_K.Text = "URLが生成できません。"
                    txtPC_J.Text = "URLが生成できません。"
                    txtSMF.Text = "URLが生成できません。"
                    txtAdmin.Text = "URLが生成できません。"
                    txtPad.Text = "URLが生成できません。"

                    Exit Try
                End If

                'SSL設定に使う「SSL使用有無/ドメイン名称」を取得
                Select Case ds.Tables("ssl").Rows(0)("type").ToString()
                    Case "2"
                        '常時SSLONであれば、https通信
                        addUrlHead = "https://"
                    Case Else
                        If ds.Tables("ssl").Rows(0)("name").ToString <> "" Then
                            '常時SSLOFFであれば、SSL設定に使うドメイン名称が指定されている場合はhttps通信
                            addUrlHead = "https://" & ds.Tables("ssl").Rows(0)("name").ToString & "/"
                        Else
                            '固定https通信
                            addUrlHead = "https://secure.hosting.example/"
                        End If
                End Select

                ' Public search URLs are always plain http; the two PC URLs differ only by j=0 and
                ' j=1.
                txtPC_K.Text = "http://" & domainName & "/b/p/search.php?c=0&j=0"
                txtPC_J.Text = "http://" & domainName & "/b/p/search.php?c=0&j=1"
                txtSMF.Text = "http://" & domainName & "/b/s/search.php?c=0"
                txtAdmin.Text = addUrlHead + domainName + "/secure/admin_page/login.php"
                txtPad.Text = addUrlHead + domainName + "/secure/b/t/login.php"

                '内部データ設定
                _domain = domainName

                '画面初期値設定
                Me._dtEnsenEki = GetEnsenEkiTable()
                Me._dtSearchSet = GetSearchSetTable()
                ' The first grid uses the same ListPC/Kodate pair as the enum field defaults, so
                ' the fields and the grid agree before any click.
                Me.grdURL.DataSource = CreateUrlTable(PageType.ListPC, SyubetuType.Kodate)
                DGVMolding(grdURL)
            Else
                ' Reached when srv.xml does not exist; no database read happens and the grid stays
                ' empty.
                lblInputCheck.Visible = True
                txtPC_K.Text = "URLが生成できません。"
                txtPC_J.Text = "URLが生成できません。"
                txtSMF.Text = "URLが生成できません。"
                txtAdmin.Text = "URLが生成できません。"
                txtPad.Text = "URLが生成できません。"
            End If

        Catch ex As Exception
            ' Any exception in the steps above ends up here as a message box, and the form stays
            ' open.
            MsgBox("エラーが発生しました。" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "URL表示エラー")
        Finally
            ' Runs on every path, including the blank-domain Exit Try.
            ds.Clear()
            ds.Dispose()
            ds = Nothing
        End Try

    End Sub

    Private Sub frmURL_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Uses Me.Owner, so the caller must show this form with an owner.
        Me.Owner.Hide()
    End Sub

#Region " -- ラジオボタン選択時に呼び出される共通メソッド -- "
    Private Sub RadioButton_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)

        'イベントの送り元を獲得する
        Dim p_radio As RadioButton = CType(sender, RadioButton)
        Try
            '自身のクリック時のみイベントを処理
            If p_radio.Checked Then
                ' Select Case True takes the first checked button in each group; if none is
                ' checked, the field keeps its previous value.
                Select Case True
                    Case rdbListPC.Checked
                        _pageType = PageType.ListPC
                    Case rdbThemePC.Checked
                        _pageType = PageType.ThemePC
                    Case rdbListSMF.Checked
                        _pageType = PageType.ListSMF
                    Case rdbThemeSMF.Checked
                        _pageType = PageType.ThemeSMF
                End Select

                Select Case True
                    Case rdbSyubetu1.Checked
                        _syubetuType = SyubetuType.Kodate
                    Case rdbSyubetu2.Checked
                        _syubetuType = SyubetuType.Mansyon
                    Case rdbSyubetu3.Checked
                        _syubetuType = SyubetuType.Tochi
                    Case rdbSyubetu4.Checked
                        _syubetuType = SyubetuType.Zenbu
                    Case rdbSyubetu5.Checked
                        _syubetuType = SyubetuType.Ichibu
                End Select

                '"PC_物件一覧ORテーマ" or "スマートフォン_物件一覧ORテーマ"(つまり_pageTypeによって)、出す項目が変わってくる
                Me.grdURL.Columns.Clear()
                ' Columns were cleared first, so the Copy button column is removed too and
                ' DGVMolding adds it back after the new bound columns.
                Me.grdURL.DataSource = Nothing
                Me.grdURL.DataSource = CreateUrlTable(_pageType, _syubetuType)
                DGVMolding(grdURL)
            End If

        Catch ex As Exception
            MsgBox("エラーが発生しました。" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "URL表示エラー")
        End Try

    End Sub
#End Region

#Region " -- 沿線駅情報取得 -- "
    ''' <summary>
    ''' Returns Nothing when the query fails, after logging the error; the connection is closed in
    ''' Finally either way. Rows are sorted by line display order, then by station display order, so
    ''' stations of one line stay together. The LEFT JOIN keeps stations that have no matching line
    ''' row.
    ''' </summary>
    Private Function GetEnsenEkiTable() As DataTable

        Dim selDt As DataTable = Nothing
        Dim cn As OleDbConnection = Nothing
        Dim sql As StringBuilder = New Text.StringBuilder()

        Try
            cn = clsDB.OpenDB(False)

            sql.AppendLine("SELECT")
            sql.AppendLine("  駅名マスタ.沿線番号, ")
            sql.AppendLine("  駅名マスタ.駅番号, ")
            sql.AppendLine("  駅名マスタ.駅名, ")
            sql.AppendLine("  駅名マスタ.動的表示, ")
            sql.AppendLine("  駅名マスタ.動的表示J, ")
            sql.AppendLine("  沿線マスタ.沿線名")
            sql.AppendLine("FROM")
            sql.AppendLine("  駅名マスタ ")
            sql.AppendLine("  LEFT JOIN 沿線マスタ ")
            sql.AppendLine("    ON 駅名マスタ.沿線番号 = 沿線マスタ.沿線番号")
            sql.AppendLine("ORDER BY 沿線マスタ.表示順位 ASC, 駅名マスタ.表示順位 ASC")

            selDt = clsDB.GetDataFromSql(cn, sql.ToString)

        Catch ex As Exception
            cLog.WriteLog("【エラー】【GetEnsenEkiTable】" & ex.Message)
        Finally
            clsDB.CloseDB(cn)
        End Try

        Return selDt

    End Function

#End Region

#Region " -- 検索セット情報取得 -- "
    ''' <summary>
    ''' Returns Nothing when the query fails, after logging the error; rows are sorted by SortNo,
    ''' and CreateUrlTable keeps that order after filtering.
    ''' </summary>
    Private Function GetSearchSetTable() As DataTable
        Dim selDt As DataTable = Nothing
        Dim cn As OleDbConnection = Nothing

        Try
            cn = clsDB.OpenDB(False)
            selDt = clsDB.GetDataFromSql(cn, "SELECT * FROM SearchSet ORDER BY SortNo ASC")
        Catch ex As Exception
            cLog.WriteLog("【エラー】【GetSearchSetTable】" & ex.Message)
        Finally
            clsDB.CloseDB(cn)
        End Try

        Return selDt
    End Function

    ''' <summary>
    ''' Builds a fresh table of ShowHP, PageName and URL for one page type and one kind; the grid
    ''' binds to it directly.
    ''' </summary>
    Private Function CreateUrlTable(ByVal type As PageType, ByVal syubetu As SyubetuType) As DataTable

        Dim result As DataTable = New DataTable()
        result.Columns.Add("ShowHP", GetType(Boolean))
        result.Columns.Add("PageName", GetType(String))
        result.Columns.Add("URL", GetType(String))

        Select Case type
            Case PageType.ListPC
                Dim syubetuColumn As String = "動的表示"
                ' Zenbu and Ichibu read their visibility flag from 動的表示J, and the other kinds read
                ' it from 動的表示.
                If syubetu = SyubetuType.Zenbu OrElse syubetu = SyubetuType.Ichibu Then
                    syubetuColumn = syubetuColumn & "J"
                End If
                For Each ensenEkiRow As DataRow In _dtEnsenEki.Rows
                    result.Rows.Add(
                        CBool(ensenEkiRow(syubetuColumn)),
                        ensenEkiRow("沿線名").ToString & "." & ensenEkiRow("駅名").ToString,
                        "http://" & _domain & "/b/p/search.php?c=2&sb=" & CStr(CInt(syubetu)) & "&en_st=" & ensenEkiRow("沿線番号").ToString & "_" & ensenEkiRow("駅番号").ToString
                    )
                Next

            Case PageType.ThemePC
                ' Builds a filter expression such as "Syubetu = 2" for Tochi, so only search sets
                ' of the chosen kind are listed.
                Dim searchSetRows() As DataRow = Me._dtSearchSet.Select("Syubetu = " & CStr(CInt(syubetu)))
                For Each row As DataRow In searchSetRows

                    result.Rows.Add(
                        CBool(row("ShowHP")),
                        row("SetName").ToString,
                        "http://" & Me._domain & "/b/p/search.php?c=3" _
                                  & "&sb=" & row("Syubetu").ToString _
                                  & "&s=" & row("SetID").ToString
                    )
                Next

            ' Uses the same station rows as ListPC, but the URL goes to the /b/s/ path and has no
            ' c= parameter.
            Case PageType.ListSMF
                Dim syubetuColumn As String = "動的表示"
                If syubetu = SyubetuType.Zenbu OrElse syubetu = SyubetuType.Ichibu Then
                    syubetuColumn = syubetuColumn & "J"
                End If
                For Each ensenEkiRow As DataRow In _dtEnsenEki.Rows
                    result.Rows.Add(
                        CBool(ensenEkiRow(syubetuColumn)),
                        ensenEkiRow("沿線名").ToString & "." & ensenEkiRow("駅名").ToString,
                        "http://" & _domain & "/b/s/search.php?sb=" & CStr(CInt(syubetu)) & "&en_st=" & ensenEkiRow("沿線番号").ToString & "_" & ensenEkiRow("駅番号").ToString
                    )
                Next

            ' Like ThemePC, but the URL goes to the /b/s/ path, has no c= parameter, and carries
            ' the set ID as tm= rather than s=.
            Case PageType.ThemeSMF
                Dim searchSetRows() As DataRow = Me._dtSearchSet.Select("Syubetu = " & CStr(CInt(syubetu)))
                For Each row As DataRow In searchSetRows
                    result.Rows.Add(
                        CBool(row("ShowHP")),
                        row("SetName").ToString,
                        "http://" & Me._domain & "/b/s/search.php?sb=" & row("Syubetu").ToString & "&tm=" & row("SetID").ToString
                    )
                Next

        End Select

        Return result

    End Function
#End Region

#Region " -- DataGridView成形 -- "
    ''' <summary>
    ''' Expects ShowHP and PageName columns from the data binding, so it must run after DataSource
    ''' is set.
    ''' </summary>
    Private Sub DGVMolding(ByVal dgv As DataGridView)
        With dgv
            .Columns("ShowHP").HeaderText = "表示"
            .Columns("PageName").HeaderText = "ページ"
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCells
            .RowHeadersVisible = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .MultiSelect = False
            .ScrollBars = ScrollBars.Both
            .Columns("ShowHP").Width = 65
            .Columns("PageName").Width = 200

            'DataGridViewに「コピー」ボタンを追加・・・既にある場合は、追加しない
            If dgv.Columns.Contains("Button") = False Then

                Dim btnColumn As New DataGridViewButtonColumn()

                btnColumn.Name = "Button"
                ' Makes every row's button show the column Text "Copy" rather than a cell value.
                btnColumn.UseColumnTextForButtonValue = True
                btnColumn.Text = "Copy"
                btnColumn.HeaderText = ""
                .Columns.Add(btnColumn)

                .Columns("Button").Width = 70

            End If

            ' Runs after the button column is added, so that column is also made unsortable and
            ' centred.
            For Each col As DataGridViewColumn In .Columns

                'ソート機能を使用できないようにする
                col.SortMode = DataGridViewColumnSortMode.NotSortable
                'ヘッダーの文字を中央に
                col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            Next

        End With
    End Sub
#End Region

    Private Sub grdURL_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles grdURL.CellBeginEdit
        Dim dgv As DataGridView = CType(sender, DataGridView)

        ' Only these two columns are blocked; PageName and URL cells can still be edited, and an
        ' edited URL is what Copy puts on the clipboard.
        If dgv.Columns(e.ColumnIndex).Name = "ShowHP" _
        OrElse dgv.Columns(e.ColumnIndex).Name = "Button" Then
            'CheckBox列とボタン列は、編集できないようにする
            e.Cancel = True
        End If

    End Sub

    Private Sub grdURL_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdURL.CellClick
        Dim dgv As DataGridView = CType(sender, DataGridView)

        ' Header clicks report index -1 and are ignored here.
        If e.ColumnIndex >= 0 And e.RowIndex >= 0 Then
            If dgv.Columns(e.ColumnIndex).Name = "Button" Then

                ' Reads the URL cell of the clicked row, so it copies whatever the cell holds now.
                Clipboard.SetText(dgv.Rows(e.RowIndex).Cells("URL").Value.ToString())

            End If

        End If

    End Sub

End Class

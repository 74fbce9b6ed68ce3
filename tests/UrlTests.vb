Imports System.IO

''' <summary>
''' Drives the page-URL screen end to end. Each test writes server settings and a database, opens
''' the main form, clicks its URL button and checks the frmURL that appears. OpenUrlScreen owns the
''' main form's lifetime and passes the opened screen to the test's assertions. Rows flattens the
''' grid into strings so that whole lists can be compared at once. The cases cover the fixed boxes
''' under each SSL setting, the station and theme lists as the type and device radios change, the
''' copy button, read-only cells and logging when a table is missing.
''' </summary>
<Collection("UI")>
Public Class UrlTests

    ''' <summary>サーバ設定を書いて、メイン画面からページURL画面を開き、check を実行する。</summary>
    Private Shared Sub OpenUrlScreen(ByVal check As Action(Of frmURL))
        ' main is disposed at End Using, after WhenShown returns, so each test's assertions belong
        ' in check.
        Using main As New frmMain
            main.Show()
            ' The cast in the callback relies on the predicate having matched a frmURL.
            WhenShown(Sub() main.btnURL.PerformClick(), Function(f) TypeOf f Is frmURL, Sub(f) check(CType(f, frmURL)))
        End Using
    End Sub

    ''' <summary>
    ''' Each row becomes "flag|name|URL", for example True|東西線.中央|…en_st=1_1, so expected lists
    ''' compare in grid order.
    ''' </summary>
    Private Shared Function Rows(ByVal frm As frmURL) As String()
        Return frm.grdURL.Rows.Cast(Of DataGridViewRow)().Select(
            Function(r) String.Join("|", r.Cells("ShowHP").Value, r.Cells("PageName").Value, r.Cells("URL").Value)).ToArray()
    End Function

    ''' <summary>
    ''' The expected secure prefix depends on the case. SSL type 2 uses https with the domain
    ''' itself. Type 0 with an SSL name puts the domain as a path under that name. Type 0 with no
    ''' name falls back to secure.hosting.example. A blank domain makes ftp.example.com the host.
    ''' </summary>
    <Theory>
    <InlineData("www.example.com", "2", "", "https://www.example.com")>
    <InlineData("www.example.com", "0", "ssl.example.net", "https://ssl.example.net/www.example.com")>
    <InlineData("www.example.com", "0", "", "https://secure.hosting.example/www.example.com")>
    <InlineData("", "2", "", "https://ftp.example.com")>
    Public Sub BoxesFollowSslSettingAndFallBackToFtpServer(ByVal domain As String, ByVal sslType As String, ByVal sslName As String, ByVal secureHead As String)
        WriteSrv(domain, "ftp.example.com", sslType, sslName)
        MakeDB()
        ' The plain http links use the FTP server when the domain is blank.
        Dim host As String = If(domain = "", "ftp.example.com", domain)
        OpenUrlScreen(
            Sub(frm)
                Assert.Equal("http://" & host & "/b/p/search.php?c=0&j=0", frm.txtPC_K.Text)
                Assert.Equal("http://" & host & "/b/p/search.php?c=0&j=1", frm.txtPC_J.Text)
                Assert.Equal("http://" & host & "/b/s/search.php?c=0", frm.txtSMF.Text)
                Assert.Equal(secureHead & "/secure/admin_page/login.php", frm.txtAdmin.Text)
                Assert.Equal(secureHead & "/secure/b/t/login.php", frm.txtPad.Text)
                ' None of these cases should show the input-check label, including the one with a
                ' blank domain.
                Assert.False(frm.lblInputCheck.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub ListPageListsStationsWithTheTypesFlag()
        WriteSrv("www.example.com", "", "0", "")
        MakeDB()
        OpenUrlScreen(
            Sub(frm)
                ' Before any radio changes, the list is the PC station list, with c=2 and sb=0.
                Assert.Equal({
                    "False|.旧駅|http://www.example.com/b/p/search.php?c=2&sb=0&en_st=9_1",
                    "True|東西線.中央|http://www.example.com/b/p/search.php?c=2&sb=0&en_st=1_1",
                    "False|東西線.港町|http://www.example.com/b/p/search.php?c=2&sb=0&en_st=1_2",
                    "True|南北線.北口|http://www.example.com/b/p/search.php?c=2&sb=0&en_st=2_1"}, Rows(frm))
                '建物一部・スマートフォンは 動的表示J
                frm.rdbSyubetu5.Checked = True
                ' Type 5 with the smartphone list switches the path to /b/s/, drops c, sets sb=4
                ' and changes which stations are flagged.
                frm.rdbListSMF.Checked = True
                Assert.Equal({
                    "False|.旧駅|http://www.example.com/b/s/search.php?sb=4&en_st=9_1",
                    "False|東西線.中央|http://www.example.com/b/s/search.php?sb=4&en_st=1_1",
                    "True|東西線.港町|http://www.example.com/b/s/search.php?sb=4&en_st=1_2",
                    "True|南北線.北口|http://www.example.com/b/s/search.php?sb=4&en_st=2_1"}, Rows(frm))
            End Sub)
    End Sub

    <Fact>
    Public Sub ThemePageListsSearchSetsOfTheChosenType()
        WriteSrv("www.example.com", "", "0", "")
        MakeDB()
        OpenUrlScreen(
            Sub(frm)
                frm.rdbThemePC.Checked = True
                Assert.Equal({
                    "False|新築戸建て|http://www.example.com/b/p/search.php?c=3&sb=0&s=2",
                    "True|駅近の戸建て|http://www.example.com/b/p/search.php?c=3&sb=0&s=1"}, Rows(frm))
                ' Type 4 with the smartphone theme list leaves one search set and uses sb=3 with
                ' tm= instead of s=.
                frm.rdbSyubetu4.Checked = True
                frm.rdbThemeSMF.Checked = True
                Assert.Equal({"True|事業用一棟|http://www.example.com/b/s/search.php?sb=3&tm=4"}, Rows(frm))
            End Sub)
    End Sub

    <Fact>
    Public Sub CopyButtonPutsRowUrlOnClipboardAndCellsDoNotEdit()
        WriteSrv("www.example.com", "", "0", "")
        MakeDB()
        OpenUrlScreen(
            Sub(frm)
                Dim grid As DataGridView = frm.grdURL
                Clipboard.Clear()
                ' OnCellClick is protected, so it is called through reflection on the Button cell
                ' of row index 2, which is the third row (東西線.港町).
                GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                    Invoke(grid, {New DataGridViewCellEventArgs(grid.Columns("Button").Index, 2)})
                Assert.Equal("http://www.example.com/b/p/search.php?c=2&sb=0&en_st=1_2", Clipboard.GetText())
                For Each col As String In {"ShowHP", "Button"}
                    grid.CurrentCell = grid.Rows(1).Cells(col)
                    ' BeginEdit returning False shows that this cell of row 1 does not enter edit
                    ' mode.
                    Assert.False(grid.BeginEdit(False))
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub MissingTableIsLoggedAndScreenStillOpens()
        WriteSrv("www.example.com", "", "0", "")
        ' Without SearchSet the theme data cannot load, but the station list still fills four
        ' rows.
        MakeDB("DROP TABLE SearchSet;")
        Dim log As String = Path.Combine(Application.StartupPath, "DynamicHP.log")
        ' Deleting the old log first means Contains can only match an entry from this run.
        If File.Exists(log) Then File.Delete(log)
        OpenUrlScreen(
            Sub(frm)
                Assert.Equal("http://www.example.com/b/p/search.php?c=0&j=0", frm.txtPC_K.Text)
                Assert.Equal(4, frm.grdURL.Rows.Count)
            End Sub)
        Assert.Contains("【エラー】【GetSearchSetTable】", File.ReadAllText(log))
    End Sub

End Class

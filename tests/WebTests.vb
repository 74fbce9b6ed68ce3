Imports System.IO

''' <summary>
''' Runs the web-update dialog against a local stub HTTPS host and checks its result. Each test
''' writes settings whose SSL name is localhost on Port, then shows frmWebUpd under a time limit
''' through ShowFor.
''' </summary>
<Collection("UI")>
Public Class WebTests

    '代替の Web ホスト（stubs/WebHost）のポート。srv.xml の SSL 名で指す
    Private Const Port As String = "18443"

    <Theory>
    <InlineData(False, "create\.php\?rkey=\d{14}")>
    <InlineData(True, "drop\.php\?rkey=\d{14}&reset=1")>
    Public Sub UploadEndsWithOkWhenHostAnswersOk(ByVal isReset As Boolean, ByVal page As String)
        WriteSrv("www.example.com", "", "0", "localhost:" & Port)
        Dim bin As String = AppDomain.CurrentDomain.BaseDirectory
        Dim pfx As String = Path.GetFullPath(Path.Combine(bin, "..", "..", "..", "..", "cert", "localhost.pfx"))
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(bin, "WebHost.exe") & """ " & Port & " """ & pfx & """") With
            {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using host As Process = Process.Start(start), frm As New frmWebUpd(isReset)
            ' This blocks until the stub prints its first line, so the dialog is not shown before
            ' the host listens.
            host.StandardOutput.ReadLine() '待ち受け開始
            Dim shown = ShowFor(frm, 20)
            ' Killing the stub first lets ReadToEnd return, since standard output only ends when
            ' the process exits.
            host.Kill()
            Assert.False(shown.TimedOut)
            Assert.Equal(DialogResult.OK, shown.Result)
            ' A reset upload calls drop.php with reset=1 instead of create.php, and rkey is 14
            ' digits.
            Assert.Matches("GET /www\.example\.com/secure/b/import/" & page & " -> 200 OK OK", host.StandardOutput.ReadToEnd())
        End Using
    End Sub

    <Fact>
    Public Sub WithoutHostDialogWaitsAndClosingGivesAbort()
        WriteSrv("www.example.com", "", "0", "localhost:" & Port)
        Using frm As New frmWebUpd(False)
            ' With nothing listening, the dialog outlasts the 3-second limit and ends with Abort.
            Dim shown = ShowFor(frm, 3)
            Assert.True(shown.TimedOut)
            Assert.Equal(DialogResult.Abort, shown.Result)
        End Using
    End Sub

    <Fact>
    Public Sub MissingSettingsSayErrorAndGiveAbort()
        If File.Exists(Path.Combine(DynDir, "srv.xml")) Then File.Delete(Path.Combine(DynDir, "srv.xml"))
        Dim result As DialogResult
        Using frm As New frmWebUpd(False)
            ' ShowFor runs inside the action so the error box, found by type name, can be checked
            ' while it is open.
            WhenShown(Sub() result = ShowFor(frm, 10).Result, Function(f) f.GetType().Name = "MessageBoxForm",
                      Sub(f) Assert.Equal("更新エラー", f.Text))
        End Using
        Assert.Equal(DialogResult.Abort, result)
    End Sub

End Class

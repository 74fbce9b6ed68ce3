Imports System.IO

<Collection("UI")>
Public Class StartTests

    <Fact>
    Public Sub PageUrlButtonOpensUrlScreenOwnedByMainWindow()
        ' With no srv.xml, frmURL takes its no-settings branch and every box shows the error text.
        If File.Exists(Path.Combine(DynDir, "srv.xml")) Then File.Delete(Path.Combine(DynDir, "srv.xml"))
        Using main As New frmMain
            main.Show()
            ' The check runs while the dialog is open, so the main window must still be hidden
            ' then. After the dialog closes, frmMain shows itself again.
            WhenShown(Sub() main.btnURL.PerformClick(), Function(f) TypeOf f Is frmURL,
                Sub(f)
                    Dim frm As frmURL = CType(f, frmURL)
                    Assert.Same(main, frm.Owner)
                    Assert.False(main.Visible)
                    For Each txt As TextBox In {frm.txtPC_K, frm.txtPC_J, frm.txtSMF, frm.txtAdmin, frm.txtPad}
                        Assert.Equal("URLが生成できません。", txt.Text)
                    Next
                    Assert.True(frm.lblInputCheck.Visible)
                End Sub)
            Assert.True(main.Visible)
        End Using
    End Sub

End Class

''' <summary>
''' Main window with two buttons, each opening a modal dialog. One dialog shows the page URLs. The
''' other updates the Web database, either normally or as a reset, and this window then reports
''' whether the update finished.
''' </summary>
Public Class frmMain

#Region "ページURL"
    Private Sub btnURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnURL.Click
        'frmURL は表示時にオーナー（このウィンドウ）を隠すので、閉じた後に再表示する
        Using frm As New frmURL
            frm.ShowDialog(Me)
        End Using
        Me.Show()
    End Sub
#End Region

#Region "Webデータベース更新"
    Private Sub btnWebUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWebUpd.Click, btnWebReset.Click
        Dim result As DialogResult
        'リセットボタンの場合はリセットアップロード
        Using frm As New frmWebUpd(sender Is btnWebReset)
            result = frm.ShowDialog(Me)
        End Using
        ' Any result other than OK counts as cancelled, including closing the dialog with its
        ' close box.
        If result = Windows.Forms.DialogResult.OK Then
            MsgBox("Webデータベースの更新が完了しました。", MsgBoxStyle.Information, "Webデータベース更新")
        Else
            MsgBox("Webデータベースの更新を中止しました。", MsgBoxStyle.Exclamation, "Webデータベース更新")
        End If
    End Sub
#End Region

End Class

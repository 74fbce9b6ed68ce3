Imports System.IO
Imports System.Runtime.ExceptionServices

' 画面のテスト用の補助。テストはすべて UI コレクションで1つずつ順に実行する（画面は同時に1つ）。
<CollectionDefinition("UI")>
Public Class UICollection
    Implements ICollectionFixture(Of ProgramFolder)
End Class

''' <summary>
''' テスト中のプログラムのフォルダはテストホストのフォルダ。テストがそこに置いたファイルを最後に消す。
''' </summary>
Public Class ProgramFolder
    Implements IDisposable

    ''' <summary>
    ''' xUnit calls this once after all UI tests. It removes dyn and the log the program writes
    ''' beside itself.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(DynDir) Then Directory.Delete(DynDir, True)
        File.Delete(Path.Combine(Application.StartupPath, "DynamicHP.log"))
    End Sub
End Class

Module UI

    ''' <summary>プログラムのフォルダの dyn（srv.xml と DynamicHP.mdb の置き場所）</summary>
    Public ReadOnly DynDir As String = Path.Combine(Application.StartupPath, "dyn")

    ''' <summary>
    ''' open（画面を開く操作）の間に match に合う画面が表示されたら check を実行して閉じる。
    ''' check の失敗は open の後で投げ直す。
    ''' </summary>
    Public Sub WhenShown(ByVal open As Action, ByVal match As Func(Of Form, Boolean), ByVal check As Action(Of Form))
        Dim err As ExceptionDispatchInfo = Nothing
        Dim seen As Boolean = False
        ' A Windows Forms timer ticks on this thread's message loop. The modal dialog that open
        ' shows pumps that loop, so check runs while open is still blocked.
        Using tm As New Timer With {.Interval = 50}
            AddHandler tm.Tick,
                Sub()
                    Dim frm As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso match(f))
                    If frm Is Nothing Then Return
                    ' The timer stops first so that a later tick cannot handle the same form
                    ' again.
                    tm.Stop()
                    seen = True
                    Try
                        check(frm)
                    Catch ex As Exception
                        ' The exception is captured instead of thrown, because throwing here would
                        ' escape through the message loop instead of the test. Throw later keeps
                        ' the original stack trace.
                        err = ExceptionDispatchInfo.Capture(ex)
                    Finally
                        ' Closing the modal form ends its ShowDialog and lets open return.
                        frm.Close()
                    End Try
                End Sub
            tm.Start()
            open()
        End Using
        If err IsNot Nothing Then err.Throw()
        ' This fails when open returned and no matching form was seen visible.
        Assert.True(seen, "画面が表示されませんでした。")
    End Sub

    ''' <summary>
    ''' frm をモーダルで表示する。seconds 秒たっても閉じなければ（出ているメッセージボックスも）閉じて、
    ''' そのことを TimedOut で返す。
    ''' </summary>
    Public Function ShowFor(ByVal frm As Form, ByVal seconds As Integer) As (Result As DialogResult, TimedOut As Boolean)
        Dim timedOut As Boolean = False
        ' Interval is in milliseconds. seconds must be at least 1, because an interval of 0
        ' throws.
        Using tm As New Timer With {.Interval = seconds * 1000}
            AddHandler tm.Tick,
                Sub()
                    timedOut = True
                    ' Open message boxes are found by this type name and closed first. ToList
                    ' copies OpenForms so closing forms does not change it during the loop.
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                        f.Close()
                    Next
                    ' Closing frm ends ShowDialog. TimedOut tells this apart from the form closing
                    ' by itself.
                    frm.Close()
                End Sub
            tm.Start()
            Dim result As DialogResult = frm.ShowDialog()
            Return (result, timedOut)
        End Using
    End Function

End Module

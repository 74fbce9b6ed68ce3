Imports System.IO
Imports System.Runtime.ExceptionServices

' 画面のテスト用の補助。テストは1つずつ順に実行する（画面は同時に1つ）。
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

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
        Using tm As New Timer With {.Interval = 50}
            AddHandler tm.Tick,
                Sub()
                    Dim frm As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso match(f))
                    If frm Is Nothing Then Return
                    tm.Stop()
                    seen = True
                    Try
                        check(frm)
                    Catch ex As Exception
                        err = ExceptionDispatchInfo.Capture(ex)
                    Finally
                        frm.Close()
                    End Try
                End Sub
            tm.Start()
            open()
        End Using
        If err IsNot Nothing Then err.Throw()
        Assert.True(seen, "画面が表示されませんでした。")
    End Sub

End Module

' 代替: ブラウザのエンジンの代わり。Windows 以外でのみ組み込む（DynamicHP.vbproj）。
' Mono の WebBrowser にはここではエンジンが無く、Navigate しても DocumentCompleted が来ず、Document も Nothing のまま。
' frmWebUpd とそのデザイナーが使うものだけを持つ。ページを HTTP(S) で画面を止めずに読み込み、HtmlAgilityPack で
' 解析して、画面のスレッドで DocumentCompleted を起こす。読み込めないときはブラウザのエラーページと同じく
' "ret" の無いページになる。証明書はフレームワークのとおりに確認する。
Imports System.Net

Namespace Global.System.Windows.Forms

    Public Class WebBrowser
        Inherits Control

        Public Event DocumentCompleted As WebBrowserDocumentCompletedEventHandler

        ''' <summary>
        ''' The value is only stored. Unlike the real control, this stub draws no page, so the
        ''' setting has no visible effect.
        ''' </summary>
        Public Property ScrollBarsEnabled As Boolean = True

        Private _document As HtmlDocument = Nothing
        Public ReadOnly Property Document As HtmlDocument
            Get
                Return _document
            End Get
        End Property

        Public Sub Navigate(ByVal urlString As String)
            Dim url As New Uri(urlString)
            Dim client As New WebClient() With {.Encoding = Global.System.Text.Encoding.UTF8}
            '完了は Navigate を呼んだ画面のスレッドに届く
            AddHandler client.DownloadStringCompleted,
                Sub(sender As Object, e As DownloadStringCompletedEventArgs)
                    client.Dispose()
                    If IsDisposed Then Return
                    Dim page As New HtmlAgilityPack.HtmlDocument()
                    page.LoadHtml(If(e.Error Is Nothing, e.Result, "<html><body>ページを表示できません。</body></html>"))
                    _document = New HtmlDocument(page)
                    ' Unlike the real control, no Navigating or Navigated event comes before this
                    ' one.
                    RaiseEvent DocumentCompleted(Me, New WebBrowserDocumentCompletedEventArgs(url))
                End Sub
            client.DownloadStringAsync(url)
        End Sub
    End Class

    Public Class HtmlDocument
        Private ReadOnly page As HtmlAgilityPack.HtmlDocument

        Friend Sub New(ByVal page As HtmlAgilityPack.HtmlDocument)
            Me.page = page
        End Sub

        Public Function GetElementById(ByVal id As String) As HtmlElement
            Dim node As HtmlAgilityPack.HtmlNode = page.GetElementbyId(id)
            Return If(node Is Nothing, Nothing, New HtmlElement(node))
        End Function
    End Class

    Public Class HtmlElement
        Private ReadOnly node As HtmlAgilityPack.HtmlNode

        Friend Sub New(ByVal node As HtmlAgilityPack.HtmlNode)
            Me.node = node
        End Sub

        '属性が無ければ空文字
        Public Function GetAttribute(ByVal attributeName As String) As String
            Return node.GetAttributeValue(attributeName, "")
        End Function
    End Class

End Namespace

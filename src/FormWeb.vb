''' <summary>
''' 最新情報。FormMain.LinkLabel1 と同じアドレスを WebBrowser で開く（モードレス）。
''' </summary>
Public Class FormWeb
    Private Const NewsUrl As String = "http://www.ncvendor.example"

    Private Sub FormWeb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = NewsUrl
        ' Navigate loads asynchronously, so the page appears after Load has returned.
        WebBrowser1.Navigate(NewsUrl)
    End Sub
End Class

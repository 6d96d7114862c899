' Places a notice window directly under the default_Renamed form and shows the note page from the
' backup or main site, chosen by beiyong, with a label underneath giving the folder the program
' runs from.
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmad
    Private Sub frmad_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Any failing line in this handler is skipped, so the form still opens with whatever
        ' layout was set before the error.
        On Error Resume Next
        Me.Width = VB6.TwipsToPixelsX(8600)
        Me.Top = default_Renamed.Top + default_Renamed.Height
        Me.Left = default_Renamed.Left
        Me.Height = VB6.TwipsToPixelsX(4000)
        webView.Left = 0
        webView.Top = 0
        webView.Width = ClientRectangle.Width
        webView.Height = ClientRectangle.Height
        If beiyong Then
            webView.Source = New Uri("http://www.backup-site.example/note.html")
        Else
            webView.Source = New Uri("http://www.main-site.example/note.html")
        End If

        ' The label's Top comes from the full-height view before the view is shrunk, so the label
        ' sits on the bottom edge with a 5 pixel gap above it.
        Label1.Top = webView.Height - Label1.Height
        Label1.Width = webView.Width
        Label1.Text = "客户端软件当前在电脑中存放位置为 " + My.Application.Info.DirectoryPath


        webView.Height = ClientRectangle.Height - Label1.Height - 5

    End Sub

    Private Sub webView_NavigationCompleted(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2NavigationCompletedEventArgs) Handles webView.NavigationCompleted
        Me.Text = "最新通知，必看！"
    End Sub
End Class

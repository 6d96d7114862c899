Imports Microsoft.VisualBasic.Compatibility

Public Class Frmx
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.StartPosition = FormStartPosition.CenterScreen

    End Sub

    Private Sub Frmx_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' At 96 DPI, 15 twips make one pixel, so 15000 by 8800 twips gives a window of 1000 by
        ' about 587 pixels.
        Me.Width = VB6.TwipsToPixelsX(15000)
        Me.Height = VB6.TwipsToPixelsY(8800)
        If var.zzurl = "http://www.main-site.example" Then
            WebView21.Source = New Uri("https://www.main-site.example/register1.asp")
        Else
            WebView21.Source = New Uri(var.zzurl + "/register1.asp")
        End If
        Dim pv = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\WOW6432Node\Microsoft\EdgeUpdate\Clients\{F3017226-FE2A-4295-8BDF-00C3A9A7E4C5}", "pv", vbNullString)
        If pv Is Nothing Then
            MessageBox.Show("请确保已安装了客户端所需组件 MicrosoftEdgeWebview2Setup.exe")
        End If
    End Sub

    Private Sub WebView21_CoreWebView2InitializationCompleted(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2InitializationCompletedEventArgs) Handles WebView21.CoreWebView2InitializationCompleted
        ' CoreWebView2 exists only after initialization completes, so this setting is applied here
        ' rather than in Load.
        WebView21.CoreWebView2.Settings.AreDefaultContextMenusEnabled = False
    End Sub

    Private Sub WebView21_NavigationCompleted(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2NavigationCompletedEventArgs) Handles WebView21.NavigationCompleted
        Me.Text = "会员注册"
    End Sub
End Class

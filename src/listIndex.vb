''' <summary>资源指引: the service's guide page, built from the resource data.</summary>
Public Class listIndex
    Private Sub listIndex_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        WebView21.Source = New Uri(zzurl & "/guide.aspx")
    End Sub
End Class

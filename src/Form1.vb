''' <summary>
''' Opens the entry chosen in ListDataBase: asks the server for the entry's proxy and address, opens
''' them in iexpr, then closes.
''' </summary>
Friend Class Form1
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mds As New md
        Dim sjj As String = md.GetHttpInfo(NewUrl & "?aTypes=LoadDataBase&action=getproxy&id=" & DataBaseId & "&myid=" & theid & "&c=" & cpuid & "&mc=" & mds.mdCode("getproxy" & theid & DataBaseId & cpuid) & "&" & Timer() & serverdate)
        sjj = guolvad(sjj)
        If sjj = "HttpFalse" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "网络可能暂时不通畅！"
            Dialog.ShowDialog()
            BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub
        End If
        sjj = Web.HttpUtility.UrlDecode(sjj)
        cne.AddI()
        ' jktype{@}navigate{@}host{@}port{@}user{@}pwd; anything shorter is the server's refusal.
        Dim nn() As String = Split(sjj, "{@}")
        If sjj = "false" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "1数据异常！"
            Dialog.ShowDialog()
        ElseIf UBound(nn) < 5 Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = sjj
            Dialog.ShowDialog()
        Else
            jktype = Val(nn(0))
            Dim browser As iexpr
            If nn(2) <> "" Then
                browser = New iexpr(nn(2), nn(3), nn(4), nn(5), nn(1))
            Else
                browser = New iexpr
                browser.webView.Source = New Uri(nn(1))
            End If
            browser.Show()
        End If
        ' Closed once Load has returned: a Close inside Load leaves the window open under Mono.
        BeginInvoke(New MethodInvoker(AddressOf Close))
    End Sub
End Class

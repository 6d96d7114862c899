''' <summary>The member panel: account, member type and balance from the server, and the account jobs.</summary>
Friend Class default_Renamed
    Private Sub default_Renamed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mds As New md
        Dim sjj As String = md.GetHttpInfo(URL() & "?action=getmain&myid=" & theid & "&c=" & cpuid & "&mc=" & mds.mdCode("getmain" & theid) & "&" & Timer())
        sjj = guolvad(sjj)
        If sjj = "HttpFalse" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "网络可能暂时不通畅！"
            Dialog.ShowDialog()
            Exit Sub
        End If
        sjj = Web.HttpUtility.UrlDecode(sjj)
        cne.AddI()
        If sjj = "false" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "1数据异常！"
            Dialog.ShowDialog()
            Exit Sub
        End If
        Dim fen() As String = Split(sjj & "{#}{#}", "{#}")
        mytype = Val(fen(0))
        serverdate = fen(2)
        Label1.Text = "会员帐号：" & theid
        Label2.Text = "会员类型：" & mytype
        Label3.Text = "帐户余额：" & fen(1) & " 元"
    End Sub

    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
        ListDataBase.Show()
    End Sub

    Private Sub Command2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command2.Click
        ShowShare.Show()
    End Sub

    Private Sub Command3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command3.Click
        chargeURL = zzurl & "/chongzhi.aspx?myid=" & theid
        Frmchongzhi.Show()
    End Sub

    Private Sub Command4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command4.Click
        Frmx.Show()
    End Sub
End Class

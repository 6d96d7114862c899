''' <summary>
''' Checks the program's start: the member panel shows the member type and balance from the server,
''' and the notice opens directly below it. It also checks that an unknown member gets an error and
''' that guolvad removes markup from a server answer.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Start_ShowsMemberTypeAndBalanceFromServer_NoticeUnderPanel()
        Ui.Start()
        Dim panel = Ui.OpenForm(Of default_Renamed)()
        Ui.Run(Sub()
                   Assert.Equal("会员类型：10", panel.Label2.Text)
                   Assert.Equal("帐户余额：120 元", panel.Label3.Text)
                   Assert.Equal(10, mytype)
                   ' serverdate holds today's date in yyyy-MM-dd form.
                   Assert.Equal(Date.Today.ToString("yyyy-MM-dd"), serverdate)
                   Assert.Same(Ui.Forms.index, panel.MdiParent)
                   Dim notice = Ui.Forms.frmad
                   ' The notice sits directly below the panel, with their left edges aligned.
                   Assert.Equal(panel.Top + panel.Height, notice.Top)
                   Assert.Equal(panel.Left, notice.Left)
                   Assert.Equal("客户端软件当前在电脑中存放位置为 " & IO.Path.GetDirectoryName(GetType(frmad).Assembly.Location), notice.Label1.Text)
               End Sub)
        Ui.WaitUntil(Function() Ui.Forms.frmad.Text = "最新通知，必看！")
    End Sub

    <Fact>
    Public Sub Start_UnknownMember_SaysDataError()
        Ui.Account("9999")
        ' Member 9999 is not in the server's data, so index shows the error message instead of the
        ' panel.
        Assert.Equal("1数据异常！", Ui.DialogOf(Sub() Ui.Forms.index.Show()))
    End Sub

    <Fact>
    Public Sub ServerAnswer_MarkupInjectedByANetwork_IsRemoved()
        Assert.Equal("10{#}120", guolvad("<script type=""text/javascript"">ad('<b>x</b>')</script>10{#}<span>120</span>"))
        ' Percent-encoded text contains no tags, so it passes through unchanged.
        Assert.Equal("10%7b%23%7d120", guolvad("10%7b%23%7d120"))
    End Sub
End Class

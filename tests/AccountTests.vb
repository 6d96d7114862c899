''' <summary>
''' Drives the member panel's share-reward, withdrawal, referral, recharge and registration windows
''' through the Ui module, which runs the forms on their UI thread against the test server on
''' Ui.Port. Each test signs in with Ui.Start, clicks a panel button and picks up the window it
''' opens with Ui.OpenForm. A modal message is read and closed with Ui.DialogOf, because it would
''' otherwise block the UI thread. Only the withdrawal test changes server data, so it alone
''' restarts the server afterwards.
''' </summary>
Public Class AccountTests
    ''' <summary>The program's start, then the panel's 分享奖励 button.</summary>
    Private Shared Function OpenShare(Optional ByVal pwd As String = "abc123") As ShowShare
        Ui.Start("1001", pwd)
        Ui.Run(Sub() Ui.Forms.default_Renamed.Command2.PerformClick())
        Return Ui.OpenForm(Of ShowShare)()
    End Function

    <Fact>
    Public Sub ShareRewards_ShowsPageOneAndTheSummary_PagingStopsAtBothEnds()
        Dim share = OpenShare()
        Ui.Run(Sub()
                   ' Page one holds ten records, and the new-row placeholder is left out so only
                   ' data rows count.
                   Assert.Equal(10, share.DataGridView1.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                   Assert.Equal("80", share.lbMoneyNow.Text)
                   Assert.Equal("200", share.zongyongjin.Text)
                   Assert.Equal("0.5", share.lbBase.Text)
                   Assert.Equal("40", share.txtGetCash.Text)
                   Assert.Equal("被引荐人可获九折优惠，引荐人可获红包奖励！", share.Labelyinjian.Text)
               End Sub)
        ' The refusal is modal and would block Ui.Run until it closed, so DialogOf starts the
        ' click and closes the message.
        Assert.Equal("已经是首页了！", Ui.DialogOf(Sub() share.btnUp.PerformClick()))
        Ui.Run(Sub()
                   share.btnDown.PerformClick()
                   Assert.Equal(2, share.uPage)
                   ' There are twelve records: ten on page one and the remaining two on page two,
                   ' so a further Down is refused below.
                   Assert.Equal(2, share.DataGridView1.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
               End Sub)
        Assert.Equal("已经到最后一页了！", Ui.DialogOf(Sub() share.btnDown.PerformClick()))
    End Sub

    <Fact>
    Public Sub ShareRewards_WrongPassword_SaysParameterError()
        Ui.Start("1001", "wrong")
        ' With a wrong password the share window never opens, and only the error message appears.
        Assert.Equal("参数错误！", Ui.DialogOf(Sub() Ui.Forms.default_Renamed.Command2.PerformClick()))
    End Sub

    <Fact>
    Public Sub Withdraw_RefusesBadAmounts_MovesAGoodOneAndReloadsThePanel()
        Dim share = OpenShare()
        Try
            ' Non-numeric text, zero, and one more than the prefilled 40 are each refused with the
            ' same message.
            For Each amount In {"abc", "0", "41"}
                Assert.Equal("请输入正确数值！", Ui.DialogOf(Sub()
                                                           share.txtGetCash.Text = amount
                                                           share.Button2.PerformClick()
                                                       End Sub))
            Next
            Assert.Equal("提取成功！已转入帐户余额 10 元。", Ui.DialogOf(Sub()
                                                                   share.txtGetCash.Text = "10"
                                                                   share.Button2.PerformClick()
                                                               End Sub))
            ' The withdrawal reloads the panel, so its balance goes from the 120 that StartTests
            ' reads to 130.
            Dim panel = Ui.OpenForm(Of default_Renamed)()
            Ui.Run(Sub() Assert.Equal("帐户余额：130 元", panel.Label3.Text))
        Finally
            ' The withdrawal changed the server's data, and restarting the server from its data
            ' file restores the 120 balance that other tests expect, even when an assertion above
            ' fails.
            Ui.ResetServer()
        End Try
    End Sub

    <Fact>
    Public Sub Referrals_ListedAndPaged()
        Dim share = OpenShare()
        Ui.Run(Sub() share.Button1.PerformClick())
        Dim users = Ui.OpenForm(Of MyUser)()
        Ui.Run(Sub()
                   ' The first referral is user01, and after one Down the first row is user11, so
                   ' a page holds ten referrals.
                   Assert.Equal("user01", users.DataGridView1.Rows(0).Cells(0).Value)
                   users.btnDown.PerformClick()
                   Assert.Equal("user11", users.DataGridView1.Rows(0).Cells(0).Value)
               End Sub)
        Assert.Equal("已经到最后一页了！", Ui.DialogOf(Sub() users.btnDown.PerformClick()))
    End Sub

    <Fact>
    Public Sub Recharge_OpensOnTheRechargePageWithItsToolbarImages()
        Ui.Start()
        Ui.Run(Sub() Ui.Forms.default_Renamed.Command3.PerformClick())
        Dim charge = Ui.OpenForm(Of Frmchongzhi)()
        Ui.Run(Sub()
                   ' chargeURL is the shared address that the recharge window opens, built from
                   ' zzurl and the signed-in id 1001.
                   Assert.Equal(zzurl & "/chongzhi.aspx?myid=1001", chargeURL)
                   Assert.Equal(6, charge.ImageList1.Images.Count)
                   Assert.NotNull(charge.seek68.Image)
                   charge.Bstop.PerformClick()
                   Assert.Equal("已暂停打开", charge.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Registration_WarnsOfTheMissingRuntime_ThenShowsTheSignUpPage()
        Ui.Start()
        ' Command4 first shows a modal warning; its text is ignored, and closing it lets the
        ' sign-up page open.
        Ui.DialogOf(Sub() Ui.Forms.default_Renamed.Command4.PerformClick())
        Dim page = Ui.OpenForm(Of Frmx)()
        ' The title is set only once the page has loaded, so the source is checked after that.
        Ui.WaitUntil(Function() page.Text = "会员注册")
        Ui.Run(Sub() Assert.Equal(zzurl & "/register1.asp", page.WebView21.CoreWebView2.Source))
    End Sub
End Class

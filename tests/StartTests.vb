Public Class StartTests
    <Fact>
    Public Sub Start_ShowsMemberTypeAndBalanceFromServer_NoticeUnderPanel()
        Ui.Start()
        Dim panel = Ui.OpenForm(Of default_Renamed)()
        Ui.Run(Sub()
                   Assert.Equal("会员类型：10", panel.Label2.Text)
                   Assert.Equal("帐户余额：120 元", panel.Label3.Text)
                   Assert.Equal(10, mytype)
                   Assert.Equal(Date.Today.ToString("yyyy-MM-dd"), severdate)
                   Assert.Same(Ui.Forms.index, panel.MdiParent)
                   Dim notice = Ui.Forms.frmad
                   Assert.Equal(panel.Top + panel.Height, notice.Top)
                   Assert.Equal(panel.Left, notice.Left)
               End Sub)
    End Sub

    <Fact>
    Public Sub Start_UnknownMember_SaysDataError()
        Ui.Account("9999")
        Assert.Equal("1数据异常！", Ui.DialogOf(Sub() Ui.Forms.index.Show()))
    End Sub
End Class

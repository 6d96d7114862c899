''' <summary>
''' Checks the resource list that the member panel opens: its entries and colours for each member
''' type, search marking, opening an entry through its proxy or directly, the notes file, the older
''' list window, the guide page, layout and sorting, and the decoding helpers. OpenList signs in and
''' clicks the panel's list button. Names reads the item texts inside Ui.Run, because the ListView
''' lives on the UI thread. Members 1001, 1002 and 1003 in the server's data give a full list, a
''' shorter one and an empty one.
''' </summary>
Public Class ResourceListTests

    ''' <summary>The program's start, then the panel's 资源列表 button.</summary>
    Private Shared Function OpenList(Optional ByVal id As String = "1001", Optional ByVal pwd As String = "abc123") As ListDataBase
        Ui.Start(id, pwd)
        Ui.Run(Sub() Ui.Forms.default_Renamed.Command1.PerformClick())
        Return Ui.OpenForm(Of ListDataBase)()
    End Function

    Private Shared Function Names(ByVal list As ListDataBase) As String()
        Return Ui.Run(Function() list.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
    End Function

    <Fact>
    Public Sub List_ShowsTheMembersEntriesWithTheirColours()
        Dim list = OpenList()
        ' This is the order in which the server returns member 1001's entries.
        Assert.Equal({"中国知网 高级", "PubMed", "Elsevier AD", "Wiley 荐!", "Web of Science", "本站导航"}, Names(list))
        Ui.Run(Sub()
                   ' Each item's Name holds its entry id, so the second item is entry 2.
                   Assert.Equal("2", list.ListView1.Items(1).Name)
                   Assert.Equal(Color.Green, list.ListView1.Items(0).ForeColor)
                   ' Items 0, 2 and 3 get colours of their own, and item 1 keeps the default
                   ' colour.
                   Assert.Equal(Color.Red, list.ListView1.Items(2).ForeColor)
                   Assert.Equal(Color.Red, list.ListView1.Items(3).ForeColor)
                   Assert.True(list.Command1.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub List_LowerMemberType_HidesHigherEntriesAndTheOldList()
        Dim list = OpenList("1002", "pass2")
        ' Member 1002's lower type leaves out the higher entry and hides the old-list button.
        Assert.DoesNotContain("中国知网 高级", Names(list))
        Ui.Run(Sub() Assert.False(list.Command1.Visible))
    End Sub

    <Fact>
    Public Sub List_NothingForTheMember_SaysNotFound()
        Ui.Start("1003", "pass3")
        Assert.Equal("没有找到相关的信息！", Ui.DialogOf(Sub() Ui.Forms.default_Renamed.Command1.PerformClick()))
    End Sub

    <Fact>
    Public Sub List_MainSiteSilent_TurnsToBackupAndSaysNetworkDown()
        Ui.Start()
        ' Port 1 on the loopback address replaces the main site, so the request fails.
        Ui.Run(Sub() zzurl = "http://127.0.0.1:1")
        Assert.Equal("网络可能暂时不通畅！", Ui.DialogOf(Sub() Ui.Forms.default_Renamed.Command1.PerformClick()))
        ' After the failure the program sets beiyong, and URL() then gives the backup address
        ' instead of one under zzurl.
        Assert.True(beiyong)
        Assert.Equal("http://backup-server.example/api.aspx", URL())
    End Sub

    <Fact>
    Public Sub Search_MarksMatchesBoldBlue_EmptyBoxDoesNothing_NoMatchSays()
        Dim list = OpenList()
        Ui.Run(Sub()
                   ' Matching ignores case, since "PUB" marks the second entry.
                   list.TextBox1.Text = "PUB"
                   list.Button3.PerformClick()
                   Assert.True(list.ListView1.Items(1).Font.Bold)
                   Assert.Equal(Color.Blue, list.ListView1.Items(1).ForeColor)
                   Assert.False(list.ListView1.Items(0).Font.Bold)
                   list.TextBox1.Text = ""
                   ' An empty box returns at once and leaves the earlier marks in place.
                   list.Button3.PerformClick()
                   Assert.True(list.ListView1.Items(1).Font.Bold)
               End Sub)
        Assert.Equal("列表中没有找到！", Ui.DialogOf(Sub()
                                                    list.TextBox1.Text = "zzz"
                                                    list.Button3.PerformClick()
                                                End Sub))
        Ui.Run(Sub()
                   ' A failed search first clears every mark and restores each item's own colour.
                   Assert.False(list.ListView1.Items(1).Font.Bold)
                   Assert.Equal(Color.Green, list.ListView1.Items(0).ForeColor)
                   Assert.Equal(Color.Red, list.ListView1.Items(3).ForeColor)
               End Sub)
    End Sub

    <Fact>
    Public Sub Click_OpensTheEntryThroughItsProxy()
        Dim list = OpenList()
        ' OnClick opens the focused item, so focus is set first.
        Ui.Run(Sub() list.ListView1.Items(1).Focused = True)
        Ui.Raise(list.ListView1, "OnClick", EventArgs.Empty)
        Dim browser = Ui.OpenForm(Of iexpr)()
        Ui.WaitUntil(Function() browser.Text = "资源站点 db2.example")
        Ui.Run(Sub()
                   Assert.Equal(2, DataBaseId)
                   Assert.Equal("PubMed", DataFromTitle)
                   ' jktype is 1 here, where TextBox1 shows the proxy, and 0 in the direct case of
                   ' the next test.
                   Assert.Equal(1, jktype)
                   Assert.Equal("http://db2.example/", browser.ToolStripComboBox1.Text)
                   Assert.Equal("localhost:" & Ui.Port, browser.TextBox1.Text)
                   Assert.Equal("完成", browser.StatusBar1.Items(0).Text)
                   ' Form1 closes itself once it has handed the entry to iexpr.
                   Assert.False(Application.OpenForms.OfType(Of Form1).Any())
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenEntry_AboveTheMembersType_ShowsRefusal_WithoutProxy_OpensDirectly()
        Ui.Start()
        Ui.Run(Sub()
                   NewUrl = URLNew()
                   DataBaseId = 6
               End Sub)
        ' Entry 6 is above member 1001's type, so Form1 shows a refusal and closes without opening
        ' a browser.
        Assert.Equal("您的会员等级不能使用该资源！", Ui.DialogOf(Sub() Ui.Forms.Form1.Show()))
        ' The next step waits for Form1 to close before showing it again for entry 7.
        Ui.WaitUntil(Function() Not Application.OpenForms.OfType(Of Form1).Any())
        Ui.Run(Sub()
                   DataBaseId = 7
                   Ui.Forms.Form1.Show()
               End Sub)
        Dim browser = Ui.OpenForm(Of iexpr)()
        ' Entry 7 opens directly, with jktype 0 and an empty proxy box.
        Ui.WaitUntil(Function() browser.Text = "资源指引")
        Ui.Run(Sub()
                   Assert.Equal(0, jktype)
                   Assert.Equal("", browser.TextBox1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Notes_MadeWithTheHintWhenMissing_KeptWhenPresent()
        Dim list = OpenList()
        Dim file = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "beizhu.txt")
        ' The stubs folder, four levels above the test binaries, is put first on PATH, so any
        ' program the button starts is found there first.
        Environment.SetEnvironmentVariable("PATH", IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs")) & IO.Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        IO.File.Delete(file)
        Ui.Run(Sub() list.Button1.PerformClick())
        ' When the file is missing, the button writes the hint in quotes followed by CRLF.
        Assert.Equal("""请在此文件中记录您平时常用的资源，及其您找到的最佳入口""" & vbCrLf, IO.File.ReadAllText(file))
        IO.File.WriteAllText(file, "mine")
        Ui.Run(Sub() list.Button1.PerformClick())
        ' An existing file is left unchanged.
        Assert.Equal("mine", IO.File.ReadAllText(file))
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub OldList_FilledByGetResources_ClickOpensTheAddress()
        Dim list = OpenList()
        Ui.Run(Sub() list.Command1.PerformClick())
        Dim old = Ui.OpenForm(Of listIn)()
        Ui.Run(Sub()
                   ' The old list shows the same entries, filled by its own request.
                   Assert.Equal({"中国知网 高级", "PubMed", "Elsevier AD", "Wiley 荐!", "Web of Science", "本站导航"}, old.List1.Items.Cast(Of String).ToArray())
                   old.List1.SelectedIndex = 1
               End Sub)
        Ui.Raise(old.List1, "OnClick", EventArgs.Empty)
        Dim browser = Ui.OpenForm(Of iexpr)()
        ' The status bar ends on 无法打开, while the address box still shows the entry's address.
        Ui.WaitUntil(Function() browser.StatusBar1.Items(0).Text = "无法打开")
        Ui.Run(Sub() Assert.Equal("http://db2.example/", browser.ToolStripComboBox1.Text))
    End Sub

    <Fact>
    Public Sub Guide_OpensTheServersGuidePage()
        Dim list = OpenList()
        Ui.Run(Sub() list.Command8.PerformClick())
        Dim guide = Ui.OpenForm(Of listIndex)()
        ' CoreWebView2 is Nothing until WebView2 has finished starting, so it is checked before
        ' its title is read.
        Ui.WaitUntil(Function() guide.WebView21.CoreWebView2 IsNot Nothing AndAlso guide.WebView21.CoreWebView2.DocumentTitle = "资源指引")
        Ui.Run(Sub() Assert.Equal(zzurl & "/guide.aspx", guide.WebView21.CoreWebView2.Source))
    End Sub

    <Fact>
    Public Sub Resize_LaysOutFrameAndList_ColumnClickTogglesSort_CloseCloses()
        Dim list = OpenList()
        Ui.Run(Sub()
                   list.WindowState = FormWindowState.Normal
                   list.ClientSize = New Size(800, 500)
                   Assert.Equal(New Point(4, 4), list.Frame1.Location)
                   Assert.Equal(792, list.Frame1.Width)
                   ' With a client area of 800 by 500 and 4-pixel margins, a frame H high puts the
                   ' list at H + 8, and its height is 500 - 4 - (H + 8) = 488 - H.
                   Assert.Equal(New Rectangle(4, list.Frame1.Height + 8, 792, 488 - list.Frame1.Height), list.ListView1.Bounds)
               End Sub)
        ' Each header click flips the sort order: the first gives Ascending and the second
        ' Descending.
        Ui.Raise(list.ListView1, "OnColumnClick", New ColumnClickEventArgs(0))
        Ui.Run(Sub() Assert.Equal(SortOrder.Ascending, list.ListView1.Sorting))
        Ui.Raise(list.ListView1, "OnColumnClick", New ColumnClickEventArgs(0))
        Ui.Run(Sub()
                   Assert.Equal(SortOrder.Descending, list.ListView1.Sorting)
                   list.Command3.PerformClick()
                   Assert.False(Application.OpenForms.OfType(Of ListDataBase).Any())
               End Sub)
    End Sub

    <Fact>
    Public Sub Decoders_FollowTheirRules()
        Ui.Start()
        Dim list = Ui.Run(Function() Ui.Forms.ListDataBase)
        ' "%u0041" decodes to A and "%42" to B, while a malformed escape is returned unchanged.
        Assert.Equal("AB", list.vbsUnEscape("%u0041%42"))
        Assert.Equal("%zz%u00", list.vbsUnEscape("%zz%u00"))
        ' Plus becomes a space, and %-pairs are read as UTF-8 bytes, so E2 82 AC gives one euro
        ' sign.
        Assert.Equal("a b€!", list.URLDecode("a+b%E2%82%AC%21"))
        Assert.Equal("é€", list.URLDecode("%C3%A9%E2%82%AC"))
        Assert.Equal("plain", list.URLDecode("plain"))
        ' An invalid pair such as %zz is kept as written while the rest decodes.
        Assert.Equal("a" & vbLf & "b 50%zz", list.URLDecode("a%0Ab+50%zz"))
        Assert.Equal(65, list.URLDecode_Hex("41"))
        ' URLDecode_Hex returns -1 unless it gets exactly two hex digits; "41" gives 65.
        Assert.Equal(-1, list.URLDecode_Hex("4"))
        Assert.Equal(-1, list.URLDecode_Hex("zz"))
        Assert.Equal(-1, list.URLDecode_Hex("414"))
    End Sub
End Class

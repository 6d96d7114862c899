''' <summary>
''' Checks the iexpr window that opens an entry: the address box, its history, a second window, the
''' toolbar and the layout on resize. OpenEntry sets the shared globals that name entry 2 and shows
''' Form1, which asks the server and opens iexpr through the returned proxy. The title shows the
''' host only once the page has loaded, so each test waits for it before acting.
''' </summary>
Public Class BrowserTests
    ''' <summary>An entry opened as the program opens it: Form1 asks the server, iexpr goes through the entry's proxy.</summary>
    Private Shared Function OpenEntry() As iexpr
        Ui.Start()
        Ui.Run(Sub()
                   NewUrl = URLNew()
                   DataBaseId = 2
                   DataFromTitle = "PubMed"
                   Ui.Forms.Form1.Show()
               End Sub)
        Dim browser = Ui.OpenForm(Of iexpr)()
        Ui.WaitUntil(Function() browser.Text = "资源站点 db2.example")
        Return browser
    End Function

    <Fact>
    Public Sub AddressBox_EnterAddsHttp_BackAndForwardReturn()
        Dim browser = OpenEntry()
        Ui.Run(Sub() browser.ToolStripComboBox1.Text = "db3.example/x")
        Ui.Raise(browser.ToolStripComboBox1, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Ui.WaitUntil(Function() browser.Text = "资源站点 db3.example")
        Ui.Run(Sub()
                   Assert.Equal("http://db3.example/x", browser.ToolStripComboBox1.Text)
                   browser.back.PerformClick()
               End Sub)
        ' Back returns to the entry's first address, which the browser keeps with a trailing
        ' slash.
        Ui.WaitUntil(Function() browser.ToolStripComboBox1.Text = "http://db2.example/")
        Ui.Run(Sub() browser.Bnext.PerformClick())
        Ui.WaitUntil(Function() browser.ToolStripComboBox1.Text = "http://db3.example/x")
    End Sub

    <Fact>
    Public Sub NewWindow_OpensTheAddressThroughTheSameProxy()
        Dim browser = OpenEntry()
        Ui.Run(Sub() browser.Button2.PerformClick())
        Ui.WaitUntil(Function() Application.OpenForms.OfType(Of iexpr).Count() = 2)
        Dim second = Ui.Run(Function() Application.OpenForms.OfType(Of iexpr).Last())
        Ui.WaitUntil(Function() second.Text = "资源站点 db2.example")
        ' The second window keeps the first one's proxy, which here is the test server on
        ' localhost.
        Ui.Run(Sub() Assert.Equal("localhost:" & Ui.Port, second.TextBox1.Text))
    End Sub

    <Fact>
    Public Sub Toolbar_StopZoomCopyAndHome()
        Dim browser = OpenEntry()
        Ui.Run(Sub()
                   browser.Bstop.PerformClick()
                   Assert.Equal("已暂停打开", browser.Text)
                   browser.Button4.PerformClick()
                   ' One zoom step in gives a ZoomFactor of 1.1 and the reset gives 1.0, compared
                   ' to six decimals.
                   Assert.Equal(1.1, browser.webView.ZoomFactor, 6)
                   browser.Button5.PerformClick()
                   Assert.Equal(1.0, browser.webView.ZoomFactor, 6)
                   browser.Button3.PerformClick()
                   Assert.Equal("http://db2.example/", Clipboard.GetText())
                   browser.seek68.PerformClick()
               End Sub)
        ' The home button navigates to the root of zzurl.
        Ui.WaitUntil(Function() browser.ToolStripComboBox1.Text = zzurl & "/")
    End Sub

    <Fact>
    Public Sub Resize_PageFillsFromWebtopToTheStatusBar()
        Dim browser = OpenEntry()
        Ui.Run(Sub()
                   browser.ClientSize = New Size(800, 600)
                   ' At 800 by 600 the page keeps 4-pixel margins: 800 minus 8 gives a width of
                   ' 792, the top is at 56, and the height ends 4 pixels above the status bar.
                   Assert.Equal(New Rectangle(4, 56, 792, browser.StatusBar1.Top - 60), browser.webView.Bounds)
                   browser.WindowState = FormWindowState.Minimized
                   ' Minimising leaves the last width of 792 in place.
                   Assert.Equal(792, browser.webView.Width)
               End Sub)
    End Sub
End Class

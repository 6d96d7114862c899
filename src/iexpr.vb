' Hosts a browser window built on the WebView2 control, optionally routed through a proxy given as
' "host:port". The proxy is passed as a browser argument in the creation properties, so each
' constructor calls ProxyLoad before assigning Source, because assigning Source starts core
' initialization. The toolbar buttons and the address box drive the page, and NavigationCompleted
' writes the resulting title, address and status back into the form. A separate helper enumerates
' top-level windows through a shared list that a callback fills and that is reset around each
' call.
Imports System.Threading
Imports System.Timers
Imports System.Web
Imports Microsoft.Web.WebView2
Imports Microsoft.Web.WebView2.WinForms
Imports Microsoft.Win32
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#Disable Warning BC42105 ' 函数并非所有的路径都返回值
Partial Public Class iexpr
    Inherits Form

    Public WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Timer6 As System.Windows.Forms.Timer
    Friend WithEvents Button2 As Button
    Public WithEvents Toolbar1 As ToolStrip
    Public WithEvents back As ToolStripButton
    Public WithEvents Bnext As ToolStripButton
    Public WithEvents refer As ToolStripButton
    Public WithEvents search As ToolStripButton
    Public WithEvents Bstop As ToolStripButton
    Public WithEvents seek68 As ToolStripButton
    Friend WithEvents TextBox1 As TextBox
    Public WithEvents ImageList1 As ImageList
    Public WithEvents ImageList2 As ImageList
    Friend WithEvents webView As Microsoft.Web.WebView2.WinForms.WebView2
    Friend WithEvents Button3 As Button
    Friend WithEvents ToolStripComboBox1 As ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents Button1 As Button
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Private WithEvents M_Dom As mshtml.HTMLDocument

    ''' <summary>
    ''' Holds one window handle together with the title and class name that the enumeration callback
    ''' read for it.
    ''' </summary>
    Public Structure WindowInfo
        Dim hWnd As IntPtr
        Dim szWindowName As String
        Dim szClassName As String
    End Structure

    Public Function AllWins() As List(Of WindowInfo)
        Dim tmpwins As New List(Of WindowInfo)
    End Function

    Dim first As Integer = 0
    Dim IfProxy As Integer = 0 '先验证代理,是否是无法联网;
    Dim dxflag As Integer = 0  '从代码进入下载 则不弹对话框,为0 调用手动下载模式;
    Dim Timers_Timer As New Timers.Timer

    Dim xlnum As Integer = 0
    Dim jkename As String = nowEName
    Dim searchDxPT As Integer '是否已向普通下载方式搜索过,以免频繁搜索耗时;

    Dim ggflag As Integer = 0
    ''' <summary>
    ''' Starts as True and is cleared only by NavigationCompleted.
    ''' </summary>
    Dim webViewBusy As Boolean = True
    Dim bodyHtml As String = ""
    Dim webViewInit As Boolean = False
    Dim webViewTitle As String = ""
    Dim webViewUrl As String = ""
    Dim boolIfNewWindows As Boolean = False
    Dim act4URL As String = ""
    Dim act4tUserName As String = ""
    Dim act4tUserNameValue As String = ""
    Dim act4tPassword As String = ""
    Dim act4tPasswordValue As String = ""
    Dim act4tNumberCode As String = ""
    Dim act4tNumberCodes As String = ""
    Dim act4tSubmit As String = ""
    Dim act4tType As String = ""
    Dim act4tSerial As String

    Dim boolIfClick As Boolean = False

    ''' <summary>
    ''' An empty value means no proxy. Button2 checks it to decide which constructor opens the new
    ''' window, and Load shows it in TextBox1.
    ''' </summary>
    Dim proxyLink As String = ""
    ''' <summary>
    ''' Set by a failed navigation and not reset anywhere in this class.
    ''' </summary>
    Dim openerror As Boolean = False

    Dim stopit As Boolean = False

    Dim gWindows As New List(Of WindowInfo)
    ''' <summary>
    ''' Shared buffer that InternalEnumWindowsNew appends to. GetAllWinNew empties it before and
    ''' after each enumeration.
    ''' </summary>
    Dim gWindowsNew As New List(Of WindowInfo)
    Private tm1 As New System.Timers.Timer(500)
    Private tm3 As New System.Timers.Timer(1000)
    Dim tm7 As New System.Timers.Timer(1000)
    Delegate Function WNDENUMPROC(ByVal hwnd As IntPtr, ByVal lParam As Integer) As Boolean

    Dim act4protocols As Boolean

    ''' <summary>
    ''' Joins the proxy parts, so host "proxyhost" and port "8080" become "proxyhost:8080". The
    ''' ByRef parameters are only read and are never assigned.
    ''' </summary>
    Public Sub New(ByRef dimProxyUrl As String, ByRef dimProxyPort As String, ByRef dimProxyUser As String, ByRef dimProxyPwd As String, ByRef dimProxyNavigate As String)
        InitializeComponent()
        ProxyLoad(dimProxyUrl & ":" & dimProxyPort)
        proxyLink = dimProxyUrl & ":" & dimProxyPort
        act6dimProxyUrl = dimProxyUrl
        act6dimProxyPort = dimProxyPort
        act6dimProxyUser = dimProxyUser
        act6dimProxyPwd = dimProxyPwd
        act6dimProxyNavigate = dimProxyNavigate
        webView.Source = New Uri(dimProxyNavigate)
    End Sub

    ''' <summary>
    ''' Only this constructor routes thread exceptions and unhandled AppDomain exceptions to logErr.
    ''' The other constructors skip this registration.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Application.ThreadException, AddressOf ThreadExceptionHandler
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionHandler
    End Sub

    ''' <summary>
    ''' Opens url in a new window without a proxy, and places the page at the same left and top
    ''' offsets that Resize uses.
    ''' </summary>
    Public Sub New(ifNewWin As Boolean, url As String)
        InitializeComponent()
        webView.Source = New Uri(url)
        boolIfNewWindows = True
        webView.Left = CInt(VB6.TwipsToPixelsX(60))
        webView.Top = CInt(VB6.TwipsToPixelsY(webtop))
    End Sub

    ''' <summary>
    ''' Works like the constructor above, but takes the proxy string as is and does no "host:port"
    ''' joining.
    ''' </summary>
    Public Sub New(ifNewWin As Boolean, url As String, proxyU As String)
        InitializeComponent()
        proxyLink = proxyU
        ProxyLoad(proxyU)
        webView.Source = New Uri(url)
        boolIfNewWindows = True
        webView.Left = CInt(VB6.TwipsToPixelsX(60))
        webView.Top = CInt(VB6.TwipsToPixelsY(webtop))
    End Sub

    ''' <summary>
    ''' EnumWindows calls the callback once for each top-level window. The filled list is handed
    ''' back and the field is replaced, so the next call starts empty.
    ''' </summary>
    Public Function GetAllWinNew() As List(Of WindowInfo)
        Dim tmpget As List(Of WindowInfo)
        gWindowsNew = New List(Of WindowInfo)
        EnumWindows(AddressOf InternalEnumWindowsNew, 0)
        tmpget = gWindowsNew
        gWindowsNew = New List(Of WindowInfo)
        Return tmpget
    End Function

    ''' <summary>
    ''' One 256-character buffer is reused, first for the title and then for the class name, so
    ''' longer names are cut off. Returning True keeps the enumeration going.
    ''' </summary>
    Private Function InternalEnumWindowsNew(ByVal hWnd As IntPtr, ByVal lParam As IntPtr) As Boolean
        Dim win As WindowInfo
        Dim className As New System.Text.StringBuilder(256)
        win.hWnd = hWnd
        GetWindowTextW(hWnd, className, className.Capacity)
        win.szWindowName = className.ToString
        GetClassNameW(hWnd, className, className.Capacity)
        win.szClassName = className.ToString
        ' Keeps only class names that contain "Chrome_WidgetWin_2" anywhere, so a name such as
        ' "Chrome_WidgetWin_20" also matches.
        If Not win.szClassName.IndexOf("Chrome_WidgetWin_2") < 0 Then
            gWindowsNew.Add(win)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Gives False when nowEName contains "baomi" (InStr is 1-based, so &gt; 0 means found), and
    ''' True otherwise. The result decides whether default context menus are enabled.
    ''' </summary>
    Private Function M_Dom_oncontextmenu() As Boolean
        M_Dom_oncontextmenu = True
        If InStr(nowEName, "baomi") > 0 Then
            M_Dom_oncontextmenu = False
        End If

    End Function
    Private Sub Combo1_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles ToolStripComboBox1.TextChanged
        ' Any failing step is skipped and the next one runs.
        On Error Resume Next
        If jktype = 0 And ToolStripComboBox1.Text = "about:blank" Then
            StatusBar1.Items(0).Text = "about:blank"
            Me.Text = "about:blank"
        End If
        If ztflag <> "" Then Timer3.Enabled = True
        ' An exact match on this sign-on address sends the page to the site's home page and shows
        ' a notice.
        If ToolStripComboBox1.Text = "https://fsso.cnki.net/secure/default.aspx" Then
            webView.Source = New Uri("https://www.cnki.net/")
            MessageBox.Show("此接口特殊,若下载箭头为黄色,未必不能下载,可尝试。")
        End If
    End Sub

    Private Sub Combo1_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles ToolStripComboBox1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' On Enter, KeyAscii is set to 0 so that the key is later marked handled and does not
        ' reach the box's default processing.
        If KeyAscii = 13 Then
            KeyAscii = 0
            If ToolStripComboBox1.Text <> "about:blank" Then
                If ToolStripComboBox1.Text.Length > 5 And ToolStripComboBox1.Text.Trim.ToLower.IndexOf("http") < 0 Then ToolStripComboBox1.Text = "http://" & ToolStripComboBox1.Text
                Try
                    webView.CoreWebView2.Navigate(ToolStripComboBox1.Text)
                Catch ex As Exception
                    Dialog.Text = "提示"
                    Dialog.Label1.Text = "请输入正确的网址！"
                    Dialog.ShowDialog()
                End Try
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Focuses the form and sends a left-button down/up pair, then finds the child windows under
    ''' the WebView2 handle. For each child it sends another click and ten Tab keystrokes, and logs
    ''' the count and each handle.
    ''' </summary>
    Private Sub doTab() Handles Button1.Click
        Me.Focus()
        webView.TabIndex = 1
        mouse_event(MouseEventFlag.LeftDown, 566, 366, 0UI, UIntPtr.Zero)
        mouse_event(MouseEventFlag.LeftUp, 566, 366, 0UI, UIntPtr.Zero)
        Dim hWnd As IntPtr = IntPtr.Zero
        Dim win As List(Of WindowInfo) = GetAllChildWin(webView.Handle)


        logErr(win.Count.ToString)
        If win.Count > 0 Then
            For i As Integer = 0 To win.Count - 1
                hWnd = win(i).hWnd
                logErr(hWnd.ToString)
                mouse_event(MouseEventFlag.LeftDown, 566, 366, 0UI, UIntPtr.Zero)
                mouse_event(MouseEventFlag.LeftUp, 566, 366, 0UI, UIntPtr.Zero)
                SendKey(win(i).hWnd, Convert.ToInt32(Keys.Tab))
                SendKey(win(i).hWnd, Convert.ToInt32(Keys.Tab))
                SendKey(win(i).hWnd, Convert.ToInt32(Keys.Tab))
                SendKey(win(i).hWnd, Convert.ToInt32(Keys.Tab))
                SendKey(win(i).hWnd, Convert.ToInt32(Keys.Tab))
                SendKey(win(i).hWnd, Convert.ToInt32(Keys.Tab))
                SendKey(win(i).hWnd, Convert.ToInt32(Keys.Tab))
                SendKey(win(i).hWnd, Convert.ToInt32(Keys.Tab))
                SendKey(win(i).hWnd, Convert.ToInt32(Keys.Tab))
                SendKey(win(i).hWnd, Convert.ToInt32(Keys.Tab))
                logErr(hWnd.ToString & "Fin")
            Next
        End If


    End Sub


    ''' <summary>
    ''' Only takes effect before the core is created, and it replaces any creation properties set
    ''' earlier.
    ''' </summary>
    Private Sub ProxyLoad(ByVal p As String)
        webView.CreationProperties = New Core.CoreWebView2CreationProperties With {.AdditionalBrowserArguments = "--proxy-server=" & p}
    End Sub

    Private Sub ThreadExceptionHandler(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        logErr(e.Exception.ToString)
    End Sub

    Private Sub UnhandledExceptionHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        logErr(e.ExceptionObject.ToString)
    End Sub

    ''' <summary>
    ''' One handler serves all six toolbar buttons and dispatches on the item Name. Any error, for
    ''' example a core that is not yet initialized, jumps to the label and ends the handler
    ''' silently.
    ''' </summary>
    Private Sub Toolbar1_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles back.Click, Bnext.Click, refer.Click, Bstop.Click, seek68.Click, search.Click
        Dim Button As System.Windows.Forms.ToolStripItem = eventSender
        On Error GoTo error_Button
        Select Case Button.Name
            Case "back"
                webView.CoreWebView2.GoBack()
            Case "Bnext"
                webView.CoreWebView2.GoForward()
            Case "Bstop"
                Me.Text = "已暂停打开"
                webView.CoreWebView2.Stop()
            Case "refer"
                webView.CoreWebView2.Reload()
            Case "seek68"
                webView.CoreWebView2.Navigate(zzurl)
            Case "search"
                ' Reuses the Enter path by sending a synthetic carriage return.
                Combo1_KeyPress(ToolStripComboBox1, New KeyPressEventArgs(ChrW(13)))
        End Select
error_Button:
    End Sub

    ''' <summary>
    ''' Opens the current page in a new iexpr window and carries the proxy across when one is set.
    ''' webView.Source must not be Nothing here.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If proxyLink <> "" Then
            Call New iexpr(True, webView.Source.ToString, proxyLink).Show()
        Else
            Call New iexpr(True, webView.Source.ToString).Show()
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Clipboard.SetText(ToolStripComboBox1.Text)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Each click adds 0.1 to the zoom factor, so 1.0 becomes 1.1. Button5 reverses one step.
        webView.ZoomFactor += 0.1
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        webView.ZoomFactor -= 0.1
    End Sub

    Private Sub TextBox1_Click(sender As Object, e As EventArgs) Handles TextBox1.Click
        TextBox1.SelectAll()
    End Sub

    Private Sub iexpr_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = DataFromTitle
        LinkLabel1.Text = DataFromTitle
        ' The null-conditional operator leaves the box empty when no Source was set, as with the
        ' parameterless constructor.
        ToolStripComboBox1.Text = webView.Source?.ToString
        TextBox1.Text = proxyLink
        StatusBar1.Items(0).Text = "正在打开…"
    End Sub

    ''' <summary>
    ''' The page fills from webtop down to the status bar, with 60-twip margins.
    ''' </summary>
    Private Sub iexpr_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' While minimized the client area collapses, and the margin subtractions below would go
        ' below zero.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        webView.Left = CInt(VB6.TwipsToPixelsX(60))
        webView.Top = CInt(VB6.TwipsToPixelsY(webtop))
        ' At 96 DPI one pixel is 15 twips, so a client width of 800 px becomes 12000 − 120 twips,
        ' which is 792 px.
        webView.Width = CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(ClientRectangle.Width) - 120))
        webView.Height = CInt(VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(StatusBar1.Top) - webtop - 60))
    End Sub

    ''' <summary>
    ''' Runs once per core, marking it ready and applying the context-menu rule.
    ''' </summary>
    Private Sub webView_CoreWebView2InitializationCompleted(sender As Object, e As Core.CoreWebView2InitializationCompletedEventArgs) Handles webView.CoreWebView2InitializationCompleted
        webViewInit = True
        webView.CoreWebView2.Settings.AreDefaultContextMenusEnabled = M_Dom_oncontextmenu()
    End Sub

    ''' <summary>
    ''' The title and address are refreshed whether or not the navigation succeeded, and only the
    ''' status text and openerror depend on IsSuccess.
    ''' </summary>
    Private Sub webView_NavigationCompleted(sender As Object, e As Core.CoreWebView2NavigationCompletedEventArgs) Handles webView.NavigationCompleted
        webViewBusy = False
        webViewTitle = webView.CoreWebView2.DocumentTitle
        webViewUrl = webView.CoreWebView2.Source
        Me.Text = webViewTitle
        ToolStripComboBox1.Text = webViewUrl
        If e.IsSuccess Then
            StatusBar1.Items(0).Text = "完成"
        Else
            StatusBar1.Items(0).Text = "无法打开"
            openerror = True
        End If
    End Sub

End Class
#Enable Warning BC42105 ' 函数并非所有的路径都返回值

' Stand-in for Microsoft.Web.WebView2 (the WinForms control and the Core types the project uses).
' The real NuGet package needs the Edge WebView2 runtime and Windows DLLs: under Mono it throws
' DllNotFoundException for WebView2Loader.dll. This one really loads the page with an HTTP GET (off
' the UI thread, through the --proxy-server of the creation properties) and shows its title and
' text in a read-only text box; it keeps a back/forward history and raises the two events on the UI
' thread.
Namespace Microsoft.Web.WebView2.WinForms

    Public Class WebView2
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly page As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .BackColor = Color.White}
        Private ReadOnly core As Core.CoreWebView2
        Private initialized As Boolean   ' CoreWebView2 is shown from the initialization event on
        Private started As Boolean       ' the first navigation has begun the initialization
        Private initializing As Boolean  ' between BeginInit and EndInit
        Private sourceWaiting As Boolean ' Source was set while initializing
        Private _source As Uri
        Private _zoom As Double = 1

        Public Event CoreWebView2InitializationCompleted As EventHandler(Of Core.CoreWebView2InitializationCompletedEventArgs)
        Public Event NavigationCompleted As EventHandler(Of Core.CoreWebView2NavigationCompletedEventArgs)

        Public Sub New()
            core = New Core.CoreWebView2(Me)
            Controls.Add(page)
        End Sub

        Public Property CreationProperties As Core.CoreWebView2CreationProperties

        Public Property AllowExternalDrop As Boolean = True

        Public ReadOnly Property CoreWebView2 As Core.CoreWebView2
            Get
                Return If(initialized, core, Nothing)
            End Get
        End Property

        ' Setting it navigates there.
        Public Property Source As Uri
            Get
                Return _source
            End Get
            Set(value As Uri)
                _source = value
                If initializing Then
                    sourceWaiting = True
                Else
                    Start(value)
                End If
            End Set
        End Property

        ' Scales the shown text.
        Public Property ZoomFactor As Double
            Get
                Return _zoom
            End Get
            Set(value As Double)
                _zoom = Math.Max(0.25, Math.Min(5.0, value))
                ApplyZoom()
            End Set
        End Property

        Public Property DefaultBackgroundColor As Color
            Get
                Return page.BackColor
            End Get
            Set(value As Color)
                page.BackColor = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            initializing = False
            If sourceWaiting Then
                sourceWaiting = False
                Start(_source)
            End If
        End Sub

        ' The first navigation initializes the CoreWebView2 (with the proxy of the creation
        ' properties); its event is posted before the page's result, so it comes first.
        Private Sub Start(uri As Uri)
            If Not started Then
                started = True
                core.UseProxyOf(CreationProperties)
                SynchronizationContext.Current.Post(
                    Sub(state As Object)
                        initialized = True
                        RaiseEvent CoreWebView2InitializationCompleted(Me, New Core.CoreWebView2InitializationCompletedEventArgs(True))
                    End Sub, Nothing)
            End If
            core.Navigate(uri.AbsoluteUri)
        End Sub

        ' Called by the CoreWebView2 on the UI thread when a navigation has its result.
        Friend Sub ShowPage(text As String, e As Core.CoreWebView2NavigationCompletedEventArgs)
            _source = New Uri(core.Source)
            page.Text = core.DocumentTitle & vbCrLf & vbCrLf & text
            ApplyZoom()
            RaiseEvent NavigationCompleted(Me, e)
        End Sub

        ' The text box fills the control. (Under Mono, Dock = Fill inside a plain Control keeps the
        ' text box one line high, so its bounds follow the control's size here instead.)
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            page.Bounds = ClientRectangle
        End Sub

        Private Sub ApplyZoom()
            page.Font = New Font(Font.FontFamily, CSng(Font.Size * _zoom))
        End Sub

    End Class

End Namespace

Namespace Microsoft.Web.WebView2.Core

    Public Class CoreWebView2
        Private ReadOnly view As WinForms.WebView2
        Private ReadOnly history As New List(Of String)
        Private current As Integer = -1
        Private latest As Integer    ' number of the newest navigation; older results are dropped
        Private proxy As IWebProxy   ' Nothing: straight to the server, no system proxy
        Private _title As String = ""
        Private _source As String = "about:blank"

        Friend Sub New(view As WinForms.WebView2)
            Me.view = view
        End Sub

        Public ReadOnly Property Settings As New CoreWebView2Settings

        Public ReadOnly Property DocumentTitle As String
            Get
                Return _title
            End Get
        End Property

        Public ReadOnly Property Source As String
            Get
                Return _source
            End Get
        End Property

        ' "--proxy-server=host:port" among the browser arguments names the proxy.
        Friend Sub UseProxyOf(properties As CoreWebView2CreationProperties)
            If properties Is Nothing OrElse properties.AdditionalBrowserArguments Is Nothing Then Return
            Dim m As Match = Regex.Match(properties.AdditionalBrowserArguments, "--proxy-server=""?([^\s""]+)")
            If m.Success Then proxy = New WebProxy(m.Groups(1).Value)
        End Sub

        Public Sub Navigate(uri As String)
            Load(New Uri(uri).AbsoluteUri, -1)
        End Sub

        Public Sub GoBack()
            If current > 0 Then Load(history(current - 1), current - 1)
        End Sub

        Public Sub GoForward()
            If current < history.Count - 1 Then Load(history(current + 1), current + 1)
        End Sub

        Public Sub Reload()
            If current >= 0 Then Load(history(current), current)
        End Sub

        ' The pending result, if any, is dropped.
        Public Sub [Stop]()
            latest += 1
        End Sub

        ' index: the history entry this goes to, or -1 for a new entry after the current one.
        Private Sub Load(url As String, index As Integer)
            latest += 1
            Dim number As Integer = latest
            Dim ui As SynchronizationContext = SynchronizationContext.Current
            Dim through As IWebProxy = proxy
            ThreadPool.QueueUserWorkItem(
                Sub(state As Object)
                    Dim ok As Boolean = False
                    Dim status As Integer = 0
                    Dim body As String = ""
                    Dim finalUrl As String = url
                    Try
                        Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
                        request.Proxy = through
                        Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
                            status = CInt(response.StatusCode)
                            finalUrl = response.ResponseUri.AbsoluteUri
                            body = ReadText(response)
                            ok = True
                        End Using
                    Catch ex As WebException When TypeOf ex.Response Is HttpWebResponse
                        Using response As HttpWebResponse = CType(ex.Response, HttpWebResponse)
                            status = CInt(response.StatusCode)
                            body = ReadText(response)
                        End Using
                    Catch ex As Exception
                        body = ex.Message
                    End Try
                    ui.Post(Sub(s As Object) Finish(number, finalUrl, index, ok, status, body), Nothing)
                End Sub)
        End Sub

        Private Shared Function ReadText(response As WebResponse) As String
            Using reader As New StreamReader(response.GetResponseStream(), Encoding.UTF8)
                Return reader.ReadToEnd()
            End Using
        End Function

        ' On the UI thread: only the newest navigation's result is taken.
        Private Sub Finish(number As Integer, url As String, index As Integer, ok As Boolean, status As Integer, body As String)
            If number <> latest Then Return
            If index < 0 Then
                history.RemoveRange(current + 1, history.Count - current - 1)
                history.Add(url)
                current = history.Count - 1
            Else
                current = index
            End If
            _source = url
            Dim text As String
            If status = 0 Then
                _title = url
                text = "This page can't be opened: " & body
            Else
                _title = TitleOf(body)
                If _title = "" Then _title = url
                text = TextOf(body)
            End If
            view.ShowPage(text, New CoreWebView2NavigationCompletedEventArgs(ok, status))
        End Sub

        Private Shared Function TitleOf(html As String) As String
            Dim m As Match = Regex.Match(html, "<title[^>]*>(.*?)</title\s*>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Return ""
            Return Regex.Replace(WebUtility.HtmlDecode(m.Groups(1).Value), "\s+", " ").Trim()
        End Function

        ' The page's text: script, style and title blocks and comments dropped, block tags made
        ' line breaks, other tags removed, entities decoded, blank lines dropped.
        Private Shared Function TextOf(html As String) As String
            Const Opts As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
            Dim s As String = Regex.Replace(html, "<(script|style|title)\b.*?</\1\s*>|<!--.*?-->", "", Opts)
            s = Regex.Replace(s, "<br\b[^>]*>|</?(p|div|li|tr|h[1-6]|table|ul|ol|pre|blockquote|form|section|article)\b[^>]*>", vbLf, Opts)
            s = WebUtility.HtmlDecode(Regex.Replace(s, "<[^>]*>", ""))
            Dim lines As New List(Of String)
            For Each line As String In s.Split(ChrW(10))
                line = Regex.Replace(line, "\s+", " ").Trim()
                If line <> "" Then lines.Add(line)
            Next
            Return String.Join(vbCrLf, lines)
        End Function
    End Class

    Public Class CoreWebView2Settings
        Public Property AreDefaultContextMenusEnabled As Boolean = True
    End Class

    Public Class CoreWebView2CreationProperties
        Public Property AdditionalBrowserArguments As String
    End Class

    Public Class CoreWebView2InitializationCompletedEventArgs
        Inherits EventArgs

        Friend Sub New(isSuccess As Boolean)
            Me.IsSuccess = isSuccess
        End Sub

        Public ReadOnly Property IsSuccess As Boolean
    End Class

    Public Class CoreWebView2NavigationCompletedEventArgs
        Inherits EventArgs

        Friend Sub New(isSuccess As Boolean, httpStatusCode As Integer)
            Me.IsSuccess = isSuccess
            Me.HttpStatusCode = httpStatusCode
        End Sub

        Public ReadOnly Property IsSuccess As Boolean
        Public ReadOnly Property HttpStatusCode As Integer
    End Class

End Namespace

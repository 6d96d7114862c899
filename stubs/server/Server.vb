' Stand-in for the literature-resource service's web server (this is NOT the real server).
' It answers the API calls and pages the EVRELIN client uses, from the state in data.txt,
' and stands in for the database sites when requests reach it as an HTTP proxy.

Friend Class Member
    Public Id As String
    Public Password As String
    Public Type As Integer
    Public Balance As Decimal
    Public RewardBalance As Decimal
    Public TotalReward As Decimal
    Public Coefficient As Decimal
    Public Referrer As String
    Public Referrals As New List(Of String)
    Public Shares As New List(Of String)
End Class

Friend Class Resource
    Public Id As Integer
    Public Name As String
    Public MinType As Integer
    Public Navigate As String
    Public ProxyHost As String
    Public ProxyPort As String
    Public ProxyUser As String
    Public ProxyPwd As String
    Public JkType As String
    Public Guide As String
End Class

Public Module Server
    Private Members As New Dictionary(Of String, Member)
    Private Resources As New List(Of Resource)
    Private ListenPort As Integer
    Private ReadOnly Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

    Sub Main(ByVal args() As String)
        Dim port As Integer = 8080
        If args.Length > 0 Then port = CInt(args(0))
        Start(port, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.txt"))
        Console.WriteLine("EVRELIN stand-in server listening on http://127.0.0.1:" & port & "/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Function Start(ByVal port As Integer, ByVal dataFile As String) As HttpListener
        Load(dataFile)
        ListenPort = port
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://+:" & port & "/")
        listener.Start()
        Dim t As New Threading.Thread(Sub() Serve(listener))
        t.IsBackground = True
        t.Start()
        Return listener
    End Function

    Private Sub Load(ByVal dataFile As String)
        Members.Clear()
        Resources.Clear()
        Dim lines = File.ReadAllLines(dataFile, Encoding.UTF8)
        For Each line In lines
            If line.Trim() = "" OrElse line.StartsWith("#") Then Continue For
            Dim f = line.Split("|"c)
            Select Case f(0)
                Case "member"
                    Dim m As New Member()
                    m.Id = f(1) : m.Password = f(2) : m.Type = CInt(f(3))
                    m.Balance = Decimal.Parse(f(4), Inv)
                    m.RewardBalance = Decimal.Parse(f(5), Inv)
                    m.TotalReward = Decimal.Parse(f(6), Inv)
                    m.Coefficient = Decimal.Parse(f(7), Inv)
                    m.Referrer = f(8)
                    Members(m.Id) = m
                Case "resource"
                    Dim r As New Resource()
                    r.Id = CInt(f(1)) : r.Name = f(2) : r.MinType = CInt(f(3)) : r.Navigate = f(4)
                    r.ProxyHost = f(5) : r.ProxyPort = f(6) : r.ProxyUser = f(7) : r.ProxyPwd = f(8)
                    r.JkType = f(9) : r.Guide = String.Join("|", f, 10, f.Length - 10)
                    Resources.Add(r)
            End Select
        Next
        ' referrals and shares after all members are known
        For Each line In lines
            If line.Trim() = "" OrElse line.StartsWith("#") Then Continue For
            Dim f = line.Split("|"c)
            If (f(0) = "referral" OrElse f(0) = "share") AndAlso Members.ContainsKey(f(1)) Then
                Dim rec = String.Join("|", f, 2, f.Length - 2)
                If f(0) = "referral" Then Members(f(1)).Referrals.Add(rec) Else Members(f(1)).Shares.Add(rec)
            End If
        Next
    End Sub

    Private Sub Serve(ByVal listener As HttpListener)
        While listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = listener.GetContext()
            Catch
                If Not listener.IsListening Then Exit While
                Continue While
            End Try
            Try
                Handle(ctx)
            Catch ex As Exception
                Try
                    Reply(ctx, 500, "text/plain", ex.Message)
                Catch
                End Try
            End Try
        End While
    End Sub

    Private Sub Reply(ByVal ctx As HttpListenerContext, ByVal status As Integer, ByVal contentType As String, ByVal text As String)
        Dim bytes = Encoding.UTF8.GetBytes(text)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = contentType & "; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.OutputStream.Close()
    End Sub

    Private Sub Handle(ByVal ctx As HttpListenerContext)
        Dim req = ctx.Request
        Dim raw = req.RawUrl
        If raw.StartsWith("http://", StringComparison.OrdinalIgnoreCase) OrElse raw.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then
            Dim u As New Uri(raw)
            Reply(ctx, 200, "text/html", Page("资源站点 " & u.Host, "<p>这是数据库站点的替身页面。所请求的地址：" & HttpUtility.HtmlEncode(raw) & "</p>"))
            Return
        End If
        Dim q = req.QueryString
        Select Case req.Url.AbsolutePath.ToLowerInvariant()
            Case "/api.aspx"
                Reply(ctx, 200, "text/plain", HttpUtility.UrlEncode(Api(q), Encoding.UTF8))
            Case "/api5.aspx"
                Reply(ctx, 200, "text/plain", HttpUtility.UrlEncode(Api5(q), Encoding.UTF8))
            Case "/", "/index.aspx", "/default.aspx"
                Reply(ctx, 200, "text/html", Page("文献资源服务", "<p>文献资源服务（替身服务器）。</p>"))
            Case "/register1.asp"
                Reply(ctx, 200, "text/html", Page("会员注册", "<p>会员注册：此处为注册页面的替身，不能真正注册。</p>"))
            Case "/chongzhi.aspx"
                Reply(ctx, 200, "text/html", Page("充值", "<p>会员 " & HttpUtility.HtmlEncode(q("myid")) & " 充值：未付款。付款没有完成，余额未改变。（计费替身）</p>"))
            Case "/guide.aspx"
                Dim sb As New StringBuilder()
                For Each r In Resources
                    sb.Append("<p>" & HttpUtility.HtmlEncode(r.Name) & "：" & HttpUtility.HtmlEncode(r.Guide) & "</p>" & vbLf)
                Next
                Reply(ctx, 200, "text/html", Page("资源指引", sb.ToString()))
            Case Else
                Reply(ctx, 404, "text/plain", "404 Not Found")
        End Select
    End Sub

    Private Function Page(ByVal title As String, ByVal body As String) As String
        Return "<!DOCTYPE html>" & vbLf & "<html><head><meta charset=""utf-8""><title>" & HttpUtility.HtmlEncode(title) &
            "</title></head><body>" & vbLf & "<h1>" & HttpUtility.HtmlEncode(title) & "</h1>" & vbLf & body & "</body></html>"
    End Function

    Private Function Md5Hex(ByVal s As String) As String
        Using h = Security.Cryptography.MD5.Create()
            Dim sb As New StringBuilder()
            For Each b In h.ComputeHash(Encoding.UTF8.GetBytes(s))
                sb.Append(b.ToString("x2"))
            Next
            Return sb.ToString()
        End Using
    End Function

    Private Function Num(ByVal d As Decimal) As String
        Return d.ToString(Inv)
    End Function

    Private Function TodayText() As String
        Return DateTime.Now.ToString("yyyy-MM-dd")
    End Function

    Private Function FindMember(ByVal id As String) As Member
        If id IsNot Nothing AndAlso Members.ContainsKey(id) Then Return Members(id)
        Return Nothing
    End Function

    Private Function Usable(ByVal m As Member) As List(Of Resource)
        Return Resources.Where(Function(r) r.MinType <= m.Type).ToList()
    End Function

    Private Function AbsoluteNav(ByVal r As Resource) As String
        If r.Navigate.StartsWith("/") Then Return "http://127.0.0.1:" & ListenPort & r.Navigate
        Return r.Navigate
    End Function

    Private Function Api(ByVal q As Specialized.NameValueCollection) As String
        Dim id = q("myid")
        Dim m = FindMember(id)
        If m Is Nothing Then Return "false"
        Select Case q("action")
            Case "getmain"
                If q("mc") <> Md5Hex("getmain" & id) Then Return "false"
                Return m.Type & "{#}" & Num(m.Balance) & "{#}" & TodayText()
            Case "getmain2"
                If q("mc") <> Md5Hex("getmain" & id) Then Return "false"
                Return Num(m.RewardBalance) & "{#}" & Num(m.TotalReward) & "{#}" & Num(m.Coefficient) & "{#}" & Withdrawable(m) & "{#}" & m.Referrer
            Case "getcash"
                If q("mc") <> Md5Hex("getmain" & id) Then Return "false"
                Dim n As Integer
                Dim s = If(q("getcashnum"), "").Trim()
                If Not Integer.TryParse(s, Globalization.NumberStyles.None, Inv, n) OrElse n < 1 OrElse n > Withdrawable(m) Then
                    Return "提取数值不正确！"
                End If
                m.RewardBalance -= n
                m.Balance += n
                m.Shares.Insert(0, "我的操作|" & TodayText() & "|提取|" & n)
                Return "提取成功！已转入帐户余额 " & n & " 元。"
            Case "getinfo"
                If q("mc") <> Md5Hex("getinfo" & id & q("mytype") & q("c")) Then Return "false"
                Dim sb As New StringBuilder()
                For Each r In Usable(m)
                    sb.Append(AbsoluteNav(r) & "{@}" & r.Id & "{@}" & r.Name & "{#}")
                Next
                Return If(sb.Length = 0, "none", sb.ToString())
        End Select
        Return "false"
    End Function

    Private Function Withdrawable(ByVal m As Member) As Integer
        Return CInt(Int(m.RewardBalance * m.Coefficient))
    End Function

    Private Function Api5(ByVal q As Specialized.NameValueCollection) As String
        If q("List") = "true" OrElse q("User") = "true" Then
            Dim m = FindMember(q("uId"))
            If m Is Nothing OrElse q("uPwd") <> m.Password Then Return "false"
            Return Paged(If(q("List") = "true", m.Shares, m.Referrals), q("uPage"))
        End If
        If q("aTypes") = "LoadDataBase" Then
            Dim id = q("myid")
            Dim m = FindMember(id)
            If m Is Nothing Then Return "false"
            Select Case q("action")
                Case "getinfo"
                    If q("mc") <> Md5Hex("getinfo" & id & q("mytype") & q("c")) Then Return "false"
                    Dim sb As New StringBuilder()
                    For Each r In Usable(m)
                        sb.Append(r.Id & "{@}" & r.Name & "{#}")
                    Next
                    Return If(sb.Length = 0, "none", sb.ToString())
                Case "getproxy"
                    If q("mc") <> Md5Hex("getproxy" & id & q("id") & q("c")) Then Return "false"
                    Dim r = Resources.FirstOrDefault(Function(x) x.Id.ToString() = q("id"))
                    If r Is Nothing Then Return "none"
                    If r.MinType > m.Type Then Return "您的会员等级不能使用该资源！"
                    Dim port = If(r.ProxyPort = "*", ListenPort.ToString(), r.ProxyPort)
                    If r.ProxyHost = "" Then port = ""
                    Return r.JkType & "{@}" & AbsoluteNav(r) & "{@}" & r.ProxyHost & "{@}" & port & "{@}" & r.ProxyUser & "{@}" & r.ProxyPwd
            End Select
        End If
        Return "false"
    End Function

    Private Function Paged(ByVal records As List(Of String), ByVal pageText As String) As String
        If records.Count = 0 Then Return "none"
        Dim endPage = Math.Max(1, CInt(Math.Ceiling(records.Count / 10.0)))
        Dim page As Integer
        If Not Integer.TryParse(pageText, page) Then page = 1
        page = Math.Min(Math.Max(page, 1), endPage)
        Dim sb As New StringBuilder()
        For Each rec In records.Skip((page - 1) * 10).Take(10)
            sb.Append(rec & "{#}")
        Next
        Return sb.ToString() & "{@}" & page & "{@}" & endPage
    End Function
End Module

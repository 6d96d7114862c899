''' <summary>
''' The program's shared values and helpers: the account and server settings, what the server
''' answered, the entry being opened, and the Windows calls that iexpr makes.
''' </summary>
Module var
    Public zzurl As String = Configuration.ConfigurationManager.AppSettings("zzurl")
    Public theid As String = Configuration.ConfigurationManager.AppSettings("theid")
    Public passWord As String = Configuration.ConfigurationManager.AppSettings("passWord")
    ' mytype and serverdate come from the server's getmain answer, never from a setting.
    Public mytype As Integer
    Public mytype0 As Integer
    Public serverdate As String = ""
    ' True once URLNew finds the main site silent; the backup host then serves the API.
    Public beiyong As Boolean = False
    Const beiyongurl As String = "http://backup-server.example"

    Public NewUrl As String
    Public nowEName As String
    Public nowCName As String
    Public DataBaseId As Integer
    Public DataFromTitle As String
    Public sucTrue As Boolean
    Public chargeURL As String
    Public aUrl() As String
    Public aEname() As String
    Public aCname() As String
    Public jktype As Integer
    Public ztflag As String = ""
    ' Twips from iexpr's client top to its page, below the toolbar and the button row.
    Public webtop As Integer = 840
    Public act6dimProxyUrl As String
    Public act6dimProxyPort As String
    Public act6dimProxyUser As String
    Public act6dimProxyPwd As String
    Public act6dimProxyNavigate As String

    ''' <summary>The account API of the main site, or of the backup host.</summary>
    Public Function URL() As String
        Return If(beiyong, beiyongurl, zzurl) & "/api.aspx"
    End Function

    ''' <summary>调用vpn检测程序，确认接口串: asks the main site once and returns the resource API.</summary>
    Public Function URLNew() As String
        If md.GetHttpInfo(zzurl) = "HttpFalse" Then beiyong = True
        Return If(beiyong, beiyongurl, zzurl) & "/api5.aspx"
    End Function

    ''' <summary>过滤广告: drops the script blocks and tags that a network put into an answer.</summary>
    Public Function guolvad(ByVal s As String) As String
        s = Text.RegularExpressions.Regex.Replace(s, "<script[\s\S]*?</script>", "", Text.RegularExpressions.RegexOptions.IgnoreCase)
        Return Text.RegularExpressions.Regex.Replace(s, "<[^>]*>", "")
    End Function

    ''' <summary>Seconds since midnight.</summary>
    Public Function Timer() As Double
        Return DateAndTime.Timer
    End Function

    Public Sub logErr(ByVal text As String)
        IO.File.AppendAllText(IO.Path.Combine(My.Application.Info.DirectoryPath, "err.log"), Now & " " & text & vbCrLf)
    End Sub

    Public Function GetHttpInfo(ByVal url As String) As String
        Return md.GetHttpInfo(url)
    End Function

    <Flags>
    Public Enum MouseEventFlag
        LeftDown = &H2
        LeftUp = &H4
    End Enum
    Public Const WM_KEYDOWN As Integer = &H100
    Public Const WM_KEYUP As Integer = &H101
    Public Delegate Function EnumWindowsProc(ByVal hWnd As IntPtr, ByVal lParam As IntPtr) As Boolean
    Public Declare Function EnumWindows Lib "user32" (ByVal lpEnumFunc As EnumWindowsProc, ByVal lParam As IntPtr) As Boolean
    Public Declare Function EnumChildWindows Lib "user32" (ByVal hWndParent As IntPtr, ByVal lpEnumFunc As EnumWindowsProc, ByVal lParam As IntPtr) As Boolean
    Public Declare Unicode Function GetWindowTextW Lib "user32" (ByVal hWnd As IntPtr, ByVal lpString As Text.StringBuilder, ByVal nMaxCount As Integer) As Integer
    Public Declare Unicode Function GetClassNameW Lib "user32" (ByVal hWnd As IntPtr, ByVal lpClassName As Text.StringBuilder, ByVal nMaxCount As Integer) As Integer
    Public Declare Sub mouse_event Lib "user32" (ByVal dwFlags As MouseEventFlag, ByVal dx As Integer, ByVal dy As Integer, ByVal dwData As UInteger, ByVal dwExtraInfo As UIntPtr)
    Public Declare Function PostMessage Lib "user32" Alias "PostMessageW" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Boolean

    ''' <summary>Posts one key press, down then up, to the window.</summary>
    Public Sub SendKey(ByVal hWnd As IntPtr, ByVal key As Integer)
        PostMessage(hWnd, WM_KEYDOWN, key, 0)
        PostMessage(hWnd, WM_KEYUP, key, 0)
    End Sub

    ''' <summary>The child windows of hParent, each with its text and class name.</summary>
    Public Function GetAllChildWin(ByVal hParent As IntPtr) As List(Of iexpr.WindowInfo)
        Dim wins As New List(Of iexpr.WindowInfo)
        EnumChildWindows(hParent, Function(hWnd, lParam)
                                      Dim win As iexpr.WindowInfo
                                      Dim name As New Text.StringBuilder(256)
                                      win.hWnd = hWnd
                                      GetWindowTextW(hWnd, name, name.Capacity)
                                      win.szWindowName = name.ToString
                                      GetClassNameW(hWnd, name, name.Capacity)
                                      win.szClassName = name.ToString
                                      wins.Add(win)
                                      Return True
                                  End Function, 0)
        Return wins
    End Function
End Module

''' <summary>
''' Shows a list of entries fetched from a server in ListView1 and lets the user open one, search
''' the list, or load a second resource set for another form. Load creates mds first, because every
''' request builder calls mds.mdCode. LoadDataBase then resolves NewUrl and calls IndexResources,
''' which fills the parallel arrays NewaEname and NewaCname that become the list rows. Clicking a
''' row copies its text and key into the shared nowCName and nowEName, and getFormInfo hands them to
''' Form1. Command1 runs getResources, which fills the shared aUrl, aEname and aCname arrays and
''' sucTrue before listIn is shown; helpers below undo %-escapes in text.
''' </summary>
Friend Class ListDataBase
    ''' <summary>
    ''' Highest row index LoadDataBase adds, taken as UBound(NewaUrl) - 1; -1 means there is nothing
    ''' to show. Example: a reply "7{@}Name{#}" splits into 2 records, so UBound is 1 and one row
    ''' (index 0) is added.
    ''' </summary>
    Dim buttonnumber As Short
    Dim jkname As String
    ''' <summary>
    ''' Created in ListDataBase_Load before LoadDataBase runs, because IndexResources, getResources
    ''' and getResources2 all call mds.mdCode while building their URLs.
    ''' </summary>
    Dim mds As md
    <System.Runtime.InteropServices.DllImport("kernel32", EntryPoint:="Sleep", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    Private Shared Sub Sleep(ByVal dwMilliseconds As Integer)
    End Sub
    ''' <summary>
    ''' DataBaseId is CInt of the clicked row's key, so the key must be a numeric string; Form1 is
    ''' closed and shown again if already open, so it is opened afresh after these values change.
    ''' </summary>
    Private Sub getFormInfo()
        DataBaseId = CInt(nowEName)
        DataFromTitle = nowCName
        If My.Application.OpenForms(Form1.Name) IsNot Nothing Then
            Form1.Close()
            Form1.Show()
        Else
            Form1.Show()
        End If
    End Sub
    ''' <summary>
    ''' getResources runs first so the shared arrays and sucTrue are set before listIn is shown;
    ''' this form then closes whatever sucTrue ends up as.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        getResources()
        listIn.Show()
        Me.Close()
    End Sub
    Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The clicked column is ignored; the list is sorted in its current order and the order is then
    ''' flipped, so successive clicks alternate between ascending and descending.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
            ListView1.Sort()
            If ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending Then
                ListView1.Sorting = System.Windows.Forms.SortOrder.Descending
            Else
                ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
            End If
    End Sub
    Private sjnum As Short
    Private yincangflag1 As Short
    Private yincangflag2 As Short
    ''' <summary>
    ''' NewaUrl, NewaEname and NewaCname are sized together by IndexResources, so index i refers to
    ''' the same record in each; NewaUrl is only sized, and its upper bound drives buttonnumber.
    ''' </summary>
    Dim NewaUrl() As String
    Dim NewaEname() As String
    Dim NewaCname() As String
    ''' <summary>
    ''' Fetches the entry list from NewUrl, so LoadDataBase must set NewUrl first. On "HttpFalse" it
    ''' only warns and leaves the arrays as they were; on "none" it sizes NewaUrl to one slot so
    ''' buttonnumber becomes -1; on an empty reply it sets sucTrue False and shows Command1.
    ''' </summary>
    Private Sub IndexResources()
        Dim url, sjj, geturl As String
        Dim sjjs() As String
        Dim i As Short
        Dim nn() As String
        ' The mc parameter is filled in below from the same fields that appear in this query,
        ' prefixed with "getinfo".
        url = NewUrl & "?aTypes=LoadDataBase&action=getinfo&myid=" & theid & "&mytype=" & mytype & "&c=" & cpuid & "&mc="
        Dim mycode As Object = "getinfo" & theid & mytype & cpuid
        ' Timer (seconds since midnight) and serverdate are appended, so successive request URLs
        ' differ.
        geturl = url & mds.mdCode(mycode) & "&" & Timer & serverdate
        sjj = md.GetHttpInfo(geturl)
        sjj = guolvad(sjj)
        If sjj = "HttpFalse" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "网络可能暂时不通畅！"
            Dialog.ShowDialog()
            Exit Sub
        End If
        sjj = Web.HttpUtility.UrlDecode(sjj)
        If sjj = "none" Then
            ReDim NewaUrl(0)
            Exit Sub
        End If
        If sjj = "" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "2资源列表数据异常" & geturl
            Dialog.ShowDialog()
            sucTrue = False
            Command1.Visible = True
            Exit Sub
        End If
        nn = Split(sjj, "{#}")
        ' guolvad is applied a second time, now to the URL-decoded text, before the "false" test.
        sjj = guolvad(sjj)
        cne.AddI()
        If sjj = "false" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "1数据异常！"
            Dialog.ShowDialog()
            sucTrue = False
            Exit Sub
        Else
            sucTrue = True
        End If
        ' Records are separated by "{#}" and fields by "{@}". Example: "12{@}Alpha{#}" gives two
        ' records; slot 0 gets Ename "12" and Cname "Alpha", and slot 1 stays Nothing because it
        ' is empty. A record with fewer than two fields is also left Nothing.
        sjjs = Split(sjj, "{#}")
        ReDim NewaUrl(UBound(sjjs))
        ReDim NewaEname(UBound(sjjs))
        ReDim NewaCname(UBound(sjjs))
        For i = 0 To sjjs.Length - 1
            If sjjs(i) <> "" Then
                nn = Split(sjjs(i), "{@}")
                If nn.Length > 1 Then
                    NewaEname(i) = nn(0)
                    NewaCname(i) = nn(1)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Undoes %uXXXX and %XX escapes and copies every other character as it is. Example: "%u0041"
    ''' and "%41" both become "A". A "%" without enough following characters, or followed by non-hex
    ''' text, is copied literally.
    ''' </summary>
    Public Function vbsUnEscape(ByVal str)
        Dim tmp As String
        Dim i, Code
        vbsUnEscape = ""
        For i = 1 To Len(str)
            Code = Mid(str, i, 1)
            Select Case Code
                Case "%"
                    ' The length check makes sure four hex digits follow "%u"; adding 5 to i, plus
                    ' the loop step, consumes all six characters of the escape.
                    If Mid(str, i, 2) = "%u" And i <= Len(str) - 5 Then
                        If IsNumeric("&H" & Mid(str, i + 2, 4)) Then
                            tmp = ChrW(CShort("&H" & Mid(str, i + 2, 4)))
                            vbsUnEscape = vbsUnEscape & tmp
                            i = i + 5
                            ' Exit Select skips the literal "%" append below, so only a failed
                            ' escape falls through to it.
                            Exit Select
                        End If
                    ElseIf Code = "%" And i <= Len(str) - 2 Then
                        If IsNumeric("&H" & Mid(str, i + 1, 2)) Then
                            tmp = ChrW(CShort("&H" & Mid(str, i + 1, 2)))
                            vbsUnEscape = vbsUnEscape & tmp
                            i = i + 2
                            Exit Select
                        End If
                    End If
                    vbsUnEscape = vbsUnEscape & Code
                Case Else
                    vbsUnEscape = vbsUnEscape & Code
            End Select
        Next
    End Function
    ''' <summary>
    ''' Turns "+" into spaces, then decodes only the span from the first "%" to the last escape. The
    ''' text before it (t1) and after it (t2) is kept unchanged. Example: "ab%41cd" has c = 3, e = 3
    ''' and d = 7, so t1 = "ab" and t2 = "cd"; the loop decodes "%41" to "A" and returns "abAcd".
    ''' Input with no "%", or shorter than 3 characters, is returned after the "+" replacement only.
    ''' </summary>
    Function URLDecode(ByVal urlcode)
        On Error Resume Next
        Dim CodeArr
        ' Lead-byte bounds: a byte h with CodeArr(m) <= h < CodeArr(m + 1) announces m + 1
        ' continuation bytes. So 192–223 gives m = 0 (two-byte sequence) and 224–239 gives m = 1.
        CodeArr = New Object() {192, 224, 240, 248, 252, 254}
        Dim i
        Dim Tmp, a, b, c, d, e, temp, t1, t2
        Dim t, index, h, m, k
        urlcode = Replace(urlcode, "+", " ")
        dim skipOnce
        skipOnce=0
        Dim mode: mode = -1
        d = Len(urlcode)
        c = InStr(urlcode, "%")
        e = InStrRev(urlcode, "%")
        If c = 0 Or d < 3 Then
            URLDecode = urlcode
        Else
            t1 = Strings.Left(urlcode, c - 1)
            t2 = Strings.Right(urlcode, d - 2 - e)
            For i = c To e + 2 Step 1
                temp = Mid(urlcode, i, 1)
                If temp = "%" Then
                    Tmp = URLDecode_Hex(Mid(urlcode, i + 1, 2))
                    ' URLDecode_Hex returns -1 for a bad escape, so such a "%" falls to the else
                    ' branch and is copied literally.
                    If Tmp > -1 And Tmp < 128 Then
                        i = i + 2
                        a = a & ChrW(Tmp)
                    ElseIf Tmp > 127 Then
                        ' i now points at the last hex digit, so the next escape's "%" is at i + 1
                        ' and its hex digits are at i + 2; this is why continuation bytes are read
                        ' at i + 2 + m * 3.
                        i = i + 2
                        ' The mode is settled only while it is negative: t = 1 is valid
                        ' UTF-8 of three or more bytes, 0 is not UTF-8, -2 is a two-byte sequence
                        ' valid either way.
                        If mode < 0 Then
                            t = 1
                            index = -1
                            h = Tmp
                            For m = 4 To 0 Step -1
                                If h >= CodeArr(m) And h < CodeArr(m + 1) Then
                                    index = m
                                    Exit For
                                End If
                            Next
                            If index > -1 Then
                                For m = 0 To index Step 1
                                    h = URLDecode_Hex(Mid(urlcode, i + 2 + m * 3, 2))
                                    ' Every continuation byte must lie in 128–191; any other value
                                    ' marks the input as not UTF-8 (t = 0).
                                    If h < 128 Or h > 191 Then
                                        t = 0
                                        Exit For
                                    End If
                                Next
                            Else
                                t = 0
                            End If
                            If t = 1 And index = 0 Then t = -2
                            If t > -1 And mode = -2 Then
                                ' After an ambiguous start, a decisive sequence restarts at the
                                ' first "%" with a cleared result; Next brings i back to c, and
                                ' skipOnce skips decoding this byte once.
                                i = c - 1
                                a = ""
                                skipOnce = 1
                            End If
                            mode = t
                        End If
                        If skipOnce = 0 Then
                            ' UTF-8 decoding: the lead byte's payload is shifted by 6 bits per
                            ' continuation, and each continuation adds its low 6 bits. Example: E2
                            ' 82 AC gives m = 1, h = (226 Xor 224) * 64^2 = 8192, and k = 2 * 64 +
                            ' 44 = 172, so code point 8364 is appended. If k ends at 0, nothing is
                            ' appended.
                            If mode = 1 Then
                                h = Tmp
                                k = 0
                                index = -1
                                For m = 4 To 0 Step -1
                                    If h >= CodeArr(m) And h < CodeArr(m + 1) Then
                                        index = m
                                        h = ((h Xor CodeArr(m)) * 64 ^ (m + 1))
                                        Exit For
                                    End If
                                Next
                                If index > -1 Then
                                    For m = 0 To index Step 1
                                        Tmp = URLDecode_Hex(Mid(urlcode, i + 2, 2))
                                        ' Each continuation consumes three characters, so after
                                        ' the loop i rests on the last hex digit of the sequence
                                        ' and the outer Next moves past it.
                                        i = i + 3
                                        If Tmp < 128 Or Tmp > 191 Then
                                            k = 0
                                            Exit For
                                        End If
                                        k = k + ((Tmp And 63) * (64 ^ (index - m)))
                                    Next
                                    If k > 0 Then a = a & ChrW(CLng(h + k))
                                End If
                            Else
                                ' Outside UTF-8 mode, the byte and the next one are combined into
                                ' one double-byte value for Chr, which maps it through the system
                                ' ANSI code page.
                                h = Tmp * 256
                                k = 0
                                Tmp = URLDecode_Hex(Mid(urlcode, i + 2, 2))
                                ' If the second byte is not a valid %XX escape, a raw character is
                                ' used instead; which position is read depends on whether the
                                ' whole input starts with "%".
                                If Tmp > 0 Then
                                    k = h + Tmp
                                    i = i + 3
                                Else
                                    If Strings.Left(urlcode, 1) = "%" Then
                                        k = h + Asc(Mid(urlcode, i + 3, 1))
                                        i = i + 2
                                    Else
                                        k = h + Asc(Mid(urlcode, i + 1, 1))
                                        i = i + 1
                                    End If

                                End If
                                a = a & Chr(k)
                            End If
                        Else
                            skipOnce = 0
                        End If
                    Else
                        a = a & temp
                    End If
                Else
                    a = a & temp
                End If
            Next
            URLDecode = t1 & a & t2
        End If
    End Function
    ''' <summary>
    ''' Returns 0–255 for exactly two hex digits and -1 otherwise. The length test counts the
    ''' "&amp;h" prefix, so "4" (length 3) and "G1" (not numeric) both give -1. Mid past the end of
    ''' the text yields a short string and therefore -1.
    ''' </summary>
    Function URLDecode_Hex(ByVal H)
        On Error Resume Next
        H = "&h" & Trim(H)
        URLDecode_Hex = -1
        If Len(H) <> 4 Then Exit Function
        If IsNumeric(H) = True Then URLDecode_Hex = CShort(H)
    End Function
    ''' <summary>
    ''' On Error Resume Next lets every later step run even if one fails. The column is added before
    ''' IndexResources fills the arrays, and rows are added only after buttonnumber is known.
    ''' </summary>
    Private Sub LoadDataBase()
        On Error Resume Next
        Dim tit As String
        With ListView1
            .View = System.Windows.Forms.View.List
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            .Scrollable = True
            .GridLines = True
            .FullRowSelect = True
            .LabelEdit = False
            .SmallImageList = ImageList1
            .LargeImageList = ImageList1
            .HideSelection = False
        End With
        tit = "接口名称"
        Text = "单击进入资源"
        NewUrl = URLNew() '调用vpn检测程序，确认接口串
        With ListView1
            .Columns.Add("", tit, CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX(4000)))
        End With
        IndexResources()
        ' Load only hid Command1 when mytype is below 10 and beiyong is False; this hides it for
        ' every mytype other than 10, overriding the empty-reply branch of IndexResources.
        If Not (mytype = 10) Then
            Command1.Visible = False
        End If
        buttonnumber = UBound(NewaUrl) - 1 '资源数目

        If buttonnumber = -1 Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "没有找到相关的信息！"
            Dialog.ShowDialog()
            ListView1.Items.Clear()
            Exit Sub
        End If
        Dim n As Short
        ListView1.Items.Clear()
        For n = 0 To buttonnumber
            ' The record's Ename becomes the item key (its Name), which ListView1_Click later
            ' reads back as nowEName; image index 1 comes from ImageList1.
            ListView1.Items.Add(NewaEname(n), NewaCname(n), 1)
            ' The colour rules are applied in order, so a later match wins: a name containing both
            ' "高级" and "AD" ends up red.
            If InStr(NewaCname(n), "高级") > 0 Then
                ListView1.Items.Item(n).ForeColor = System.Drawing.Color.Green
            End If
            If InStr(NewaCname(n), "AD") > 0 Then
                ListView1.Items.Item(n).ForeColor = System.Drawing.Color.Red
            End If
            If InStr(NewaCname(n), "荐!") > 0 Then
                ListView1.Items.Item(n).ForeColor = System.Drawing.Color.Red
            End If
        Next n
    End Sub
    Private Sub ListDataBase_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        mds = New md

        If mytype < 10 And beiyong = False Then
            Command1.Visible = False
        End If
        LoadDataBase()
    End Sub

    ''' <summary>
    ''' Works like IndexResources but starts from URL() instead of NewUrl and fills the shared aUrl,
    ''' aEname and aCname arrays. Here "none" is an error that sets sucTrue False. Only records with
    ''' at least three "{@}" fields are stored (UBound(nn) &gt; 1); for example, "u{@}e{@}c" fills
    ''' all three arrays at that index.
    ''' </summary>
    Private Sub getResources()
        Dim baseurl, sjj, geturl As String
        Dim sjjs() As String
        Dim i As Short
        Dim nn() As String
        baseurl = URL() & "?action=getinfo&myid=" & theid & "&mytype=" & mytype & "&c=" & cpuid & "&mc="
        Dim mycode As Object = "getinfo" & theid & mytype & cpuid
        geturl = baseurl & mds.mdCode(mycode) & "&" & Timer & serverdate
        sjj = md.GetHttpInfo(geturl)
        sjj = guolvad(sjj)
        If sjj = "HttpFalse" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "网络可能暂时不通畅！"
            Dialog.ShowDialog()
            Exit Sub
        End If
        sjj = Web.HttpUtility.UrlDecode(sjj)
        cne.AddI()
        If sjj = "" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "2数据异常！" & geturl
            Dialog.ShowDialog()
            sucTrue = False
            Exit Sub
        End If

        If sjj = "none" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "对不起，当前没有您可用接口资源！"
            Dialog.ShowDialog()
            sucTrue = False
            Exit Sub
        End If
        If sjj = "false" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "1数据异常！" & geturl
            Dialog.ShowDialog()
            sucTrue = False
            Exit Sub
        Else
            sucTrue = True
        End If
        sjjs = Split(sjj, "{#}")
        ReDim aUrl(UBound(sjjs))
        ReDim aEname(UBound(sjjs))
        ReDim aCname(UBound(sjjs))
        For i = 0 To UBound(sjjs)
            If sjjs(i) <> "" Then
                nn = Split(sjjs(i), "{@}")
                If UBound(nn) > 1 Then
                    aUrl(i) = nn(0)
                    aEname(i) = nn(1)
                    aCname(i) = nn(2)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same as getResources except that mytype0 replaces mytype, both in the query and in the value
    ''' passed to mds.mdCode.
    ''' </summary>
    Private Sub getResources2()
        Dim baseurl, sjj, geturl As String
        Dim sjjs() As String
        Dim i As Short
        Dim nn() As String
        baseurl = URL() & "?action=getinfo&myid=" & theid & "&mytype=" & mytype0 & "&c=" & cpuid & "&mc="
        Dim mycode As Object = "getinfo" & theid & mytype0 & cpuid
        geturl = baseurl & mds.mdCode(mycode) & "&" & Timer & serverdate
        sjj = md.GetHttpInfo(geturl)
        sjj = guolvad(sjj)
        If sjj = "HttpFalse" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "网络可能暂时不通畅！"
            Dialog.ShowDialog()
            Exit Sub
        End If
        sjj = Web.HttpUtility.UrlDecode(sjj)
        cne.AddI()
        If sjj = "" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "2数据异常！" & geturl
            Dialog.ShowDialog()
            sucTrue = False
            Exit Sub
        End If

        If sjj = "none" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "对不起，当前没有您可用资源接口！"
            Dialog.ShowDialog()
            sucTrue = False
            Exit Sub
        End If
        If sjj = "false" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "1数据异常！" & geturl
            Dialog.ShowDialog()
            sucTrue = False
            Exit Sub
        Else
            sucTrue = True
        End If
        sjjs = Split(sjj, "{#}")
        ReDim aUrl(UBound(sjjs))
        ReDim aEname(UBound(sjjs))
        ReDim aCname(UBound(sjjs))
        For i = 0 To UBound(sjjs)
            If sjjs(i) <> "" Then
                nn = Split(sjjs(i), "{@}")
                If UBound(nn) > 1 Then
                    aUrl(i) = nn(0)
                    aEname(i) = nn(1)
                    aCname(i) = nn(2)
                End If
            End If
        Next
    End Sub

    Private Sub ListDataBase_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
            On Error Resume Next
            ' Skipping the minimized state avoids computing sizes from a client area of zero size;
            ' any other error raised by a very small window is passed over by On Error Resume
            ' Next.
            If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                Exit Sub
            End If
            Frame1.Top = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(60)
            Frame1.Left = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX(60)
            Frame1.Width = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX(Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(ClientRectangle.Width) - 120)
            ListView1.Left = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX(60)
            ' Frame1's height plus 120 twips, together with the height subtracted below (frame
            ' height + 180), leaves a 60-twip margin at the bottom that matches the 60-twip left
            ' and top margins.
            ListView1.Top = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Frame1.Height) + 120)
            ListView1.Width = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX(Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(ClientRectangle.Width) - 120)
            ListView1.Height = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY(Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(ClientRectangle.Height) - Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Frame1.Height) - 180)
        End Sub

    Private Sub Command8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Command8.Click
        On Error Resume Next
        listIndex.Close()
        listIndex.Show()
    End Sub

    ''' <summary>
    ''' Opening the file for Input only tests whether it can be read. If that fails, control jumps
    ''' to M, which creates the file with a hint line, so an existing file is never overwritten.
    ''' Both paths open the file in Notepad. File number 1 must not already be open.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim filename As String
        Dim bizhu1 As String
        On Error GoTo M
        filename = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "beizhu.txt")
        bizhu1 = "请在此文件中记录您平时常用的资源，及其您找到的最佳入口"
        FileOpen(1, filename, OpenMode.Input)
        FileClose(1)
        Shell("notepad.exe " & filename, AppWinStyle.NormalFocus)
        Exit Sub
M:      FileOpen(1, filename, OpenMode.Output)
        WriteLine(1, bizhu1)
        FileClose(1)
        Shell("notepad.exe " & filename, AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' The first pass resets every row to non-bold black and reapplies the load-time colour rules.
    ''' The second pass marks rows whose text contains the search text, ignoring case, in bold blue.
    ''' Any error jumps to L, where myi still being 0 shows the "not found" dialog. An empty box
    ''' exits with no change.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        Dim myi As Integer
        Dim s As Short
        Dim searchText As Object
        Dim itemText As Object
        On Error GoTo L
        If TextBox1.Text = "" Then Exit Sub
        For s = 0 To ListView1.Items.Count - 1
            ListView1.Items.Item(s).Font = Microsoft.VisualBasic.Compatibility.VB6.FontChangeBold(ListView1.Items.Item(s).Font, False)
            ListView1.Items.Item(s).ForeColor = System.Drawing.Color.Black
            If InStr(ListView1.Items.Item(s).ToString, "高级") > 0 Then
                ListView1.Items.Item(s).ForeColor = System.Drawing.Color.Green
            End If
            If InStr(ListView1.Items.Item(s).ToString, "AD") > 0 Then
                ListView1.Items.Item(s).ForeColor = System.Drawing.Color.Red
            End If
            If InStr(NewaCname(s), "荐!") > 0 Then
                ListView1.Items.Item(s).ForeColor = System.Drawing.Color.Red
            End If

        Next s
        myi = 0
        searchText = LCase(TextBox1.Text) '读取要查找的文字
        For s = 0 To ListView1.Items.Count - 1
            itemText = LCase(ListView1.Items.Item(s).Text)
            If InStr(itemText, searchText) > 0 Then
                myi = 1
                ListView1.Items.Item(s).Font = Microsoft.VisualBasic.Compatibility.VB6.FontChangeBold(ListView1.Items.Item(s).Font, True)
                ListView1.Items.Item(s).ForeColor = System.Drawing.Color.Blue
            End If

        Next
L:
        If myi = 0 Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "列表中没有找到！"
            Dialog.ShowDialog()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Entering the box always clears it, including text the user typed earlier. Leave puts the
    ''' silver hint back only if the box is still empty.
    ''' </summary>
    Private Sub Textbox1_Enter(sender As Object, e As EventArgs) Handles TextBox1.Enter
        TextBox1.Text = ""
        TextBox1.ForeColor = System.Drawing.Color.Black
    End Sub

    Private Sub Textbox1_Leave(sender As Object, e As EventArgs) Handles TextBox1.Leave
        If TextBox1.Text = "" Then
            TextBox1.Text = "输入您要找的入口名，例如pubmed"
            TextBox1.ForeColor = System.Drawing.Color.Silver
        End If
    End Sub

    ''' <summary>
    ''' Text holds the row's display name and Name holds the key set in LoadDataBase; getFormInfo
    ''' turns the key into DataBaseId with CInt.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        nowCName = ListView1.FocusedItem.Text
        nowEName = ListView1.FocusedItem.Name
        getFormInfo()
    End Sub
End Class

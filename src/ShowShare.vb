Imports System.Windows.Forms
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Web

''' <summary>
''' Shows a paged list of referral income and withdrawals and lets the user request a cash
''' withdrawal. On load it sets page 1, fills the grid through LoadInfo, then fills the balance
''' labels through getShareMoney. The page buttons move uPage within 1..uEndPage and reload the
''' grid. LoadInfo overwrites both page fields from each reply, so the paging limits come from the
''' server. getShareMoney sets allCash, which Button2_Click_1 uses as the upper bound, so a
''' withdrawal check is only meaningful after that call succeeds.
''' </summary>
Public Class ShowShare
    ''' <summary>
    ''' Withdrawable amount. It stays 0 until getShareMoney parses it, and a value of 0 blocks every
    ''' positive withdrawal.
    ''' </summary>
    Dim allCash As Integer
#Region "变量"
    Public uPage As Integer '页码
    Public uEndPage As Integer '页码
#End Region

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        ' uEndPage starts at 0 and only LoadInfo sets it, so until a reply supplies a page count,
        ' this button always shows the last-page dialog.
        If uPage < uEndPage Then
            uPage = uPage + 1
            LoadInfo()
        Else
            Dialog.Text = "提示"
            Dialog.Label1.Text = "已经到最后一页了！"
            Dialog.ShowDialog()
        End If
    End Sub

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        StartPosition = FormStartPosition.CenterScreen

    End Sub

    Private Sub ShowShare_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        uPage = 1
        LoadInfo()
        getShareMoney()

    End Sub

    Sub LoadInfo()
        Dim HttpURL As String
        ' beiyong picks the host. The query carries the list flag, the encoded id and password,
        ' and the page number.
        If beiyong = False Then
            HttpURL = zzurl + "/api5.aspx?List=true&uId=" + HttpUtility.UrlEncode(theid) + "&uPwd=" + HttpUtility.UrlEncode(passWord) + "&uPage=" & uPage
        Else
            HttpURL = "http://backup-server.example/api5.aspx?List=true&uId=" + HttpUtility.UrlEncode(theid) + "&uPwd=" + HttpUtility.UrlEncode(passWord) + "&uPage=" & uPage
        End If


        Dim retXML = md.GetHttpInfo(HttpURL)
        retXML = guolvad(retXML)
        If retXML = "HttpFalse" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "网络可能暂时不通畅！"
            Dialog.ShowDialog()
            Exit Sub
        End If
        retXML = HttpUtility.UrlDecode(retXML)
        ' The "{@}" padding makes sure indexes 0 to 2 exist. For example, "false" splits so that
        ' verArr(0)="false" and verArr(1)="", and converting "" to Integer throws, which sends
        ' control to the Catch.
        Dim verArr() As String = Split(retXML + "{@}{@}{@}{@}{@}{@}{@}{@}{@}{@}{@}{@}{@}", "{@}")
        Dim theInfo As String
        theInfo = verArr(0)
        ' The Catch shows the reply but does not exit, so the grid is still rebuilt from
        ' verArr(0). If verArr(1) converts but verArr(2) fails, uPage has already been replaced.
        Try
            uPage = verArr(1)
            uEndPage = verArr(2)
        Catch ee As Exception
            If retXML = "false" Then
                Dialog.Text = "提示"
                Dialog.Label1.Text = "参数错误！"
                Dialog.ShowDialog()
            Else
                Dialog.Text = "提示"
                Dialog.Label1.Text = retXML
                Dialog.ShowDialog()
            End If

        End Try

        Dim pid As New ArrayList()
        Dim dvMDate As New ArrayList()
        Dim kind As New ArrayList()

        Dim appStr As New ArrayList()
        ' Records are split on "{#}" and fields on "|". Pieces without "|", such as empty padding,
        ' are skipped. Each kept row needs at least four fields, or reading rowArr(3) throws.
        Dim theArr() As String = Split(theInfo, "{#}")
        Dim i As Integer
        For i = 0 To theArr.Length - 1
            If theArr(i).IndexOf("|") >= 0 Then
                Dim rowArr() As String = Split(theArr(i), "|")
                pid.Add(rowArr(0))
                dvMDate.Add(rowArr(1))
                kind.Add(rowArr(2))
                appStr.Add(rowArr(3))
            End If
        Next
        ' Columns are cleared and added again on every load, so each page rebuilds the same four
        ' headers. The four lists stay the same length because they are filled together.
        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()
        DataGridView1.ReadOnly = True
        DataGridView1.RowHeadersVisible = False
        DataGridView1.Columns.Add("充值用户/我的操作", "充值用户/我的操作")
        DataGridView1.Columns.Add("时间", "时间")
        DataGridView1.Columns.Add("收入/提取", "收入/提取")
        DataGridView1.Columns.Add("金额", "金额")

        Dim n As Integer
        For n = 0 To pid.Count - 1
            DataGridView1.Rows.Add(pid(n).ToString, dvMDate(n).ToString, kind(n).ToString, appStr(n).ToString)
        Next

        Dim ch1, ch4 As Int32
        ch1 = DataGridView1.ColumnCount - 1
        For ch4 = 0 To ch1
            DataGridView1.Columns(ch4).Width = 160
        Next

    End Sub


    Private Sub getShareMoney()
        Dim md As New md
        Dim theUrl As String
        ' The mc value comes from md.mdCode over "getmain" plus the id. Timer() is appended so the
        ' URL differs between calls.
        theUrl = URL() + "?action=getmain2&myid=" + theid + "&c=" + cne.cpuid + "&mc="
        theUrl = theUrl & md.mdCode("getmain" + theid) & "&" & Timer()

        Dim retXML = md.GetHttpInfo(theUrl)
        retXML = guolvad(retXML)
        If retXML = "HttpFalse" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "网络可能暂时不通畅！"
            Dialog.ShowDialog()
            Exit Sub
        End If
        retXML = HttpUtility.UrlDecode(retXML)
        ' Padding makes indexes 0 to 4 exist even for a short reply.
        Dim verArr() As String = Split(retXML + "{#}{#}{#}{#}{#}{#}{#}{#}{#}{#}{#}{#}{#}", "{#}")
        lbMoneyNow.Text = verArr(0)
        lbBase.Text = verArr(2)
        ' Field 3 both prefills the withdrawal box and becomes allCash, so by default the form
        ' offers the whole withdrawable amount.
        txtGetCash.Text = verArr(3)
        zongyongjin.Text = verArr(1)
        ' A non-empty field 4 is a referrer name.
        If Len(verArr(4)) > 0 Then
            Labelyinjian.Text = "得益于 " + verArr(4) + " 的引荐，您充值和续费均可九折！"
        Else
            Labelyinjian.Text = "被引荐人可获九折优惠，引荐人可获红包奖励！"
        End If

        Try
            ' Convert.ToInt32 rejects text such as "12.5", so a fractional balance leaves allCash
            ' at 0.
            allCash = Convert.ToInt32(verArr(3))
        Catch ep As Exception
            allCash = 0
        End Try


    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        ' This mirrors btnDown and stops at page 1.
        If uPage > 1 Then
            uPage = uPage - 1
            LoadInfo()
        Else
            Dialog.Text = "提示"
            Dialog.Label1.Text = "已经是首页了！"
            Dialog.ShowDialog()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim myuser As New MyUser
        myuser.Show()
    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim md As New md
        Dim theNum As Integer
        Try
            ' Parse validates the input first, so the Convert on the next line will not throw.
            ' Surrounding spaces are accepted, which matches the Trim used in the URL.
            theNum = Integer.Parse(txtGetCash.Text)
        Catch ex As Exception
            Dialog.Text = "提示"
            Dialog.Label1.Text = "请输入正确数值！"
            Dialog.ShowDialog()
            Exit Sub
        End Try
        theNum = Convert.ToInt32(txtGetCash.Text)
        If theNum <= 0 Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "请输入正确数值！"
            Dialog.ShowDialog()
            Exit Sub
        End If
        ' For example, with allCash at 50, an input of 60 is rejected and an input of 50 passes.
        If theNum > allCash Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "请输入正确数值！"
            Dialog.ShowDialog()
            Exit Sub
        End If
        Dim theUrl As String
        ' The mc value reuses the same "getmain" plus id input as getShareMoney.
        theUrl = URL() + "?action=getcash&myid=" + theid + "&c=" + cne.cpuid + "&getcashnum=" + txtGetCash.Text.Trim() + "&mc="
        theUrl = theUrl & md.mdCode("getmain" + theid) & "&" & Timer()

        Dim retXML = md.GetHttpInfo(theUrl)
        retXML = guolvad(retXML)
        If retXML = "HttpFalse" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "网络可能暂时不通畅！"
            Dialog.ShowDialog()
            Exit Sub
        End If
        retXML = HttpUtility.UrlDecode(retXML)
        ' default_Renamed is closed and shown again before the server's reply text appears in the
        ' dialog.
        default_Renamed.Close()
        default_Renamed.Show()
        Dialog.Text = "提示"
        Dialog.Label1.Text = retXML
        Dialog.ShowDialog()
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        Process.Start("http://www.downloader-site.example/notice/20.Html")
    End Sub
End Class

Imports System.Web

Public Class MyUser
    ''' <summary>
    ''' Current page number; btnUp and btnDown change it and LoadInfo sends it to the server, then
    ''' replaces it with the page number the server returns.
    ''' </summary>
    Public uPage As Integer
    ''' <summary>
    ''' Last page as reported by the server; it stays 0 until a reply is parsed, so btnDown cannot
    ''' advance before the first successful load.
    ''' </summary>
    Public uEndPage As Integer
    Public Sub New()
        InitializeComponent()
        StartPosition = FormStartPosition.CenterScreen
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        ' Moves forward only while another page exists; otherwise it shows a notice and does not
        ' request anything.
        If uPage < uEndPage Then
            uPage = uPage + 1
            LoadInfo()
        Else
            Dialog.Text = "提示"
            Dialog.Label1.Text = "已经到最后一页了！"
            Dialog.ShowDialog()
        End If
    End Sub

    Private Sub MyUser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        uPage = 1
        LoadInfo()
    End Sub
    Sub LoadInfo()
        Dim qurl As String
        ' When beiyong is set, the request goes to the fixed mirror host instead of zzurl; the
        ' query string is the same in both cases.
        If Not beiyong Then
            qurl = zzurl & "/api5.aspx?User=true&uId=" & HttpUtility.UrlEncode(theid) & "&uPwd=" & HttpUtility.UrlEncode(passWord) & "&uPage=" & uPage
        Else
            qurl = "http://www.mirror-host.example/api5.aspx?User=true&uId=" & HttpUtility.UrlEncode(theid) & "&uPwd=" & HttpUtility.UrlEncode(passWord) & "&uPage=" & uPage
        End If



        Dim aRs As String = GetHttpInfo(qurl)
        aRs = guolvad(aRs)
        ' The "HttpFalse" check happens after guolvad has processed the reply.
        If aRs = "HttpFalse" Then
            Dialog.Text = "提示"
            Dialog.Label1.Text = "网络可能暂时不通畅！"
            Dialog.ShowDialog()
        Else
            aRs = HttpUtility.UrlDecode(aRs)
            Dim infoaList As String
            ' The padding guarantees that fen(1) and fen(2) exist. For example, the reply
            ' "a|b|c|d{#}e|f|g|h{@}2{@}5" gives two records, page 2 and end page 5. A bare "false"
            ' leaves fen(1) empty, so CInt throws and the Catch block runs.
            Dim fen() As String = Split(aRs & "{@}{@}{@}{@}{@}{@}{@}{@}{@}{@}{@}{@}{@}", "{@}")
            infoaList = fen(0)
            Try
                uPage = CInt(fen(1))
                uEndPage = CInt(fen(2))
            Catch ex As Exception
                If aRs = "false" Then
                    MessageBox.Show("参数错误")
                Else
                    MessageBox.Show(aRs)
                End If
                Exit Sub
            End Try
            Dim u0 As New ArrayList
            Dim u1 As New ArrayList
            Dim u2 As New ArrayList
            Dim u3 As New ArrayList
            Dim aList() As String
            aList = Split(infoaList, "{#}")
            Dim r As Integer
            For r = 0 To aList.Length - 1
                ' Records without a "|" are skipped; each kept record fills the same index in the
                ' four parallel lists.
                If Not (aList(r).IndexOf("|") < 0) Then
                    Dim xList() As String
                    xList = Split(aList(r), "|")
                    u0.Add(xList(0))
                    u1.Add(xList(1))
                    u2.Add(xList(2))
                    u3.Add(xList(3))

                End If
            Next
            ' Columns are also cleared and added again, so every load rebuilds the grid from
            ' scratch.
            DataGridView1.Rows.Clear()
            DataGridView1.Columns.Clear()
            DataGridView1.ReadOnly = True ' 设置只读
            DataGridView1.RowHeadersVisible = False ' 设置行标题不可见
            '添加标头
            DataGridView1.Columns.Add("用户", "用户")
            DataGridView1.Columns.Add("注册时间", "注册时间")
            DataGridView1.Columns.Add("等级", "等级")
            DataGridView1.Columns.Add("到期时间", "到期时间")
            For r = 0 To u0.Count - 1
                DataGridView1.Rows.Add(u0(r).ToString, u1(r).ToString, u2(r).ToString, u3(r).ToString)
            Next
            For r = 0 To DataGridView1.ColumnCount - 1
                DataGridView1.Columns(r).Width = 160
            Next
        End If
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        ' Page 1 is the floor, matching the page that MyUser_Load requests first.
        If uPage > 1 Then
            uPage = uPage - 1
            LoadInfo()
        Else
            Dialog.Text = "提示"
            Dialog.Label1.Text = "已经是首页了！"
            Dialog.ShowDialog()
        End If
    End Sub
End Class

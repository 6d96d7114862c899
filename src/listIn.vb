''' <summary>旧版资源列表: the entries that ListDataBase.getResources put in aCname; a click opens aUrl.</summary>
Friend Class listIn
    Private Sub listIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        List1.Items.Clear()
        If aCname Is Nothing Then Exit Sub
        For Each name As String In aCname
            If name <> "" Then List1.Items.Add(name)
        Next
    End Sub

    Private Sub List1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.Click
        If List1.SelectedIndex < 0 Then Exit Sub
        Dim browser As New iexpr(True, aUrl(Array.IndexOf(aCname, List1.Text)))
        browser.Show()
    End Sub
End Class

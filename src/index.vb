''' <summary>The main window: the MDI frame that holds the member panel and the notice under it.</summary>
Friend Class index
    Private Sub index_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        default_Renamed.Show()
        frmad.Show()
    End Sub
End Class

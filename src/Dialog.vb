''' <summary>The program's message box: the caller sets Text and Label1.Text, then ShowDialog.</summary>
Friend Class Dialog
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class

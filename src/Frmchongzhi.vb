''' <summary>
''' Shows a web page in a WebBrowser control, opening the address in chargeURL when the form loads
''' and giving the toolbar back, forward, stop, refresh and home-site buttons. All five toolbar
''' items share one click handler, which tells them apart by the Name of the sending item, so
''' renaming an item in the designer stops its button from working.
''' </summary>
Friend Class Frmchongzhi
    '******************************************************************
    '* 函数名称： Form_Load
    '* 功能描述：
    '*        <1>.设置浏览器的初始属性
    '******************************************************************
    Private Sub frmchongzhi_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Navigation starts before the button images are set; the icons are taken from ImageList1
        ' by index, so reordering that list changes which icon each button shows.
        WebBrowser1.Navigate(New Uri(chargeURL))
        back.Image = ImageList1.Images.Item(0)
        Bstop.Image = ImageList1.Images.Item(4)
        Bnext.Image = ImageList1.Images.Item(2)
        refer.Image = ImageList1.Images.Item(5)
        seek68.Image = ImageList1.Images.Item(3)
        WebBrowser1.IsWebBrowserContextMenuEnabled = False
    End Sub

    '******************************************************************
    '* 函数名称： Toolbar1按钮事件处理函数
    '* 功能描述：
    '*           后退，前进，停止打开，刷新
    '******************************************************************
    Private Sub Toolbar1_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles back.Click, Bnext.Click, refer.Click, Bstop.Click, seek68.Click
        ' The sender is treated as a ToolStripItem because every handled control is a toolbar
        ' item; any error after the next line jumps to error_Button and the click is quietly
        ' dropped.
        Dim Button As System.Windows.Forms.ToolStripItem = eventSender
        On Error GoTo error_Button
        Select Case Button.Name
            Case "back"
                WebBrowser1.GoBack()
            Case "Bnext"
                WebBrowser1.GoForward()
            Case "Bstop"
                Me.Text = "已暂停打开"
                WebBrowser1.Stop()
            Case "refer"
                WebBrowser1.Refresh()
            Case "seek68"
                WebBrowser1.Navigate(New Uri("http://www.main-site.example"))
            Case Else
                Dialog.Text = "提示"
                Dialog.Label1.Text = Button.Name
                Dialog.ShowDialog()
        End Select
error_Button:
    End Sub

    Private Structure TGUID
        Dim Data1 As Integer
        Dim Data2 As Integer
        Dim Data3 As Short
        ''' <summary>
        ''' VBFixedArray(7) gives bounds 0 to 7, eight bytes, but the array stays unallocated until
        ''' Initialize runs its ReDim.
        ''' </summary>
        <VBFixedArray(7)> Dim Data4() As Byte
        Public Sub Initialize()
            ReDim Data4(7)
        End Sub
    End Structure

    Private Declare Function OleLoadPicturePath Lib "oleaut32.dll" (ByVal szURLorPath As Integer, ByVal punkCaller As Integer, ByVal dwReserved As Integer, ByVal clrReserved As System.Drawing.Color, ByRef riid As TGUID, ByRef ppvRet As System.Drawing.Image) As Integer
    Private Declare Sub Sleep Lib "kernel32" Alias "Sleep" (ByVal dwMilliseconds As Integer)
End Class

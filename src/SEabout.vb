Imports System.Windows.Forms
Public Class SEabout

    ''' <summary>
    ''' Runs when the form first loads and fills about_t with a fixed title string.
    ''' </summary>
    Private Sub SEabout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.about_t.Text = "邮箱收集(采集)软件 1.01"
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

        ' Hands the address to Explorer through Shell, which opens it with the default handler in
        ' a minimized window that has focus.
        Shell("Explorer.exe  http://www.addrtool.example", AppWinStyle.MinimizedFocus)
    End Sub
End Class

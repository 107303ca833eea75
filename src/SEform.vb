Public Class SEform

    Private Sub SEform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        left_list.LoadTreeData(Application.StartupPath & "\mdb\data.mdb")
        left_list.LoadComBox(Application.StartupPath & "\mdb\data.mdb")
    End Sub

    Private Sub out_m_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles out_m.Click
        SEdatout.Show()
    End Sub

    Private Sub about_m_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles about_m.Click
        SEabout.Show()
    End Sub

    Private Sub SEform_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The login window is the main form and is only hidden after log in, so closing it ends the program.
        SElogin.Close()
    End Sub
End Class

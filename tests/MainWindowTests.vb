''' <summary>
''' These tests check that the main window fills its industry tree and city list from mdb\data.mdb
''' under the startup folder. They also check that its two menu items open the export and about
''' windows and that closing it also closes the login window. With the database moved away, loading
''' must show two error messages and leave both lists empty.
''' </summary>
Public Class MainWindowTests
    <Fact>
    Public Sub ShowsTheIndustryTreeAndTheCitiesInPidOrderOpensExportAndAboutAndClosesTheProgram()
        Ui.Run(Sub()
                   Dim main = Global.SearchEmail.My.MyProject.Forms.SEform
                   main.Show()
                   Dim roots = main.left_list.Nodes
                   Assert.Equal({"IT", "制造业", "贸易"}, roots.Cast(Of TreeNode).Select(Function(n) n.Text))
                   Assert.Equal({"软件", "硬件"}, roots(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                   Assert.Equal("网络游戏", roots(0).Nodes(0).Nodes(0).Text)
                   Assert.Equal("机械", roots(1).Nodes(0).Text)
                   ' A root with no child rows in the data gives an empty node collection.
                   Assert.Empty(roots(2).Nodes)
                   Assert.Equal({"北京", "上海", "广州", "深圳"}, main.ComboBox1.Items.Cast(Of String))
                   Assert.Equal("北京", main.ComboBox1.SelectedItem)
                   Assert.False(main.ToolStripProgressBar1.Visible)
                   main.out_m.PerformClick()
                   main.about_m.PerformClick()
                   Dim open = Application.OpenForms.Cast(Of Form).Select(Function(f) f.Text).ToList()
                   Assert.Contains("整理导出", open)
                   Assert.Contains("关于软件", open)
                   ' The login window, only hidden after log in, is the main form: closing this one closes it.
                   Dim login = Global.SearchEmail.My.MyProject.Forms.SElogin
                   Dim loginClosed = False
                   AddHandler login.FormClosed, Sub() loginClosed = True
                   ' Showing and then hiding the login window makes its default instance live but
                   ' hidden, as it is after login, so SEform_FormClosed has a real window to
                   ' close.
                   login.Show()
                   login.Hide()
                   main.Close()
                   Assert.True(loginClosed)
               End Sub)
    End Sub

    <Fact>
    Public Sub WithoutItsDatabaseShowsTheErrorsAndEmptyLists()
        Dim database = IO.Path.Combine(Application.StartupPath, "mdb", "data.mdb")
        ' The database is renamed rather than deleted, and the Finally block restores it so later
        ' tests find it even if this one fails.
        IO.File.Move(database, database & ".away")
        Try
            Ui.Run(Sub()
                       Dim main = Global.SearchEmail.My.MyProject.Forms.SEform
                       main.Show()
                       ' Exactly two messages are expected, one for each of the two loads
                       ' SEform_Load runs, and no more.
                       Assert.Equal(2, Ui.Messages.Count)
                       Assert.Empty(main.left_list.Nodes)
                       Assert.Empty(main.ComboBox1.Items)
                       Assert.False(main.ToolStripProgressBar1.Visible)
                   End Sub)
        Finally
            IO.File.Move(database & ".away", database)
        End Try
    End Sub
End Class

Public Class MainWindowTests
    <Fact>
    Public Sub ShowsTheIndustryTreeAndTheCitiesInPidOrder()
        Ui.Run(Sub()
                   Dim main = Global.SearchEmail.My.MyProject.Forms.SEform
                   main.Show()
                   Dim roots = main.left_list.Nodes
                   Assert.Equal({"IT", "制造业", "贸易"}, roots.Cast(Of TreeNode).Select(Function(n) n.Text))
                   Assert.Equal({"软件", "硬件"}, roots(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                   Assert.Equal("网络游戏", roots(0).Nodes(0).Nodes(0).Text)
                   Assert.Equal("机械", roots(1).Nodes(0).Text)
                   Assert.Empty(roots(2).Nodes)
                   Assert.Equal({"北京", "上海", "广州", "深圳"}, main.ComboBox1.Items.Cast(Of String))
                   Assert.Equal("北京", main.ComboBox1.SelectedItem)
                   Assert.False(main.ToolStripProgressBar1.Visible)
               End Sub)
    End Sub
End Class

' Loads rows from a Jet database into a shared DataSet and turns their titles into either a tree
' under the form's left_list or a list in its ComboBox1. LoadTreeData reads lq_industry and builds
' the tree recursively by parent id while moving the form's progress bar. LoadComBox reads lq_city
' into the same DataSet and fills the combo box. Each load opens and closes its own connection,
' and the DataSet is cleared after use so the next load starts with no rows.
Imports System.Timers
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Data.OleDb

Public Class TreeView_Class : Inherits TreeView
    ''' <summary>
    ''' Shared by all instances, so the progress counters reflect whichever tree load ran last.
    ''' </summary>
    Public Shared TreeRowsAdded As Int64 '当前正在添加的行
    Public Shared TreeRowsTotal As Int64 '总行数
    Friend StrArg As String, RetVal As Boolean
    Private ds As DataSet
 
    Private conn As OleDbConnection
    Private comm As OleDbCommand
    Private da As OleDbDataAdapter
 
    Public DataBase As String
    '加载树目录
    Public Sub LoadTreeData(ByVal DataBase As String)
        SEform.ToolStripProgressBar1.Visible = True
        GetDataSet(DataBase)
        TreeRowsAdded = 0
        ' A failed load, already shown, leaves no rows, and the tree stays empty.
        If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then AddTree(0, Nothing)
        ' Emptying the rows lets a later fill into the same DataSet start fresh.
        ds.Clear()
        SEform.ToolStripProgressBar1.Visible = False
    End Sub
  
    '加载行业分类
    Public Sub LoadComBox(ByVal DataBase As String)
        GetDataSet_city(DataBase)
        ' As for the tree, a failed load leaves no rows and the list stays empty.
        If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then AddComBox()
    End Sub
  
    Public Sub New()
        ds = New DataSet()
    End Sub

    '连接数据库，初始化表，列出所有数据
    Public Sub GetDataSet(ByVal DataBase As String)
        Try
            conn = New OleDbConnection()
            ' The path is joined straight into the connection string, and the Jet provider opens
            ' that database file.
            conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DataBase & ";Persist Security Info=False"
            conn.Open()
            comm = New OleDbCommand()
            comm.CommandText = "select * from lq_industry"
            comm.CommandType = CommandType.Text
            comm.Connection = conn
            da = New OleDbDataAdapter(comm)
            Dim cb As New OleDbCommandBuilder(da)
            da.InsertCommand = cb.GetInsertCommand
            da.DeleteCommand = cb.GetDeleteCommand
            da.UpdateCommand = cb.GetUpdateCommand
            da.Fill(ds)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs whether or not the fill worked, so no connection stays open; the filled DataSet
            ' does not need it.
            conn.Close()
        End Try
    End Sub

    '连接数据库，初始化表，列出所有数据
    Public Sub GetDataSet_city(ByVal DataBase As String)
        Try
            conn = New OleDbConnection()
            conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DataBase & ";Persist Security Info=False"
            conn.Open()
            comm = New OleDbCommand()
            comm.CommandText = "select * from lq_city order by pid desc"
            comm.CommandType = CommandType.Text
            comm.Connection = conn
            da = New OleDbDataAdapter(comm)
            Dim cb As New OleDbCommandBuilder(da)
            da.InsertCommand = cb.GetInsertCommand
            da.DeleteCommand = cb.GetDeleteCommand
            da.UpdateCommand = cb.GetUpdateCommand
            da.Fill(ds)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds each row whose types column equals ParentID, as a child of pNode or as a root of
    ''' left_list when pNode is Nothing. It then recurses with that row's id, so a depth-first walk
    ''' from root id 0 builds the whole hierarchy.
    ''' </summary>
    Private Sub AddTree(ByVal ParentID As Integer, ByVal pNode As TreeNode)
        Dim dv As New DataView(ds.Tables(0))
        TreeRowsTotal = dv.Count()
        Dim children As TreeNode
        Dim row As DataRowView
        ' Example: 30 of 120 rows done gives 25; the check keeps the bar below 100.
        If (TreeRowsAdded / TreeRowsTotal * 100) < 100 Then
            SEform.ToolStripProgressBar1.Value = CInt(TreeRowsAdded / TreeRowsTotal * 100)
        End If
        ' Siblings therefore appear in ascending id order.
        dv.Sort = "id"
        dv.RowFilter = "types=" & ParentID.ToString
        For Each row In dv
            If (pNode Is Nothing) Then
                children = SEform.left_list.Nodes.Add(row("title").ToString)
                AddTree(Integer.Parse(row("id").ToString), children)
            Else
                children = pNode.Nodes.Add(row("title").ToString)
                AddTree(Integer.Parse(row("id").ToString), children)
            End If
            ' A row is counted only after its whole subtree has been added.
            TreeRowsAdded += 1
        Next
    End Sub
    '把标题加到combox中
    Private Sub AddComBox()
        Dim dv As New DataView(ds.Tables(0))
        ' This sort overrides the query's descending pid order, so titles are listed by ascending
        ' pid.
        dv.Sort = "pid"
        Dim row As DataRowView
        For Each row In dv
            SEform.ComboBox1.Items.Add(row("title").ToString)
        Next
        ds.Clear()
        ' The caller only gets here with at least one row, so index 0 exists.
        SEform.ComboBox1.SelectedIndex = 0
    End Sub
End Class

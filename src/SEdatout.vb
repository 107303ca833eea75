Imports System.Security.Cryptography
Imports System.IO
Imports System.Data
Imports System.Data.Odbc
Imports Microsoft.Win32
Imports System.Net.Mail
Imports System.Management

Public Class SEdatout
    ''' <summary>
    ''' Row-sized highlight image built once on load and stretched behind the selected row in
    ''' DrawItem.
    ''' </summary>
    Dim BP As Bitmap
    ''' <summary>
    ''' Centres item text vertically and keeps it left-aligned.
    ''' </summary>
    Dim SF As New StringFormat
    ''' <summary>
    ''' Skin image whose top fifth supplies the caps and middle strip for BP.
    ''' </summary>
    Dim sBP As Bitmap
    Dim ItemFont As New Font("宋体", 9, FontStyle.Regular, GraphicsUnit.Point)

#Region " Windows 窗体设计器生成的代码 "


    ''' <summary>
    ''' type_txt and type_xls act as a pair of exclusive toggles: clicking either one clears the
    ''' other.
    ''' </summary>
    Private Sub type_txt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles type_txt.Click
        type_xls.Checked = False
        type_txt.Checked = True
    End Sub

    Private Sub type_xls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles type_xls.Click
        type_txt.Checked = False
        type_xls.Checked = True

    End Sub

    Private Sub Out_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Out_ok.Click
        If ListBox1.Items.Count = 0 Then
            MsgBox("数据源为空，您还没有采集并保存入库吧？")
            Exit Sub
        End If

        Dim ts = Split(ListBox1.SelectedItem, " [")

        Dim ts2 = Replace(ts(0), " > ", "_")
        ts2 = ts2 & ".dat"
        ' Text is chosen only when type_txt is checked and type_xls is not. Every other state,
        ' including neither checked, goes to Excel.
        If type_txt.Checked And type_xls.Checked = False Then
            save_txt(Application.StartupPath & "\mdb\user\" & ts2)
        Else
            save_xls(Application.StartupPath & "\mdb\user\" & ts2)
        End If
    End Sub

    Private Sub SEdatout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Owner drawing and the 24-pixel row height must be set before SearchDirectory adds items,
        ' and BP must exist before any row is painted.
        ListBox1.DrawMode = DrawMode.OwnerDrawFixed
        ListBox1.ItemHeight = 24

        ''绘制listbox

        sBP = New Bitmap(Path.Combine(Application.StartupPath, "skin", "an_bg.gif"))
        ' BP takes the list's width at load time. DrawItem later stretches it to each row's
        ' bounds.
        BP = New Bitmap(ListBox1.Width, ListBox1.ItemHeight)
        SF.LineAlignment = System.Drawing.StringAlignment.Center
        SF.Alignment = System.Drawing.StringAlignment.Near
        Using g As Graphics = Graphics.FromImage(BP)
            ' The row bitmap, as tall as a row, is cut from the top fifth of the skin image: 5-pixel
            ' left and right caps, and a 5-pixel column stretched across the middle.
            g.DrawImage(sBP, New Rectangle(0, 0, 5, BP.Height), New Rectangle(0, 0, 5, sBP.Height / 5), GraphicsUnit.Pixel)
            g.DrawImage(sBP, New Rectangle(BP.Width - 5, 0, 5, BP.Height), New Rectangle(sBP.Width - 5, 0, 5, sBP.Height / 5), GraphicsUnit.Pixel)
            g.DrawImage(sBP, New Rectangle(5, 0, BP.Width - 10, BP.Height), New Rectangle(5, 0, 5, sBP.Height / 5), GraphicsUnit.Pixel)
        End Using
        ' The trailing backslash is kept so the path matches the prefix that save_txt strips from
        ' file names.
        SearchDirectory(Application.StartupPath & "\mdb\user\")


    End Sub
    Private Sub ListBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox1.DrawItem
        ' DrawItem can be raised with index -1 when the list has no items, so there is nothing to
        ' draw.
        If e.Index < 0 Then Exit Sub
        ' A selected row gets the skin background and green text; other flags, such as
        ' NoAccelerator or NoFocusRect, leave a row unselected.
        If (e.State And Windows.Forms.DrawItemState.Selected) = Windows.Forms.DrawItemState.Selected Then
            e.Graphics.DrawImage(BP, e.Bounds, New Rectangle(0, 0, BP.Width, BP.Height), GraphicsUnit.Pixel)
            ' Text starts 5 pixels in, past the left cap of the skin, and 1 pixel down.
            e.Graphics.DrawString(ListBox1.Items(e.Index), ItemFont, System.Drawing.Brushes.Green, New Rectangle(e.Bounds.Left + 5, e.Bounds.Top + 1, e.Bounds.Width, e.Bounds.Height), SF)
        Else
            e.Graphics.DrawString(ListBox1.Items(e.Index), ItemFont, System.Drawing.Brushes.Black, New Rectangle(e.Bounds.Left + 5, e.Bounds.Top + 1, e.Bounds.Width, e.Bounds.Height), SF)
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Repaints the whole list so the old row loses its highlight and the new one gains it.
        ListBox1.Invalidate()
    End Sub

#End Region
    ''' <summary>
    ''' Items are appended, never cleared, so calling this a second time lists every file again.
    ''' </summary>
    Public Sub SearchDirectory(ByVal Dir As String)
        Dim arrFiles() As String = System.IO.Directory.GetFiles(Dir, "*.dat")
        For Each s As String In arrFiles
            Dim n As Integer = CountRows(s)
            ' The file name becomes the list text: "_" turns into " > ", ".dat" is dropped and the
            ' row count is appended in brackets, so "shop_mail.dat" with 120 rows shows as "shop >
            ' mail [120]". Only the file name is kept, whatever separator GetFiles puts before it.
            ListBox1.Items.Add(Replace(Replace(Path.GetFileName(s), ".dat", ""), "_", " > ") & " [" & n & "]")
        Next
        ' Selecting the first entry gives Out_ok_Click a SelectedItem without the user clicking.
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Loads every row of lq_email into a DataSet and returns the row count as an Object (0 for an
    ''' empty table). The Finally block disposes the objects whether Fill succeeds or throws.
    ''' </summary>
    Public Function CountRows(ByVal mdb As String)
        Dim ODBCConn As New Odbc.OdbcConnection
        ODBCConn.ConnectionString = "PROVIDER=MSDASQL;DRIVER={Microsoft Access Driver (*.MDB)};DBQ=" & mdb & ";UID=;PWD=;"
        ODBCConn.Open()
        Dim sqlStr As String = "SELECT * FROM lq_email"
        Dim myCommand As New OdbcCommand
        myCommand.Connection = ODBCConn
        myCommand.CommandType = CommandType.Text
        myCommand.CommandText = sqlStr
        Dim myOdbcDataAdapter As New OdbcDataAdapter
        myOdbcDataAdapter.SelectCommand = myCommand

        Dim myDataSet As New DataSet
        Dim n As Object
        Try
            myOdbcDataAdapter.Fill(myDataSet, "title")
            If myDataSet.Tables("title").Rows.Count > 0 Then
                n = myDataSet.Tables("title").Rows.Count
            Else
                n = 0
            End If
        Finally
            myDataSet.Dispose()
            myOdbcDataAdapter.Dispose()
            myCommand.Dispose()
            ODBCConn.Dispose()
        End Try
        Return n
    End Function

    Public Sub save_txt(ByVal mdb As String)
        Dim ODBCConn As New Odbc.OdbcConnection
        ODBCConn.ConnectionString = "PROVIDER=MSDASQL;DRIVER={Microsoft Access Driver (*.MDB)};DBQ=" & mdb & ";UID=;PWD=;"
        ODBCConn.Open()
        Dim sqlStr As String = "SELECT * FROM lq_email"
        Dim myCommand As New OdbcCommand
        myCommand.Connection = ODBCConn
        myCommand.CommandType = CommandType.Text
        myCommand.CommandText = sqlStr
        Dim myOdbcDataAdapter As New OdbcDataAdapter
        myOdbcDataAdapter.SelectCommand = myCommand

        Dim myDataSet As New DataSet
        myOdbcDataAdapter.Fill(myDataSet, "title")
        If myDataSet.Tables("title").Rows.Count > 0 Then
            Dim selFile As String = ""
            Dim FileDia As New SaveFileDialog    '实例化文件对话框
            FileDia.Title = "输出到TXT..." '设置文件对话框的标题
            FileDia.FileName = Replace(Replace(mdb, Application.StartupPath & "\mdb\user\", ""), ".dat", ".txt")  '设置要保存的文件名
            FileDia.Filter = "txt文件(*.txt)|*.txt"   ''设置保存文件的过滤器 
            If FileDia.ShowDialog = Windows.Forms.DialogResult.OK Then
                selFile = FileDia.FileName
                Me.Cursor = Cursors.WaitCursor
                Dim MyFile As New System.IO.FileStream(selFile, IO.FileMode.Create)
                ' StreamWriter over a stream writes UTF-8 by default, and closing the writer also
                ' closes MyFile.
                Dim TempWrite As New IO.StreamWriter(MyFile)
                Dim dataview1 As New DataView(myDataSet.Tables(0))
                Dim row As DataRowView
                For Each row In dataview1
                    TempWrite.WriteLine(row("title").ToString)
                Next
                myDataSet.Clear()
                TempWrite.Close()
                Me.Cursor = Cursors.Default

            End If
        End If
        myDataSet.Dispose()
        myOdbcDataAdapter.Dispose()
        myCommand.Dispose()
        ODBCConn.Dispose()
    End Sub

    ''' <summary>
    ''' Reads every column of lq_email into a DataTable. tempuser.xls is the data source for the Jet
    ''' connection that DtToXls opens.
    ''' </summary>
    Public Sub save_xls(ByVal mdb As String)
        Dim dt As New DataTable
        Dim ODBCConn As New Odbc.OdbcConnection
        ODBCConn.ConnectionString = "PROVIDER=MSDASQL;DRIVER={Microsoft Access Driver (*.MDB)};DBQ=" & mdb & ";UID=;PWD=;"
        ODBCConn.Open()
        Dim sqlStr As String = "SELECT * FROM lq_email"
        Dim myCommand As New OdbcCommand
        myCommand.Connection = ODBCConn
        myCommand.CommandType = CommandType.Text
        myCommand.CommandText = sqlStr
        Dim myOdbcDataAdapter As New OdbcDataAdapter
        myOdbcDataAdapter.SelectCommand = myCommand
        myOdbcDataAdapter.Fill(dt)
        DtToXls(dt, Application.StartupPath & "\mdb\user\tempuser.xls")
        myOdbcDataAdapter.Dispose()
        myCommand.Dispose()
        ODBCConn.Dispose()
    End Sub

    ''' <summary>
    ''' Rejects a missing or empty table, asks for a target file, then builds the sheet row by row
    ''' while advancing ProgressBar1.
    ''' </summary>
    Public Sub DtToXls(ByVal Table As DataTable, ByVal DefFileName As String)
        If Table Is Nothing Then
            System.Windows.Forms.MessageBox.Show("未取得數據，無法導出", "導出錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim DefRound As Integer
        Dim OleDbCon As New System.Data.OleDb.OleDbConnection
        Dim OleDBCmd As New System.Data.OleDb.OleDbCommand
        If Table.Rows.Count = 0 Then
            System.Windows.Forms.MessageBox.Show("未取得數據，無法導出", "導出錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim Save As New System.Windows.Forms.SaveFileDialog
        Save.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        Save.Title = "保存為"
        Save.Filter = ".xls|*.xls"

        Dim xs = Split(ListBox1.SelectedItem, " [")
        Dim def1 = Replace(xs(0), " > ", "_")
        def1 = def1 & ".xls"

        ' The suggested name comes from the list text and sits at the root of drive d:, for
        ' example "d:\shop_mail.xls".
        Save.FileName = "d:\" & def1
        Dim dialogStatus As DialogResult = Save.ShowDialog()
        Dim FileName As String
        If dialogStatus = DialogResult.OK Then
            FileName = Save.FileName
        End If
        ' FileName is left unset when the dialog is cancelled, and an unset String equals "" in
        ' Visual Basic, so a cancel ends here.
        If FileName = "" Then Exit Sub
        ' Any existing file at the chosen path is deleted before the export starts.
        If Dir(FileName) <> "" Then Kill(FileName)
        Application.DoEvents()
        Try
            Cursor.Current = Cursors.WaitCursor
            OleDbCon.ConnectionString = _
            "Provider=Microsoft.Jet.OleDb.4.0;Data Source=" & DefFileName & ";Extended ProPerties=""Excel 8.0;HDR=Yes;"""
            OleDbCon.Open()
            OleDBCmd.Connection = OleDbCon
            OleDBCmd.CommandType = CommandType.Text
            Dim TestName As String = "c:\tempemail.xls"
            If Dir(TestName) <> "" Then
                Kill(TestName)
            End If
            ' Each column caption becomes a text column. Captions id and title give "CREATE TABLE
            ' c:\tempemail.xls (id text,title text)".
            Dim Create_Title_SQL As String = "CREATE TABLE " & TestName & " ("
            For i As Integer = 0 To Table.Columns.Count - 1
                If i <> Table.Columns.Count - 1 Then
                    Create_Title_SQL = Create_Title_SQL & ChangeChar(Table.Columns(i).Caption) & " text,"
                Else
                    Create_Title_SQL = Create_Title_SQL & ChangeChar(Table.Columns(i).Caption) & " text)"
                End If
            Next
            OleDBCmd.CommandText = Create_Title_SQL
            OleDBCmd.ExecuteNonQuery()
            Dim Insert_SQL As String
            For i As Integer = 0 To Table.Rows.Count - 1
                ' Each row becomes one INSERT with every value quoted as text. The row (1, O'Neil)
                ' becomes "INSERT INTO c:\tempemail.xls VALUES('1','O''Neil')".
                Insert_SQL = "INSERT INTO " & TestName & " VALUES('"
                ' RCount is the total number of cells, and DefRound counts cells across all rows,
                ' so the bar runs from 0 to 100 over the whole export. With 10 rows × 2 columns
                ' there are 20 cells, and after the 5th cell PER is 25. The check keeps the value
                ' from going past 100.
                Dim RCount As Integer = Table.Rows.Count * Table.Columns.Count
                For j As Integer = 0 To Table.Columns.Count - 1
                    If j <> Table.Columns.Count - 1 Then
                        Insert_SQL = Insert_SQL & ChangeChar(Table.Rows(i)(j)) & "','"
                    Else
                        Insert_SQL = Insert_SQL & ChangeChar(Table.Rows(i)(j)) & "')"
                    End If
                    DefRound += 1
                    Dim PER As Integer = CInt((DefRound / RCount) * 100)
                    If PER <= 100 Then
                        ProgressBar1.Value = PER
                    End If
                Next
                OleDBCmd.CommandText = Insert_SQL
                OleDBCmd.ExecuteNonQuery()
            Next
            ' The finished workbook at TestName is copied over the chosen file, and the temporary
            ' copy is deleted.
            System.IO.File.Copy(TestName, FileName, True)
            Kill(TestName)
            System.Windows.Forms.MessageBox.Show("数据已经成功导入EXCEL文件" & FileName, "数据导出", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' Any failure during the build is reported with its message, its target site and its
            ' source. The Finally block still closes the connection.
            MsgBox("错误信息：" & ex.Message & vbCrLf & vbCrLf & _
             "引发事件：" & ex.TargetSite.ToString, MsgBoxStyle.Information, _
             "错误来源：" & ex.Source)
        Finally
            OleDBCmd.Dispose()
            OleDbCon.Close()
            OleDbCon.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Makes a value fit inside a quoted SQL literal. DBNull becomes a single space. Other values
    ''' are converted to text, single quotes are doubled and "|" becomes "_", so "a'b|c" turns into
    ''' "a''b_c".
    ''' </summary>
    Public Function ChangeChar(ByVal Sqlchar As Object) As String
        If Convert.IsDBNull(Sqlchar) Then Return " "
        Dim TempStr As String
        TempStr = Replace(Sqlchar, "'", "''")
        TempStr = Replace(TempStr, "|", "_")
        Return TempStr
    End Function

End Class

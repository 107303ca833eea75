Imports System.IO
Imports Mono.Data.Sqlite
Imports NPOI.HSSF.UserModel

Public Class ExportTests
    ''' <summary>
    ''' The tests save their collections in this folder, and the export window lists what it finds
    ''' here, as the first test's list shows.
    ''' </summary>
    Private ReadOnly userFolder As String = Path.Combine(Application.StartupPath, "mdb", "user")
    Private ReadOnly outFolder As String = Path.Combine(Path.GetTempPath(), "SearchEmail.Tests")

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this empties both folders before every test.
    ''' Without it, the empty-list test would see collections left by the others.
    ''' </summary>
    Public Sub New()
        For Each folder In {userFolder, outFolder}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
            Directory.CreateDirectory(folder)
        Next
    End Sub

    ' A saved collection as the program keeps it: a file "<a>_<b>.dat" with table lq_email.
    Private Sub Collection(ByVal name As String, ByVal ParamArray titles As String())
        Using db As New SqliteConnection("Data Source=" & Path.Combine(userFolder, name))
            db.Open()
            ' Because id is INTEGER PRIMARY KEY, the inserted rows are numbered 1, 2, …, which is
            ' the first column the Excel test expects.
            Using create As New SqliteCommand("CREATE TABLE lq_email (id INTEGER PRIMARY KEY, title TEXT, url TEXT)", db)
                create.ExecuteNonQuery()
            End Using
            For Each title In titles
                Using insert As New SqliteCommand("INSERT INTO lq_email (title, url) VALUES (@title, @url)", db)
                    insert.Parameters.AddWithValue("@title", title)
                    ' Nothing is stored as NULL. The Excel test expects that cell to come out as a
                    ' single space.
                    insert.Parameters.AddWithValue("@url", Nothing)
                    insert.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Private Function ExportWindow() As Global.SearchEmail.SEdatout
        ' The My.Forms default instance lives on the Ui thread. Ui.Run closes every form after
        ' each job, so each test's first access here gets a newly created window.
        Dim window = Global.SearchEmail.My.MyProject.Forms.SEdatout
        window.Show()
        Return window
    End Function

    Private Function List(ByVal window As Form) As ListBox
        Return CType(window.Controls("ListBox1"), ListBox)
    End Function

    ' Draws one row of the list as Windows Forms does and tells whether it came out in the
    ' selection's green.
    Private Function DrawnGreen(ByVal list As ListBox, ByVal index As Integer, ByVal state As DrawItemState) As Boolean
        Using row As New Bitmap(list.Width, list.ItemHeight), g As Graphics = Graphics.FromImage(row)
            g.Clear(Color.White)
            ' OnDrawItem is protected, so it is called through reflection. That way the form's
            ' DrawItem handler paints into this bitmap instead of the screen.
            GetType(ListBox).GetMethod("OnDrawItem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {New DrawItemEventArgs(g, list.Font, New Rectangle(0, 0, row.Width, row.Height), index, state)})
            ' A pixel counts as green only when its green part exceeds red by more than 40. The
            ' white background (G equal to R) never counts, while (0,128,0) does.
            Return Enumerable.Range(0, row.Width).Any(Function(x) Enumerable.Range(0, row.Height).Any(Function(y) row.GetPixel(x, y).G > row.GetPixel(x, y).R + 40))
        End Using
    End Function

    <Fact>
    Public Sub ListsEachCollectionWithItsCountAndHighlightsOnlyTheSelectedRow()
        ' The file name "IT_Beijing.dat" is expected to show as "IT > Beijing [2]": the parts
        ' around the underscore are joined by " > ", followed by the number of rows.
        Collection("IT_Beijing.dat", "a@it.example", "b@it.example")
        Collection("Shop_Shanghai.dat", "c@shop.example", "d@shop.example", "e@shop.example")
        ' The Excel export's data source workbook, kept in the same folder.
        Dim workbook As New HSSFWorkbook()
        workbook.CreateSheet()
        Using output = File.Create(Path.Combine(userFolder, "tempuser.xls"))
            workbook.Write(output)
        End Using
        Ui.Run(Sub()
                   Dim window = ExportWindow()
                   ' Ordering makes the check independent of the order in which the files are
                   ' listed.
                   Assert.Equal({"IT > Beijing [2]", "Shop > Shanghai [3]"}, List(window).Items.Cast(Of String).OrderBy(Function(t) t))
                   Assert.Equal(0, List(window).SelectedIndex)
                   Assert.True(DrawnGreen(List(window), 0, DrawItemState.Selected Or DrawItemState.Focus))
                   ' The same list drawn without the Selected state must show no green, so the
                   ' highlight depends on selection alone.
                   Assert.False(DrawnGreen(List(window), 1, DrawItemState.NoAccelerator Or DrawItemState.NoFocusRect))
               End Sub)
    End Sub

    <Fact>
    Public Sub TextExportWritesTheTitlesOneALine()
        Collection("IT_Beijing.dat", "a@it.example", "b@it.example")
        Dim saved = Path.Combine(outFolder, "IT_Beijing.txt")
        ' The name is queued before the window opens. Ui's dialog answerer takes it when the save
        ' dialog appears; with the queue empty, the dialog would be cancelled.
        Ui.SaveAs.Enqueue(saved)
        Ui.Run(Sub()
                   Dim window = ExportWindow()
                   window.type_txt.PerformClick()
                   window.Out_ok.PerformClick()
               End Sub)
        ' The file is read only after Run returns, which waits until the job has finished and the
        ' windows are closed.
        Assert.Equal({"a@it.example", "b@it.example"}, File.ReadAllLines(saved))
    End Sub

    <Fact>
    Public Sub ExcelExportWritesAWorkbookOfTheCollection()
        ' The apostrophe in "O'Brien" makes the export's INSERT double the quote, and the stub's
        ' Excel driver undoes that.
        Collection("IT_Beijing.dat", "a@it.example", "O'Brien@it.example")
        Dim saved = Path.Combine(outFolder, "IT_Beijing.xls")
        Ui.SaveAs.Enqueue(saved)
        Ui.Run(Sub()
                   Dim window = ExportWindow()
                   window.type_xls.PerformClick()
                   window.Out_ok.PerformClick()
                   Assert.Equal({"数据已经成功导入EXCEL文件" & saved}, Ui.Messages)
               End Sub)
        Dim sheet = New HSSFWorkbook(File.OpenRead(saved)).GetSheetAt(0)
        Dim rows = Enumerable.Range(0, sheet.PhysicalNumberOfRows).Select(Function(r) String.Join("|", sheet.GetRow(r).Cells.Select(Function(c) c.StringCellValue)))
        ' The header row comes from the table's column names, followed by one row per record.
        Assert.Equal({"id|title|url", "1|a@it.example| ", "2|O'Brien@it.example| "}, rows)
        ' The export must leave no workbook behind in the collection folder.
        Assert.Empty(Directory.GetFiles(userFolder, "*.xls"))
    End Sub

    <Fact>
    Public Sub WithNoCollectionTheListIsEmptyAndExportSaysSo()
        Ui.Run(Sub()
                   Dim window = ExportWindow()
                   Assert.Equal(0, List(window).Items.Count)
                   window.Out_ok.PerformClick()
                   ' With no collection, the export stops with this one message and opens no save
                   ' dialog.
                   Assert.Equal({"数据源为空，您还没有采集并保存入库吧？"}, Ui.Messages)
               End Sub)
    End Sub
End Class

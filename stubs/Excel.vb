' Stand-in for Jet's Excel driver, part of the Jet stand-in (Jet.vb). It takes the two statements
' the export sends and writes a real .xls with NPOI after each: CREATE TABLE <workbook> (<column>
' text, ...) makes the workbook with one header row, INSERT INTO <workbook> VALUES('...', ...)
' appends a row ('' is a quote inside a value).
Imports System.IO
Imports System.Text.RegularExpressions
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Namespace Global.System.Data.OleDb
    Friend Module ExcelDriver
        Function Execute(ByVal sql As String) As Integer
            Dim create As Match = Regex.Match(sql, "^CREATE TABLE (.+?) \((.*)\)$", RegexOptions.Singleline)
            Dim insert As Match = Regex.Match(sql, "^INSERT INTO (.+?) VALUES\((.*)\)$", RegexOptions.Singleline)
            Dim workbook As String
            Dim book As IWorkbook
            Dim cells As String()
            If create.Success Then
                workbook = create.Groups(1).Value
                book = New HSSFWorkbook()
                book.CreateSheet()
                cells = create.Groups(2).Value.Split(","c).Select(Function(c) Regex.Replace(c, " text$", "", RegexOptions.IgnoreCase)).ToArray()
            ElseIf insert.Success Then
                workbook = insert.Groups(1).Value
                Using input As New FileStream(workbook, FileMode.Open)
                    book = New HSSFWorkbook(input)
                End Using
                cells = Regex.Matches(insert.Groups(2).Value, "'((?:[^']|'')*)'").Cast(Of Match).Select(Function(m) m.Groups(1).Value.Replace("''", "'")).ToArray()
            Else
                Throw New NotSupportedException(sql)
            End If
            Dim sheet As ISheet = book.GetSheetAt(0)
            Dim row As IRow = sheet.CreateRow(sheet.PhysicalNumberOfRows)
            For i As Integer = 0 To cells.Length - 1
                row.CreateCell(i).SetCellValue(cells(i))
            Next
            Using output As New FileStream(workbook, FileMode.Create)
                book.Write(output)
            End Using
            Return 1
        End Function
    End Module
End Namespace

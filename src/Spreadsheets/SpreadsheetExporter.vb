' Moves tabular data between DataGridView controls, DataTable objects and Excel workbooks built
' with NPOI. Export starts at ExportWithDialog, which asks for a path and hands the grid's
' DataTable to WriteXlsSheet. WriteXlsSheet builds one .xls workbook in memory, or passes tables
' over 60,000 data rows to WriteSplitSheets, and both hand the bytes to SaveBytesToFile. Import
' runs the other way: LoadGridSafely binds the DataTable that ReadTableFromFile builds from the
' first sheet of an HSSF or XSSF workbook file. Every method is Shared except ConvertGridToTable,
' and no state is kept between calls.
Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.XSSF.UserModel

Namespace Spreadsheets
Friend Class SpreadsheetExporter

    ''' <summary>
    ''' Returns True only when a workbook was written. The grid must be a DataGridView whose
    ''' DataSource is a DataTable or Nothing, because any other source makes the cast throw. A
    ''' missing or empty table shows a message and returns False before any dialog opens.
    ''' </summary>
    Public Shared Function ExportWithDialog(ByVal grid As Object, Optional ByVal 标题 As String = "导出数据") As Boolean
        Dim dt1 As New DataTable
        Dim dialog1 As New SaveFileDialog
        dt1 = CType(CType(grid, DataGridView).DataSource, DataTable)
        If dt1 Is Nothing Then
            Dim tip As New Messages.WelcomeDialog(eh.StringTable.pjp(6214), eh.StringTable.pjp(4044))
            tip.ShowDialog()
            Return False
        End If

        If dt1.Rows.Count > 0 Then
            Dim path1 As String = ""
            Dim saveFiledialog As SaveFileDialog
            saveFiledialog = dialog1
            saveFiledialog.RestoreDirectory = True
            saveFiledialog.AddExtension = True
            '指定默认文件的扩展名。
            saveFiledialog.DefaultExt = "csv"
            saveFiledialog.Filter = "Csv files (*.csv)|*.csv|Tsv files (*.tsv)|*.tsv|Excel files (*.xls)|*.xls|Xlsx files (*.xlsx)|*.xlsx"
            saveFiledialog.Title = "保存文件"
            saveFiledialog.FileName = 标题 '规定文件名

            If saveFiledialog.ShowDialog() = DialogResult.OK Then '打开保存文件路徑
                path1 = saveFiledialog.FileName
            End If
            saveFiledialog = Nothing

            ' A cancelled dialog leaves path1 empty, so Right returns "" and the method returns
            ' False. Right takes the last four characters, so "report.xls" yields ".xls", while a
            ' name ending in ".xlsx" yields "xlsx".
            Dim extension As String = Right(path1, 4)
            If extension = "" Then
                Return False
            End If

            ' Only an extension that matches ".xls" or the string-table entry reaches the writer.
            ' Every other choice falls through to Return False without creating a file.
            If extension = ".xls" Or extension = eh.StringTable.pjp(6318) Then
                Return WriteXlsSheet(CType(CType(grid, DataGridView).DataSource, DataTable), path1)
            End If
            Return False
        Else
            Dim tip As New Messages.WelcomeDialog(eh.StringTable.pjp(6214), eh.StringTable.pjp(4044))
            tip.ShowDialog()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes without a dialog, and savepath is passed through unchanged, so the caller chooses the
    ''' full file name.
    ''' </summary>
    Public Shared Function WriteGridToXls(ByVal grid As Object, ByVal savepath As Object) As Boolean
        Return WriteXlsSheet(CType(CType(grid, DataGridView).DataSource, DataTable), savepath)
    End Function

    Public Shared Function WriteXlsSheet(ByVal table As Object, ByVal savepath As Object) As Boolean
        ' The test holds for up to 60,000 data rows, which together with the header fill sheet
        ' rows 0 to 60,000. At 60,001 rows it becomes 60000 < 60000, which is false, so the table
        ' goes to WriteSplitSheets.
        If CType(table, DataTable).Rows.Count - 1 < 60000 Then
            Dim workbook As New HSSFWorkbook
            Dim sheet As HSSFSheet = CType(workbook.CreateSheet(eh.StringTable.pjp(6330)), HSSFSheet)
            Dim headerRow As HSSFRow = CType(sheet.CreateRow(0), HSSFRow)
            ' Row 0 holds the column names, and data row n goes to sheet row n + 1.
            For i As Integer = 0 To CType(table, DataTable).Columns.Count - 1
                headerRow.CreateCell(i).SetCellValue(CType(table, DataTable).Columns(i).ColumnName)
            Next

            For n As Integer = 0 To CType(table, DataTable).Rows.Count - 1
                Dim dataRow As HSSFRow = CType(sheet.CreateRow(n + 1), HSSFRow)
                For j As Integer = 0 To CType(table, DataTable).Columns.Count - 1
                    ' Every value is stored as text through ToString, so numbers and dates become
                    ' string cells and a DBNull value becomes an empty string.
                    dataRow.CreateCell(j).SetCellValue(CType(table, DataTable).Rows(n).Item(j).ToString())
                Next
            Next

            ' The workbook is serialized into memory first, and SaveBytesToFile then copies the
            ' whole buffer to disk.
            Dim ms As New MemoryStream
            workbook.Write(ms)
            SaveBytesToFile(ms, savepath)
            workbook = Nothing
            ms.Close()
            ms.Dispose()
            Return True
        Else
            Return WriteSplitSheets(table, savepath)
        End If
    End Function

    ''' <summary>
    ''' Writes a separate workbook file for each 60,000-row page, each with its own header row. It
    ''' returns True once all pages are written, while an exception from a write propagates to the
    ''' caller.
    ''' </summary>
    Public Shared Function WriteSplitSheets(ByVal table As Object, ByVal savepath As Object) As Boolean
        Dim totalRows As Long = 0
        Dim pageCount As Long = 0
        ' "\" is integer division, so this is the last page index. For example, 150,001 rows gives
        ' 150000 \ 60000 = 2, so pages 0, 1 and 2 are written, and 100,000 rows give pages 0 and 1.
        pageCount = CLng((CType(table, DataTable).Rows.Count - 1) \ 60000)
        totalRows = CType(table, DataTable).Rows.Count

        For pageIndex As Long = 0 To pageCount
            Dim workbook As New HSSFWorkbook
            Dim sheet As HSSFSheet = CType(workbook.CreateSheet(eh.StringTable.pjp(6330)), HSSFSheet)
            Dim headerRow As HSSFRow = CType(sheet.CreateRow(0), HSSFRow)
            For i As Integer = 0 To CType(table, DataTable).Columns.Count - 1
                headerRow.CreateCell(i).SetCellValue(CType(table, DataTable).Columns(i).ColumnName)
            Next

            ' rowIndex restarts at 0 for every page, so each file's data begins at sheet row 1
            ' whatever n is.
            Dim rowIndex As Long = 0
            ' For page 1 this range covers table rows 60,000 to 119,999.
            For n As Long = (pageIndex - 0) * 60000 To (pageIndex - 0) * 60000 + 60000 - 1
                ' The last page is usually partial. With 150,001 rows, page 2 writes n = 120,000
                ' to 150,000 and stops at n = 150,001, where n + 1 exceeds totalRows.
                If n + 1 > totalRows Then
                    Exit For
                End If
                Dim dataRow As HSSFRow = CType(sheet.CreateRow(CInt(rowIndex + 1)), HSSFRow)
                For j As Integer = 0 To CType(table, DataTable).Columns.Count - 1
                    dataRow.CreateCell(j).SetCellValue(CType(table, DataTable).Rows(CInt(n)).Item(j).ToString())
                Next
                rowIndex = rowIndex + 1
            Next

            Dim ms As New MemoryStream
            workbook.Write(ms)
            ' Each page's path is built from savepath, two string-table entries and the page
            ' index, so nothing is written to savepath itself.
            SaveBytesToFile(ms, CStr(savepath) & eh.StringTable.pjp(3446) & CStr(pageIndex) & eh.StringTable.pjp(6346))
            workbook = Nothing
            ms.Close()
            ms.Dispose()
        Next
        Return True
    End Function

    ''' <summary>
    ''' FileMode.Create overwrites any existing file. ToArray copies the full buffer whatever the
    ''' stream's position, so the caller need not rewind it. The argument must be a MemoryStream, or
    ''' the cast throws.
    ''' </summary>
    Public Shared Function SaveBytesToFile(ByVal stream As Object, ByVal savepath As Object) As Boolean
        Dim fs As New FileStream(CStr(savepath), FileMode.Create, FileAccess.Write)
        Dim data As Byte() = CType(stream, MemoryStream).ToArray()
        fs.Write(data, 0, data.Length)
        fs.Flush()
        fs.Close()
        fs.Dispose()
        data = Nothing
        Return True
    End Function

    ''' <summary>
    ''' If reading or binding throws, the whole read is repeated once, and an exception from the
    ''' retry propagates to the caller. The result is the success flag from whichever attempt
    ''' completed.
    ''' </summary>
    Public Shared Function LoadGridSafely(ByVal grid As Object, ByVal fileName As Object) As Boolean
        Dim loaded As Boolean
        Dim retryLoaded As Boolean
        Try
            CType(grid, DataGridView).DataSource = ReadTableFromFile(fileName, loaded)
            LoadGridSafely = loaded
        Catch ex As Exception
            CType(grid, DataGridView).DataSource = ReadTableFromFile(fileName, retryLoaded)
            LoadGridSafely = retryLoaded
        End Try
        grid = Nothing
    End Function

    ''' <summary>
    ''' Returns the first sheet as a DataTable of string columns and sets succeeded to True. On
    ''' failure it shows a message, leaves succeeded False and returns Nothing. The extension
    ''' comparison is exact, so letter case matters.
    ''' </summary>
    Public Shared Function ReadTableFromFile(ByVal fileName As Object, ByRef succeeded As Boolean) As DataTable
        succeeded = False
        Dim filePath As String = CStr(fileName)
        Dim extension As String = Path.GetExtension(CStr(fileName))
        Try
            Dim sourcePath As String = CStr(fileName)
            filePath = sourcePath
            If extension = eh.StringTable.pjp(6360) Then
                Try
                    Dim workbook As XSSFWorkbook
                    ' Using closes the file once NPOI has read the workbook, so the remaining
                    ' steps work on the in-memory copy.
                    Using fs As New FileStream(filePath, FileMode.Open, FileAccess.Read)
                        workbook = New XSSFWorkbook(fs)
                    End Using
                    Dim sheet As XSSFSheet = CType(workbook.GetSheetAt(0), XSSFSheet)
                    Dim rows As IEnumerator = sheet.GetRowEnumerator()
                    Dim dt As New DataTable
                    ' The cells of row 0 become column names, and LastCellNum is one past the last
                    ' cell index. A missing row 0, a missing header cell or a duplicate name makes
                    ' this throw, which lands in the catch.
                    For j As Integer = 0 To sheet.GetRow(0).LastCellNum - 1
                        dt.Columns.Add(sheet.GetRow(0).GetCell(j).StringCellValue)
                    Next
                    While rows.MoveNext()
                        Dim row As XSSFRow = CType(rows.Current, XSSFRow)
                        Dim dr As DataRow = dt.NewRow()
                        ' Cells are read by position, so a row with more cells than the header has
                        ' columns throws when dr(i) is assigned. Gaps inside a row are assigned
                        ' Nothing.
                        For i As Integer = 0 To row.LastCellNum - 1
                            Dim cell As XSSFCell = CType(row.GetCell(i), XSSFCell)
                            If cell Is Nothing Then
                                dr(i) = Nothing
                            Else
                                dr(i) = cell.ToString()
                            End If
                        Next
                        dt.Rows.Add(dr)
                    End While
                    ' The enumerator also yields the header row, so the first row added repeats
                    ' the column names and is removed here.
                    dt.Rows.RemoveAt(0)
                    succeeded = True
                    Return dt
                Catch ex As Exception
                    succeeded = False
                    Dim tip As New Messages.WelcomeDialog(eh.StringTable.pjp(6374) & ex.ToString(), eh.StringTable.pjp(4044))
                    tip.ShowDialog()
                End Try
            ElseIf extension = ".xls" Then
                ' Follows the same steps as the XSSF branch, using the HSSF types for .xls files.
                Try
                    Dim workbook As HSSFWorkbook
                    Using fs As New FileStream(filePath, FileMode.Open, FileAccess.Read)
                        workbook = New HSSFWorkbook(fs)
                    End Using
                    Dim sheet As HSSFSheet = CType(workbook.GetSheetAt(0), HSSFSheet)
                    Dim rows As IEnumerator = sheet.GetRowEnumerator()
                    Dim dt As New DataTable
                    For j As Integer = 0 To sheet.GetRow(0).LastCellNum - 1
                        dt.Columns.Add(sheet.GetRow(0).GetCell(j).StringCellValue)
                    Next
                    While rows.MoveNext()
                        Dim row As HSSFRow = CType(rows.Current, HSSFRow)
                        Dim dr As DataRow = dt.NewRow()
                        For i As Integer = 0 To row.LastCellNum - 1
                            Dim cell As HSSFCell = CType(row.GetCell(i), HSSFCell)
                            If cell Is Nothing Then
                                dr(i) = Nothing
                            Else
                                dr(i) = cell.ToString()
                            End If
                        Next
                        dt.Rows.Add(dr)
                    End While
                    dt.Rows.RemoveAt(0)
                    succeeded = True
                    Return dt
                Catch ex As Exception
                    succeeded = False
                    Dim tip As New Messages.WelcomeDialog(eh.StringTable.pjp(6374) & ex.ToString(), eh.StringTable.pjp(4044))
                    tip.ShowDialog()
                End Try
            Else
                ' Any other extension, including none, shows a message and ends at Return Nothing.
                succeeded = False
                Dim tip As New Messages.WelcomeDialog(eh.StringTable.pjp(6440), eh.StringTable.pjp(4044))
                tip.ShowDialog()
            End If
        Catch ex As Exception
            ' Reports anything thrown outside the per-format blocks with the same message as an
            ' unsupported extension.
            succeeded = False
            Dim tip As New Messages.WelcomeDialog(eh.StringTable.pjp(6440), eh.StringTable.pjp(4044))
            tip.ShowDialog()
        Finally
        End Try
        ' Reached on every failure path, since only the success paths return a table.
        Return Nothing
    End Function

    ''' <summary>
    ''' Copies the grid into a new DataTable of string columns named after each grid column's Name.
    ''' Duplicate names make Columns.Add throw.
    ''' </summary>
    Public Function ConvertGridToTable(ByVal grid As DataGridView) As DataTable
        Dim dt As New DataTable
        Dim dcc As DataColumn  '创建列
        Dim n As Integer
        Dim m As Integer

        For m = 0 To grid.Columns.Count - 1 '创建Datatable列头
            dcc = New DataColumn(grid.Columns(m).Name.ToString)
            dt.Columns.Add(dcc)
        Next

        Dim dr As DataRow

        For n = 0 To grid.Rows.Count - 1
            ' The grid's placeholder for a new row holds no data and is not copied.
            If grid.Rows(n).IsNewRow Then Continue For

            dr = dt.NewRow()

            For m = 0 To grid.Columns.Count - 1
                ' Convert.ToString turns a Nothing value into an empty string, so every copied
                ' cell becomes text.
                dr.Item(m) = Convert.ToString(grid.Rows(n).Cells(m).Value)
            Next

            dt.Rows.Add(dr)
        Next

        Return dt
    End Function
End Class
End Namespace

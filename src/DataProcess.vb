''' <summary>
''' Moves data between WinForms DataGridView grids and plain arrays, copies one grid into another,
''' exports a grid to an Excel workbook, and fills a grid from an OLE DB query. The readers take
''' their row count in one of three ways: by scanning down for the first blank cell, by scanning up
''' from the bottom for the last filled cell, or from a count the caller supplies. Results are
''' Double, Integer or Date arrays indexed (row, column). The writers add untitled columns and extra
''' rows as needed and then assign cells directly, so a grid is grown but never shrunk. The Excel
''' export reads its data through the parameterless DGVRead, and the functions keep no shared state.
''' </summary>
Module DataProcess

#Region "Processing DGV"
    ''' <summary>
    ''' Finds the filled top-left rectangle: its width is the count of non-empty cells in row 0
    ''' before the first blank, and its height is the count in column 0 before the first blank. A
    ''' Nothing value converts to a Nothing string, which equals "" in VB. Example: row 0 holds 3
    ''' values then a blank, and column 0 holds 4 values then a blank, so the result is a 4x3 array.
    ''' </summary>
    Function DGVRead(ByVal DGV As DataGridView) As Double(,)
        Dim rows As Integer = DGV.RowCount
        Dim columns As Integer = DGV.ColumnCount
        Dim ColEmpty As Integer = 0
        For x = 0 To columns - 1
            If CStr(DGV.Rows(0).Cells(x).Value) <> "" Then
                ColEmpty += 1
            Else
                Exit For
            End If
        Next
        Dim RowEmpty As Integer
        For z = 0 To rows - 1
            If CStr(DGV.Rows(z).Cells(0).Value) <> "" Then
                RowEmpty += 1
            Else
                Exit For
            End If
        Next

        Dim ArrOut As Double(,) = New Double(RowEmpty - 1, ColEmpty - 1) {}

        For y = 0 To ColEmpty - 1
            For x = 0 To RowEmpty - 1

                ' The Object-to-Double conversion is implicit, so any cell inside the rectangle
                ' that is not numeric throws.
                ArrOut(x, y) = DGV.Rows(x).Cells(y).Value
            Next
        Next

        Return ArrOut
    End Function

    ''' <summary>
    ''' Reads a fixed Nrows x Ncolumns block from the top-left corner with no checks for blanks, so
    ''' the block must lie within the grid.
    ''' </summary>
    Function DGVRead2(ByVal DGV As DataGridView, ByVal Nrows As Integer, ByVal Ncolumns As Integer) As Double(,)
        Dim ArrOut As Double(,) = New Double(Nrows - 1, Ncolumns - 1) {}
        For y = 0 To Ncolumns - 1
            For x = 0 To Nrows - 1
                ArrOut(x, y) = DGV.Rows(x).Cells(y).Value
            Next
        Next

        Return ArrOut
    End Function
    Function DGVRead(ByVal DGV As DataGridView, ByVal K As Integer) As Double()
        ' Функция читает n-ое количество строк из DGV в колонку-вектор 
        'пустые строки в расчет не берутся
        Dim rows As Integer = DGV.RowCount
        Dim Lm As Integer = rows ' количество заполненных строк в ДГВ
        Dim coef As Integer
        ' When users may add rows, the last row is the new-row placeholder, so the scan starts one
        ' row higher. Example: RowCount 10 with the placeholder gives a start index of 8.
        coef = If(DGV.AllowUserToAddRows = False, 1, 2)
        Dim y As Integer
        ' Scanning upward finds the last row with a value in column K, so blanks between filled
        ' rows are kept. If no row has a value, the loop ends with y = -1, Lm is 0 and the array
        ' is empty.
        For y = rows - coef To 0 Step -1
            If IsDBNull(DGV.Rows(y).Cells(K).Value) = False And IsNothing(DGV.Rows(y).Cells(K).Value) = False Then Exit For ' цикл выявляет количество которок содержащих значения
        Next
        Lm = y + 1


        Dim ArrOut As Double() = New Double(Lm - 1) {}
        For x = 0 To Lm - 1
            ' Interior DBNull cells become NaN; a Nothing cell converts to 0 instead.
            If IsDBNull(DGV.Rows(x).Cells(K).Value) = True Then
                ArrOut(x) = Double.NaN
            Else
                ArrOut(x) = DGV.Rows(x).Cells(K).Value
            End If

        Next
        Return ArrOut
    End Function
    ''' <summary>
    ''' Counts forward from row 0 and stops at the first DBNull or Nothing cell in column K, so
    ''' values below an interior blank are ignored.
    ''' </summary>
    Function DGVReadI(ByVal DGV As DataGridView, ByVal K As Integer) As Integer()
        ' Функция читает n-ое количество строк из DGV в колонку-вектор 
        'пустые строки в расчет не берутся
        Dim rows As Integer = DGV.RowCount
        Dim Lm As Integer
        For y = 0 To rows - 1
            If IsDBNull(DGV.Rows(y).Cells(K).Value) = False And IsNothing(DGV.Rows(y).Cells(K).Value) = False Then Lm += 1 Else Exit For

        Next

        ' The count stops at the first empty row, the new row included, so all Lm values are read.
        Dim ArrOut As Integer() = New Integer(Lm - 1) {}
        For x = 0 To Lm - 1
            ArrOut(x) = DGV.Rows(x).Cells(K).Value
        Next
        Return ArrOut

    End Function
    Function DGVRead(ByVal DGV As DataGridView, ByVal K As Integer, ByVal Nrows As Integer) As Double()
        ' Функция читает n-ое количество строк из DGV в колонку-вектор 
        '  пустые строки заносятся в массив как значение NaN, в расчет берется заданное количество строк
        Dim ArrOut As Double() = New Double(Nrows - 1) {}
        ' Exactly Nrows rows are read, with no check for blanks, so Nrows must not exceed
        ' RowCount.
        For x = 0 To Nrows - 1
            If IsDBNull(DGV.Rows(x).Cells(K).Value) = True Then
                ArrOut(x) = Double.NaN
            Else
                ArrOut(x) = DGV.Rows(x).Cells(K).Value
            End If
        Next
        Return ArrOut
    End Function
    ''' <summary>
    ''' Uses the same upward scan as the Double reader for column K, but has no blank handling, so
    ''' every cell down to the last filled one must convert to Date.
    ''' </summary>
    Function DGVReadD(ByVal DGV As DataGridView, ByVal K As Integer) As DateTime()

        Dim rows As Integer = DGV.RowCount
        Dim Lm1 As Integer = rows
        Dim coef As Integer = If(DGV.AllowUserToAddRows = False, 1, 2)
        Dim y As Integer
        For y = rows - coef To 0 Step -1
            If IsDBNull(DGV.Rows(y).Cells(K).Value) = False And IsNothing(DGV.Rows(y).Cells(K).Value) = False Then Exit For
        Next

        Lm1 = y + 1
        Dim ArrOut As Date() = New Date(Lm1 - 1) {}


        For x = 0 To Lm1 - 1
            ArrOut(x) = DGV.Rows(x).Cells(K).Value
        Next
        Return ArrOut
    End Function
    ''' <summary>
    ''' Counts rows down to the first DBNull in column Cstart; Nothing cells count as filled. The
    ''' array then holds one row fewer than the count. Example: a count of 6 copies rows 0 to 4 of
    ''' columns Cstart to Cstop.
    ''' </summary>
    Function DGVReadC(ByVal DGV As DataGridView, ByVal Cstart As Integer, ByVal Cstop As Integer) As Double(,)
        ' Функция читает cтолбцы начиная с Cstart по Cstop   
        Dim rows As Integer = DGV.RowCount
        Dim columns As Integer = Cstop - Cstart + 1 ' количество столбцов
        Dim Lm As Integer = 0 ' количество заполненных строк
        For y = 0 To rows - 1
            If IsDBNull(DGV.Rows(y).Cells(Cstart).Value) = False Then Lm += 1 Else Exit For

        Next

        Dim ArrOut As Double(,) = New Double(Lm - 2, columns - 1) {}
        For x = 0 To columns - 1
            For y = 0 To Lm - 2
                ArrOut(y, x) = DGV.Rows(y).Cells(Cstart + x).Value
            Next
        Next
        Return ArrOut
    End Function

    ''' <summary>
    ''' When ns is False, columns are added only until the grid is as wide as the array. When ns is
    ''' True, one new Double column is appended for each array column, and ValueType is set on
    ''' indices 0 to columns-1. The values always go into columns 0 to columns-1.
    ''' </summary>
    Sub DGVWrite(ByVal Arr1 As Double(,), ByVal DGV As DataGridView, ByVal ns As Boolean) ' запись массива в ДГВ
        ' переменная вставка ns определяет заполнять ли первый столбец или как начальный использовать вторую строку
        Dim rowsDGV As Integer = DGV.RowCount
        Dim columnsDGV As Integer = DGV.ColumnCount
        Dim rows As Integer = Arr1.GetLength(0)
        Dim columns As Integer = Arr1.GetLength(1)
        If Not ns Then
            If columns - columnsDGV > 0 Then
                For x = 1 To columns - columnsDGV
                    DGV.Columns.Add("", "")
                    DGV.Columns(columnsDGV + x - 1).ValueType = GetType(Double)
                Next
            End If
        Else
            For x = 0 To columns - 1
                DGV.Columns.Add("", "")
                DGV.Columns(x).ValueType = GetType(Double)
            Next
        End If

        ' Rows are only ever added; grid rows beyond the array's height keep their old values.
        If rows - rowsDGV > 0 Then
            DGV.Rows.Add(rows - rowsDGV)
        End If
        For x = 0 To columns - 1
            For y = 0 To rows - 1
                DGV.Rows(y).Cells(x).Value = Arr1(y, x)
            Next
        Next

    End Sub
    ''' <summary>
    ''' Works like the overload above but places array column 0 at grid column st. Example: st = 2
    ''' with 3 array columns fills grid columns 2 to 4. Columns are grown only to the array's width,
    ''' so st + columns must not exceed ColumnCount after growth.
    ''' </summary>
    Sub DGVWrite(ByVal Arr1 As Double(,), ByVal DGV As DataGridView, ByVal ns As Boolean, ByVal st As Integer) ' запись массива в ДГВ начиная с К столбца
        ' переменная вставка ns определяет заполнять ли первый столбец или как начальный использовать вторую строку
        ' переменная st определяет начальный столбец
        Dim rowsDGV As Integer = DGV.RowCount
        Dim columnsDGV As Integer = DGV.ColumnCount
        Dim rows As Integer = Arr1.GetLength(0)
        Dim columns As Integer = Arr1.GetLength(1)
        If Not ns Then
            If columns - columnsDGV > 0 Then
                For x = 1 To columns - columnsDGV
                    DGV.Columns.Add("", "")
                    DGV.Columns(columnsDGV + x - 1).ValueType = GetType(Double)
                Next
            End If
        Else
            For x = 0 To columns - 1
                DGV.Columns.Add("", "")
                DGV.Columns(x).ValueType = GetType(Double)
            Next
        End If

        If rows - rowsDGV > 0 Then
            DGV.Rows.Add(rows - rowsDGV)
        End If
        For x = st To columns - 1 + st
            For y = 0 To rows - 1
                DGV.Rows(y).Cells(x).Value = Arr1(y, x - st)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Writes the vector down column 0, adding that column if the grid has none, and types it as
    ''' Double.
    ''' </summary>
    Sub DGVWrite(ByVal Arr1 As Double(), ByVal DGV As DataGridView) ' запись массива в ДГВ
        Dim rowsDGV As Integer = DGV.RowCount
        Dim columnsDGV As Integer = DGV.ColumnCount
        Dim rows As Integer = Arr1.GetLength(0)

        If columnsDGV = 0 Then
            DGV.Columns.Add("", "")
        End If

        DGV.Columns(0).ValueType = GetType(Double)

        If rows - rowsDGV > 0 Then
            DGV.Rows.Add(rows - rowsDGV)
        End If

        For y = 0 To rows - 1
            DGV.Rows(y).Cells(0).Value = Arr1(y)
        Next

    End Sub
    Sub DGVWrite(ByVal Arr1 As Integer(), ByVal DGV As DataGridView) ' запись массива в ДГВ
        Dim rowsDGV As Integer = DGV.RowCount
        Dim columnsDGV As Integer = DGV.ColumnCount
        Dim rows As Integer = Arr1.GetLength(0)
        If columnsDGV = 0 Then
            DGV.Columns.Add("", "")
        End If
        DGV.Columns(0).ValueType = GetType(Integer)
        If rows - rowsDGV > 0 Then
            DGV.Rows.Add(rows - rowsDGV)
        End If

        For y = 0 To rows - 1
            DGV.Rows(y).Cells(0).Value = Arr1(y)
        Next

    End Sub
    ''' <summary>
    ''' Adds columns from the current count up to Ncol inclusive before writing the vector into
    ''' column Ncol. Example: 2 existing columns with Ncol = 4 adds indices 2, 3 and 4.
    ''' </summary>
    Sub DGVWrite(ByVal Arr1 As Double(), ByVal DGV As DataGridView, ByVal Ncol As Integer) ' запись массива в ДГВ
        Dim rowsDGV As Integer = DGV.RowCount
        Dim columnsDGV As Integer = DGV.ColumnCount
        Dim rows As Integer = Arr1.GetLength(0)

        If columnsDGV - 1 < Ncol Then
            For x = columnsDGV To Ncol

                DGV.Columns.Add("", "")
                DGV.Columns(x).ValueType = GetType(Double)
            Next
        End If

        If rows - rowsDGV > 0 Then
            DGV.Rows.Add(rows - rowsDGV)
        End If

        For y = 0 To rows - 1
            DGV.Rows(y).Cells(Ncol).Value = Arr1(y)
        Next

    End Sub

    ''' <summary>
    ''' Copies every cell of DGVin into the same position in DGVout, including a new-row placeholder
    ''' if DGVin has one. Any added columns take the ValueType of the matching source column.
    ''' </summary>
    Sub DGVWrite(ByVal DGVin As DataGridView, ByVal DGVout As DataGridView)
        Dim rowsin As Integer = DGVin.RowCount
        Dim columnsin As Integer = DGVin.ColumnCount
        Dim columnsout As Integer = DGVout.ColumnCount

        If columnsin - columnsout > 0 Then
            For x = 1 To columnsin - columnsout
                DGVout.Columns.Add("", "")
                DGVout.Columns(columnsout + x - 1).ValueType = DGVin.Columns(columnsout + x - 1).ValueType

            Next
        End If
        ' The row count is read after the columns are added, and the grid only grows to at least
        ' rowsin rows.
        Dim rowsout As Integer = DGVout.RowCount
        If rowsin - rowsout > 0 Then
            DGVout.Rows.Add(rowsin - rowsout)
        End If
        For x = 0 To columnsin - 1
            For y = 0 To rowsin - 1
                DGVout.Rows(y).Cells(x).Value = DGVin.Rows(y).Cells(x).Value

            Next
        Next

    End Sub
    ''' <summary>
    ''' Writes the Date vector down column 0, adding that column if the grid has none.
    ''' </summary>
    Sub DGVWriteD(ByVal Arr1 As DateTime(), ByVal DGV As DataGridView) ' запись массива в ДГВ
        Dim rowsDGV As Integer = DGV.RowCount
        Dim columnsDGV As Integer = DGV.ColumnCount
        Dim rows As Integer = Arr1.GetLength(0)
        If columnsDGV = 0 Then
            DGV.Columns.Add("", "")
        End If
        DGV.Columns(0).ValueType = GetType(Date)
        If rows - rowsDGV > 0 Then
            DGV.Rows.Add(rows - rowsDGV)
        End If

        For y = 0 To rows - 1
            DGV.Rows(y).Cells(0).Value = Arr1(y)
        Next

    End Sub
    ''' <summary>
    ''' Columns added here get no ValueType, unlike the Double writers.
    ''' </summary>
    Sub DGVWriteD(ByVal Arr1 As DateTime(,), ByVal DGV As DataGridView) ' запись массива в ДГВ
        Dim rowsDGV As Integer = DGV.RowCount
        Dim columnsDGV As Integer = DGV.ColumnCount
        Dim rows As Integer = Arr1.GetLength(0)
        Dim columns As Integer = Arr1.GetLength(1)
        If columns - columnsDGV > 0 Then
            For x = 1 To columns - columnsDGV
                DGV.Columns.Add("", "")

            Next
        End If

        If rows - rowsDGV > 0 Then
            DGV.Rows.Add(rows - rowsDGV)
        End If
        For x = 0 To columns - 1
            For y = 0 To rows - 1
                DGV.Rows(y).Cells(x).Value = Arr1(y, x)
            Next
        Next

    End Sub
    Sub DGVWriteD(ByVal Arr1 As DateTime(), ByVal DGV As DataGridView, ByVal Ncol As Integer) ' запись массива в ДГВ
        Dim rowsDGV As Integer = DGV.RowCount
        Dim columnsDGV As Integer = DGV.ColumnCount
        Dim rows As Integer = Arr1.GetLength(0)


        ' When Ncol is below the current ColumnCount, this loop runs zero times.
        For x = columnsDGV To Ncol

            DGV.Columns.Add("", "")

        Next


        If rows - rowsDGV > 0 Then
            DGV.Rows.Add(rows - rowsDGV)
        End If

        For y = 0 To rows - 1
            DGV.Rows(y).Cells(Ncol).Value = Arr1(y)
        Next

    End Sub
    Sub ClearColumns(ByVal DGV As DataGridView)
        ' Removes columns from the end backward so that the remaining indices do not shift while
        ' the loop runs.
        For i = DGV.ColumnCount - 1 To 0 Step -1
            DGV.Columns.RemoveAt(i)
        Next
    End Sub
#End Region


    ''' <summary>
    ''' Automates Excel through late-bound COM, so Excel must be installed. Column headers go into
    ''' row 1 and the data from A2 downward, each written as a whole array through Range.Resize.
    ''' </summary>
    Sub SaveDGVtoXLS(ByVal DGV As DataGridView)
        Dim FindXLS As New SaveFileDialog

        FindXLS.InitialDirectory = "c:\"

        FindXLS.Filter = "MS Excel | *.xls"
        FindXLS.FilterIndex = 1

        If FindXLS.ShowDialog() = DialogResult.OK Then
            Dim excel = CreateObject("Excel.Application")
            Dim ws = excel.Workbooks.Add
            ' Only the filled rectangle found by DGVRead is exported, while the header row covers
            ' every grid column.
            Dim ExportArr As Double(,) = DGVRead(DGV)


            Dim ColNames(DGV.ColumnCount - 1) As String
            For i = 0 To DGV.ColumnCount - 1
                ColNames(i) = DGV.Columns(i).HeaderText
            Next
            Dim sheet = ws.Worksheets(1)
            sheet.Range("A1").Resize(1, DGV.ColumnCount).Value = ColNames
            sheet.Range("A2").Resize(ExportArr.GetLength(0), ExportArr.GetLength(1)).Value = ExportArr


            ws.SaveAs(FindXLS.FileName)

            ' Очищаем память 
            System.Runtime.InteropServices.Marshal.ReleaseComObject(sheet)
            sheet = Nothing
            ' The workbook was already saved by SaveAs, so it is closed without saving again.
            ws.Close(SaveChanges:=False)
            ' The COM objects are released from the inside out, first the sheet, then the
            ' workbook, then the application after Quit, so that the Excel process can exit.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(ws)
            ws = Nothing
            excel.Quit()
            System.Runtime.InteropServices.Marshal.ReleaseComObject(excel)
            excel = Nothing
            ' The collection finalizes any runtime-callable wrappers still held by implicit
            ' intermediate objects such as Workbooks and Range.
            GC.Collect() ' вызываем сборщик мусора
        End If

    End Sub

    ''' <summary>
    ''' Runs ConSQL against ConString through an OLE DB adapter and binds the grid to the filled
    ''' table named "DataTable". It returns True on success; on any exception it shows the message
    ''' in an error box and returns False.
    ''' </summary>
    Function GetConection(ByVal Grid As DataGridView, ByVal ConSQL As String, ByVal ConString As String) As Boolean
        Try
            Dim DATA_SET As New DataSet
            Dim DATA_ADAPT As New OleDb.OleDbDataAdapter(ConSQL, ConString)
            DATA_ADAPT.Fill(DATA_SET, "DataTable")
            Grid.DataSource = DATA_SET
            Grid.DataMember = "DataTable"
            GetConection = True
            DATA_SET.Dispose()
            DATA_ADAPT.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Module

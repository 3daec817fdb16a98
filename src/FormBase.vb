' Computes a profile of apparent resistivity for one of three electrode layouts from two
' resistivities and a boundary position, then shows the result in a table and a plot. btCalc_Click
' reads the text boxes and fills the fields pk (picket positions) and rk (rounded values from
' ApparentResistivityFormulas), then writes both to DataGridView1. graph1 is attached as the Paint
' handler of PicBox1 and redraws from pk, rk and Xgr at every paint. The arrays persist between
' events, so saving results and plotting need a calculation to have run first, and btClean_Click
' resets them to Nothing. Model parameters can be saved to and restored from a nine-line text file
' whose line order both menu handlers share.
Imports System.IO

Public Class FormBase
    ''' <summary>
    ''' pk and rk are parallel arrays, one entry per picket at the same index; btCalc_Click fills
    ''' them, graph1 and btSaveRes_Click read them, and btClean_Click sets them to Nothing.
    ''' </summary>
    Dim pk() As Double
    Dim rk() As Double
    ''' <summary>
    ''' Boundary coordinate taken at the last calculation; graph1 draws its vertical line from this
    ''' field, so editing BoundaryXBox without recalculating does not move the line.
    ''' </summary>
    Dim Xgr As Double

    Public Sub New()
        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все код инициализации после вызова InitializeComponent().
        Me.StartPosition = FormStartPosition.CenterScreen

        ' Both model texts are read at construction from the settings folder beside the
        ' executable, before the form is shown.
        Model1Text.LoadFile(Application.StartupPath + "\settings\r1")
        Model2Text.LoadFile(Application.StartupPath + "\settings\r2")

        Me.MaximizeBox = False
        ' Setting the minimum and maximum size to the designed size keeps the window from being
        ' resized.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
        ' Pressing Enter anywhere on the form runs btCalc_Click.
        Me.AcceptButton = btCalc
        Me.MaximizeBox = False

        ' The menu item's own handler has an empty body, so this routes its click to
        ' btSaveRes_Click and the menu saves exactly as the button does.
        AddHandler mnFileSaveRes.Click, AddressOf btSaveRes_Click

    End Sub

    'Событие осуществяющее подготовку формы к работе
    '----------------------------------------------------------------------
    Private Sub FormBase_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Default profile: 52 pickets every 10 m from 0 give positions 0 to 510, and the boundary
        ' at 260 falls on index 26. mnCalcDef_Click sets the same values, so change both together.
        RadioButton1.Checked = True
        StartXBox.Text = "0"
        tbStep.Text = "10"
        PicketCountBox.Text = "52"
        ResistanceR2Box.Text = "100"
        ResistanceR1Box.Text = "40"
        BoundaryXBox.Text = "260"
        SpacingMNBox.Text = "20"
        SpacingABBox.Text = "100"
        tbCMD.Text = "Выберете тип установки, введите параметы профиля, установки и модели и нажмите кнопку Счёт."
    End Sub 'Событие осуществяющее подготовку формы к работе
    '----------------------------------------------------------------------


    'Событие осуществяющее выбор установки
    '----------------------------------------------------------------------
    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged
        ' Label4 and Label5 retitle SpacingABBox and SpacingMNBox for the chosen layout; the third
        ' layout takes no MN, so its box is disabled and its calculation branch never reads it.
        If RadioButton1.Checked = True Then
            Label4.Text = "AB, м"
            Label5.Text = "MN, м"
            SpacingMNBox.Enabled = True
        ElseIf RadioButton2.Checked = True Then
            Label4.Text = "AM, м"
            Label5.Text = "MN, м"
            SpacingMNBox.Enabled = True
        ElseIf RadioButton3.Checked = True Then
            Label4.Text = "AM, м"
            SpacingMNBox.Enabled = False
        End If
    End Sub 'Событие осуществяющее выбор установки
    '----------------------------------------------------------------------

    'Событие осуществяющее расчет на основе ввденных данных
    '----------------------------------------------------------------------
    Private Sub btCalc_Click(sender As Object, e As EventArgs) Handles btCalc.Click, mnCalcCalc.Click
        Try
            'Объявление переменных расчета
            Dim i, N, M As Integer

            If RadioButton1.Checked = True Then 'Обработка данных для Шлюмберже
                Dim AB, MN, Xo, Dx, R1, R2 As Double

                ' Each Text-to-Double assignment uses implicit Visual Basic conversion under the
                ' current culture; an empty or non-numeric box throws into the Catch below before
                ' the ReDim, so the previous pk and rk stay as they were.
                Xo = StartXBox.Text
                Dx = tbStep.Text
                AB = SpacingABBox.Text
                MN = SpacingMNBox.Text

                R1 = ResistanceR1Box.Text
                R2 = ResistanceR2Box.Text
                Xgr = BoundaryXBox.Text

                N = PicketCountBox.Text

                ' The spacing check applies only to the first layout. Example: step 10 and MN 25
                ' give 25 > 20, so the box is rewritten to 20 and the handler returns without
                ' computing; the user must press Счёт again.
                If MN > 2 * Dx Then
                    MessageBox.Show("Разнос MN не может быть больше удвоенного шага", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    SpacingMNBox.Text = 2 * Dx
                    Exit Sub
                End If

                ' ReDim without Preserve replaces both arrays with N fresh elements, discarding
                ' earlier results.
                ReDim rk(N - 1)
                ReDim pk(N - 1)

                pk(0) = Xo
                For i = 0 To N - 1
                    ' Positions step evenly from the start; with the defaults, index 3 gives 0 +
                    ' 10 * 3 = 30.
                    pk(i) = Xo + Dx * i

                    ' Values are rounded to three decimals before storing, so the table, the saved
                    ' file and the plot all use the rounded numbers.
                    rk(i) = Math.Round(ApparentResistivityFormulas.SepFour(AB, MN, pk(i), R1, R2, Xgr), 3)
                Next

            ElseIf RadioButton2.Checked = True Then 'Обработка данных для 3-хэлектродной
                Dim AM, MN, Xo, Dx, R1, R2 As Double

                Xo = StartXBox.Text
                Dx = tbStep.Text
                AM = SpacingABBox.Text
                MN = SpacingMNBox.Text

                R1 = ResistanceR1Box.Text
                R2 = ResistanceR2Box.Text
                Xgr = BoundaryXBox.Text

                ' This branch and the next use M for the picket count in the same way as N above.
                M = PicketCountBox.Text

                ReDim rk(M - 1)
                ReDim pk(M - 1)

                pk(0) = Xo
                For i = 0 To M - 1
                    pk(i) = Xo + Dx * i

                    ' Same array layout as the first branch, with AM passed in place of AB.
                    rk(i) = Math.Round(ApparentResistivityFormulas.SepThree(AM, MN, pk(i), R1, R2, Xgr), 3)
                Next

            ElseIf RadioButton3.Checked = True Then 'Обработка данных для потенциал установки
                Dim AM, Xo, Dx, R1, R2 As Double

                Xo = StartXBox.Text
                Dx = tbStep.Text
                AM = SpacingABBox.Text

                R1 = ResistanceR1Box.Text
                R2 = ResistanceR2Box.Text
                Xgr = BoundaryXBox.Text

                M = PicketCountBox.Text

                ReDim rk(M - 1)
                ReDim pk(M - 1)

                pk(0) = Xo
                For i = 0 To M - 1
                    pk(i) = Xo + Dx * i

                    ' The two-electrode formula takes no MN spacing.
                    rk(i) = Math.Round(ApparentResistivityFormulas.SepTwo(AM, pk(i), R1, R2, Xgr), 3)
                Next

            End If

            ' The grid is emptied first so that DGVWrite fills column 0 with positions and column
            ' 1 with values for this run only.
            DataGridView1.Rows.Clear()
            DataProcess.DGVWrite(pk, DataGridView1, 0)
            DataProcess.DGVWrite(rk, DataGridView1, 1)
            'Рисуем график
            RemoveHandler PicBox1.Paint, AddressOf graph1
            ' Removing before adding keeps exactly one subscription, so repeated calculations do
            ' not draw the graph several times per paint; Refresh then forces an immediate repaint
            ' with the new arrays.
            AddHandler PicBox1.Paint, AddressOf graph1
            PicBox1.Refresh()

            tbCMD.Text = "Расчет проведен успешно!"

        Catch
            ' Any failure in reading the boxes, in the formulas or in writing the grid ends here;
            ' if it happened inside the loop, pk and rk are already resized and only partly
            ' filled.
            MessageBox.Show("Неизвестная ошибка при расчетах", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub 'Событие осуществяющее расчет на основе ввденных данных
    '----------------------------------------------------------------------

    'Событие осуществяющее очистку строк ввода
    '----------------------------------------------------------------------
    Private Sub btClean_Click(sender As Object, e As EventArgs) Handles btClean.Click
        ' Unsubscribing before Refresh makes the box repaint without the graph.
        RemoveHandler PicBox1.Paint, AddressOf graph1
        PicBox1.Refresh()

        ' With the arrays set to Nothing, saving results before the next calculation throws inside
        ' btSaveRes_Click and shows its error message.
        pk = Nothing
        rk = Nothing
        DataGridView1.Rows.Clear()
        StartXBox.Text = ""
        tbStep.Text = ""
        PicketCountBox.Text = ""
        ResistanceR2Box.Text = ""
        ResistanceR1Box.Text = ""
        BoundaryXBox.Text = ""
        SpacingMNBox.Text = ""
        SpacingABBox.Text = ""

        tbCMD.Text = "Выберете тип установки, введите параметы профиля, установки и модели и нажмите кнопку Счёт."

        ' Checking the first layout fires RadioButton_CheckedChanged, which restores the labels
        ' and re-enables SpacingMNBox.
        RadioButton1.Checked = True
        GC.Collect()
    End Sub'Событие осуществяющее очистку строк ввода
    '----------------------------------------------------------------------

    'Событие сохрающие результаты расчета
    '----------------------------------------------------------------------
    Private Sub btSaveRes_Click(sender As Object, e As EventArgs) Handles btSaveRes.Click
        Dim k As Integer
        Dim path, TextOut As String

        Try
            Dim SaveFileDialog1 As New SaveFileDialog()

            SaveFileDialog1.Filter = "Text (*.txt)|*.txt|Все файлы|*.*"
            SaveFileDialog1.FilterIndex = 0

            path = Application.StartupPath
            SaveFileDialog1.InitialDirectory = path

            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim FilePathSave As String = SaveFileDialog1.FileName
                ' Output is a header line followed by one line per picket, position then value,
                ' separated by a space.
                TextOut = "ПК,м Rk,Ом*м" & vbNewLine

                ' The loop runs over rk's length and indexes pk with the same k, relying on
                ' btCalc_Click sizing both equally; if rk is Nothing the exception is reported by
                ' the Catch below.
                For k = 0 To rk.Length - 1
                    TextOut = TextOut & pk(k) & " " & Math.Round(rk(k), 3) & vbNewLine
                Next
                ' WriteAllText replaces any existing file at the chosen path.
                System.IO.File.WriteAllText(FilePathSave, TextOut)
            End If
            SaveFileDialog1.Dispose()

        Catch ex As Exception
            MessageBox.Show("Неизвестная ошибка при сохранении", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub 'Событие сохрающие результаты расчета
    '----------------------------------------------------------------------


    'Подпрограмма для рисования графика
    '----------------------------------------------------------------------
    Sub graph1(sender As Object, e As System.Windows.Forms.PaintEventArgs)
        ' Every exception while drawing, for example when pk or rk is Nothing, is swallowed by the
        ' empty Catch below, so painting just stops without a message.
        Try
            'Объявление переменных рисования
            Dim dxGrx, dyGrx As Double 'для размера по оси Х и У(pk,rk)
            Dim shXx, shYy As Double 'для смещения по оси Х и У
            Dim k As Integer 'временная переменная

            'Основные переменные рисования
            Dim gr As Graphics
            gr = e.Graphics
            gr.Clear(SystemColors.Info)
            gr.PageUnit = GraphicsUnit.Pixel 'единицы измерения на форме
            gr.SmoothingMode = Drawing2D.SmoothingMode.HighQuality 'Сглаживание
            gr.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality

            Dim picH As Integer = PicBox1.Height
            Dim picW As Integer = PicBox1.Width
            Dim Xgraf, Ygraf, Xsize, Ysize As Double
            ' The plot area is 90% of the box width and 70% of its height, inside axes running
            ' from 5% to 95% horizontally at 75% height and from 75% up to 5% vertically.
            Xgraf = 0.9 * picW
            Ygraf = 0.7 * picH

            Xsize = StatCalc.MaxArr(pk) - StatCalc.MinArr(pk)
            Ysize = StatCalc.MaxArr(rk) - StatCalc.MinArr(rk)

            'Вычисление коэффициентов преобразования
            dxGrx = Xgraf / Xsize
            ' Scale factors in pixels per unit; example: a 500-pixel width and positions 0 to 510
            ' give Xgraf = 450 and dxGrx ≈ 0.882.
            dyGrx = Ygraf / Ysize

            gr.DrawLine(New Pen(Color.Black, 1), CSng(picW * 0.05), CSng(picH * 0.75), CSng(picW * 0.95), CSng(picH * 0.75))
            gr.DrawLine(New Pen(Color.Black, 1), CSng(picW * 0.05), CSng(picH * 0.75), CSng(picW * 0.05), CSng(picH * 0.05))

            ' These shifts make screen x = (pk − min pk) * dxGrx + 5% of width and screen y = 75%
            ' of height − (rk − min rk) * dyGrx, so the lowest value sits on the horizontal axis
            ' and the highest at 5% height. Continuing the example, position 260 lands at 260 *
            ' 0.882 + 25 ≈ 254 pixels.
            shXx = StatCalc.MinArr(pk) * dxGrx - picW * 0.05
            shYy = -StatCalc.MinArr(rk) * dyGrx - picH * 0.75

            'Рисование линий графика
            Using penLine As New Pen(Color.Red, 2), penTick As New Pen(Color.DarkBlue, 1)
                For k = 0 To rk.GetLength(0) - 1
                    ' A segment is drawn only toward the next picket, so the last point has no
                    ' outgoing line.
                    If k < rk.GetLength(0) - 1 Then gr.DrawLine(penLine, CSng(pk(k) * dxGrx - shXx), CSng(-rk(k) * dyGrx - shYy), CSng(pk(k + 1) * dxGrx - shXx), CSng(-rk(k + 1) * dyGrx - shYy))

                    ' Subtracting 3 centres the 6-pixel dot on the data point.
                    gr.FillEllipse(Brushes.DarkSlateBlue, CSng(pk(k) * dxGrx - shXx) - 3, CSng(-rk(k) * dyGrx - shYy) - 3, 6, 6)

                    ' A tick extends 3 pixels above and below the horizontal axis at each picket
                    ' position.
                    gr.DrawLine(penTick, CSng(pk(k) * dxGrx - shXx), CSng(picH * 0.75) + 3, CSng(pk(k) * dxGrx - shXx), CSng(picH * 0.75) - 3)
                Next
            End Using

            ' The boundary is drawn below the plot, from 95% height up to the axis, using the same
            ' x mapping as the pickets.
            gr.DrawLine(New Pen(Color.Black, 1), CSng(Xgr * dxGrx - shXx), CSng(picH * 0.95), CSng(Xgr * dxGrx - shXx), CSng(picH * 0.75))
            Exit Sub
        Catch
        End Try
    End Sub 'Подпрограмма для рисования графика
    '----------------------------------------------------------------------


    'menu
    '----------------------------------------------------------------------

    'Вызов формы "О программе"
    Private Sub mnHalpAbout_Click(sender As Object, e As EventArgs) Handles mnHalpAbout.Click
        Dim FormAbout = New frmAbout()
        ' ShowDialog keeps the main form blocked until the About window closes.
        FormAbout.ShowDialog()
    End Sub
    '----------------------------------------------------------------------

    'Выход
    Private Sub mnFileExit_Click(sender As Object, e As EventArgs) Handles mnFileExit.Click
        Application.Exit()
    End Sub
    '----------------------------------------------------------------------

    'Перезапуск
    Private Sub mnFileRestart_Click(sender As Object, e As EventArgs) Handles mnFileRestart.Click
        Application.Restart()
    End Sub
    '----------------------------------------------------------------------

    'Сохранение результатов в файл
    Private Sub mnFileSaveRes_Click(sender As Object, e As EventArgs) Handles mnFileSaveRes.Click
    End Sub
    '----------------------------------------------------------------------

    'Сохранения всех устаноки расчета
    Private Sub mnFileSaveMod_Click(sender As Object, e As EventArgs) Handles mnFileSaveMod.Click
        Try
            Dim layoutCode As String
            Dim path As String

            path = Application.StartupPath
            Dim SaveFileDialog1 As New SaveFileDialog()
            SaveFileDialog1.Filter = "Filter (*.mod)|*.mod|Text (*.txt)|*.txt|Все файлы|*.*"
            SaveFileDialog1.FilterIndex = 0
            SaveFileDialog1.InitialDirectory = path

            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim FilePathSave As String = SaveFileDialog1.FileName
                layoutCode = ""
                ' The letter records the layout, S for the first, T for the second and U for the
                ' third, and stays empty if none is checked.
                If RadioButton1.Checked = True Then layoutCode = "S"
                If RadioButton2.Checked = True Then layoutCode = "T"
                If RadioButton3.Checked = True Then layoutCode = "U"

                ' Nine lines in a fixed order; mnFileOpemMod_Click reads them back in the same
                ' order, so both must change together. MN is written even for the third layout.
                System.IO.File.WriteAllText(FilePathSave, StartXBox.Text & vbNewLine & tbStep.Text & vbNewLine & PicketCountBox.Text & vbNewLine & ResistanceR1Box.Text & vbNewLine & ResistanceR2Box.Text & vbNewLine & BoundaryXBox.Text & vbNewLine & SpacingABBox.Text & vbNewLine & SpacingMNBox.Text & vbNewLine & layoutCode)
            End If

        Catch
            MessageBox.Show("Неизвестная ошибка при сохранении", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '----------------------------------------------------------------------


    Private Sub mnFileOpemMod_Click(sender As Object, e As EventArgs) Handles mnFileOpemMod.Click
        Try
            Dim path As String

            path = Application.StartupPath
            Dim OpenFileDialog1 As New OpenFileDialog
            OpenFileDialog1.Filter = "Filter (*.mod)|*.mod|Text (*.txt)|*.txt|Все файлы|*.*"
            OpenFileDialog1.FilterIndex = 0
            OpenFileDialog1.InitialDirectory = path
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim FilePath As String = OpenFileDialog1.FileName

                'Чтение данных с файла
                Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(FilePath)
                    ' Only the first space-separated field of each line is used, so a value
                    ' containing a space is cut at it.
                    MyReader.TextFieldType = FileIO.FieldType.Delimited
                    ' TextFieldParser skips blank lines, so a field saved empty shifts every later
                    ' value up one line. The last ReadFields then returns Nothing and indexing it
                    ' throws into the Catch, which reports the error; the boxes already filled stay.
                    MyReader.SetDelimiters(" ") 'Задания разделителя
                    Dim layoutCode As String
                    ' Boxes are filled in the order mnFileSaveMod_Click wrote them.
                    StartXBox.Text = MyReader.ReadFields()(0)
                    tbStep.Text = MyReader.ReadFields()(0)
                    PicketCountBox.Text = MyReader.ReadFields()(0)
                    ResistanceR1Box.Text = MyReader.ReadFields()(0)
                    ResistanceR2Box.Text = MyReader.ReadFields()(0)
                    BoundaryXBox.Text = MyReader.ReadFields()(0)
                    SpacingABBox.Text = MyReader.ReadFields()(0)
                    SpacingMNBox.Text = MyReader.ReadFields()(0)
                    layoutCode = MyReader.ReadFields()(0)

                    ' An unrecognised or empty code leaves the current layout selected.
                    If layoutCode = "S" Then
                        RadioButton1.Checked = True
                    ElseIf layoutCode = "T" Then
                        RadioButton2.Checked = True
                    ElseIf layoutCode = "U" Then
                        RadioButton3.Checked = True
                    End If
                End Using
            End If

        Catch
            MessageBox.Show("Неизвестная ошибка при открытии", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnCalcDef_Click(sender As Object, e As EventArgs) Handles mnCalcDef.Click
        ' Same defaults as FormBase_Load, and this also resets the layout to the first one.
        StartXBox.Text = "0"
        tbStep.Text = "10"
        PicketCountBox.Text = "52"
        ResistanceR2Box.Text = "100"
        ResistanceR1Box.Text = "40"
        BoundaryXBox.Text = "260"
        SpacingMNBox.Text = "20"
        SpacingABBox.Text = "100"
        tbCMD.Text = "Выберете тип установки, введите параметы профиля, установки и модели и нажмите кнопку Счёт."
        RadioButton1.Checked = True
    End Sub

    'Вызов Руководство пользователя
    Private Sub mnHalpManual_Click(sender As Object, e As EventArgs) Handles mnHalpManual.Click
        Try
            ' Opens the PDF from the executable's folder with the system's associated program; a
            ' missing file or missing viewer lands in the Catch.
            System.Diagnostics.Process.Start(Application.StartupPath + "\ElectroProfV_1.0_Manual.pdf")
        Catch
            MessageBox.Show("Ошибка! Возможно отсутсвует файл!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    'Вызов Руководство пользователя
    '----------------------------------------------------------------------

End Class

''' <summary>
''' The jobs of the main window, each through FormBase as the program opens it: boxes are filled,
''' buttons and menu items are clicked, and the table, chart, messages and files are read.
''' </summary>
Module FormBaseTests
    ''' <summary>
    ''' Each test gets a fresh window, and the caller disposes it through Using. DoEvents processes
    ''' pending window messages after Show, so the boxes, grid and picture box are ready before the
    ''' test reads or clicks anything.
    ''' </summary>
    Private Function Opened() As FormBase
        Dim f As New FormBase()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Counts the red pixels of the chart as the screen shows it.
    ''' </summary>
    Private Function RedPixels(f As FormBase) As Integer
        Dim n As Integer
        Application.DoEvents()
        ' The bitmap is copied from the screen area of PicBox1 rather than taken from its Image,
        ' so it counts what is actually painted there; the window must be shown and not covered.
        ' The DoEvents just before lets pending repaints finish first.
        Using b As New Bitmap(f.PicBox1.Width, f.PicBox1.Height), g = Graphics.FromImage(b)
            g.CopyFromScreen(f.PicBox1.PointToScreen(Point.Empty), Point.Empty, b.Size)
            For x = 0 To b.Width - 1
                For y = 0 To b.Height - 1
                    Dim c = b.GetPixel(x, y)
                    ' A pixel counts only if R is above 200 and both G and B are below 80. For
                    ' example, (255, 0, 0) counts, while (200, 0, 0) does not because the test is
                    ' strict.
                    If c.R > 200 And c.G < 80 And c.B < 80 Then n += 1
                Next
            Next
        End Using
        Return n
    End Function

    Private Function Cell(f As FormBase, row As Integer, col As Integer) As Double
        ' Value is an Object and is converted implicitly to Double. A failed conversion, such as
        ' from an empty cell, throws and fails the test.
        Return f.DataGridView1.Rows(row).Cells(col).Value
    End Function

    ''' <summary>
    ''' Used both at start and after the defaults menu item. It compares the box texts as strings,
    ''' so "10.0" would not match "10".
    ''' </summary>
    Private Sub CheckDefaults(f As FormBase)
        Check.Equal("0", f.StartXBox.Text, "start")
        Check.Equal("10", f.tbStep.Text, "step")
        Check.Equal("52", f.PicketCountBox.Text, "stations")
        Check.Equal("40", f.ResistanceR1Box.Text, "R1")
        Check.Equal("100", f.ResistanceR2Box.Text, "R2")
        Check.Equal("260", f.BoundaryXBox.Text, "boundary")
        Check.Equal("100", f.SpacingABBox.Text, "AB")
        Check.Equal("20", f.SpacingMNBox.Text, "MN")
        Check.IsTrue(f.RadioButton1.Checked, "Schlumberger is checked")
    End Sub

    Public Sub StartOpensWithDefaultsAndCaptions()
        Using f = Opened()
            CheckDefaults(f)
            Check.Equal("ρ1, Ом*м", f.Model1Text.Text.Trim(), "R1 caption")
            Check.Equal("ρ2, Ом*м", f.Model2Text.Text.Trim(), "R2 caption")
        End Using
    End Sub

    Public Sub LayoutChoiceSetsSpacingCaptions()
        Using f = Opened()
            f.RadioButton2.Checked = True
            Check.Equal("AM, м", f.Label4.Text, "three-electrode AB caption")
            Check.Equal("MN, м", f.Label5.Text, "three-electrode MN caption")
            Check.IsTrue(f.SpacingMNBox.Enabled, "MN is read for AMN")
            f.RadioButton3.Checked = True
            Check.Equal("AM, м", f.Label4.Text, "potential AB caption")
            Check.IsTrue(Not f.SpacingMNBox.Enabled, "MN is not read for AM")
            f.RadioButton1.Checked = True
            Check.Equal("AB, м", f.Label4.Text, "Schlumberger AB caption")
            Check.IsTrue(f.SpacingMNBox.Enabled, "MN is read for AMNB")
        End Using
    End Sub

    Public Sub CalcFillsTableAndChartForEachLayout()
        Using f = Opened()
            ' The order here matches the expected array at 155: index 0 is Schlumberger with
            ' SepFour, 1 is three-electrode with SepThree, and 2 is potential with SepTwo.
            Dim layouts = {f.RadioButton1, f.RadioButton2, f.RadioButton3}
            For i = 0 To 2
                layouts(i).Checked = True
                ' Clearing the message box means the success text checked at 159 must come from
                ' this layout's run and not the previous one. Layout 0 is calculated through the
                ' accept button, the others through btCalc.
                f.tbCMD.Text = ""
                ' Enter presses the form's accept button.
                If i = 0 Then f.AcceptButton.PerformClick() Else f.btCalc.PerformClick()
                Check.Equal(52, f.DataGridView1.RowCount, "rows of layout " & i)
                ' With start 0, step 10 and 52 stations, the last station is 0 + 51 × 10 = 510.
                Check.Equal(510.0, Cell(f, 51, 0), "last station of layout " & i)
                Dim expected = {ApparentResistivityFormulas.SepFour(100, 20, 510, 40, 100, 260),
                                ApparentResistivityFormulas.SepThree(100, 20, 510, 40, 100, 260),
                                ApparentResistivityFormulas.SepTwo(100, 510, 40, 100, 260)}(i)
                ' The table is expected to hold values rounded to 3 decimals. Check.Equal uses
                ' Object.Equals, so the cell must equal the rounded Double exactly.
                Check.Equal(Math.Round(expected, 3), Cell(f, 51, 1), "last value of layout " & i)
                Check.Equal("Расчет проведен успешно!", f.tbCMD.Text, "message of layout " & i)
                ' More than 100 red pixels is taken as proof that a curve was drawn for this
                ' layout.
                Check.IsTrue(RedPixels(f) > 100, "curve of layout " & i)
            Next
        End Using
    End Sub

    Public Sub CalcMenuItemCalculatesAsTheButton()
        Using f = Opened()
            f.RadioButton2.Checked = True
            ' The menu item is checked against the first station, x = 0, while the button test
            ' above checks the last one.
            f.mnCalcCalc.PerformClick()
            Check.Equal(52, f.DataGridView1.RowCount, "rows")
            Check.Equal(Math.Round(ApparentResistivityFormulas.SepThree(100, 20, 0, 40, 100, 260), 3), Cell(f, 0, 1), "first value")
            Check.IsTrue(RedPixels(f) > 100, "curve")
        End Using
    End Sub

    Public Sub CalcWarnsOfWideMNAndSetsTwiceTheStep()
        Using f = Opened()
            ' MN 30 exceeds twice the step, 2 × 10 = 20. Answering without a file name closes the
            ' message box. After that, MN must read 20 and no rows may have been produced.
            f.SpacingMNBox.Text = "30"
            Dim box = Dialogs.Answering(Sub() f.btCalc.PerformClick())
            Check.Equal("Разнос MN не может быть больше удвоенного шага", Dialogs.MessageText(box), "warning")
            Check.Equal("20", f.SpacingMNBox.Text, "MN")
            Check.Equal(0, f.DataGridView1.RowCount, "rows")
        End Using
    End Sub

    Public Sub CalcReportsABoxThatIsNotANumber()
        Using f = Opened()
            ' A step that does not parse must produce the general error box, and the success text
            ' must not appear.
            f.tbStep.Text = "ten"
            Dim box = Dialogs.Answering(Sub() f.btCalc.PerformClick())
            Check.Equal("Неизвестная ошибка при расчетах", Dialogs.MessageText(box), "error")
            Check.IsTrue(f.tbCMD.Text <> "Расчет проведен успешно!", "no success message")
        End Using
    End Sub

    Public Sub FewerStationsLeaveNoStaleRows()
        Using f = Opened()
            ' The first run fills 52 rows, and the second, with 30 stations, must leave exactly
            ' 30, so rows from the earlier run have to be removed, not just overwritten.
            f.btCalc.PerformClick()
            f.PicketCountBox.Text = "30"
            f.btCalc.PerformClick()
            Check.Equal(30, f.DataGridView1.RowCount, "rows")
        End Using
    End Sub

    Public Sub ResetEmptiesBoxesTableAndChart()
        Using f = Opened()
            ' Reset follows two calculations. Afterwards every box must be empty, the grid must
            ' have no rows, and not one red pixel may remain on screen.
            f.btCalc.PerformClick()
            f.btCalc.PerformClick()
            f.btClean.PerformClick()
            For Each box In {f.StartXBox, f.tbStep, f.PicketCountBox, f.ResistanceR1Box, f.ResistanceR2Box, f.BoundaryXBox, f.SpacingABBox, f.SpacingMNBox}
                Check.Equal("", box.Text, box.Name)
            Next
            Check.Equal(0, f.DataGridView1.RowCount, "rows")
            Check.Equal(0, RedPixels(f), "red pixels of the chart")
        End Using
    End Sub

    Public Sub DefaultsMenuRestoresTheBoxes()
        Using f = Opened()
            ' The boxes are emptied and the potential layout chosen first, so the defaults item
            ' must rewrite every box and check RadioButton1 again for CheckDefaults to pass.
            f.btClean.PerformClick()
            f.RadioButton3.Checked = True
            f.mnCalcDef.PerformClick()
            CheckDefaults(f)
        End Using
    End Sub

    Public Sub SaveResultWritesStationsAndValues()
        Using f = Opened()
            f.btCalc.PerformClick()
            Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "ElectpoProfV_result.txt")
            ' The same save is run through the button and through the menu item. The file is
            ' deleted before each run, so the lines read back come only from that click.
            For Each click As Action In {Sub() f.btSaveRes.PerformClick(), Sub() f.mnFileSaveRes.PerformClick()}
                File.Delete(path)
                Dialogs.Answering(click, path)
                Dim lines = File.ReadAllLines(path)
                Check.Equal("ПК,м Rk,Ом*м", lines(0), "header")
                ' 53 lines are one header plus one line per each of the 52 stations.
                Check.Equal(53, lines.Length, "lines")
                Check.Equal("510 " & Cell(f, 51, 1), lines(52), "last line")
            Next
        End Using
    End Sub

    Public Sub ModelIsSavedAndOpenedWithItsLayout()
        Using f = Opened()
            f.RadioButton2.Checked = True
            f.BoundaryXBox.Text = "300"
            f.SpacingABBox.Text = "50"
            Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "ElectpoProfV_model.mod")
            File.Delete(path)
            Dialogs.Answering(Sub() f.mnFileSaveMod.PerformClick(), path)
            ' The file must hold one value per line, in the order start, step, stations, R1, R2,
            ' boundary, AB, MN, and then T for the three-electrode choice made above.
            Check.Equal("0|10|52|40|100|300|50|20|T", String.Join("|", File.ReadAllLines(path)), "model file")
            f.btClean.PerformClick()
            ' Opening after a reset must bring back the saved boxes and the saved layout.
            Dialogs.Answering(Sub() f.mnFileOpemMod.PerformClick(), path)
            Check.Equal("300", f.BoundaryXBox.Text, "boundary")
            Check.Equal("50", f.SpacingABBox.Text, "AM")
            Check.Equal("52", f.PicketCountBox.Text, "stations")
            Check.IsTrue(f.RadioButton2.Checked, "three-electrode layout")
            ' The path names a file inside an existing file, so the save cannot succeed and must
            ' show the save error box.
            Dim box = Dialogs.Answering(Sub() f.mnFileSaveMod.PerformClick(), IO.Path.Combine(path, "model.mod"))
            Check.Equal("Неизвестная ошибка при сохранении", Dialogs.MessageText(box), "model saved into a file")
        End Using
    End Sub

    Public Sub AboutMenuOpensTheAboutWindow()
        Using f = Opened()
            ' Answering returns the About window already closed. A window shown modally is hidden
            ' rather than disposed on Close, so its labels can still be read.
            Dim about As frmAbout = Dialogs.Answering(Sub() f.mnHalpAbout.PerformClick())
            Check.Equal("ElectroProfV", about.LabelApp.Text, "name")
            Check.Equal("Версия 1.0.", about.LabelVersion.Text, "version")
            Check.Equal("Разработчик: Петров А.С.", about.LabelCreator.Text, "author")
            Check.IsTrue(about.TextBox1.Text.StartsWith("Программа для оценки"), "description")
        End Using
    End Sub

    ''' <summary>
    ''' Both items first ask every window to close for Application.Exit; the test refuses, so its
    ''' own process goes on. Restart then starts the entry program again, which here is the test
    ''' runner: told by RESTART_MARK, that copy writes the file and ends at once.
    ''' </summary>
    Public Sub RestartAndExitCloseTheProgram()
        Using f = Opened()
            Dim reasons As New List(Of CloseReason)
            ' Each close request is recorded and cancelled, so the form survives both menu clicks.
            Dim refuse As FormClosingEventHandler = Sub(s, e)
                                                        reasons.Add(e.CloseReason)
                                                        e.Cancel = True
                                                    End Sub
            AddHandler f.FormClosing, refuse
            f.mnFileExit.PerformClick()
            Dim mark = IO.Path.Combine(IO.Path.GetTempPath(), "ElectpoProfV_restart")
            File.Delete(mark)
            ' The variable is set only around the restart click, so the started copy inherits it
            ' and runs no tests. Clearing it afterwards keeps this process's later runs normal.
            Environment.SetEnvironmentVariable("RESTART_MARK", mark)
            f.mnFileRestart.PerformClick()
            Environment.SetEnvironmentVariable("RESTART_MARK", Nothing)
            RemoveHandler f.FormClosing, refuse
            ' Exactly one close request per click is expected, and both come from
            ' Application.Exit.
            Check.Equal("ApplicationExitCall ApplicationExitCall", String.Join(" ", reasons), "close reasons")
            ' Waits up to 100 × 100 ms, that is 10 seconds, for the started copy to write the mark
            ' file.
            For i = 1 To 100
                If File.Exists(mark) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Check.IsTrue(File.Exists(mark), "the program was started again")
        End Using
    End Sub

    Public Sub ManualStandsBesideTheProgram()
        ' The manual is looked for in the folder the program started from.
        Dim path = IO.Path.Combine(Application.StartupPath, "ElectroProfV_1.0_Manual.pdf")
        Check.IsTrue(File.Exists(path), "manual beside the exe")
        Using s = File.OpenRead(path)
            Dim head(3) As Byte
            s.Read(head, 0, 4)
            ' Only the first four bytes are compared, as ASCII text, with the "%PDF" header.
            Check.Equal("%PDF", Text.Encoding.ASCII.GetString(head), "PDF header")
        End Using
    End Sub
End Module

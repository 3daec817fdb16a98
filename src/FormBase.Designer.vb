<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBase
    Inherits System.Windows.Forms.Form

    'Переопределяет метод Dispose формы для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormBase))
        Me.StartXBox = New System.Windows.Forms.TextBox()
        Me.tbStep = New System.Windows.Forms.TextBox()
        Me.PicketCountBox = New System.Windows.Forms.TextBox()
        Me.SpacingABBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SpacingMNBox = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Model2Text = New System.Windows.Forms.RichTextBox()
        Me.Model1Text = New System.Windows.Forms.RichTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BoundaryXBox = New System.Windows.Forms.TextBox()
        Me.ResistanceR2Box = New System.Windows.Forms.TextBox()
        Me.ResistanceR1Box = New System.Windows.Forms.TextBox()
        Me.btCalc = New System.Windows.Forms.Button()
        Me.btClean = New System.Windows.Forms.Button()
        Me.tbCMD = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnFileSaveRes = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnFileOpemMod = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnFileSaveMod = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnFileRestart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.СчетToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCalcCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnCalcDef = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHalp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHalpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHalpManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.tabpiket = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabRkaj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btSaveRes = New System.Windows.Forms.Button()
        Me.PicBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PicBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StartXBox
        '
        Me.StartXBox.Location = New System.Drawing.Point(152, 16)
        Me.StartXBox.Name = "StartXBox"
        Me.StartXBox.Size = New System.Drawing.Size(61, 20)
        Me.StartXBox.TabIndex = 0
        Me.StartXBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbStep
        '
        Me.tbStep.Location = New System.Drawing.Point(152, 42)
        Me.tbStep.Name = "tbStep"
        Me.tbStep.Size = New System.Drawing.Size(61, 20)
        Me.tbStep.TabIndex = 1
        Me.tbStep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PicketCountBox
        '
        Me.PicketCountBox.Location = New System.Drawing.Point(152, 68)
        Me.PicketCountBox.Name = "PicketCountBox"
        Me.PicketCountBox.Size = New System.Drawing.Size(61, 20)
        Me.PicketCountBox.TabIndex = 2
        Me.PicketCountBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SpacingABBox
        '
        Me.SpacingABBox.Location = New System.Drawing.Point(245, 30)
        Me.SpacingABBox.Name = "SpacingABBox"
        Me.SpacingABBox.Size = New System.Drawing.Size(61, 20)
        Me.SpacingABBox.TabIndex = 0
        Me.SpacingABBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Начальная точка профиля"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Шаг по профилю, м"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Число пикетов"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.StartXBox)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.tbStep)
        Me.GroupBox1.Controls.Add(Me.PicketCountBox)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 31)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(223, 100)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Профиль"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(201, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "MN, м"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(201, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "AB, м"
        '
        'SpacingMNBox
        '
        Me.SpacingMNBox.Location = New System.Drawing.Point(245, 57)
        Me.SpacingMNBox.Name = "SpacingMNBox"
        Me.SpacingMNBox.Size = New System.Drawing.Size(61, 20)
        Me.SpacingMNBox.TabIndex = 1
        Me.SpacingMNBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Model2Text)
        Me.GroupBox3.Controls.Add(Me.Model1Text)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.BoundaryXBox)
        Me.GroupBox3.Controls.Add(Me.ResistanceR2Box)
        Me.GroupBox3.Controls.Add(Me.ResistanceR1Box)
        Me.GroupBox3.Location = New System.Drawing.Point(557, 31)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(161, 100)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Модель"
        '
        'Model2Text
        '
        Me.Model2Text.BackColor = System.Drawing.SystemColors.Control
        Me.Model2Text.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Model2Text.Location = New System.Drawing.Point(81, 48)
        Me.Model2Text.Name = "Model2Text"
        Me.Model2Text.Size = New System.Drawing.Size(69, 19)
        Me.Model2Text.TabIndex = 15
        Me.Model2Text.Text = ""
        '
        'Model1Text
        '
        Me.Model1Text.BackColor = System.Drawing.SystemColors.Control
        Me.Model1Text.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Model1Text.Location = New System.Drawing.Point(81, 20)
        Me.Model1Text.Name = "Model1Text"
        Me.Model1Text.Size = New System.Drawing.Size(69, 19)
        Me.Model1Text.TabIndex = 14
        Me.Model1Text.Text = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(78, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "X границы, м"
        '
        'BoundaryXBox
        '
        Me.BoundaryXBox.Location = New System.Drawing.Point(11, 74)
        Me.BoundaryXBox.Name = "BoundaryXBox"
        Me.BoundaryXBox.Size = New System.Drawing.Size(61, 20)
        Me.BoundaryXBox.TabIndex = 2
        Me.BoundaryXBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ResistanceR2Box
        '
        Me.ResistanceR2Box.Location = New System.Drawing.Point(11, 47)
        Me.ResistanceR2Box.Name = "ResistanceR2Box"
        Me.ResistanceR2Box.Size = New System.Drawing.Size(61, 20)
        Me.ResistanceR2Box.TabIndex = 1
        Me.ResistanceR2Box.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ResistanceR1Box
        '
        Me.ResistanceR1Box.Location = New System.Drawing.Point(11, 19)
        Me.ResistanceR1Box.Name = "ResistanceR1Box"
        Me.ResistanceR1Box.Size = New System.Drawing.Size(61, 20)
        Me.ResistanceR1Box.TabIndex = 0
        Me.ResistanceR1Box.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btCalc
        '
        Me.btCalc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btCalc.Location = New System.Drawing.Point(7, 449)
        Me.btCalc.Name = "btCalc"
        Me.btCalc.Size = New System.Drawing.Size(70, 23)
        Me.btCalc.TabIndex = 3
        Me.btCalc.Text = "Счет"
        Me.btCalc.UseVisualStyleBackColor = True
        '
        'btClean
        '
        Me.btClean.Location = New System.Drawing.Point(83, 449)
        Me.btClean.Name = "btClean"
        Me.btClean.Size = New System.Drawing.Size(70, 23)
        Me.btClean.TabIndex = 4
        Me.btClean.Text = "Сброс"
        Me.btClean.UseVisualStyleBackColor = True
        '
        'tbCMD
        '
        Me.tbCMD.BackColor = System.Drawing.SystemColors.Info
        Me.tbCMD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbCMD.ForeColor = System.Drawing.Color.DarkRed
        Me.tbCMD.Location = New System.Drawing.Point(236, 430)
        Me.tbCMD.Multiline = True
        Me.tbCMD.Name = "tbCMD"
        Me.tbCMD.Size = New System.Drawing.Size(482, 42)
        Me.tbCMD.TabIndex = 9
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFile, Me.СчетToolStripMenuItem, Me.mnHalp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(723, 24)
        Me.MenuStrip1.TabIndex = 13
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnFile
        '
        Me.mnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFileSaveRes, Me.ToolStripSeparator2, Me.mnFileOpemMod, Me.mnFileSaveMod, Me.ToolStripSeparator1, Me.mnFileRestart, Me.mnFileExit})
        Me.mnFile.Name = "mnFile"
        Me.mnFile.Size = New System.Drawing.Size(45, 20)
        Me.mnFile.Text = "Файл"
        '
        'mnFileSaveRes
        '
        Me.mnFileSaveRes.Image = My.Resources.Resources.page_save
        Me.mnFileSaveRes.Name = "mnFileSaveRes"
        Me.mnFileSaveRes.Size = New System.Drawing.Size(185, 22)
        Me.mnFileSaveRes.Text = "Сохранить результат"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(182, 6)
        '
        'mnFileOpemMod
        '
        Me.mnFileOpemMod.Image = My.Resources.Resources.folder
        Me.mnFileOpemMod.Name = "mnFileOpemMod"
        Me.mnFileOpemMod.Size = New System.Drawing.Size(185, 22)
        Me.mnFileOpemMod.Text = "Открыть модель"
        '
        'mnFileSaveMod
        '
        Me.mnFileSaveMod.Image = My.Resources.Resources.disk
        Me.mnFileSaveMod.Name = "mnFileSaveMod"
        Me.mnFileSaveMod.Size = New System.Drawing.Size(185, 22)
        Me.mnFileSaveMod.Text = "Сохранить модель"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(182, 6)
        '
        'mnFileRestart
        '
        Me.mnFileRestart.Image = My.Resources.Resources.arrow_refresh
        Me.mnFileRestart.Name = "mnFileRestart"
        Me.mnFileRestart.Size = New System.Drawing.Size(185, 22)
        Me.mnFileRestart.Text = "Перезапуск"
        '
        'mnFileExit
        '
        Me.mnFileExit.Image = My.Resources.Resources.door_in
        Me.mnFileExit.Name = "mnFileExit"
        Me.mnFileExit.Size = New System.Drawing.Size(185, 22)
        Me.mnFileExit.Text = "Выход"
        '
        'СчетToolStripMenuItem
        '
        Me.СчетToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnCalcCalc, Me.ToolStripSeparator3, Me.mnCalcDef})
        Me.СчетToolStripMenuItem.Name = "СчетToolStripMenuItem"
        Me.СчетToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.СчетToolStripMenuItem.Text = "Расчеты"
        '
        'mnCalcCalc
        '
        Me.mnCalcCalc.Image = My.Resources.Resources.calculator
        Me.mnCalcCalc.Name = "mnCalcCalc"
        Me.mnCalcCalc.Size = New System.Drawing.Size(173, 22)
        Me.mnCalcCalc.Text = "Счет"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(170, 6)
        '
        'mnCalcDef
        '
        Me.mnCalcDef.Name = "mnCalcDef"
        Me.mnCalcDef.Size = New System.Drawing.Size(173, 22)
        Me.mnCalcDef.Text = "Вернуть умолчания"
        '
        'mnHalp
        '
        Me.mnHalp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnHalpAbout, Me.mnHalpManual})
        Me.mnHalp.Name = "mnHalp"
        Me.mnHalp.Size = New System.Drawing.Size(59, 20)
        Me.mnHalp.Text = "Помощь"
        '
        'mnHalpAbout
        '
        Me.mnHalpAbout.Image = CType(resources.GetObject("mnHalpAbout.Image"), System.Drawing.Image)
        Me.mnHalpAbout.Name = "mnHalpAbout"
        Me.mnHalpAbout.Size = New System.Drawing.Size(214, 22)
        Me.mnHalpAbout.Text = "О программе"
        '
        'mnHalpManual
        '
        Me.mnHalpManual.Image = My.Resources.Resources.book_open
        Me.mnHalpManual.Name = "mnHalpManual"
        Me.mnHalpManual.Size = New System.Drawing.Size(214, 22)
        Me.mnHalpManual.Text = "Руководство пользователя"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.tabpiket, Me.tabRkaj})
        Me.DataGridView1.Location = New System.Drawing.Point(6, 137)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(223, 306)
        Me.DataGridView1.TabIndex = 10
        '
        'tabpiket
        '
        Me.tabpiket.HeaderText = "ПК"
        Me.tabpiket.Name = "tabpiket"
        Me.tabpiket.Width = 80
        '
        'tabRkaj
        '
        Me.tabRkaj.HeaderText = "Rk, Ом*м"
        Me.tabRkaj.Name = "tabRkaj"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(6, 22)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(176, 17)
        Me.RadioButton1.TabIndex = 2
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Установка Шлюмберже AMNB"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(6, 45)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(135, 17)
        Me.RadioButton2.TabIndex = 3
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "3-x электродная AMN"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(6, 68)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(154, 17)
        Me.RadioButton3.TabIndex = 4
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Потенциал установка AM"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.SpacingMNBox)
        Me.GroupBox4.Controls.Add(Me.RadioButton3)
        Me.GroupBox4.Controls.Add(Me.RadioButton1)
        Me.GroupBox4.Controls.Add(Me.RadioButton2)
        Me.GroupBox4.Controls.Add(Me.SpacingABBox)
        Me.GroupBox4.Location = New System.Drawing.Point(236, 31)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(315, 100)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Тип установки и ее параметры"
        '
        'btSaveRes
        '
        Me.btSaveRes.Location = New System.Drawing.Point(159, 449)
        Me.btSaveRes.Name = "btSaveRes"
        Me.btSaveRes.Size = New System.Drawing.Size(70, 23)
        Me.btSaveRes.TabIndex = 5
        Me.btSaveRes.Text = "Сохранить"
        Me.btSaveRes.UseVisualStyleBackColor = True
        '
        'PicBox1
        '
        Me.PicBox1.BackColor = System.Drawing.SystemColors.Info
        Me.PicBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicBox1.Location = New System.Drawing.Point(236, 137)
        Me.PicBox1.Name = "PicBox1"
        Me.PicBox1.Size = New System.Drawing.Size(482, 287)
        Me.PicBox1.TabIndex = 12
        Me.PicBox1.TabStop = False
        '
        'FormBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(723, 478)
        Me.Controls.Add(Me.btSaveRes)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.PicBox1)
        Me.Controls.Add(Me.btClean)
        Me.Controls.Add(Me.btCalc)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.tbCMD)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormBase"
        Me.Text = "ElectroProfV 1.0"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PicBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StartXBox As System.Windows.Forms.TextBox
    Friend WithEvents tbStep As System.Windows.Forms.TextBox
    Friend WithEvents PicketCountBox As System.Windows.Forms.TextBox
    Friend WithEvents SpacingABBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SpacingMNBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents BoundaryXBox As System.Windows.Forms.TextBox
    Friend WithEvents ResistanceR2Box As System.Windows.Forms.TextBox
    Friend WithEvents ResistanceR1Box As System.Windows.Forms.TextBox
    Friend WithEvents btCalc As System.Windows.Forms.Button
    Friend WithEvents btClean As System.Windows.Forms.Button
    Friend WithEvents PicBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents tbCMD As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents СчетToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnHalp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents mnCalcCalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnHalpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnHalpManual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabpiket As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tabRkaj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mnFileSaveRes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnFileOpemMod As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnFileSaveMod As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnFileRestart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btSaveRes As System.Windows.Forms.Button
    Friend WithEvents Model1Text As System.Windows.Forms.RichTextBox
    Friend WithEvents Model2Text As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnCalcDef As System.Windows.Forms.ToolStripMenuItem

End Class

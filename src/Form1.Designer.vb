Partial Class Form1
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents Dir As System.Windows.Forms.TabPage
    Friend WithEvents Label_obj As System.Windows.Forms.Label
    Friend WithEvents ComboBox_obj As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Path As System.Windows.Forms.Label
    Friend WithEvents Label_olddir As System.Windows.Forms.Label
    Friend WithEvents ListBox_folders As System.Windows.Forms.ListBox
    Friend WithEvents NewName As System.Windows.Forms.TabPage
    Friend WithEvents TextBox_mask As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_org_nam As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents NumericUpDown_range As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_step As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_start As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label_range As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Label_start As System.Windows.Forms.Label
    Friend WithEvents Label_count As System.Windows.Forms.Label
    Friend WithEvents TextBox_after As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Label_after As System.Windows.Forms.Label
    Friend WithEvents TextBox_before As System.Windows.Forms.TextBox
    Friend WithEvents Label_before As System.Windows.Forms.Label
    Friend WithEvents Label_Mask As System.Windows.Forms.Label
    Friend WithEvents Undo As System.Windows.Forms.TabPage
    Friend WithEvents Label_chto_undo As System.Windows.Forms.Label
    Friend WithEvents Button_undo As System.Windows.Forms.Button
    Friend WithEvents Label_undo_path As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ListView_his As System.Windows.Forms.ListView
    Friend WithEvents Label_undo As System.Windows.Forms.Label
    Friend WithEvents About As System.Windows.Forms.TabPage
    Protected WithEvents Label3 As System.Windows.Forms.Label
    Protected WithEvents Label2 As System.Windows.Forms.Label
    Protected WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Protected WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader_curname As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_oldname As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label_step As System.Windows.Forms.Label

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.Dir = New System.Windows.Forms.TabPage()
        Me.Label_obj = New System.Windows.Forms.Label()
        Me.ComboBox_obj = New System.Windows.Forms.ComboBox()
        Me.Label_Path = New System.Windows.Forms.Label()
        Me.Label_olddir = New System.Windows.Forms.Label()
        Me.ListBox_folders = New System.Windows.Forms.ListBox()
        Me.Undo = New System.Windows.Forms.TabPage()
        Me.Label_chto_undo = New System.Windows.Forms.Label()
        Me.Button_undo = New System.Windows.Forms.Button()
        Me.Label_undo_path = New System.Windows.Forms.Label()
        Me.ListView_his = New System.Windows.Forms.ListView()
        Me.ColumnHeader_curname = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader_oldname = New System.Windows.Forms.ColumnHeader()
        Me.Label_undo = New System.Windows.Forms.Label()
        Me.NewName = New System.Windows.Forms.TabPage()
        Me.TextBox_mask = New System.Windows.Forms.TextBox()
        Me.CheckBox_org_nam = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown_range = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_step = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_start = New System.Windows.Forms.NumericUpDown()
        Me.Label_range = New System.Windows.Forms.Label()
        Me.Label_step = New System.Windows.Forms.Label()
        Me.Label_start = New System.Windows.Forms.Label()
        Me.Label_count = New System.Windows.Forms.Label()
        Me.TextBox_after = New System.Windows.Forms.TextBox()
        Me.Label_after = New System.Windows.Forms.Label()
        Me.TextBox_before = New System.Windows.Forms.TextBox()
        Me.Label_before = New System.Windows.Forms.Label()
        Me.Label_Mask = New System.Windows.Forms.Label()
        Me.About = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.Dir)
        Me.TabControl.Controls.Add(Me.NewName)
        Me.TabControl.Controls.Add(Me.Undo)
        Me.TabControl.Controls.Add(Me.About)
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(240, 264)
        '
        'Dir
        '
        Me.Dir.Controls.Add(Me.Label_obj)
        Me.Dir.Controls.Add(Me.ComboBox_obj)
        Me.Dir.Controls.Add(Me.Label_Path)
        Me.Dir.Controls.Add(Me.Label_olddir)
        Me.Dir.Controls.Add(Me.ListBox_folders)
        Me.Dir.Location = New System.Drawing.Point(4, 4)
        Me.Dir.Size = New System.Drawing.Size(232, 238)
        Me.Dir.Text = "Папка"
        '
        'Label_obj
        '
        Me.Label_obj.Location = New System.Drawing.Point(8, 216)
        Me.Label_obj.Size = New System.Drawing.Size(112, 20)
        Me.Label_obj.Text = "Переименовывать"
        '
        'ComboBox_obj
        '
        Me.ComboBox_obj.Items.Add("Файлы")
        Me.ComboBox_obj.Items.Add("Папки")
        Me.ComboBox_obj.Location = New System.Drawing.Point(136, 216)
        Me.ComboBox_obj.Size = New System.Drawing.Size(100, 21)
        '
        'Label_Path
        '
        Me.Label_Path.Location = New System.Drawing.Point(8, 8)
        Me.Label_Path.Size = New System.Drawing.Size(224, 16)
        Me.Label_Path.Text = "Обрабатываемая папка:"
        '
        'Label_olddir
        '
        Me.Label_olddir.Location = New System.Drawing.Point(8, 24)
        Me.Label_olddir.Size = New System.Drawing.Size(224, 64)
        '
        'ListBox_folders
        '
        Me.ListBox_folders.Location = New System.Drawing.Point(8, 88)
        Me.ListBox_folders.Size = New System.Drawing.Size(224, 119)
        '
        'Undo
        '
        Me.Undo.Controls.Add(Me.Label_chto_undo)
        Me.Undo.Controls.Add(Me.Button_undo)
        Me.Undo.Controls.Add(Me.Label_undo_path)
        Me.Undo.Controls.Add(Me.ListView_his)
        Me.Undo.Controls.Add(Me.Label_undo)
        Me.Undo.Location = New System.Drawing.Point(4, 4)
        Me.Undo.Size = New System.Drawing.Size(232, 238)
        Me.Undo.Text = "Отмена"
        '
        'Label_chto_undo
        '
        Me.Label_chto_undo.Location = New System.Drawing.Point(8, 24)
        Me.Label_chto_undo.Size = New System.Drawing.Size(224, 16)
        '
        'Button_undo
        '
        Me.Button_undo.Location = New System.Drawing.Point(88, 216)
        Me.Button_undo.Text = "Отмена"
        '
        'Label_undo_path
        '
        Me.Label_undo_path.Location = New System.Drawing.Point(8, 40)
        Me.Label_undo_path.Size = New System.Drawing.Size(224, 40)
        '
        'ListView_his
        '
        Me.ListView_his.Columns.Add(Me.ColumnHeader_curname)
        Me.ListView_his.Columns.Add(Me.ColumnHeader_oldname)
        Me.ListView_his.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView_his.Location = New System.Drawing.Point(8, 80)
        Me.ListView_his.Size = New System.Drawing.Size(224, 128)
        Me.ListView_his.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader_curname
        '
        Me.ColumnHeader_curname.Text = "Текущие имя"
        Me.ColumnHeader_curname.Width = 98
        '
        'ColumnHeader_oldname
        '
        Me.ColumnHeader_oldname.Text = "Старое имя"
        Me.ColumnHeader_oldname.Width = 114
        '
        'Label_undo
        '
        Me.Label_undo.Location = New System.Drawing.Point(8, 8)
        Me.Label_undo.Size = New System.Drawing.Size(224, 16)
        Me.Label_undo.Text = "Содержание последней операции:"
        '
        'NewName
        '
        Me.NewName.Controls.Add(Me.TextBox_mask)
        Me.NewName.Controls.Add(Me.CheckBox_org_nam)
        Me.NewName.Controls.Add(Me.NumericUpDown_range)
        Me.NewName.Controls.Add(Me.NumericUpDown_step)
        Me.NewName.Controls.Add(Me.NumericUpDown_start)
        Me.NewName.Controls.Add(Me.Label_range)
        Me.NewName.Controls.Add(Me.Label_step)
        Me.NewName.Controls.Add(Me.Label_start)
        Me.NewName.Controls.Add(Me.Label_count)
        Me.NewName.Controls.Add(Me.TextBox_after)
        Me.NewName.Controls.Add(Me.Label_after)
        Me.NewName.Controls.Add(Me.TextBox_before)
        Me.NewName.Controls.Add(Me.Label_before)
        Me.NewName.Controls.Add(Me.Label_Mask)
        Me.NewName.Location = New System.Drawing.Point(4, 4)
        Me.NewName.Size = New System.Drawing.Size(232, 238)
        Me.NewName.Text = "Имя"
        '
        'TextBox_mask
        '
        Me.TextBox_mask.Location = New System.Drawing.Point(144, 8)
        Me.TextBox_mask.Size = New System.Drawing.Size(88, 20)
        Me.TextBox_mask.Text = "*.*"
        '
        'CheckBox_org_nam
        '
        Me.CheckBox_org_nam.Location = New System.Drawing.Point(8, 112)
        Me.CheckBox_org_nam.Size = New System.Drawing.Size(216, 16)
        Me.CheckBox_org_nam.Text = "Новое имя добавить к исходному"
        '
        'NumericUpDown_range
        '
        Me.NumericUpDown_range.Location = New System.Drawing.Point(152, 216)
        Me.NumericUpDown_range.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.NumericUpDown_range.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_range.Size = New System.Drawing.Size(72, 20)
        Me.NumericUpDown_range.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDown_step
        '
        Me.NumericUpDown_step.Location = New System.Drawing.Point(152, 192)
        Me.NumericUpDown_step.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown_step.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_step.Size = New System.Drawing.Size(72, 20)
        Me.NumericUpDown_step.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDown_start
        '
        Me.NumericUpDown_start.Location = New System.Drawing.Point(152, 168)
        Me.NumericUpDown_start.Maximum = New Decimal(New Integer() {999998, 0, 0, 0})
        Me.NumericUpDown_start.Size = New System.Drawing.Size(72, 20)
        '
        'Label_range
        '
        Me.Label_range.Location = New System.Drawing.Point(8, 216)
        Me.Label_range.Size = New System.Drawing.Size(88, 16)
        Me.Label_range.Text = "Разрядность"
        '
        'Label_step
        '
        Me.Label_step.Location = New System.Drawing.Point(8, 192)
        Me.Label_step.Size = New System.Drawing.Size(56, 20)
        Me.Label_step.Text = "Шаг"
        '
        'Label_start
        '
        Me.Label_start.Location = New System.Drawing.Point(8, 168)
        Me.Label_start.Size = New System.Drawing.Size(96, 20)
        Me.Label_start.Text = "Начало отсчета"
        '
        'Label_count
        '
        Me.Label_count.Location = New System.Drawing.Point(8, 144)
        Me.Label_count.Size = New System.Drawing.Size(56, 20)
        Me.Label_count.Text = "Счетчик:"
        '
        'TextBox_after
        '
        Me.TextBox_after.Location = New System.Drawing.Point(8, 88)
        Me.TextBox_after.Size = New System.Drawing.Size(224, 20)
        Me.TextBox_after.Text = ""
        '
        'Label_after
        '
        Me.Label_after.Location = New System.Drawing.Point(8, 72)
        Me.Label_after.Size = New System.Drawing.Size(216, 16)
        Me.Label_after.Text = "Часть имени после счетчика:"
        '
        'TextBox_before
        '
        Me.TextBox_before.Location = New System.Drawing.Point(8, 48)
        Me.TextBox_before.Size = New System.Drawing.Size(224, 20)
        Me.TextBox_before.Text = ""
        '
        'Label_before
        '
        Me.Label_before.Location = New System.Drawing.Point(8, 32)
        Me.Label_before.Size = New System.Drawing.Size(216, 16)
        Me.Label_before.Text = "Часть имени до счетчика:"
        '
        'Label_Mask
        '
        Me.Label_Mask.Location = New System.Drawing.Point(8, 8)
        Me.Label_Mask.Size = New System.Drawing.Size(48, 16)
        Me.Label_Mask.Text = "Маска"
        '
        'About
        '
        Me.About.Controls.Add(Me.Label3)
        Me.About.Controls.Add(Me.Label2)
        Me.About.Controls.Add(Me.PictureBox1)
        Me.About.Controls.Add(Me.Label1)
        Me.About.Location = New System.Drawing.Point(4, 4)
        Me.About.Size = New System.Drawing.Size(232, 238)
        Me.About.Text = "О программе..."
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 104)
        Me.Label3.Size = New System.Drawing.Size(224, 16)
        Me.Label3.Text = "user@mail.example"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 80)
        Me.Label2.Size = New System.Drawing.Size(224, 16)
        Me.Label2.Text = "Авторство © 2006 dr.Dorrevik"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Size = New System.Drawing.Size(224, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(8, 56)
        Me.Label1.Size = New System.Drawing.Size(224, 16)
        Me.Label1.Text = "CalviRa 1.0"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MenuItem1)
        '
        'MenuItem1
        '
        Me.MenuItem1.MenuItems.Add(Me.MenuItem2)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem3)
        Me.MenuItem1.Text = "Файл"
        '
        'MenuItem2
        '
        Me.MenuItem2.Text = "Старт"
        '
        'MenuItem3
        '
        Me.MenuItem3.Text = "Выход"
        '
        'Form1
        '
        Me.Controls.Add(Me.TabControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Text = "CalviRa 1.0"

    End Sub
End Class

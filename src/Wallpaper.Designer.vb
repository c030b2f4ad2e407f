<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wallpaper
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wallpaper))
        Me.LV = New System.Windows.Forms.ListView
        Me.CH1 = New System.Windows.Forms.ColumnHeader
        Me.Butadd = New System.Windows.Forms.Button
        Me.Butdel = New System.Windows.Forms.Button
        Me.OFD = New System.Windows.Forms.OpenFileDialog
        Me.GB = New System.Windows.Forms.GroupBox
        Me.Butsave = New System.Windows.Forms.Button
        Me.CBautorun = New System.Windows.Forms.CheckBox
        Me.Lb3 = New System.Windows.Forms.Label
        Me.NUDinterval = New System.Windows.Forms.NumericUpDown
        Me.CbBunit = New System.Windows.Forms.ComboBox
        Me.Lb2 = New System.Windows.Forms.Label
        Me.CbBorder = New System.Windows.Forms.ComboBox
        Me.CbBstyle = New System.Windows.Forms.ComboBox
        Me.Lb1 = New System.Windows.Forms.Label
        Me.Butstart = New System.Windows.Forms.Button
        Me.NI = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.CMS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HiệnWallPaperToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ĐổiẢnhNềnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TạmDừngToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TạmDừngVàChạyScreenSaverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NghỉToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Tm = New System.Windows.Forms.Timer(Me.components)
        Me.Butstop = New System.Windows.Forms.Button
        Me.PB = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Butcheck = New System.Windows.Forms.Button
        Me.GB.SuspendLayout()
        CType(Me.NUDinterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMS.SuspendLayout()
        CType(Me.PB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LV
        '
        Me.LV.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CH1})
        Me.LV.FullRowSelect = True
        Me.LV.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LV.HideSelection = False
        Me.LV.Location = New System.Drawing.Point(12, 12)
        Me.LV.Name = "LV"
        Me.LV.Size = New System.Drawing.Size(262, 215)
        Me.LV.TabIndex = 0
        Me.LV.UseCompatibleStateImageBehavior = False
        Me.LV.View = System.Windows.Forms.View.Details
        '
        'CH1
        '
        Me.CH1.Text = "Đường dẫn"
        Me.CH1.Width = 500
        '
        'Butadd
        '
        Me.Butadd.Location = New System.Drawing.Point(30, 233)
        Me.Butadd.Name = "Butadd"
        Me.Butadd.Size = New System.Drawing.Size(75, 23)
        Me.Butadd.TabIndex = 2
        Me.Butadd.Text = "Thêm"
        Me.Butadd.UseVisualStyleBackColor = True
        '
        'Butdel
        '
        Me.Butdel.Location = New System.Drawing.Point(111, 233)
        Me.Butdel.Name = "Butdel"
        Me.Butdel.Size = New System.Drawing.Size(75, 23)
        Me.Butdel.TabIndex = 3
        Me.Butdel.Text = "Xóa"
        Me.Butdel.UseVisualStyleBackColor = True
        '
        'OFD
        '
        Me.OFD.Multiselect = True
        '
        'GB
        '
        Me.GB.Controls.Add(Me.Butsave)
        Me.GB.Controls.Add(Me.CBautorun)
        Me.GB.Controls.Add(Me.Lb3)
        Me.GB.Controls.Add(Me.NUDinterval)
        Me.GB.Controls.Add(Me.CbBunit)
        Me.GB.Controls.Add(Me.Lb2)
        Me.GB.Controls.Add(Me.CbBorder)
        Me.GB.Controls.Add(Me.CbBstyle)
        Me.GB.Controls.Add(Me.Lb1)
        Me.GB.Location = New System.Drawing.Point(12, 262)
        Me.GB.Name = "GB"
        Me.GB.Size = New System.Drawing.Size(501, 111)
        Me.GB.TabIndex = 1
        Me.GB.TabStop = False
        Me.GB.Text = "Lựa chọn"
        '
        'Butsave
        '
        Me.Butsave.Location = New System.Drawing.Point(356, 52)
        Me.Butsave.Name = "Butsave"
        Me.Butsave.Size = New System.Drawing.Size(75, 23)
        Me.Butsave.TabIndex = 7
        Me.Butsave.Text = "Lưu lại"
        Me.Butsave.UseVisualStyleBackColor = True
        '
        'CBautorun
        '
        Me.CBautorun.AutoSize = True
        Me.CBautorun.Location = New System.Drawing.Point(313, 24)
        Me.CBautorun.Name = "CBautorun"
        Me.CBautorun.Size = New System.Drawing.Size(118, 17)
        Me.CBautorun.TabIndex = 6
        Me.CBautorun.Text = "Chạy lúc khởi động"
        Me.CBautorun.UseVisualStyleBackColor = True
        '
        'Lb3
        '
        Me.Lb3.AutoSize = True
        Me.Lb3.Location = New System.Drawing.Point(12, 79)
        Me.Lb3.Name = "Lb3"
        Me.Lb3.Size = New System.Drawing.Size(79, 13)
        Me.Lb3.TabIndex = 5
        Me.Lb3.Text = "Thứ tự thay đổi"
        '
        'NUDinterval
        '
        Me.NUDinterval.Location = New System.Drawing.Point(135, 49)
        Me.NUDinterval.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NUDinterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUDinterval.Name = "NUDinterval"
        Me.NUDinterval.Size = New System.Drawing.Size(90, 20)
        Me.NUDinterval.TabIndex = 4
        Me.NUDinterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NUDinterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CbBunit
        '
        Me.CbBunit.FormattingEnabled = True
        Me.CbBunit.Items.AddRange(New Object() {"Giây", "Phút", "Giờ"})
        Me.CbBunit.Location = New System.Drawing.Point(235, 49)
        Me.CbBunit.Name = "CbBunit"
        Me.CbBunit.Size = New System.Drawing.Size(75, 21)
        Me.CbBunit.TabIndex = 3
        Me.CbBunit.Text = "Phút"
        '
        'Lb2
        '
        Me.Lb2.AutoSize = True
        Me.Lb2.Location = New System.Drawing.Point(12, 52)
        Me.Lb2.Name = "Lb2"
        Me.Lb2.Size = New System.Drawing.Size(87, 13)
        Me.Lb2.TabIndex = 2
        Me.Lb2.Text = "Khoảng thời gian"
        '
        'CbBorder
        '
        Me.CbBorder.FormattingEnabled = True
        Me.CbBorder.Items.AddRange(New Object() {"Theo thứ tự", "Ngẫu nhiên"})
        Me.CbBorder.Location = New System.Drawing.Point(135, 76)
        Me.CbBorder.Name = "CbBorder"
        Me.CbBorder.Size = New System.Drawing.Size(100, 21)
        Me.CbBorder.TabIndex = 1
        Me.CbBorder.Text = "Theo thứ tự"
        '
        'CbBstyle
        '
        Me.CbBstyle.FormattingEnabled = True
        Me.CbBstyle.Items.AddRange(New Object() {"Chính giữa", "Lát", "Kéo giãn"})
        Me.CbBstyle.Location = New System.Drawing.Point(135, 22)
        Me.CbBstyle.Name = "CbBstyle"
        Me.CbBstyle.Size = New System.Drawing.Size(100, 21)
        Me.CbBstyle.TabIndex = 1
        Me.CbBstyle.Text = "Kéo giãn"
        '
        'Lb1
        '
        Me.Lb1.AutoSize = True
        Me.Lb1.Location = New System.Drawing.Point(12, 25)
        Me.Lb1.Name = "Lb1"
        Me.Lb1.Size = New System.Drawing.Size(106, 13)
        Me.Lb1.TabIndex = 0
        Me.Lb1.Text = "Cách hiện Wallpaper"
        '
        'Butstart
        '
        Me.Butstart.Location = New System.Drawing.Point(324, 233)
        Me.Butstart.Name = "Butstart"
        Me.Butstart.Size = New System.Drawing.Size(75, 23)
        Me.Butstart.TabIndex = 4
        Me.Butstart.Text = "Bắt đầu"
        Me.Butstart.UseVisualStyleBackColor = True
        '
        'NI
        '
        Me.NI.ContextMenuStrip = Me.CMS
        Me.NI.Text = "RegToy - WallPaper" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click trái để đổi đến Wallpaper kế tiếp"
        Me.NI.Visible = True
        '
        'CMS
        '
        Me.CMS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HiệnWallPaperToolStripMenuItem, Me.ĐổiẢnhNềnToolStripMenuItem, Me.TạmDừngToolStripMenuItem, Me.TạmDừngVàChạyScreenSaverToolStripMenuItem, Me.NghỉToolStripMenuItem})
        Me.CMS.Name = "CMS"
        Me.CMS.ShowImageMargin = False
        Me.CMS.Size = New System.Drawing.Size(214, 114)
        '
        'HiệnWallPaperToolStripMenuItem
        '
        Me.HiệnWallPaperToolStripMenuItem.Name = "HiệnWallPaperToolStripMenuItem"
        Me.HiệnWallPaperToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.HiệnWallPaperToolStripMenuItem.Text = "Hiện WallPaper Changer"
        '
        'ĐổiẢnhNềnToolStripMenuItem
        '
        Me.ĐổiẢnhNềnToolStripMenuItem.Name = "ĐổiẢnhNềnToolStripMenuItem"
        Me.ĐổiẢnhNềnToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.ĐổiẢnhNềnToolStripMenuItem.Text = "Đổi ảnh nền"
        '
        'TạmDừngToolStripMenuItem
        '
        Me.TạmDừngToolStripMenuItem.Name = "TạmDừngToolStripMenuItem"
        Me.TạmDừngToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.TạmDừngToolStripMenuItem.Text = "Tạm dừng"
        '
        'TạmDừngVàChạyScreenSaverToolStripMenuItem
        '
        Me.TạmDừngVàChạyScreenSaverToolStripMenuItem.Name = "TạmDừngVàChạyScreenSaverToolStripMenuItem"
        Me.TạmDừngVàChạyScreenSaverToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.TạmDừngVàChạyScreenSaverToolStripMenuItem.Text = "Tạm dừng và chạy ScreenSaver"
        '
        'NghỉToolStripMenuItem
        '
        Me.NghỉToolStripMenuItem.Name = "NghỉToolStripMenuItem"
        Me.NghỉToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.NghỉToolStripMenuItem.Text = "Nghỉ"
        '
        'Tm
        '
        '
        'Butstop
        '
        Me.Butstop.Location = New System.Drawing.Point(405, 233)
        Me.Butstop.Name = "Butstop"
        Me.Butstop.Size = New System.Drawing.Size(75, 23)
        Me.Butstop.TabIndex = 6
        Me.Butstop.Text = "Dừng lại"
        Me.Butstop.UseVisualStyleBackColor = True
        '
        'PB
        '
        Me.PB.BackColor = System.Drawing.Color.Transparent
        Me.PB.Location = New System.Drawing.Point(294, 31)
        Me.PB.Name = "PB"
        Me.PB.Size = New System.Drawing.Size(200, 150)
        Me.PB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB.TabIndex = 1
        Me.PB.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(280, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(233, 213)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'Butcheck
        '
        Me.Butcheck.Location = New System.Drawing.Point(192, 233)
        Me.Butcheck.Name = "Butcheck"
        Me.Butcheck.Size = New System.Drawing.Size(75, 23)
        Me.Butcheck.TabIndex = 7
        Me.Butcheck.Text = "Kiểm tra"
        Me.Butcheck.UseVisualStyleBackColor = True
        '
        'Wallpaper
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(527, 384)
        Me.Controls.Add(Me.Butcheck)
        Me.Controls.Add(Me.Butstop)
        Me.Controls.Add(Me.GB)
        Me.Controls.Add(Me.Butstart)
        Me.Controls.Add(Me.Butdel)
        Me.Controls.Add(Me.PB)
        Me.Controls.Add(Me.LV)
        Me.Controls.Add(Me.Butadd)
        Me.Controls.Add(Me.PictureBox1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Wallpaper"
        Me.Text = "RegToy - WallPaper"
        Me.GB.ResumeLayout(False)
        Me.GB.PerformLayout()
        CType(Me.NUDinterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMS.ResumeLayout(False)
        CType(Me.PB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Butdel As System.Windows.Forms.Button
    Friend WithEvents Butadd As System.Windows.Forms.Button
    Friend WithEvents PB As System.Windows.Forms.PictureBox
    Friend WithEvents LV As System.Windows.Forms.ListView
    Friend WithEvents CH1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GB As System.Windows.Forms.GroupBox
    Friend WithEvents CBautorun As System.Windows.Forms.CheckBox
    Friend WithEvents Lb3 As System.Windows.Forms.Label
    Friend WithEvents NUDinterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents CbBunit As System.Windows.Forms.ComboBox
    Friend WithEvents Lb2 As System.Windows.Forms.Label
    Friend WithEvents CbBorder As System.Windows.Forms.ComboBox
    Friend WithEvents CbBstyle As System.Windows.Forms.ComboBox
    Friend WithEvents Lb1 As System.Windows.Forms.Label
    Friend WithEvents Butstart As System.Windows.Forms.Button
    Friend WithEvents NI As System.Windows.Forms.NotifyIcon
    Friend WithEvents CMS As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HiệnWallPaperToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ĐổiẢnhNềnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tm As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TạmDừngToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NghỉToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Butstop As System.Windows.Forms.Button
    Friend WithEvents Butsave As System.Windows.Forms.Button
    Friend WithEvents Butcheck As System.Windows.Forms.Button
    Friend WithEvents TạmDừngVàChạyScreenSaverToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class

Partial Class Form1
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.txtBright = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ファイルFToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了EToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.オンラインヘルプOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EvvonixV40についてMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ライセンスキーについてLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ファイルFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.正解画像ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.正解データ読込DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.保存設定OToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.終了EToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.RadioButton16 = New System.Windows.Forms.RadioButton()
        Me.RadioButton17 = New System.Windows.Forms.RadioButton()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.RadioButton22 = New System.Windows.Forms.RadioButton()
        Me.RadioButton23 = New System.Windows.Forms.RadioButton()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.RadioButton20 = New System.Windows.Forms.RadioButton()
        Me.RadioButton21 = New System.Windows.Forms.RadioButton()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.RadioButton19 = New System.Windows.Forms.RadioButton()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.RadioButton18 = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Process1 = New System.Diagnostics.Process()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ファイルFToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了EToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプHToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.オンラインマニュアルMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.マーくんVer44についてAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ライセンスキーについてLToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ファイルFToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了EToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプHToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnrainnherupuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.マーくんVer44についてToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ファイルFToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了EToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプHToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.オンラインマニュアルMToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.マーくんVer44についてAToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ライセンスキーについてLToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ヘルプHToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.オンラインマニュアルMToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.マーくんVer44についてAToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ライセンスキーについてLToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ファイルFToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了EToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ファイルFToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了EToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.LinkLabel23 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel22 = New System.Windows.Forms.LinkLabel()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.ListBox5 = New System.Windows.Forms.ListBox()
        Me.ListBox8 = New System.Windows.Forms.ListBox()
        Me.ListBox6 = New System.Windows.Forms.ListBox()
        Me.LinkLabel12 = New System.Windows.Forms.LinkLabel()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ListBox4 = New System.Windows.Forms.ListBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel16 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel15 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel17 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel18 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel13 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.pctSource = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.TextBox10.Location = New System.Drawing.Point(3, 81)
        Me.TextBox10.Multiline = True
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.ReadOnly = True
        Me.TextBox10.Size = New System.Drawing.Size(166, 108)
        Me.TextBox10.TabIndex = 78
        '
        'dlgOpen
        '
        Me.dlgOpen.FileName = "*.bmp;*.jpg;*.jpeg;*.png;*.tif*"
        Me.dlgOpen.Filter = "JPEG(*.jpg)|*.jpg|ビットマップ(*.bmp)|*.bmp|PNG(*.png)|*.png|tif(*.tif*)|*.tif*"
        Me.dlgOpen.Title = "111111111111"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ForeColor = System.Drawing.Color.Yellow
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 31)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(319, 4)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 59
        '
        'txtBright
        '
        Me.txtBright.Location = New System.Drawing.Point(-101, -133)
        Me.txtBright.Name = "txtBright"
        Me.txtBright.Size = New System.Drawing.Size(74, 19)
        Me.txtBright.TabIndex = 54
        Me.txtBright.Text = "1.4"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Controls.Add(Me.TextBox5)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 390)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox4.Size = New System.Drawing.Size(169, 57)
        Me.GroupBox4.TabIndex = 14
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "｢塗り｣判定割合"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.Location = New System.Drawing.Point(80, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(64, 33)
        Me.Label32.TabIndex = 11
        Me.Label32.Text = "歪みの大きい" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "画像では小さ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "な値にする"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(13, 23)
        Me.TextBox5.MaxLength = 2
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(37, 19)
        Me.TextBox5.TabIndex = 1
        Me.TextBox5.Text = "55"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(56, 30)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(17, 12)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "％"
        '
        'dlgSave
        '
        Me.dlgSave.FileName = "doc1"
        Me.dlgSave.Filter = "JPEG(*.jpg)|*.jpg|ビットマップ(*.bmp)|*.bmp"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(49, 21)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 12)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "％"
        '
        'TextBox6
        '
        Me.TextBox6.Enabled = False
        Me.TextBox6.Location = New System.Drawing.Point(19, 16)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(25, 19)
        Me.TextBox6.TabIndex = 17
        Me.TextBox6.Text = "-30"
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label40)
        Me.GroupBox5.Controls.Add(Me.Label39)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.TextBox6)
        Me.GroupBox5.Controls.Add(Me.PictureBox1)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 440)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox5.Size = New System.Drawing.Size(169, 159)
        Me.GroupBox5.TabIndex = 15
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "「黒」レベル"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(86, 21)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(17, 12)
        Me.Label40.TabIndex = 73
        Me.Label40.Text = "％"
        Me.Label40.Visible = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(86, 9)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(17, 12)
        Me.Label39.TabIndex = 72
        Me.Label39.Text = "％"
        Me.Label39.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(1, 137)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(165, 12)
        Me.Label14.TabIndex = 71
        Me.Label14.Text = "0                  50             100"
        Me.Label14.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.Green
        Me.CheckBox1.Location = New System.Drawing.Point(11, 368)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox1.Size = New System.Drawing.Size(144, 17)
        Me.CheckBox1.TabIndex = 73
        Me.CheckBox1.Text = "以下を自動設定する"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(-25, -210)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 12)
        Me.Label9.TabIndex = 56
        Me.Label9.Text = "Label9"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(113, 607)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(17, 12)
        Me.Label16.TabIndex = 75
        Me.Label16.Text = "％"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 604)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 74
        Me.Label12.Text = "読取精度"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(72, 602)
        Me.TextBox7.MaxLength = 3
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(37, 19)
        Me.TextBox7.TabIndex = 73
        Me.TextBox7.Text = "50"
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(710, 38)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(168, 460)
        Me.ListBox1.TabIndex = 74
        Me.ListBox1.Visible = False
        '
        'ファイルFToolStripMenuItem1
        '
        Me.ファイルFToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.終了EToolStripMenuItem1})
        Me.ファイルFToolStripMenuItem1.Name = "ファイルFToolStripMenuItem1"
        Me.ファイルFToolStripMenuItem1.Size = New System.Drawing.Size(66, 20)
        Me.ファイルFToolStripMenuItem1.Text = "ファイル(&F)"
        '
        '終了EToolStripMenuItem1
        '
        Me.終了EToolStripMenuItem1.Name = "終了EToolStripMenuItem1"
        Me.終了EToolStripMenuItem1.Size = New System.Drawing.Size(132, 22)
        Me.終了EToolStripMenuItem1.Text = "終了（＆E)"
        '
        'ヘルプHToolStripMenuItem
        '
        Me.ヘルプHToolStripMenuItem.Name = "ヘルプHToolStripMenuItem"
        Me.ヘルプHToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.ヘルプHToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'オンラインヘルプOToolStripMenuItem
        '
        Me.オンラインヘルプOToolStripMenuItem.Name = "オンラインヘルプOToolStripMenuItem"
        Me.オンラインヘルプOToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.オンラインヘルプOToolStripMenuItem.Text = "オンラインヘルプ(&O)"
        '
        'EvvonixV40についてMToolStripMenuItem
        '
        Me.EvvonixV40についてMToolStripMenuItem.Name = "EvvonixV40についてMToolStripMenuItem"
        Me.EvvonixV40についてMToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.EvvonixV40についてMToolStripMenuItem.Text = "EvvonixV4.4について(&M)"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(183, 6)
        '
        'ライセンスキーについてLToolStripMenuItem
        '
        Me.ライセンスキーについてLToolStripMenuItem.Name = "ライセンスキーについてLToolStripMenuItem"
        Me.ライセンスキーについてLToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ライセンスキーについてLToolStripMenuItem.Text = "ライセンスキーについて(&L)"
        '
        'ファイルFToolStripMenuItem
        '
        Me.ファイルFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.正解画像ToolStripMenuItem, Me.正解データ読込DToolStripMenuItem, Me.ToolStripSeparator3, Me.ToolStripMenuItem1, Me.ToolStripSeparator1, Me.保存設定OToolStripMenuItem, Me.ToolStripSeparator2, Me.終了EToolStripMenuItem})
        Me.ファイルFToolStripMenuItem.Name = "ファイルFToolStripMenuItem"
        Me.ファイルFToolStripMenuItem.Size = New System.Drawing.Size(85, 22)
        Me.ファイルFToolStripMenuItem.Text = "ファイル(&F)"
        '
        '正解画像ToolStripMenuItem
        '
        Me.正解画像ToolStripMenuItem.Name = "正解画像ToolStripMenuItem"
        Me.正解画像ToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.正解画像ToolStripMenuItem.Text = "正解画像分析(&B)"
        '
        '正解データ読込DToolStripMenuItem
        '
        Me.正解データ読込DToolStripMenuItem.Name = "正解データ読込DToolStripMenuItem"
        Me.正解データ読込DToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.正解データ読込DToolStripMenuItem.Text = "正解データ読込(&D)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(161, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem1.Text = "正解データ保存(&S)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(161, 6)
        '
        '保存設定OToolStripMenuItem
        '
        Me.保存設定OToolStripMenuItem.Name = "保存設定OToolStripMenuItem"
        Me.保存設定OToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.保存設定OToolStripMenuItem.Text = "保存設定(&O)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(161, 6)
        '
        '終了EToolStripMenuItem
        '
        Me.終了EToolStripMenuItem.Name = "終了EToolStripMenuItem"
        Me.終了EToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.終了EToolStripMenuItem.Text = "終了(&E)"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(880, 7)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(182, 780)
        Me.TabControl1.TabIndex = 76
        Me.TabControl1.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Gainsboro
        Me.TabPage1.Controls.Add(Me.GroupBox10)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox8)
        Me.TabPage1.Controls.Add(Me.Label27)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.CheckBox1)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.TextBox7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(174, 754)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "読取の設定"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label43)
        Me.GroupBox10.Controls.Add(Me.Label42)
        Me.GroupBox10.Controls.Add(Me.Label41)
        Me.GroupBox10.Controls.Add(Me.TrackBar1)
        Me.GroupBox10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox10.Location = New System.Drawing.Point(3, 259)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox10.Size = New System.Drawing.Size(165, 100)
        Me.GroupBox10.TabIndex = 92
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "読み取る楕円内の濃さ"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Silver
        Me.Label43.Location = New System.Drawing.Point(41, 73)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(93, 13)
        Me.Label43.TabIndex = 96
        Me.Label43.Text = "濃い色のみ認識"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Silver
        Me.Label42.Location = New System.Drawing.Point(41, 49)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(33, 13)
        Me.Label42.TabIndex = 95
        Me.Label42.Text = "標準"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.Silver
        Me.Label41.Location = New System.Drawing.Point(41, 26)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(80, 13)
        Me.Label41.TabIndex = 94
        Me.Label41.Text = "薄い色も認識"
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.BackColor = System.Drawing.Color.Silver
        Me.TrackBar1.Location = New System.Drawing.Point(11, 16)
        Me.TrackBar1.Maximum = 78
        Me.TrackBar1.Minimum = 45
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar1.Size = New System.Drawing.Size(135, 75)
        Me.TrackBar1.TabIndex = 93
        Me.TrackBar1.Value = 65
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.TextBox4)
        Me.GroupBox2.Controls.Add(Me.TextBox3)
        Me.GroupBox2.Controls.Add(Me.TextBox2)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 185)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(163, 62)
        Me.GroupBox2.TabIndex = 90
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "余白の設定"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "左"
        Me.Label4.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(17, 12)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "上"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(126, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "％"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(55, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "％"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(127, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "％"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(55, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "％"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(78, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "右"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(78, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "下"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 12)
        Me.Label2.TabIndex = 5
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(94, 42)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(29, 19)
        Me.TextBox4.TabIndex = 3
        Me.TextBox4.Text = "1"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(23, 42)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(29, 19)
        Me.TextBox3.TabIndex = 2
        Me.TextBox3.Text = "1"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(94, 20)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(29, 19)
        Me.TextBox2.TabIndex = 1
        Me.TextBox2.Text = "1"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TextBox1.Location = New System.Drawing.Point(22, 18)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(29, 19)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = "1"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.RadioButton16)
        Me.GroupBox8.Controls.Add(Me.RadioButton17)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 122)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox8.Size = New System.Drawing.Size(169, 57)
        Me.GroupBox8.TabIndex = 89
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "読取出来ない画像"
        '
        'RadioButton16
        '
        Me.RadioButton16.AutoSize = True
        Me.RadioButton16.Location = New System.Drawing.Point(12, 35)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(111, 16)
        Me.RadioButton16.TabIndex = 1
        Me.RadioButton16.Text = "その都度メッセージ"
        Me.RadioButton16.UseVisualStyleBackColor = True
        '
        'RadioButton17
        '
        Me.RadioButton17.AutoSize = True
        Me.RadioButton17.Checked = True
        Me.RadioButton17.Location = New System.Drawing.Point(13, 18)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(78, 16)
        Me.RadioButton17.TabIndex = 0
        Me.RadioButton17.TabStop = True
        Me.RadioButton17.Text = "読み飛ばす"
        Me.RadioButton17.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.ForeColor = System.Drawing.Color.Maroon
        Me.Label27.Location = New System.Drawing.Point(16, 83)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(144, 29)
        Me.Label27.TabIndex = 88
        Me.Label27.Text = "正解画像読み取り時は" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "常に角度補正を行います"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton12)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(169, 78)
        Me.GroupBox1.TabIndex = 87
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "角度補正"
        '
        'RadioButton12
        '
        Me.RadioButton12.AutoSize = True
        Me.RadioButton12.Location = New System.Drawing.Point(12, 56)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(87, 16)
        Me.RadioButton12.TabIndex = 2
        Me.RadioButton12.Text = "自動的に行う"
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(12, 35)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(111, 16)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "その都度メッセージ"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(12, 17)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(52, 16)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "しない"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(8, 602)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(141, 23)
        Me.Button1.TabIndex = 85
        Me.Button1.Text = "正解画像の再分析"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(10, 629)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(141, 28)
        Me.Button2.TabIndex = 76
        Me.Button2.Text = "このパネルを閉じる"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Gainsboro
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.GroupBox13)
        Me.TabPage2.Controls.Add(Me.GroupBox23)
        Me.TabPage2.Controls.Add(Me.GroupBox21)
        Me.TabPage2.Controls.Add(Me.CheckBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox19)
        Me.TabPage2.Controls.Add(Me.GroupBox18)
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.TextBox10)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(174, 754)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ﾌｧｲﾙ他設定"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(15, 56)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(141, 22)
        Me.Button3.TabIndex = 100
        Me.Button3.Text = "保存先を開く"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(9, 195)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(121, 12)
        Me.Label22.TabIndex = 99
        Me.Label22.Text = "《プログラム動作設定》"
        '
        'GroupBox13
        '
        Me.GroupBox13.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox13.Controls.Add(Me.RadioButton10)
        Me.GroupBox13.Controls.Add(Me.RadioButton11)
        Me.GroupBox13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox13.ForeColor = System.Drawing.Color.Black
        Me.GroupBox13.Location = New System.Drawing.Point(14, 366)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox13.Size = New System.Drawing.Size(151, 37)
        Me.GroupBox13.TabIndex = 98
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "正解箇所"
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(69, 16)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(76, 16)
        Me.RadioButton10.TabIndex = 1
        Me.RadioButton10.Text = "表示しない"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'RadioButton11
        '
        Me.RadioButton11.AutoSize = True
        Me.RadioButton11.Checked = True
        Me.RadioButton11.Location = New System.Drawing.Point(0, 16)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(66, 16)
        Me.RadioButton11.TabIndex = 0
        Me.RadioButton11.TabStop = True
        Me.RadioButton11.Text = "表示する"
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'GroupBox23
        '
        Me.GroupBox23.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox23.Controls.Add(Me.RadioButton22)
        Me.GroupBox23.Controls.Add(Me.RadioButton23)
        Me.GroupBox23.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox23.ForeColor = System.Drawing.Color.Black
        Me.GroupBox23.Location = New System.Drawing.Point(14, 508)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox23.Size = New System.Drawing.Size(163, 38)
        Me.GroupBox23.TabIndex = 97
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "空の結果ﾌｫﾙﾀﾞ削除"
        '
        'RadioButton22
        '
        Me.RadioButton22.AutoSize = True
        Me.RadioButton22.Location = New System.Drawing.Point(69, 19)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(52, 16)
        Me.RadioButton22.TabIndex = 1
        Me.RadioButton22.Text = "しない"
        Me.RadioButton22.UseVisualStyleBackColor = True
        '
        'RadioButton23
        '
        Me.RadioButton23.AutoSize = True
        Me.RadioButton23.Checked = True
        Me.RadioButton23.Location = New System.Drawing.Point(0, 18)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(42, 16)
        Me.RadioButton23.TabIndex = 0
        Me.RadioButton23.TabStop = True
        Me.RadioButton23.Text = "する"
        Me.RadioButton23.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox21.Controls.Add(Me.RadioButton20)
        Me.GroupBox21.Controls.Add(Me.RadioButton21)
        Me.GroupBox21.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox21.ForeColor = System.Drawing.Color.Black
        Me.GroupBox21.Location = New System.Drawing.Point(14, 411)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox21.Size = New System.Drawing.Size(151, 37)
        Me.GroupBox21.TabIndex = 96
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "合計点表示"
        '
        'RadioButton20
        '
        Me.RadioButton20.AutoSize = True
        Me.RadioButton20.Location = New System.Drawing.Point(69, 16)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(76, 16)
        Me.RadioButton20.TabIndex = 1
        Me.RadioButton20.Text = "表示しない"
        Me.RadioButton20.UseVisualStyleBackColor = True
        '
        'RadioButton21
        '
        Me.RadioButton21.AutoSize = True
        Me.RadioButton21.Checked = True
        Me.RadioButton21.Location = New System.Drawing.Point(0, 16)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(66, 16)
        Me.RadioButton21.TabIndex = 0
        Me.RadioButton21.TabStop = True
        Me.RadioButton21.Text = "表示する"
        Me.RadioButton21.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox2.Location = New System.Drawing.Point(14, 661)
        Me.CheckBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox2.Size = New System.Drawing.Size(160, 15)
        Me.CheckBox2.TabIndex = 95
        Me.CheckBox2.Text = "「起動時ダイアログ」の非表示"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'GroupBox19
        '
        Me.GroupBox19.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox19.Controls.Add(Me.RadioButton9)
        Me.GroupBox19.Controls.Add(Me.RadioButton19)
        Me.GroupBox19.Enabled = False
        Me.GroupBox19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox19.ForeColor = System.Drawing.Color.Black
        Me.GroupBox19.Location = New System.Drawing.Point(15, 718)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox19.Size = New System.Drawing.Size(151, 63)
        Me.GroupBox19.TabIndex = 93
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "グループ採点時"
        Me.GroupBox19.Visible = False
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Checked = True
        Me.RadioButton9.Location = New System.Drawing.Point(1, 43)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(73, 16)
        Me.RadioButton9.TabIndex = 1
        Me.RadioButton9.TabStop = True
        Me.RadioButton9.Text = "飛ばさない"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'RadioButton19
        '
        Me.RadioButton19.AutoSize = True
        Me.RadioButton19.Location = New System.Drawing.Point(1, 14)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(104, 28)
        Me.RadioButton19.TabIndex = 0
        Me.RadioButton19.Text = "間違った時点で" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "次グループに飛ぶ"
        Me.RadioButton19.UseVisualStyleBackColor = True
        '
        'GroupBox18
        '
        Me.GroupBox18.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox18.Controls.Add(Me.RadioButton7)
        Me.GroupBox18.Controls.Add(Me.RadioButton8)
        Me.GroupBox18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox18.ForeColor = System.Drawing.Color.Black
        Me.GroupBox18.Location = New System.Drawing.Point(14, 459)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox18.Size = New System.Drawing.Size(151, 35)
        Me.GroupBox18.TabIndex = 92
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "大きい画像のサイズ縮小"
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(69, 18)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(52, 16)
        Me.RadioButton7.TabIndex = 1
        Me.RadioButton7.Text = "しない"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Checked = True
        Me.RadioButton8.Location = New System.Drawing.Point(0, 18)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(42, 16)
        Me.RadioButton8.TabIndex = 0
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.Text = "する"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.RadioButton15)
        Me.GroupBox9.Controls.Add(Me.RadioButton18)
        Me.GroupBox9.Location = New System.Drawing.Point(14, 214)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox9.Size = New System.Drawing.Size(151, 44)
        Me.GroupBox9.TabIndex = 91
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "採点結果画像"
        '
        'RadioButton15
        '
        Me.RadioButton15.AutoSize = True
        Me.RadioButton15.Location = New System.Drawing.Point(69, 17)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(76, 16)
        Me.RadioButton15.TabIndex = 2
        Me.RadioButton15.Text = "保存しない"
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'RadioButton18
        '
        Me.RadioButton18.AutoSize = True
        Me.RadioButton18.Checked = True
        Me.RadioButton18.Location = New System.Drawing.Point(0, 17)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(66, 16)
        Me.RadioButton18.TabIndex = 1
        Me.RadioButton18.TabStop = True
        Me.RadioButton18.Text = "保存する"
        Me.RadioButton18.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.RadioButton5)
        Me.GroupBox7.Controls.Add(Me.RadioButton6)
        Me.GroupBox7.Location = New System.Drawing.Point(14, 260)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox7.Size = New System.Drawing.Size(151, 44)
        Me.GroupBox7.TabIndex = 90
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "採点結果画像に○×を記入する"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(69, 27)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(64, 16)
        Me.RadioButton5.TabIndex = 2
        Me.RadioButton5.Text = "いれない"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Checked = True
        Me.RadioButton6.Location = New System.Drawing.Point(0, 27)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(53, 16)
        Me.RadioButton6.TabIndex = 1
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "いれる"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.RadioButton14)
        Me.GroupBox6.Controls.Add(Me.RadioButton13)
        Me.GroupBox6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(14, 317)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox6.Size = New System.Drawing.Size(151, 37)
        Me.GroupBox6.TabIndex = 56
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "塗りつぶしと認識した個所"
        '
        'RadioButton14
        '
        Me.RadioButton14.AutoSize = True
        Me.RadioButton14.Location = New System.Drawing.Point(69, 16)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(76, 16)
        Me.RadioButton14.TabIndex = 1
        Me.RadioButton14.Text = "表示しない"
        Me.RadioButton14.UseVisualStyleBackColor = True
        '
        'RadioButton13
        '
        Me.RadioButton13.AutoSize = True
        Me.RadioButton13.Checked = True
        Me.RadioButton13.Location = New System.Drawing.Point(0, 16)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(66, 16)
        Me.RadioButton13.TabIndex = 0
        Me.RadioButton13.TabStop = True
        Me.RadioButton13.Text = "表示する"
        Me.RadioButton13.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Silver
        Me.GroupBox3.Controls.Add(Me.CheckBox3)
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.TextBox8)
        Me.GroupBox3.Controls.Add(Me.TextBox9)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 558)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox3.Size = New System.Drawing.Size(151, 91)
        Me.GroupBox3.TabIndex = 86
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "マークシート用紙"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Location = New System.Drawing.Point(16, 67)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(108, 16)
        Me.CheckBox3.TabIndex = 9
        Me.CheckBox3.Text = "用紙種自動識別"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"A4 用", "B5 用", "A5 用", "A5縦置き"})
        Me.ComboBox1.Location = New System.Drawing.Point(14, 14)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(122, 20)
        Me.ComboBox1.TabIndex = 8
        Me.ComboBox1.Text = "サイズ"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(74, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 12)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "列数"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(28, 67)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(0, 12)
        Me.Label19.TabIndex = 5
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 40)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 12)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "行数"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(39, 35)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.ReadOnly = True
        Me.TextBox8.Size = New System.Drawing.Size(27, 19)
        Me.TextBox8.TabIndex = 1
        Me.TextBox8.Text = "33"
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(109, 35)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.ReadOnly = True
        Me.TextBox9.Size = New System.Drawing.Size(27, 19)
        Me.TextBox9.TabIndex = 0
        Me.TextBox9.Text = "74"
        Me.TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(14, 33)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(141, 22)
        Me.Button5.TabIndex = 81
        Me.Button5.Text = "保存先などの変更"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.Location = New System.Drawing.Point(14, 6)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(135, 26)
        Me.Label26.TabIndex = 80
        Me.Label26.Text = "認識結果の保存先を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "変更することができます"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 15)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(0, 12)
        Me.Label23.TabIndex = 79
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(16, 687)
        Me.Button4.Name = "Button4"
        Me.Button4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button4.Size = New System.Drawing.Size(141, 28)
        Me.Button4.TabIndex = 77
        Me.Button4.Text = "このパネルを閉じる"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(53, 97)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(41, 12)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "度以上"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(17, 89)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(33, 19)
        Me.TextBox11.TabIndex = 3
        Me.TextBox11.Text = "0.5"
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(16, 60)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(52, 16)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "しない"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Location = New System.Drawing.Point(16, 38)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(42, 16)
        Me.RadioButton4.TabIndex = 1
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "する"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(7, 15)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(108, 12)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "小さな傾きを補正する"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label15.Location = New System.Drawing.Point(76, 168)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 15)
        Me.Label15.TabIndex = 84
        Me.Label15.Text = "Label15"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Gray
        Me.Label17.Location = New System.Drawing.Point(102, 532)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(308, 12)
        Me.Label17.TabIndex = 89
        Me.Label17.Text = "Copy right 2021.12 サンプル工房　All right Reserved."
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.Label21.Location = New System.Drawing.Point(595, 499)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 27)
        Me.Label21.TabIndex = 90
        Me.Label21.Text = "試用版"
        Me.Label21.Visible = False
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel2.LinkColor = System.Drawing.Color.RoyalBlue
        Me.LinkLabel2.Location = New System.Drawing.Point(598, 549)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(95, 11)
        Me.LinkLabel2.TabIndex = 91
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "ライセンスキー入力"
        Me.LinkLabel2.Visible = False
        '
        'Process1
        '
        Me.Process1.StartInfo.Domain = ""
        Me.Process1.StartInfo.LoadUserProfile = False
        Me.Process1.StartInfo.Password = Nothing
        Me.Process1.StartInfo.StandardErrorEncoding = Nothing
        Me.Process1.StartInfo.StandardOutputEncoding = Nothing
        Me.Process1.StartInfo.UserName = ""
        Me.Process1.SynchronizingObject = Me
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(523, 379)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(20, 77)
        Me.VScrollBar1.TabIndex = 94
        Me.VScrollBar1.Visible = False
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Location = New System.Drawing.Point(-3, 51)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(35, 17)
        Me.HScrollBar1.TabIndex = 95
        Me.HScrollBar1.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.HScrollBar1)
        Me.Panel1.Controls.Add(Me.pctSource)
        Me.Panel1.Location = New System.Drawing.Point(11, 41)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(55, 46)
        Me.Panel1.TabIndex = 98
        Me.Panel1.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(ColorComponentValue, CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(3, 29)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(120, 21)
        Me.Label24.TabIndex = 103
        Me.Label24.Text = "角度補正中"
        Me.Label24.Visible = False
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 12
        Me.ListBox2.Location = New System.Drawing.Point(523, 42)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(183, 184)
        Me.ListBox2.TabIndex = 104
        Me.ListBox2.Visible = False
        '
        'ファイルFToolStripMenuItem3
        '
        Me.ファイルFToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.終了EToolStripMenuItem3})
        Me.ファイルFToolStripMenuItem3.Name = "ファイルFToolStripMenuItem3"
        Me.ファイルFToolStripMenuItem3.Size = New System.Drawing.Size(66, 20)
        Me.ファイルFToolStripMenuItem3.Text = "ファイル(&F)"
        '
        '終了EToolStripMenuItem3
        '
        Me.終了EToolStripMenuItem3.Name = "終了EToolStripMenuItem3"
        Me.終了EToolStripMenuItem3.Size = New System.Drawing.Size(112, 22)
        Me.終了EToolStripMenuItem3.Text = "終了(&E)"
        '
        'ヘルプHToolStripMenuItem2
        '
        Me.ヘルプHToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.オンラインマニュアルMToolStripMenuItem, Me.ToolStripSeparator5, Me.マーくんVer44についてAToolStripMenuItem, Me.ライセンスキーについてLToolStripMenuItem1})
        Me.ヘルプHToolStripMenuItem2.Name = "ヘルプHToolStripMenuItem2"
        Me.ヘルプHToolStripMenuItem2.Size = New System.Drawing.Size(62, 20)
        Me.ヘルプHToolStripMenuItem2.Text = "ヘルプ(H)"
        '
        'オンラインマニュアルMToolStripMenuItem
        '
        Me.オンラインマニュアルMToolStripMenuItem.Name = "オンラインマニュアルMToolStripMenuItem"
        Me.オンラインマニュアルMToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.オンラインマニュアルMToolStripMenuItem.Text = "オンラインマニュアル(&M)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(189, 6)
        '
        'マーくんVer44についてAToolStripMenuItem
        '
        Me.マーくんVer44についてAToolStripMenuItem.Name = "マーくんVer44についてAToolStripMenuItem"
        Me.マーくんVer44についてAToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.マーくんVer44についてAToolStripMenuItem.Text = "マーくんVer4.4について(&A)"
        '
        'ライセンスキーについてLToolStripMenuItem1
        '
        Me.ライセンスキーについてLToolStripMenuItem1.Name = "ライセンスキーについてLToolStripMenuItem1"
        Me.ライセンスキーについてLToolStripMenuItem1.Size = New System.Drawing.Size(192, 22)
        Me.ライセンスキーについてLToolStripMenuItem1.Text = "ライセンスキーについて(L)"
        '
        'ファイルFToolStripMenuItem2
        '
        Me.ファイルFToolStripMenuItem2.Name = "ファイルFToolStripMenuItem2"
        Me.ファイルFToolStripMenuItem2.Size = New System.Drawing.Size(66, 20)
        Me.ファイルFToolStripMenuItem2.Text = "ファイル(&F)"
        '
        '終了EToolStripMenuItem2
        '
        Me.終了EToolStripMenuItem2.Name = "終了EToolStripMenuItem2"
        Me.終了EToolStripMenuItem2.Size = New System.Drawing.Size(152, 22)
        Me.終了EToolStripMenuItem2.Text = "終了(&E)"
        '
        'ヘルプHToolStripMenuItem1
        '
        Me.ヘルプHToolStripMenuItem1.Name = "ヘルプHToolStripMenuItem1"
        Me.ヘルプHToolStripMenuItem1.Size = New System.Drawing.Size(62, 20)
        Me.ヘルプHToolStripMenuItem1.Text = "ヘルプ(&H)"
        '
        'OnrainnherupuToolStripMenuItem
        '
        Me.OnrainnherupuToolStripMenuItem.Name = "OnrainnherupuToolStripMenuItem"
        Me.OnrainnherupuToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.OnrainnherupuToolStripMenuItem.Text = "オンラインヘルプ(&H)"
        '
        'マーくんVer44についてToolStripMenuItem
        '
        Me.マーくんVer44についてToolStripMenuItem.Name = "マーくんVer44についてToolStripMenuItem"
        Me.マーくんVer44についてToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.マーくんVer44についてToolStripMenuItem.Text = "マーくんVer4.4について(&A)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem3.Text = "ライセンスキーについて(&L)"
        '
        'ファイルFToolStripMenuItem4
        '
        Me.ファイルFToolStripMenuItem4.Name = "ファイルFToolStripMenuItem4"
        Me.ファイルFToolStripMenuItem4.Size = New System.Drawing.Size(66, 20)
        Me.ファイルFToolStripMenuItem4.Text = "ファイル(&F)"
        '
        '終了EToolStripMenuItem4
        '
        Me.終了EToolStripMenuItem4.Name = "終了EToolStripMenuItem4"
        Me.終了EToolStripMenuItem4.Size = New System.Drawing.Size(152, 22)
        Me.終了EToolStripMenuItem4.Text = "終了(&E)"
        '
        'ヘルプHToolStripMenuItem3
        '
        Me.ヘルプHToolStripMenuItem3.Name = "ヘルプHToolStripMenuItem3"
        Me.ヘルプHToolStripMenuItem3.Size = New System.Drawing.Size(62, 20)
        Me.ヘルプHToolStripMenuItem3.Text = "ヘルプ(&H)"
        '
        'オンラインマニュアルMToolStripMenuItem1
        '
        Me.オンラインマニュアルMToolStripMenuItem1.Name = "オンラインマニュアルMToolStripMenuItem1"
        Me.オンラインマニュアルMToolStripMenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.オンラインマニュアルMToolStripMenuItem1.Text = "オンラインマニュアル(&M)"
        '
        'マーくんVer44についてAToolStripMenuItem1
        '
        Me.マーくんVer44についてAToolStripMenuItem1.Name = "マーくんVer44についてAToolStripMenuItem1"
        Me.マーくんVer44についてAToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.マーくんVer44についてAToolStripMenuItem1.Text = "マーくんVer4.4について(&A)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(187, 6)
        '
        'ライセンスキーについてLToolStripMenuItem2
        '
        Me.ライセンスキーについてLToolStripMenuItem2.Name = "ライセンスキーについてLToolStripMenuItem2"
        Me.ライセンスキーについてLToolStripMenuItem2.Size = New System.Drawing.Size(190, 22)
        Me.ライセンスキーについてLToolStripMenuItem2.Text = "ライセンスキーについて(&L)"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(28, 28)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ヘルプHToolStripMenuItem4, Me.ファイルFToolStripMenuItem6})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 3)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(260, 24)
        Me.MenuStrip1.TabIndex = 105
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ヘルプHToolStripMenuItem4
        '
        Me.ヘルプHToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.オンラインマニュアルMToolStripMenuItem2, Me.マーくんVer44についてAToolStripMenuItem2, Me.ToolStripSeparator7, Me.ライセンスキーについてLToolStripMenuItem3})
        Me.ヘルプHToolStripMenuItem4.Name = "ヘルプHToolStripMenuItem4"
        Me.ヘルプHToolStripMenuItem4.Size = New System.Drawing.Size(65, 20)
        Me.ヘルプHToolStripMenuItem4.Text = "ヘルプ(&H)"
        '
        'オンラインマニュアルMToolStripMenuItem2
        '
        Me.オンラインマニュアルMToolStripMenuItem2.Name = "オンラインマニュアルMToolStripMenuItem2"
        Me.オンラインマニュアルMToolStripMenuItem2.Size = New System.Drawing.Size(192, 22)
        Me.オンラインマニュアルMToolStripMenuItem2.Text = "オンラインマニュアル(&M)"
        '
        'マーくんVer44についてAToolStripMenuItem2
        '
        Me.マーくんVer44についてAToolStripMenuItem2.Name = "マーくんVer44についてAToolStripMenuItem2"
        Me.マーくんVer44についてAToolStripMenuItem2.Size = New System.Drawing.Size(192, 22)
        Me.マーくんVer44についてAToolStripMenuItem2.Text = "マーくんVer4.8について(&A)"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(189, 6)
        '
        'ライセンスキーについてLToolStripMenuItem3
        '
        Me.ライセンスキーについてLToolStripMenuItem3.Name = "ライセンスキーについてLToolStripMenuItem3"
        Me.ライセンスキーについてLToolStripMenuItem3.Size = New System.Drawing.Size(192, 22)
        Me.ライセンスキーについてLToolStripMenuItem3.Text = "ライセンスキーについて(&L)"
        '
        'ファイルFToolStripMenuItem6
        '
        Me.ファイルFToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.終了EToolStripMenuItem6})
        Me.ファイルFToolStripMenuItem6.Name = "ファイルFToolStripMenuItem6"
        Me.ファイルFToolStripMenuItem6.Size = New System.Drawing.Size(67, 20)
        Me.ファイルFToolStripMenuItem6.Text = "ファイル(&F)"
        '
        '終了EToolStripMenuItem6
        '
        Me.終了EToolStripMenuItem6.Name = "終了EToolStripMenuItem6"
        Me.終了EToolStripMenuItem6.Size = New System.Drawing.Size(112, 22)
        Me.終了EToolStripMenuItem6.Text = "終了(&E)"
        '
        'ファイルFToolStripMenuItem5
        '
        Me.ファイルFToolStripMenuItem5.Name = "ファイルFToolStripMenuItem5"
        Me.ファイルFToolStripMenuItem5.Size = New System.Drawing.Size(66, 20)
        Me.ファイルFToolStripMenuItem5.Text = "ファイル(&F)"
        '
        '終了EToolStripMenuItem5
        '
        Me.終了EToolStripMenuItem5.Name = "終了EToolStripMenuItem5"
        Me.終了EToolStripMenuItem5.Size = New System.Drawing.Size(152, 22)
        Me.終了EToolStripMenuItem5.Text = "終了(&E)"
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GroupBox11.Controls.Add(Me.LinkLabel1)
        Me.GroupBox11.Controls.Add(Me.LinkLabel3)
        Me.GroupBox11.Controls.Add(Me.LinkLabel13)
        Me.GroupBox11.Controls.Add(Me.LinkLabel5)
        Me.GroupBox11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox11.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox11.Location = New System.Drawing.Point(67, 219)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(395, 87)
        Me.GroupBox11.TabIndex = 107
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "正解情報読み取り　※いずれか一方を選択"
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.Color.White
        Me.GroupBox12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GroupBox12.Controls.Add(Me.LinkLabel6)
        Me.GroupBox12.Controls.Add(Me.LinkLabel4)
        Me.GroupBox12.Controls.Add(Me.LinkLabel16)
        Me.GroupBox12.Controls.Add(Me.GroupBox22)
        Me.GroupBox12.Controls.Add(Me.LinkLabel8)
        Me.GroupBox12.Controls.Add(Me.LinkLabel15)
        Me.GroupBox12.Controls.Add(Me.LinkLabel17)
        Me.GroupBox12.Controls.Add(Me.LinkLabel18)
        Me.GroupBox12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox12.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox12.Location = New System.Drawing.Point(70, 312)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(395, 175)
        Me.GroupBox12.TabIndex = 108
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "採点処理/結果表示"
        '
        'LinkLabel6
        '
        Me.LinkLabel6.AutoSize = True
        Me.LinkLabel6.BackColor = System.Drawing.Color.White
        Me.LinkLabel6.DisabledLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel6.ForeColor = System.Drawing.Color.Tomato
        Me.LinkLabel6.LinkColor = System.Drawing.Color.Tomato
        Me.LinkLabel6.Location = New System.Drawing.Point(11, 135)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Size = New System.Drawing.Size(141, 13)
        Me.LinkLabel6.TabIndex = 130
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Text = "認識結果保存場所を開く"
        Me.LinkLabel6.VisitedLinkColor = System.Drawing.Color.DarkGray
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Tomato
        Me.LinkLabel4.Location = New System.Drawing.Point(243, 115)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(122, 11)
        Me.LinkLabel4.TabIndex = 129
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "用紙選択の際の注意事項"
        Me.LinkLabel4.VisitedLinkColor = System.Drawing.Color.Navy
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.CheckBox4)
        Me.GroupBox22.Controls.Add(Me.ComboBox2)
        Me.GroupBox22.Controls.Add(Me.Label34)
        Me.GroupBox22.Controls.Add(Me.Label35)
        Me.GroupBox22.Controls.Add(Me.Label36)
        Me.GroupBox22.Controls.Add(Me.TextBox12)
        Me.GroupBox22.Controls.Add(Me.TextBox13)
        Me.GroupBox22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox22.Location = New System.Drawing.Point(237, 12)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(151, 100)
        Me.GroupBox22.TabIndex = 110
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "マークシートの種類"
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.ForeColor = System.Drawing.Color.Black
        Me.CheckBox4.Location = New System.Drawing.Point(19, 74)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(108, 16)
        Me.CheckBox4.TabIndex = 10
        Me.CheckBox4.Text = "用紙種自動識別"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'ComboBox2
        '
        Me.ComboBox2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ComboBox2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox2.ForeColor = System.Drawing.Color.Red
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"A4 用", "B5 用", "A5 用", "A5縦置き"})
        Me.ComboBox2.Location = New System.Drawing.Point(16, 14)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(122, 27)
        Me.ComboBox2.TabIndex = 8
        Me.ComboBox2.Text = "サイズ"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(74, 50)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(29, 12)
        Me.Label34.TabIndex = 6
        Me.Label34.Text = "列数"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(28, 67)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(0, 12)
        Me.Label35.TabIndex = 5
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(6, 50)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(29, 12)
        Me.Label36.TabIndex = 4
        Me.Label36.Text = "行数"
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(108, 46)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.ReadOnly = True
        Me.TextBox12.Size = New System.Drawing.Size(27, 19)
        Me.TextBox12.TabIndex = 1
        Me.TextBox12.Text = "33"
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(39, 46)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.ReadOnly = True
        Me.TextBox13.Size = New System.Drawing.Size(27, 19)
        Me.TextBox13.TabIndex = 0
        Me.TextBox13.Text = "74"
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LinkLabel8
        '
        Me.LinkLabel8.AutoSize = True
        Me.LinkLabel8.BackColor = System.Drawing.Color.White
        Me.LinkLabel8.DisabledLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel8.Enabled = False
        Me.LinkLabel8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel8.ForeColor = System.Drawing.Color.Tomato
        Me.LinkLabel8.LinkColor = System.Drawing.Color.Tomato
        Me.LinkLabel8.Location = New System.Drawing.Point(11, 155)
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.Size = New System.Drawing.Size(130, 13)
        Me.LinkLabel8.TabIndex = 56
        Me.LinkLabel8.TabStop = True
        Me.LinkLabel8.Text = "読取り失敗ファイル表示"
        Me.LinkLabel8.Visible = False
        Me.LinkLabel8.VisitedLinkColor = System.Drawing.Color.DarkGray
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox15.Controls.Add(Me.LinkLabel23)
        Me.GroupBox15.Controls.Add(Me.LinkLabel22)
        Me.GroupBox15.Controls.Add(Me.Button13)
        Me.GroupBox15.Controls.Add(Me.ListBox3)
        Me.GroupBox15.Location = New System.Drawing.Point(173, 553)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(620, 213)
        Me.GroupBox15.TabIndex = 113
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "読取失敗ファイルリスト"
        Me.GroupBox15.Visible = False
        '
        'LinkLabel23
        '
        Me.LinkLabel23.AutoSize = True
        Me.LinkLabel23.Location = New System.Drawing.Point(171, 185)
        Me.LinkLabel23.Name = "LinkLabel23"
        Me.LinkLabel23.Size = New System.Drawing.Size(188, 12)
        Me.LinkLabel23.TabIndex = 3
        Me.LinkLabel23.TabStop = True
        Me.LinkLabel23.Text = "※画像読取（スキャナー）に関する理由"
        '
        'LinkLabel22
        '
        Me.LinkLabel22.AutoSize = True
        Me.LinkLabel22.Location = New System.Drawing.Point(21, 185)
        Me.LinkLabel22.Name = "LinkLabel22"
        Me.LinkLabel22.Size = New System.Drawing.Size(142, 12)
        Me.LinkLabel22.TabIndex = 2
        Me.LinkLabel22.TabStop = True
        Me.LinkLabel22.Text = "※マークシート作成上の理由"
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button13.Location = New System.Drawing.Point(537, 179)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(75, 23)
        Me.Button13.TabIndex = 1
        Me.Button13.Text = "閉じる"
        Me.Button13.UseVisualStyleBackColor = False
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.ItemHeight = 12
        Me.ListBox3.Location = New System.Drawing.Point(10, 22)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(600, 148)
        Me.ListBox3.TabIndex = 0
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.FromArgb(ColorComponentValue, ColorComponentValue, CType(CType(192, Byte), Integer))
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(344, -65)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(463, 18)
        Me.Label28.TabIndex = 117
        Me.Label28.Text = "画像読み取り後、データ集約を行っています（しばらくお待ちください）"
        Me.Label28.Visible = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label38.Location = New System.Drawing.Point(76, 153)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(31, 15)
        Me.Label38.TabIndex = 120
        Me.Label38.Text = "999"
        Me.Label38.Visible = False
        '
        'ListBox5
        '
        Me.ListBox5.BackColor = System.Drawing.Color.FromArgb(ColorComponentValue, ColorComponentValue, CType(CType(192, Byte), Integer))
        Me.ListBox5.FormattingEnabled = True
        Me.ListBox5.ItemHeight = 12
        Me.ListBox5.Location = New System.Drawing.Point(760, 391)
        Me.ListBox5.Name = "ListBox5"
        Me.ListBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListBox5.Size = New System.Drawing.Size(103, 196)
        Me.ListBox5.TabIndex = 122
        Me.ListBox5.Visible = False
        '
        'ListBox8
        '
        Me.ListBox8.FormattingEnabled = True
        Me.ListBox8.ItemHeight = 12
        Me.ListBox8.Location = New System.Drawing.Point(1045, 204)
        Me.ListBox8.Name = "ListBox8"
        Me.ListBox8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListBox8.Size = New System.Drawing.Size(103, 136)
        Me.ListBox8.TabIndex = 125
        Me.ListBox8.Visible = False
        '
        'ListBox6
        '
        Me.ListBox6.BackColor = System.Drawing.Color.FromArgb(ColorComponentValue, ColorComponentValue, CType(CType(192, Byte), Integer))
        Me.ListBox6.FormattingEnabled = True
        Me.ListBox6.ItemHeight = 12
        Me.ListBox6.Location = New System.Drawing.Point(1066, 391)
        Me.ListBox6.Name = "ListBox6"
        Me.ListBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListBox6.Size = New System.Drawing.Size(103, 196)
        Me.ListBox6.TabIndex = 126
        Me.ListBox6.Visible = False
        '
        'LinkLabel12
        '
        Me.LinkLabel12.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel12.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), ColorComponentValue)
        Me.LinkLabel12.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel12.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel12.Location = New System.Drawing.Point(327, 489)
        Me.LinkLabel12.Name = "LinkLabel12"
        Me.LinkLabel12.Size = New System.Drawing.Size(121, 17)
        Me.LinkLabel12.TabIndex = 127
        Me.LinkLabel12.TabStop = True
        Me.LinkLabel12.Text = "プログラム終了"
        Me.LinkLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabel12.VisitedLinkColor = System.Drawing.Color.LightBlue
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.FromArgb(ColorComponentValue, CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button10.Location = New System.Drawing.Point(3, 86)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(34, 60)
        Me.Button10.TabIndex = 128
        Me.Button10.Text = "中止"
        Me.Button10.UseVisualStyleBackColor = False
        Me.Button10.Visible = False
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(481, 256)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(214, 65)
        Me.Label25.TabIndex = 129
        Me.Label25.Text = "----------------" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " ◆角度補正中◆" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "----------------"
        Me.Label25.Visible = False
        '
        'ListBox4
        '
        Me.ListBox4.FormattingEnabled = True
        Me.ListBox4.ItemHeight = 12
        Me.ListBox4.Location = New System.Drawing.Point(1066, 42)
        Me.ListBox4.Name = "ListBox4"
        Me.ListBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListBox4.Size = New System.Drawing.Size(151, 124)
        Me.ListBox4.TabIndex = 121
        Me.ListBox4.Visible = False
        '
        'GroupBox14
        '
        Me.GroupBox14.BackColor = System.Drawing.Color.FromArgb(ColorComponentValue, CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox14.Controls.Add(Me.Button7)
        Me.GroupBox14.Controls.Add(Me.Button6)
        Me.GroupBox14.Controls.Add(Me.TextBox14)
        Me.GroupBox14.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox14.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox14.ForeColor = System.Drawing.Color.FromArgb(ColorComponentValue, CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GroupBox14.Location = New System.Drawing.Point(1127, 250)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(322, 56)
        Me.GroupBox14.TabIndex = 130
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "ライセンスキーについて"
        Me.GroupBox14.Visible = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.Location = New System.Drawing.Point(241, 19)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(75, 23)
        Me.Button7.TabIndex = 2
        Me.Button7.Text = "閉じる"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(124, 20)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(72, 23)
        Me.Button6.TabIndex = 1
        Me.Button6.Text = "表示"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(16, 20)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox14.Size = New System.Drawing.Size(102, 22)
        Me.TextBox14.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 36)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(152, 98)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 70
        Me.PictureBox1.TabStop = False
        '
        'LinkLabel16
        '
        Me.LinkLabel16.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel16.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), ColorComponentValue)
        Me.LinkLabel16.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel16.Image = Global.solveza.My.Resources.Resources.fr61
        Me.LinkLabel16.LinkColor = System.Drawing.Color.White
        Me.LinkLabel16.Location = New System.Drawing.Point(239, 138)
        Me.LinkLabel16.Name = "LinkLabel16"
        Me.LinkLabel16.Size = New System.Drawing.Size(143, 29)
        Me.LinkLabel16.TabIndex = 111
        Me.LinkLabel16.TabStop = True
        Me.LinkLabel16.Text = "その他の設定"
        Me.LinkLabel16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabel16.VisitedLinkColor = System.Drawing.Color.LightBlue
        '
        'LinkLabel15
        '
        Me.LinkLabel15.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel15.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LinkLabel15.Enabled = False
        Me.LinkLabel15.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel15.ForeColor = System.Drawing.Color.Silver
        Me.LinkLabel15.Image = Global.solveza.My.Resources.Resources.fr61
        Me.LinkLabel15.LinkColor = System.Drawing.Color.White
        Me.LinkLabel15.Location = New System.Drawing.Point(5, 20)
        Me.LinkLabel15.Name = "LinkLabel15"
        Me.LinkLabel15.Size = New System.Drawing.Size(226, 29)
        Me.LinkLabel15.TabIndex = 54
        Me.LinkLabel15.TabStop = True
        Me.LinkLabel15.Text = "答案画像を分析し採点"
        Me.LinkLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabel15.Visible = False
        Me.LinkLabel15.VisitedLinkColor = System.Drawing.Color.LightBlue
        '
        'LinkLabel17
        '
        Me.LinkLabel17.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel17.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), ColorComponentValue)
        Me.LinkLabel17.Enabled = False
        Me.LinkLabel17.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel17.Image = Global.solveza.My.Resources.Resources.fr61
        Me.LinkLabel17.LinkColor = System.Drawing.Color.White
        Me.LinkLabel17.Location = New System.Drawing.Point(5, 100)
        Me.LinkLabel17.Name = "LinkLabel17"
        Me.LinkLabel17.Size = New System.Drawing.Size(226, 29)
        Me.LinkLabel17.TabIndex = 49
        Me.LinkLabel17.TabStop = True
        Me.LinkLabel17.Text = "採点結果画像閲覧/印刷"
        Me.LinkLabel17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabel17.VisitedLinkColor = System.Drawing.Color.LightBlue
        '
        'LinkLabel18
        '
        Me.LinkLabel18.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel18.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), ColorComponentValue)
        Me.LinkLabel18.Enabled = False
        Me.LinkLabel18.Font = New System.Drawing.Font("MS UI Gothic", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel18.Image = Global.solveza.My.Resources.Resources.fr61
        Me.LinkLabel18.LinkColor = System.Drawing.Color.White
        Me.LinkLabel18.Location = New System.Drawing.Point(5, 60)
        Me.LinkLabel18.Name = "LinkLabel18"
        Me.LinkLabel18.Size = New System.Drawing.Size(226, 29)
        Me.LinkLabel18.TabIndex = 50
        Me.LinkLabel18.TabStop = True
        Me.LinkLabel18.Text = "採点データ（一覧表）閲覧/保存"
        Me.LinkLabel18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabel18.VisitedLinkColor = System.Drawing.Color.LightBlue
        '
        'LinkLabel1
        '
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), ColorComponentValue)
        Me.LinkLabel1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel1.Image = Global.solveza.My.Resources.Resources.fr61
        Me.LinkLabel1.LinkColor = System.Drawing.Color.White
        Me.LinkLabel1.Location = New System.Drawing.Point(5, 18)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(226, 29)
        Me.LinkLabel1.TabIndex = 49
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "正解答案画像ファイル読取"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.LightBlue
        '
        'LinkLabel3
        '
        Me.LinkLabel3.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel3.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), ColorComponentValue)
        Me.LinkLabel3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel3.Image = Global.solveza.My.Resources.Resources.fr61
        Me.LinkLabel3.LinkColor = System.Drawing.Color.White
        Me.LinkLabel3.Location = New System.Drawing.Point(5, 54)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(226, 29)
        Me.LinkLabel3.TabIndex = 50
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "正解・配点ファイル(*.mrkn)呼出"
        Me.LinkLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabel3.VisitedLinkColor = System.Drawing.Color.LightBlue
        '
        'LinkLabel13
        '
        Me.LinkLabel13.BackColor = System.Drawing.Color.White
        Me.LinkLabel13.DisabledLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel13.Enabled = False
        Me.LinkLabel13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel13.ForeColor = System.Drawing.Color.White
        Me.LinkLabel13.Image = Global.solveza.My.Resources.Resources.fr61
        Me.LinkLabel13.LinkColor = System.Drawing.Color.White
        Me.LinkLabel13.Location = New System.Drawing.Point(261, 25)
        Me.LinkLabel13.Name = "LinkLabel13"
        Me.LinkLabel13.Size = New System.Drawing.Size(110, 20)
        Me.LinkLabel13.TabIndex = 52
        Me.LinkLabel13.TabStop = True
        Me.LinkLabel13.Text = "配点を入力・修正"
        Me.LinkLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabel13.VisitedLinkColor = System.Drawing.Color.DarkGray
        '
        'LinkLabel5
        '
        Me.LinkLabel5.BackColor = System.Drawing.Color.White
        Me.LinkLabel5.DisabledLinkColor = System.Drawing.Color.Gainsboro
        Me.LinkLabel5.Enabled = False
        Me.LinkLabel5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel5.ForeColor = System.Drawing.Color.White
        Me.LinkLabel5.Image = Global.solveza.My.Resources.Resources.fr61
        Me.LinkLabel5.LinkColor = System.Drawing.Color.White
        Me.LinkLabel5.Location = New System.Drawing.Point(260, 53)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(110, 20)
        Me.LinkLabel5.TabIndex = 54
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = "正解・配点情報保存"
        Me.LinkLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabel5.VisitedLinkColor = System.Drawing.Color.DarkGray
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = Global.solveza.My.Resources.Resources.line
        Me.PictureBox6.Location = New System.Drawing.Point(47, 509)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(431, 10)
        Me.PictureBox6.TabIndex = 116
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.PictureBox5.Location = New System.Drawing.Point(55, 205)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(5, 340)
        Me.PictureBox5.TabIndex = 115
        Me.PictureBox5.TabStop = False
        '
        'pctSource
        '
        Me.pctSource.BackColor = System.Drawing.Color.White
        Me.pctSource.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pctSource.Location = New System.Drawing.Point(0, 0)
        Me.pctSource.Name = "pctSource"
        Me.pctSource.Size = New System.Drawing.Size(26, 33)
        Me.pctSource.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctSource.TabIndex = 66
        Me.pctSource.TabStop = False
        Me.pctSource.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = Global.solveza.My.Resources.Resources.mknlogo
        Me.PictureBox4.Location = New System.Drawing.Point(22, 45)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(67, 77)
        Me.PictureBox4.TabIndex = 87
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(84, 40)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(539, 109)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 83
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Location = New System.Drawing.Point(24, 204)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(62, 55)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 77
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1534, 788)
        Me.Controls.Add(Me.GroupBox14)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.ListBox6)
        Me.Controls.Add(Me.ListBox8)
        Me.Controls.Add(Me.ListBox5)
        Me.Controls.Add(Me.GroupBox15)
        Me.Controls.Add(Me.ListBox4)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox12)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.txtBright)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.LinkLabel12)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(3000, 1500)
        Me.MinimumSize = New System.Drawing.Size(800, Max_groupe_count)
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "普通紙マークシート作成・読み取り・採点プログラム マーくんVer4.8      "
        Me.TransparencyKey = System.Drawing.Color.Coral
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LinkLabel3 As LinkLabel
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents dlgOpen As OpenFileDialog
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents txtBright As TextBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents dlgSave As SaveFileDialog
    Friend WithEvents Label13 As Label
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Label9 As Label
    Friend WithEvents pctSource As PictureBox
    Friend WithEvents Label14 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label12 As Label
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents ファイルFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 正解画像ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 正解データ読込DToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents 保存設定OToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents 終了EToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LinkLabel13 As LinkLabel
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents Button2 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Label23 As Label
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Button5 As Button
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label30 As Label
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents Label29 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents RadioButton6 As RadioButton
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents LinkLabel5 As LinkLabel
    Friend WithEvents Label32 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents Process1 As Process
    Friend WithEvents ファイルFToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents 終了EToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ヘルプHToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents オンラインヘルプOToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EvvonixV40についてMToolStripMenuItem As ToolStripMenuItem

    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ライセンスキーについてLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton14 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton13 As System.Windows.Forms.RadioButton
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ファイルFToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了EToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプHToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnrainnherupuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents マーくんVer44についてToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ファイルFToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了EToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプHToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents オンラインマニュアルMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents マーくんVer44についてAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ライセンスキーについてLToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents ファイルFToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了EToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプHToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents オンラインマニュアルMToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents マーくんVer44についてAToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ライセンスキーについてLToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルFToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了EToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ファイルFToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了EToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプHToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents オンラインマニュアルMToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents マーくんVer44についてAToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ライセンスキーについてLToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton16 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton17 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton15 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton18 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel17 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel18 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel15 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel8 As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox

    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox

    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents LinkLabel22 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel23 As System.Windows.Forms.LinkLabel
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton20 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton22 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton23 As System.Windows.Forms.RadioButton
    Friend WithEvents ListBox5 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox8 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton19 As System.Windows.Forms.RadioButton
    Friend WithEvents ListBox6 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox7 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel16 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents LinkLabel12 As System.Windows.Forms.LinkLabel
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
End Class

Partial Class Form1
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Endd = New System.Windows.Forms.ToolStripMenuItem()
        Me.Dyomi = New System.Windows.Forms.ToolStripMenuItem()
        Me.Leveltg = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Level2j = New System.Windows.Forms.ToolStripMenuItem()
        Me.Level3j = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarToolStripMenuItem = New System.Windows.Forms.ToolStripSeparator()
        Me.Level2w = New System.Windows.Forms.ToolStripMenuItem()
        Me.Level3w = New System.Windows.Forms.ToolStripMenuItem()
        Me.Hanimenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Centry0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Centry1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Centry2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Centry3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Centry4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Centry5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Centry6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Centry7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Centry8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Centry9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Shohomenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Hoho1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Hoho2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Hintmenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Nohinto = New System.Windows.Forms.ToolStripMenuItem()
        Me.HIntoari = New System.Windows.Forms.ToolStripMenuItem()
        Me.Helpmenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Setlbl = New System.Windows.Forms.Label()
        Me.Nm0 = New System.Windows.Forms.Label()
        Me.Nm12 = New System.Windows.Forms.Label()
        Me.Nm11 = New System.Windows.Forms.Label()
        Me.Nm9 = New System.Windows.Forms.Label()
        Me.Nm10 = New System.Windows.Forms.Label()
        Me.Nm8 = New System.Windows.Forms.Label()
        Me.Nm7 = New System.Windows.Forms.Label()
        Me.Nm2 = New System.Windows.Forms.Label()
        Me.Nm4 = New System.Windows.Forms.Label()
        Me.Nm5 = New System.Windows.Forms.Label()
        Me.Nm3 = New System.Windows.Forms.Label()
        Me.Nm6 = New System.Windows.Forms.Label()
        Me.Nm1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Startbtn = New System.Windows.Forms.Button()
        Me.Nm15 = New System.Windows.Forms.Label()
        Me.Nm14 = New System.Windows.Forms.Label()
        Me.Nm17 = New System.Windows.Forms.Label()
        Me.Nm16 = New System.Windows.Forms.Label()
        Me.Nm18 = New System.Windows.Forms.Label()
        Me.Kailbl = New System.Windows.Forms.Label()
        Me.Giveupbtn = New System.Windows.Forms.Button()
        Me.Startlbl = New System.Windows.Forms.TextBox()
        Me.Nm19 = New System.Windows.Forms.Label()
        Me.Hajimebtn = New System.Windows.Forms.Button()
        Me.Nm13 = New System.Windows.Forms.Label()
        Me.Arrow3 = New System.Windows.Forms.PictureBox()
        Me.Arrow2 = New System.Windows.Forms.PictureBox()
        Me.Arrow1 = New System.Windows.Forms.PictureBox()
        Me.Soundon = New System.Windows.Forms.PictureBox()
        Me.Soundoff = New System.Windows.Forms.PictureBox()
        Me.Sman9 = New System.Windows.Forms.PictureBox()
        Me.Fireman1 = New System.Windows.Forms.PictureBox()
        Me.Sman7 = New System.Windows.Forms.PictureBox()
        Me.Sman6 = New System.Windows.Forms.PictureBox()
        Me.Sman5 = New System.Windows.Forms.PictureBox()
        Me.Sman4 = New System.Windows.Forms.PictureBox()
        Me.Sman2 = New System.Windows.Forms.PictureBox()
        Me.Sman3 = New System.Windows.Forms.PictureBox()
        Me.Sman10 = New System.Windows.Forms.PictureBox()
        Me.Sman8 = New System.Windows.Forms.PictureBox()
        Me.Tbhaikei = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Titlepic = New System.Windows.Forms.PictureBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.Arrow3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Arrow2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Arrow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Soundon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Soundoff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sman9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fireman1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sman7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sman6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sman5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sman4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sman2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sman3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sman10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sman8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tbhaikei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Titlepic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Endd, Me.Dyomi, Me.Hanimenu, Me.Shohomenu, Me.Hintmenu, Me.Helpmenu})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 10
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Endd
        '
        Me.Endd.Name = "Endd"
        Me.Endd.Size = New System.Drawing.Size(58, 20)
        Me.Endd.Text = "終了(&X)"
        '
        'Dyomi
        '
        Me.Dyomi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Leveltg, Me.ToolStripMenuItem2, Me.Level2j, Me.Level3j, Me.BarToolStripMenuItem, Me.Level2w, Me.Level3w})
        Me.Dyomi.Name = "Dyomi"
        Me.Dyomi.Size = New System.Drawing.Size(62, 20)
        Me.Dyomi.Text = "レベル(&L)"
        '
        'Leveltg
        '
        Me.Leveltg.Name = "Leveltg"
        Me.Leveltg.Size = New System.Drawing.Size(165, 22)
        Me.Leveltg.Text = "中学歴史"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(162, 6)
        '
        'Level2j
        '
        Me.Level2j.Name = "Level2j"
        Me.Level2j.Size = New System.Drawing.Size(165, 22)
        Me.Level2j.Text = "ふつう(日本史)"
        '
        'Level3j
        '
        Me.Level3j.Name = "Level3j"
        Me.Level3j.Size = New System.Drawing.Size(165, 22)
        Me.Level3j.Text = "むつかしい(日本史)"
        '
        'BarToolStripMenuItem
        '
        Me.BarToolStripMenuItem.Name = "BarToolStripMenuItem"
        Me.BarToolStripMenuItem.Size = New System.Drawing.Size(162, 6)
        '
        'Level2w
        '
        Me.Level2w.Name = "Level2w"
        Me.Level2w.Size = New System.Drawing.Size(165, 22)
        Me.Level2w.Text = "ふつう(世界史)"
        '
        'Level3w
        '
        Me.Level3w.Name = "Level3w"
        Me.Level3w.Size = New System.Drawing.Size(165, 22)
        Me.Level3w.Text = "むつかしい(世界史)"
        '
        'Hanimenu
        '
        Me.Hanimenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Centry0, Me.Centry1, Me.Centry2, Me.Centry3, Me.Centry4, Me.Centry5, Me.Centry6, Me.Centry7, Me.Centry8, Me.Centry9})
        Me.Hanimenu.Name = "Hanimenu"
        Me.Hanimenu.Size = New System.Drawing.Size(83, 20)
        Me.Hanimenu.Text = "出題範囲(&A)"
        Me.Hanimenu.Visible = False
        '
        'Centry0
        '
        Me.Centry0.Checked = True
        Me.Centry0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Centry0.Name = "Centry0"
        Me.Centry0.Size = New System.Drawing.Size(158, 22)
        Me.Centry0.Text = "全世紀"
        '
        'Centry1
        '
        Me.Centry1.Name = "Centry1"
        Me.Centry1.Size = New System.Drawing.Size(158, 22)
        Me.Centry1.Text = "紀元前～８世紀"
        '
        'Centry2
        '
        Me.Centry2.Name = "Centry2"
        Me.Centry2.Size = New System.Drawing.Size(158, 22)
        Me.Centry2.Text = "９世紀～10世紀"
        '
        'Centry3
        '
        Me.Centry3.Name = "Centry3"
        Me.Centry3.Size = New System.Drawing.Size(158, 22)
        Me.Centry3.Text = "11世紀～12世紀"
        '
        'Centry4
        '
        Me.Centry4.Name = "Centry4"
        Me.Centry4.Size = New System.Drawing.Size(158, 22)
        Me.Centry4.Text = "13世紀～14世紀"
        '
        'Centry5
        '
        Me.Centry5.Name = "Centry5"
        Me.Centry5.Size = New System.Drawing.Size(158, 22)
        Me.Centry5.Text = "15世紀～16世紀"
        '
        'Centry6
        '
        Me.Centry6.Name = "Centry6"
        Me.Centry6.Size = New System.Drawing.Size(158, 22)
        Me.Centry6.Text = "17世紀"
        '
        'Centry7
        '
        Me.Centry7.Name = "Centry7"
        Me.Centry7.Size = New System.Drawing.Size(158, 22)
        Me.Centry7.Text = "18世紀"
        '
        'Centry8
        '
        Me.Centry8.Name = "Centry8"
        Me.Centry8.Size = New System.Drawing.Size(158, 22)
        Me.Centry8.Text = "19世紀"
        '
        'Centry9
        '
        Me.Centry9.Name = "Centry9"
        Me.Centry9.Size = New System.Drawing.Size(158, 22)
        Me.Centry9.Text = "20世紀～"
        '
        'Shohomenu
        '
        Me.Shohomenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Hoho1, Me.Hoho2})
        Me.Shohomenu.Name = "Shohomenu"
        Me.Shohomenu.Size = New System.Drawing.Size(86, 20)
        Me.Shohomenu.Text = "出題方法(&M)"
        Me.Shohomenu.Visible = False
        '
        'Hoho1
        '
        Me.Hoho1.Checked = True
        Me.Hoho1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Hoho1.Name = "Hoho1"
        Me.Hoho1.Size = New System.Drawing.Size(109, 22)
        Me.Hoho1.Text = "ランダム"
        '
        'Hoho2
        '
        Me.Hoho2.Name = "Hoho2"
        Me.Hoho2.Size = New System.Drawing.Size(109, 22)
        Me.Hoho2.Text = "入力"
        '
        'Hintmenu
        '
        Me.Hintmenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Nohinto, Me.HIntoari})
        Me.Hintmenu.Name = "Hintmenu"
        Me.Hintmenu.Size = New System.Drawing.Size(61, 20)
        Me.Hintmenu.Text = "ヒント(&H)"
        Me.Hintmenu.Visible = False
        '
        'Nohinto
        '
        Me.Nohinto.Checked = True
        Me.Nohinto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Nohinto.Name = "Nohinto"
        Me.Nohinto.Size = New System.Drawing.Size(166, 22)
        Me.Nohinto.Text = "ヒントなし"
        '
        'HIntoari
        '
        Me.HIntoari.Name = "HIntoari"
        Me.HIntoari.Size = New System.Drawing.Size(166, 22)
        Me.HIntoari.Text = "生没(始終)年表示"
        '
        'Helpmenu
        '
        Me.Helpmenu.Name = "Helpmenu"
        Me.Helpmenu.Size = New System.Drawing.Size(62, 20)
        Me.Helpmenu.Text = "ルール(&R)"
        Me.Helpmenu.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Setlbl
        '
        Me.Setlbl.BackColor = System.Drawing.Color.White
        Me.Setlbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Setlbl.Font = New System.Drawing.Font("MS UI Gothic", 9.51!)
        Me.Setlbl.Location = New System.Drawing.Point(449, 24)
        Me.Setlbl.Name = "Setlbl"
        Me.Setlbl.Size = New System.Drawing.Size(323, 69)
        Me.Setlbl.TabIndex = 51
        Me.Setlbl.Text = "・隣り合った名前で、最も関係のあるものどうしを結んでいく。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "・各列の" &
    "名前をクリックしたら、判定ボタンをクリック。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "・「出題範囲」は一番左の人物の生年または" &
    "ことがらの始年。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "・「ヒント」は名前をクリックすると、その生没(始終)年を表示。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "・" &
    "２回正解する毎に・・・"
        Me.Setlbl.Visible = False
        '
        'Nm0
        '
        Me.Nm0.AutoSize = True
        Me.Nm0.BackColor = System.Drawing.Color.Blue
        Me.Nm0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Nm0.ForeColor = System.Drawing.Color.White
        Me.Nm0.Location = New System.Drawing.Point(308, 246)
        Me.Nm0.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm0.Name = "Nm0"
        Me.Nm0.Size = New System.Drawing.Size(47, 17)
        Me.Nm0.TabIndex = 244
        Me.Nm0.Text = "人名1"
        Me.Nm0.Visible = False
        '
        'Nm12
        '
        Me.Nm12.AutoSize = True
        Me.Nm12.BackColor = System.Drawing.Color.LightCyan
        Me.Nm12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm12.Location = New System.Drawing.Point(484, 120)
        Me.Nm12.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm12.Name = "Nm12"
        Me.Nm12.Size = New System.Drawing.Size(47, 17)
        Me.Nm12.TabIndex = 239
        Me.Nm12.Text = "人名1"
        Me.Nm12.Visible = False
        '
        'Nm11
        '
        Me.Nm11.AutoSize = True
        Me.Nm11.BackColor = System.Drawing.Color.LightCyan
        Me.Nm11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm11.Location = New System.Drawing.Point(484, 162)
        Me.Nm11.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm11.Name = "Nm11"
        Me.Nm11.Size = New System.Drawing.Size(47, 17)
        Me.Nm11.TabIndex = 238
        Me.Nm11.Text = "人名1"
        Me.Nm11.Visible = False
        '
        'Nm9
        '
        Me.Nm9.AutoSize = True
        Me.Nm9.BackColor = System.Drawing.Color.LightCyan
        Me.Nm9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm9.Location = New System.Drawing.Point(484, 204)
        Me.Nm9.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm9.Name = "Nm9"
        Me.Nm9.Size = New System.Drawing.Size(47, 17)
        Me.Nm9.TabIndex = 237
        Me.Nm9.Text = "人名1"
        Me.Nm9.Visible = False
        '
        'Nm10
        '
        Me.Nm10.AutoSize = True
        Me.Nm10.BackColor = System.Drawing.Color.LightCyan
        Me.Nm10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm10.Location = New System.Drawing.Point(484, 330)
        Me.Nm10.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm10.Name = "Nm10"
        Me.Nm10.Size = New System.Drawing.Size(99, 17)
        Me.Nm10.TabIndex = 236
        Me.Nm10.Text = "独仏友好条約"
        Me.Nm10.Visible = False
        '
        'Nm8
        '
        Me.Nm8.AutoSize = True
        Me.Nm8.BackColor = System.Drawing.Color.LightCyan
        Me.Nm8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm8.Location = New System.Drawing.Point(484, 288)
        Me.Nm8.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm8.Name = "Nm8"
        Me.Nm8.Size = New System.Drawing.Size(47, 17)
        Me.Nm8.TabIndex = 235
        Me.Nm8.Text = "人名1"
        Me.Nm8.Visible = False
        '
        'Nm7
        '
        Me.Nm7.AutoSize = True
        Me.Nm7.BackColor = System.Drawing.Color.LightCyan
        Me.Nm7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm7.Location = New System.Drawing.Point(484, 246)
        Me.Nm7.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm7.Name = "Nm7"
        Me.Nm7.Size = New System.Drawing.Size(47, 17)
        Me.Nm7.TabIndex = 184
        Me.Nm7.Text = "人名1"
        Me.Nm7.Visible = False
        '
        'Nm2
        '
        Me.Nm2.AutoSize = True
        Me.Nm2.BackColor = System.Drawing.Color.LightCyan
        Me.Nm2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm2.Location = New System.Drawing.Point(398, 267)
        Me.Nm2.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm2.Name = "Nm2"
        Me.Nm2.Size = New System.Drawing.Size(92, 17)
        Me.Nm2.TabIndex = 183
        Me.Nm2.Text = "五・三〇運動"
        Me.Nm2.Visible = False
        '
        'Nm4
        '
        Me.Nm4.AutoSize = True
        Me.Nm4.BackColor = System.Drawing.Color.LightCyan
        Me.Nm4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm4.Location = New System.Drawing.Point(398, 309)
        Me.Nm4.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm4.Name = "Nm4"
        Me.Nm4.Size = New System.Drawing.Size(103, 17)
        Me.Nm4.TabIndex = 181
        Me.Nm4.Text = "ハノーヴァー朝"
        Me.Nm4.Visible = False
        '
        'Nm5
        '
        Me.Nm5.AutoSize = True
        Me.Nm5.BackColor = System.Drawing.Color.LightCyan
        Me.Nm5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm5.Location = New System.Drawing.Point(398, 141)
        Me.Nm5.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm5.Name = "Nm5"
        Me.Nm5.Size = New System.Drawing.Size(93, 17)
        Me.Nm5.TabIndex = 180
        Me.Nm5.Text = "グラッドストン"
        Me.Nm5.Visible = False
        '
        'Nm3
        '
        Me.Nm3.AutoSize = True
        Me.Nm3.BackColor = System.Drawing.Color.LightCyan
        Me.Nm3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm3.ForeColor = System.Drawing.Color.Black
        Me.Nm3.Location = New System.Drawing.Point(398, 183)
        Me.Nm3.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm3.Name = "Nm3"
        Me.Nm3.Size = New System.Drawing.Size(93, 17)
        Me.Nm3.TabIndex = 175
        Me.Nm3.Text = "バビロン捕囚"
        Me.Nm3.Visible = False
        '
        'Nm6
        '
        Me.Nm6.AutoSize = True
        Me.Nm6.BackColor = System.Drawing.Color.LightCyan
        Me.Nm6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm6.Location = New System.Drawing.Point(398, 351)
        Me.Nm6.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm6.Name = "Nm6"
        Me.Nm6.Size = New System.Drawing.Size(97, 17)
        Me.Nm6.TabIndex = 174
        Me.Nm6.Text = "ラ=ファイエット"
        Me.Nm6.Visible = False
        '
        'Nm1
        '
        Me.Nm1.AutoSize = True
        Me.Nm1.BackColor = System.Drawing.Color.LightCyan
        Me.Nm1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm1.Location = New System.Drawing.Point(398, 225)
        Me.Nm1.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm1.Name = "Nm1"
        Me.Nm1.Size = New System.Drawing.Size(105, 17)
        Me.Nm1.TabIndex = 173
        Me.Nm1.Text = "アンボイナ事件"
        Me.Nm1.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.0!)
        Me.TextBox1.Location = New System.Drawing.Point(12, 48)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(290, 236)
        Me.TextBox1.TabIndex = 246
        Me.TextBox1.Text = "text"
        Me.TextBox1.Visible = False
        Me.TextBox1.WordWrap = False
        '
        'Startbtn
        '
        Me.Startbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Startbtn.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Startbtn.Location = New System.Drawing.Point(651, 526)
        Me.Startbtn.Name = "Startbtn"
        Me.Startbtn.Size = New System.Drawing.Size(75, 23)
        Me.Startbtn.TabIndex = 247
        Me.Startbtn.Text = "次へ"
        Me.Startbtn.UseVisualStyleBackColor = False
        Me.Startbtn.Visible = False
        '
        'Nm15
        '
        Me.Nm15.AutoSize = True
        Me.Nm15.BackColor = System.Drawing.Color.LightCyan
        Me.Nm15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm15.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm15.Location = New System.Drawing.Point(571, 183)
        Me.Nm15.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm15.Name = "Nm15"
        Me.Nm15.Size = New System.Drawing.Size(47, 17)
        Me.Nm15.TabIndex = 254
        Me.Nm15.Text = "人名1"
        Me.Nm15.Visible = False
        '
        'Nm14
        '
        Me.Nm14.AutoSize = True
        Me.Nm14.BackColor = System.Drawing.Color.LightCyan
        Me.Nm14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm14.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm14.Location = New System.Drawing.Point(571, 267)
        Me.Nm14.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm14.Name = "Nm14"
        Me.Nm14.Size = New System.Drawing.Size(115, 17)
        Me.Nm14.TabIndex = 253
        Me.Nm14.Text = "ヴィルヘルム2世"
        Me.Nm14.Visible = False
        '
        'Nm17
        '
        Me.Nm17.AutoSize = True
        Me.Nm17.BackColor = System.Drawing.Color.PeachPuff
        Me.Nm17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm17.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm17.Location = New System.Drawing.Point(571, 141)
        Me.Nm17.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm17.Name = "Nm17"
        Me.Nm17.Size = New System.Drawing.Size(47, 17)
        Me.Nm17.TabIndex = 252
        Me.Nm17.Text = "人名1"
        Me.Nm17.Visible = False
        '
        'Nm16
        '
        Me.Nm16.AutoSize = True
        Me.Nm16.BackColor = System.Drawing.Color.LightCyan
        Me.Nm16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm16.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm16.Location = New System.Drawing.Point(571, 309)
        Me.Nm16.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm16.Name = "Nm16"
        Me.Nm16.Size = New System.Drawing.Size(114, 17)
        Me.Nm16.TabIndex = 251
        Me.Nm16.Text = "東海道中膝栗毛"
        Me.Nm16.Visible = False
        '
        'Nm18
        '
        Me.Nm18.AutoSize = True
        Me.Nm18.BackColor = System.Drawing.Color.LightCyan
        Me.Nm18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm18.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm18.Location = New System.Drawing.Point(571, 351)
        Me.Nm18.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm18.Name = "Nm18"
        Me.Nm18.Size = New System.Drawing.Size(112, 17)
        Me.Nm18.TabIndex = 249
        Me.Nm18.Text = "デカブリストの乱"
        Me.Nm18.Visible = False
        '
        'Kailbl
        '
        Me.Kailbl.BackColor = System.Drawing.Color.White
        Me.Kailbl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Kailbl.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Kailbl.ForeColor = System.Drawing.Color.Black
        Me.Kailbl.Location = New System.Drawing.Point(12, 371)
        Me.Kailbl.Margin = New System.Windows.Forms.Padding(0)
        Me.Kailbl.Name = "Kailbl"
        Me.Kailbl.Size = New System.Drawing.Size(63, 15)
        Me.Kailbl.TabIndex = 256
        Me.Kailbl.Text = "第77問"
        Me.Kailbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Kailbl.Visible = False
        '
        'Giveupbtn
        '
        Me.Giveupbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Giveupbtn.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Giveupbtn.Location = New System.Drawing.Point(208, 526)
        Me.Giveupbtn.Name = "Giveupbtn"
        Me.Giveupbtn.Size = New System.Drawing.Size(85, 23)
        Me.Giveupbtn.TabIndex = 257
        Me.Giveupbtn.Text = "わからない"
        Me.Giveupbtn.UseVisualStyleBackColor = False
        Me.Giveupbtn.Visible = False
        '
        'Startlbl
        '
        Me.Startlbl.BackColor = System.Drawing.Color.White
        Me.Startlbl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Startlbl.Font = New System.Drawing.Font("MS UI Gothic", 11.0!)
        Me.Startlbl.Location = New System.Drawing.Point(169, 305)
        Me.Startlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.Startlbl.Multiline = True
        Me.Startlbl.Name = "Startlbl"
        Me.Startlbl.ReadOnly = True
        Me.Startlbl.Size = New System.Drawing.Size(139, 139)
        Me.Startlbl.TabIndex = 273
        Me.Startlbl.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Startlbl.Visible = False
        Me.Startlbl.WordWrap = False
        '
        'Nm19
        '
        Me.Nm19.AutoSize = True
        Me.Nm19.BackColor = System.Drawing.Color.Red
        Me.Nm19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm19.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Nm19.ForeColor = System.Drawing.Color.White
        Me.Nm19.Location = New System.Drawing.Point(668, 245)
        Me.Nm19.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm19.Name = "Nm19"
        Me.Nm19.Size = New System.Drawing.Size(47, 17)
        Me.Nm19.TabIndex = 280
        Me.Nm19.Text = "人名1"
        Me.Nm19.Visible = False
        '
        'Hajimebtn
        '
        Me.Hajimebtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Hajimebtn.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Hajimebtn.Location = New System.Drawing.Point(548, 526)
        Me.Hajimebtn.Name = "Hajimebtn"
        Me.Hajimebtn.Size = New System.Drawing.Size(75, 23)
        Me.Hajimebtn.TabIndex = 292
        Me.Hajimebtn.Text = "判定"
        Me.Hajimebtn.UseVisualStyleBackColor = False
        Me.Hajimebtn.Visible = False
        '
        'Nm13
        '
        Me.Nm13.AutoSize = True
        Me.Nm13.BackColor = System.Drawing.Color.LightCyan
        Me.Nm13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nm13.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.0!)
        Me.Nm13.Location = New System.Drawing.Point(571, 225)
        Me.Nm13.Margin = New System.Windows.Forms.Padding(0)
        Me.Nm13.Name = "Nm13"
        Me.Nm13.Size = New System.Drawing.Size(114, 17)
        Me.Nm13.TabIndex = 297
        Me.Nm13.Text = "嘉吉の徳政一揆"
        Me.Nm13.Visible = False
        '
        'Arrow3
        '
        Me.Arrow3.Image = Global.Relation.My.Resources.Resources.redarow
        Me.Arrow3.Location = New System.Drawing.Point(598, 89)
        Me.Arrow3.Name = "Arrow3"
        Me.Arrow3.Size = New System.Drawing.Size(20, 17)
        Me.Arrow3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Arrow3.TabIndex = 298
        Me.Arrow3.TabStop = False
        Me.Arrow3.Visible = False
        '
        'Arrow2
        '
        Me.Arrow2.Image = Global.Relation.My.Resources.Resources.redarow
        Me.Arrow2.Location = New System.Drawing.Point(502, 89)
        Me.Arrow2.Name = "Arrow2"
        Me.Arrow2.Size = New System.Drawing.Size(20, 17)
        Me.Arrow2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Arrow2.TabIndex = 296
        Me.Arrow2.TabStop = False
        Me.Arrow2.Visible = False
        '
        'Arrow1
        '
        Me.Arrow1.Image = Global.Relation.My.Resources.Resources.redarow
        Me.Arrow1.Location = New System.Drawing.Point(411, 89)
        Me.Arrow1.Name = "Arrow1"
        Me.Arrow1.Size = New System.Drawing.Size(20, 17)
        Me.Arrow1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Arrow1.TabIndex = 295
        Me.Arrow1.TabStop = False
        Me.Arrow1.Visible = False
        '
        'Soundon
        '
        Me.Soundon.Image = Global.Relation.My.Resources.Resources.sndon
        Me.Soundon.Location = New System.Drawing.Point(748, 0)
        Me.Soundon.Name = "Soundon"
        Me.Soundon.Size = New System.Drawing.Size(24, 24)
        Me.Soundon.TabIndex = 260
        Me.Soundon.TabStop = False
        '
        'Soundoff
        '
        Me.Soundoff.Image = Global.Relation.My.Resources.Resources.sndoff
        Me.Soundoff.Location = New System.Drawing.Point(748, 0)
        Me.Soundoff.Name = "Soundoff"
        Me.Soundoff.Size = New System.Drawing.Size(24, 24)
        Me.Soundoff.TabIndex = 259
        Me.Soundoff.TabStop = False
        Me.Soundoff.Visible = False
        '
        'Sman9
        '
        Me.Sman9.Image = Global.Relation.My.Resources.Resources.man9
        Me.Sman9.Location = New System.Drawing.Point(548, -30)
        Me.Sman9.Name = "Sman9"
        Me.Sman9.Size = New System.Drawing.Size(190, 182)
        Me.Sman9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Sman9.TabIndex = 271
        Me.Sman9.TabStop = False
        Me.Sman9.Visible = False
        '
        'Fireman1
        '
        Me.Fireman1.Image = Global.Relation.My.Resources.Resources.manf1
        Me.Fireman1.Location = New System.Drawing.Point(548, -45)
        Me.Fireman1.Name = "Fireman1"
        Me.Fireman1.Size = New System.Drawing.Size(190, 182)
        Me.Fireman1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Fireman1.TabIndex = 262
        Me.Fireman1.TabStop = False
        Me.Fireman1.Visible = False
        '
        'Sman7
        '
        Me.Sman7.Image = Global.Relation.My.Resources.Resources.man7
        Me.Sman7.Location = New System.Drawing.Point(580, -30)
        Me.Sman7.Name = "Sman7"
        Me.Sman7.Size = New System.Drawing.Size(190, 182)
        Me.Sman7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Sman7.TabIndex = 269
        Me.Sman7.TabStop = False
        Me.Sman7.Visible = False
        '
        'Sman6
        '
        Me.Sman6.Image = Global.Relation.My.Resources.Resources.man6
        Me.Sman6.Location = New System.Drawing.Point(564, -30)
        Me.Sman6.Name = "Sman6"
        Me.Sman6.Size = New System.Drawing.Size(190, 182)
        Me.Sman6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Sman6.TabIndex = 268
        Me.Sman6.TabStop = False
        Me.Sman6.Visible = False
        '
        'Sman5
        '
        Me.Sman5.Image = Global.Relation.My.Resources.Resources.man5
        Me.Sman5.Location = New System.Drawing.Point(558, -11)
        Me.Sman5.Name = "Sman5"
        Me.Sman5.Size = New System.Drawing.Size(190, 182)
        Me.Sman5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Sman5.TabIndex = 267
        Me.Sman5.TabStop = False
        Me.Sman5.Visible = False
        '
        'Sman4
        '
        Me.Sman4.Image = Global.Relation.My.Resources.Resources.man4
        Me.Sman4.Location = New System.Drawing.Point(536, -11)
        Me.Sman4.Name = "Sman4"
        Me.Sman4.Size = New System.Drawing.Size(190, 182)
        Me.Sman4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Sman4.TabIndex = 266
        Me.Sman4.TabStop = False
        Me.Sman4.Visible = False
        '
        'Sman2
        '
        Me.Sman2.Image = Global.Relation.My.Resources.Resources.man2
        Me.Sman2.Location = New System.Drawing.Point(528, -11)
        Me.Sman2.Name = "Sman2"
        Me.Sman2.Size = New System.Drawing.Size(190, 182)
        Me.Sman2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Sman2.TabIndex = 264
        Me.Sman2.TabStop = False
        Me.Sman2.Visible = False
        '
        'Sman3
        '
        Me.Sman3.Image = Global.Relation.My.Resources.Resources.man3
        Me.Sman3.Location = New System.Drawing.Point(552, -11)
        Me.Sman3.Name = "Sman3"
        Me.Sman3.Size = New System.Drawing.Size(190, 182)
        Me.Sman3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Sman3.TabIndex = 265
        Me.Sman3.TabStop = False
        Me.Sman3.Visible = False
        '
        'Sman10
        '
        Me.Sman10.Image = Global.Relation.My.Resources.Resources.man10
        Me.Sman10.Location = New System.Drawing.Point(564, -11)
        Me.Sman10.Name = "Sman10"
        Me.Sman10.Size = New System.Drawing.Size(190, 182)
        Me.Sman10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Sman10.TabIndex = 272
        Me.Sman10.TabStop = False
        Me.Sman10.Visible = False
        '
        'Sman8
        '
        Me.Sman8.Image = Global.Relation.My.Resources.Resources.man8
        Me.Sman8.Location = New System.Drawing.Point(552, -30)
        Me.Sman8.Name = "Sman8"
        Me.Sman8.Size = New System.Drawing.Size(190, 182)
        Me.Sman8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Sman8.TabIndex = 270
        Me.Sman8.TabStop = False
        Me.Sman8.Visible = False
        '
        'Tbhaikei
        '
        Me.Tbhaikei.Image = Global.Relation.My.Resources.Resources.thaikei0
        Me.Tbhaikei.Location = New System.Drawing.Point(0, 286)
        Me.Tbhaikei.Name = "Tbhaikei"
        Me.Tbhaikei.Size = New System.Drawing.Size(323, 303)
        Me.Tbhaikei.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Tbhaikei.TabIndex = 263
        Me.Tbhaikei.TabStop = False
        Me.Tbhaikei.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(308, 134)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(476, 262)
        Me.PictureBox1.TabIndex = 294
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'Titlepic
        '
        Me.Titlepic.Image = Global.Relation.My.Resources.Resources.titleimg3
        Me.Titlepic.Location = New System.Drawing.Point(0, 0)
        Me.Titlepic.Name = "Titlepic"
        Me.Titlepic.Size = New System.Drawing.Size(800, 600)
        Me.Titlepic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Titlepic.TabIndex = 49
        Me.Titlepic.TabStop = False
        '
        'TextBox2
        '
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("MS UI Gothic", 11.0!)
        Me.TextBox2.Location = New System.Drawing.Point(331, 526)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(134, 22)
        Me.TextBox2.TabIndex = 299
        Me.TextBox2.Visible = False
        Me.TextBox2.WordWrap = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.YellowGreen
        Me.Button1.Enabled = False
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Button1.Location = New System.Drawing.Point(469, 526)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 23)
        Me.Button1.TabIndex = 300
        Me.Button1.Text = "決定"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Yellow
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Button2.Location = New System.Drawing.Point(330, 506)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(21, 21)
        Me.Button2.TabIndex = 301
        Me.Button2.Text = "Ｃ"
        Me.Button2.UseVisualStyleBackColor = False
        Me.Button2.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Arrow3)
        Me.Controls.Add(Me.Nm13)
        Me.Controls.Add(Me.Arrow2)
        Me.Controls.Add(Me.Arrow1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Hajimebtn)
        Me.Controls.Add(Me.Nm19)
        Me.Controls.Add(Me.Setlbl)
        Me.Controls.Add(Me.Nm15)
        Me.Controls.Add(Me.Startlbl)
        Me.Controls.Add(Me.Nm14)
        Me.Controls.Add(Me.Nm17)
        Me.Controls.Add(Me.Soundon)
        Me.Controls.Add(Me.Nm16)
        Me.Controls.Add(Me.Soundoff)
        Me.Controls.Add(Me.Nm18)
        Me.Controls.Add(Me.Giveupbtn)
        Me.Controls.Add(Me.Kailbl)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Startbtn)
        Me.Controls.Add(Me.Nm0)
        Me.Controls.Add(Me.Sman9)
        Me.Controls.Add(Me.Nm12)
        Me.Controls.Add(Me.Fireman1)
        Me.Controls.Add(Me.Nm11)
        Me.Controls.Add(Me.Sman7)
        Me.Controls.Add(Me.Nm9)
        Me.Controls.Add(Me.Sman6)
        Me.Controls.Add(Me.Nm10)
        Me.Controls.Add(Me.Sman5)
        Me.Controls.Add(Me.Nm8)
        Me.Controls.Add(Me.Sman4)
        Me.Controls.Add(Me.Sman2)
        Me.Controls.Add(Me.Sman3)
        Me.Controls.Add(Me.Sman10)
        Me.Controls.Add(Me.Sman8)
        Me.Controls.Add(Me.Nm1)
        Me.Controls.Add(Me.Nm6)
        Me.Controls.Add(Me.Nm3)
        Me.Controls.Add(Me.Nm5)
        Me.Controls.Add(Me.Nm4)
        Me.Controls.Add(Me.Nm2)
        Me.Controls.Add(Me.Nm7)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Tbhaikei)
        Me.Controls.Add(Me.Titlepic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "歴史クイズ「リレーション」"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.Arrow3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Arrow2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Arrow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Soundon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Soundoff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sman9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fireman1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sman7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sman6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sman5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sman4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sman2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sman3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sman10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sman8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tbhaikei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Titlepic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

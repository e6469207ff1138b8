<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Setlbl = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Endd = New System.Windows.Forms.ToolStripMenuItem()
        Me.Dyomi = New System.Windows.Forms.ToolStripMenuItem()
        Me.Perjyomi = New System.Windows.Forms.ToolStripMenuItem()
        Me.Perwyomi = New System.Windows.Forms.ToolStripMenuItem()
        Me.Matjyomi = New System.Windows.Forms.ToolStripMenuItem()
        Me.Matwyomi = New System.Windows.Forms.ToolStripMenuItem()
        Me.Couyomi = New System.Windows.Forms.ToolStripMenuItem()
        Me.Dtsave = New System.Windows.Forms.ToolStripMenuItem()
        Me.Backc = New System.Windows.Forms.ToolStripMenuItem()
        Me.Gyoplus = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Toplbl = New System.Windows.Forms.Label()
        Me.Delbtn = New System.Windows.Forms.Button()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ListBox4 = New System.Windows.Forms.ListBox()
        Me.Button2 = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Setlbl
        '
        Me.Setlbl.AutoSize = True
        Me.Setlbl.Font = New System.Drawing.Font("MS UI Gothic", 9.5!)
        Me.Setlbl.Location = New System.Drawing.Point(108, 339)
        Me.Setlbl.Name = "Setlbl"
        Me.Setlbl.Size = New System.Drawing.Size(43, 13)
        Me.Setlbl.TabIndex = 0
        Me.Setlbl.Tag = ""
        Me.Setlbl.Text = "Label1"
        Me.Setlbl.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridView1.Location = New System.Drawing.Point(25, 57)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(935, 274)
        Me.DataGridView1.TabIndex = 7
        Me.DataGridView1.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Endd, Me.Dyomi, Me.Dtsave, Me.Backc, Me.Gyoplus})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(984, 24)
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
        Me.Dyomi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Perjyomi, Me.Perwyomi, Me.Matjyomi, Me.Matwyomi, Me.Couyomi})
        Me.Dyomi.Name = "Dyomi"
        Me.Dyomi.Size = New System.Drawing.Size(83, 20)
        Me.Dyomi.Text = "データ読込(&L)"
        '
        'Perjyomi
        '
        Me.Perjyomi.Name = "Perjyomi"
        Me.Perjyomi.Size = New System.Drawing.Size(142, 22)
        Me.Perjyomi.Text = "人物(日本)"
        '
        'Perwyomi
        '
        Me.Perwyomi.Name = "Perwyomi"
        Me.Perwyomi.Size = New System.Drawing.Size(142, 22)
        Me.Perwyomi.Text = "人物(世界)"
        '
        'Matjyomi
        '
        Me.Matjyomi.Name = "Matjyomi"
        Me.Matjyomi.Size = New System.Drawing.Size(142, 22)
        Me.Matjyomi.Text = "ことがら(日本)"
        '
        'Matwyomi
        '
        Me.Matwyomi.Name = "Matwyomi"
        Me.Matwyomi.Size = New System.Drawing.Size(142, 22)
        Me.Matwyomi.Text = "ことがら(世界)"
        '
        'Couyomi
        '
        Me.Couyomi.Name = "Couyomi"
        Me.Couyomi.Size = New System.Drawing.Size(142, 22)
        Me.Couyomi.Text = "国・王朝"
        '
        'Dtsave
        '
        Me.Dtsave.Enabled = False
        Me.Dtsave.Name = "Dtsave"
        Me.Dtsave.Size = New System.Drawing.Size(83, 20)
        Me.Dtsave.Text = "データ保存(&S)"
        Me.Dtsave.Visible = False
        '
        'Backc
        '
        Me.Backc.Name = "Backc"
        Me.Backc.Size = New System.Drawing.Size(77, 20)
        Me.Backc.Text = "元に戻す(&Z)"
        Me.Backc.Visible = False
        '
        'Gyoplus
        '
        Me.Gyoplus.Name = "Gyoplus"
        Me.Gyoplus.Size = New System.Drawing.Size(69, 20)
        Me.Gyoplus.Text = "行追加(&T)"
        Me.Gyoplus.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(392, 360)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(99, 186)
        Me.ListBox1.TabIndex = 50
        Me.ListBox1.Visible = False
        '
        'ListBox2
        '
        Me.ListBox2.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(438, 360)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(99, 186)
        Me.ListBox2.TabIndex = 55
        Me.ListBox2.Visible = False
        '
        'Toplbl
        '
        Me.Toplbl.AutoSize = True
        Me.Toplbl.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Toplbl.ForeColor = System.Drawing.Color.Blue
        Me.Toplbl.Location = New System.Drawing.Point(22, 33)
        Me.Toplbl.Name = "Toplbl"
        Me.Toplbl.Size = New System.Drawing.Size(49, 13)
        Me.Toplbl.TabIndex = 59
        Me.Toplbl.Text = "Label2"
        Me.Toplbl.Visible = False
        '
        'Delbtn
        '
        Me.Delbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Delbtn.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Delbtn.Location = New System.Drawing.Point(25, 368)
        Me.Delbtn.Name = "Delbtn"
        Me.Delbtn.Size = New System.Drawing.Size(58, 24)
        Me.Delbtn.TabIndex = 60
        Me.Delbtn.Text = "行削除"
        Me.Delbtn.UseVisualStyleBackColor = False
        Me.Delbtn.Visible = False
        '
        'ListBox3
        '
        Me.ListBox3.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Location = New System.Drawing.Point(464, 360)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(148, 186)
        Me.ListBox3.TabIndex = 62
        Me.ListBox3.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label1.Location = New System.Drawing.Point(416, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 63
        Me.Label1.Text = "Label2"
        Me.Label1.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.Font = New System.Drawing.Font("MS UI Gothic", 10.5!)
        Me.TextBox1.Location = New System.Drawing.Point(635, 360)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(325, 186)
        Me.TextBox1.TabIndex = 64
        Me.TextBox1.Visible = False
        Me.TextBox1.WordWrap = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.SuperDB.My.Resources.Resources.titleimg
        Me.PictureBox1.Location = New System.Drawing.Point(253, 77)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(494, 377)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 49
        Me.PictureBox1.TabStop = False
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.TextBox2.Location = New System.Drawing.Point(25, 534)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(175, 22)
        Me.TextBox2.TabIndex = 65
        Me.TextBox2.Visible = False
        Me.TextBox2.WordWrap = False
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(204, 533)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 23)
        Me.Button1.TabIndex = 66
        Me.Button1.Text = "検索"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'ListBox4
        '
        Me.ListBox4.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.ListBox4.FormattingEnabled = True
        Me.ListBox4.Location = New System.Drawing.Point(125, 407)
        Me.ListBox4.Name = "ListBox4"
        Me.ListBox4.Size = New System.Drawing.Size(75, 121)
        Me.ListBox4.TabIndex = 67
        Me.ListBox4.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Button2.Location = New System.Drawing.Point(24, 512)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(21, 21)
        Me.Button2.TabIndex = 68
        Me.Button2.Text = "C"
        Me.Button2.UseVisualStyleBackColor = False
        Me.Button2.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 572)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ListBox4)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox3)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Delbtn)
        Me.Controls.Add(Me.Toplbl)
        Me.Controls.Add(Me.Setlbl)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MyデータベースSuper"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Setlbl As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Endd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Dtsave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Backc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Dyomi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Perjyomi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Perwyomi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Matjyomi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Matwyomi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Couyomi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Toplbl As System.Windows.Forms.Label
    Friend WithEvents Delbtn As System.Windows.Forms.Button
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents Gyoplus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents Button2 As System.Windows.Forms.Button

End Class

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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.TrackBar2 = New System.Windows.Forms.TrackBar()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.自動閲覧スタートToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.停止ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripSeparator2, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripButton7, Me.ToolStripSeparator3, Me.ToolStripLabel1, Me.ToolStripComboBox1, Me.ToolStripDropDownButton1, Me.ToolStripSeparator4, Me.ToolStripButton6})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(1200, 25)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.PictureBox3)
        Me.Panel1.AutoScroll = False
        Me.Panel1.BackColor = System.Drawing.Color.DarkGray
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Size = New System.Drawing.Size(930, 755)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(70, 10)
        Me.PictureBox1.Size = New System.Drawing.Size(415, 587)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.DimGray
        Me.PictureBox3.Location = New System.Drawing.Point(65, 5)
        Me.PictureBox3.Size = New System.Drawing.Size(430, 602)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabIndex = 3
        Me.PictureBox3.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.GroupBox1)
        Me.Panel4.Controls.Add(Me.TrackBar1)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.CheckBox4)
        Me.Panel4.Controls.Add(Me.TrackBar2)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.CheckBox1)
        Me.Panel4.Controls.Add(Me.CheckBox3)
        Me.Panel4.Controls.Add(Me.CheckBox5)
        Me.Panel4.Controls.Add(Me.CheckBox2)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.TextBox1)
        Me.Panel4.Controls.Add(Me.Button15)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.TextBox2)
        Me.Panel4.Controls.Add(Me.Button16)
        Me.Panel4.Controls.Add(Me.Button11)
        Me.Panel4.Controls.Add(Me.Button12)
        Me.Panel4.Controls.Add(Me.TextBox3)
        Me.Panel4.Controls.Add(Me.Button13)
        Me.Panel4.Controls.Add(Me.Button14)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.Button4)
        Me.Panel4.Controls.Add(Me.Button5)
        Me.Panel4.Controls.Add(Me.Button3)
        Me.Panel4.Controls.Add(Me.Panel6)
        Me.Panel4.Controls.Add(Me.ComboBox1)
        Me.Panel4.Controls.Add(Me.Button17)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.Button18)
        Me.Panel4.Controls.Add(Me.Button10)
        Me.Panel4.Controls.Add(Me.Panel7)
        Me.Panel4.AutoScroll = True
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(930, 25)
        Me.Panel4.Size = New System.Drawing.Size(270, 755)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.RadioButton9)
        Me.GroupBox1.Controls.Add(Me.PictureBox4)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(250, 160)
        Me.GroupBox1.Text = "用紙・配置"
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabIndex = 5
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(10, 20)
        Me.RadioButton1.Size = New System.Drawing.Size(80, 16)
        Me.RadioButton1.Text = "A4横1枚"
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabIndex = 6
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(10, 42)
        Me.RadioButton2.Size = New System.Drawing.Size(80, 16)
        Me.RadioButton2.Text = "A4縦2枚"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabIndex = 7
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(10, 64)
        Me.RadioButton3.Size = New System.Drawing.Size(80, 16)
        Me.RadioButton3.Text = "A4横4枚"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.TabIndex = 8
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(10, 86)
        Me.RadioButton4.Size = New System.Drawing.Size(80, 16)
        Me.RadioButton4.Text = "A4縦8枚"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.TabIndex = 9
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(10, 108)
        Me.RadioButton9.Size = New System.Drawing.Size(80, 16)
        Me.RadioButton9.Text = "L判"
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.TabIndex = 10
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Silver
        Me.PictureBox4.Location = New System.Drawing.Point(130, 18)
        Me.PictureBox4.Size = New System.Drawing.Size(110, 110)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabIndex = 11
        Me.PictureBox4.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 136)
        Me.Label8.Size = New System.Drawing.Size(100, 12)
        Me.Label8.Text = "用紙サイズ：A4縦"
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 12
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(5, 170)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Size = New System.Drawing.Size(180, 45)
        Me.TrackBar1.TickFrequency = 10
        Me.TrackBar1.Value = 50
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.TabIndex = 13
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(190, 172)
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.Text = "50%"
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 14
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(190, 192)
        Me.CheckBox4.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox4.Text = "自動変更"
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.TabIndex = 15
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'TrackBar2
        '
        Me.TrackBar2.Location = New System.Drawing.Point(5, 215)
        Me.TrackBar2.Maximum = 10
        Me.TrackBar2.Size = New System.Drawing.Size(180, 45)
        Me.TrackBar2.Name = "TrackBar2"
        Me.TrackBar2.TabIndex = 16
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 255)
        Me.Label10.Size = New System.Drawing.Size(100, 12)
        Me.Label10.Text = "サイズ調整：0ｍｍ"
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 17
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(10, 275)
        Me.CheckBox1.Size = New System.Drawing.Size(100, 16)
        Me.CheckBox1.Text = "ファイル名表示"
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.TabIndex = 18
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(130, 275)
        Me.CheckBox3.Size = New System.Drawing.Size(100, 16)
        Me.CheckBox3.Text = "切取り線表示"
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.TabIndex = 19
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(10, 298)
        Me.CheckBox5.Size = New System.Drawing.Size(100, 16)
        Me.CheckBox5.Text = "縦横比を保つ"
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.TabIndex = 20
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(130, 298)
        Me.CheckBox2.Size = New System.Drawing.Size(70, 16)
        Me.CheckBox2.Text = "額表示"
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.TabIndex = 21
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 328)
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.Text = "行事名"
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 22
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(55, 325)
        Me.TextBox1.Size = New System.Drawing.Size(155, 19)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.TabIndex = 23
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(215, 323)
        Me.Button15.Size = New System.Drawing.Size(40, 23)
        Me.Button15.Text = "消"
        Me.Button15.Name = "Button15"
        Me.Button15.TabIndex = 24
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(5, 355)
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.Text = "日付"
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 25
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(55, 352)
        Me.TextBox2.Size = New System.Drawing.Size(155, 19)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.TabIndex = 26
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(215, 350)
        Me.Button16.Size = New System.Drawing.Size(40, 23)
        Me.Button16.Text = "消"
        Me.Button16.Name = "Button16"
        Me.Button16.TabIndex = 27
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(5, 380)
        Me.Button11.Size = New System.Drawing.Size(40, 25)
        Me.Button11.Text = "|<"
        Me.Button11.Name = "Button11"
        Me.Button11.TabIndex = 28
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(48, 380)
        Me.Button12.Size = New System.Drawing.Size(40, 25)
        Me.Button12.Text = "<"
        Me.Button12.Name = "Button12"
        Me.Button12.TabIndex = 29
        Me.Button12.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(92, 383)
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(70, 19)
        Me.TextBox3.Text = "0/0"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.TabIndex = 30
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(166, 380)
        Me.Button13.Size = New System.Drawing.Size(40, 25)
        Me.Button13.Text = ">"
        Me.Button13.Name = "Button13"
        Me.Button13.TabIndex = 31
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(209, 380)
        Me.Button14.Size = New System.Drawing.Size(40, 25)
        Me.Button14.Text = ">|"
        Me.Button14.Name = "Button14"
        Me.Button14.TabIndex = 32
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 412)
        Me.Label1.Size = New System.Drawing.Size(60, 12)
        Me.Label1.Text = "未設数：0"
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 33
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(88, 412)
        Me.Label2.Size = New System.Drawing.Size(60, 12)
        Me.Label2.Text = "印刷数：0"
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 34
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(171, 412)
        Me.Label3.Size = New System.Drawing.Size(60, 12)
        Me.Label3.Text = "除外数：0"
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 35
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(5, 430)
        Me.Label15.Size = New System.Drawing.Size(0, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 36
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(5, 448)
        Me.Button4.Size = New System.Drawing.Size(78, 28)
        Me.Button4.Text = "全数取込"
        Me.Button4.Name = "Button4"
        Me.Button4.TabIndex = 37
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(88, 448)
        Me.Button5.Size = New System.Drawing.Size(78, 28)
        Me.Button5.Text = "全数取消"
        Me.Button5.Name = "Button5"
        Me.Button5.TabIndex = 38
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(171, 448)
        Me.Button3.Size = New System.Drawing.Size(78, 28)
        Me.Button3.Text = "設定クリア"
        Me.Button3.Name = "Button3"
        Me.Button3.TabIndex = 39
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.RadioButton5)
        Me.Panel6.Controls.Add(Me.RadioButton6)
        Me.Panel6.Controls.Add(Me.RadioButton7)
        Me.Panel6.Controls.Add(Me.TextBox4)
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Location = New System.Drawing.Point(5, 484)
        Me.Panel6.Size = New System.Drawing.Size(250, 56)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.TabIndex = 40
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(5, 5)
        Me.RadioButton5.Size = New System.Drawing.Size(90, 16)
        Me.RadioButton5.Text = "現在のページ"
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.TabIndex = 41
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Checked = True
        Me.RadioButton6.Location = New System.Drawing.Point(125, 5)
        Me.RadioButton6.Size = New System.Drawing.Size(70, 16)
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "全ページ"
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.TabIndex = 42
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(5, 30)
        Me.RadioButton7.Size = New System.Drawing.Size(80, 16)
        Me.RadioButton7.Text = "ページ指定"
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.TabIndex = 43
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'TextBox4
        '
        Me.TextBox4.Enabled = False
        Me.TextBox4.Location = New System.Drawing.Point(125, 28)
        Me.TextBox4.Size = New System.Drawing.Size(80, 19)
        Me.TextBox4.Text = "1-2"
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.TabIndex = 44
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(5, 548)
        Me.ComboBox1.Size = New System.Drawing.Size(120, 20)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.TabIndex = 45
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(135, 546)
        Me.Button17.Size = New System.Drawing.Size(115, 25)
        Me.Button17.Text = "プリンタ選択"
        Me.Button17.Name = "Button17"
        Me.Button17.TabIndex = 46
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = False
        Me.Label13.Location = New System.Drawing.Point(5, 576)
        Me.Label13.Size = New System.Drawing.Size(250, 16)
        Me.Label13.Text = "プリンタ"
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 47
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(5, 596)
        Me.Button18.Size = New System.Drawing.Size(120, 32)
        Me.Button18.Text = "印刷プレビュー"
        Me.Button18.Name = "Button18"
        Me.Button18.TabIndex = 48
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(135, 596)
        Me.Button10.Size = New System.Drawing.Size(115, 32)
        Me.Button10.Text = "印刷"
        Me.Button10.Name = "Button10"
        Me.Button10.TabIndex = 49
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Button1)
        Me.Panel7.Controls.Add(Me.Button2)
        Me.Panel7.Controls.Add(Me.CheckBox6)
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Location = New System.Drawing.Point(5, 636)
        Me.Panel7.Size = New System.Drawing.Size(250, 66)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.TabIndex = 50
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(5, 5)
        Me.Button1.Size = New System.Drawing.Size(115, 30)
        Me.Button1.Text = "画像編集"
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 51
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(128, 5)
        Me.Button2.Size = New System.Drawing.Size(115, 30)
        Me.Button2.Text = "画像出力"
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 52
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(5, 42)
        Me.CheckBox6.Size = New System.Drawing.Size(90, 16)
        Me.CheckBox6.Text = "100%で出力"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.TabIndex = 53
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Button19)
        Me.Panel5.Controls.Add(Me.PictureBox5)
        Me.Panel5.AutoScroll = True
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 780)
        Me.Panel5.Size = New System.Drawing.Size(1200, 75)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.TabIndex = 54
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(5, 8)
        Me.Button19.Size = New System.Drawing.Size(80, 42)
        Me.Button19.Text = "額画像選択"
        Me.Button19.Name = "Button19"
        Me.Button19.TabIndex = 55
        Me.Button19.UseVisualStyleBackColor = True
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(90, 0)
        Me.PictureBox5.Size = New System.Drawing.Size(160, 56)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.TabIndex = 56
        Me.PictureBox5.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.AutoScroll = True
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 780)
        Me.Panel2.Size = New System.Drawing.Size(1200, 100)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.TabIndex = 57
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Size = New System.Drawing.Size(82, 80)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabIndex = 58
        Me.PictureBox2.TabStop = False
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "フォルダを開く"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "保存"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Text = "保存データを開く"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Text = "印刷プレビュー"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Text = "印刷"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Text = "画像出力"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Text = "閲覧速度"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"閲覧時間(早)", "閲覧時間(普通)", "閲覧時間(遅い)"})
        Me.ToolStripComboBox1.Text = "閲覧時間(普通)"
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.自動閲覧スタートToolStripMenuItem, Me.停止ToolStripMenuItem})
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Text = "自動閲覧"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Text = "終了"
        '
        '自動閲覧スタートToolStripMenuItem
        '
        Me.自動閲覧スタートToolStripMenuItem.Name = "自動閲覧スタートToolStripMenuItem"
        Me.自動閲覧スタートToolStripMenuItem.Text = "自動閲覧スタート"
        '
        '停止ToolStripMenuItem
        '
        Me.停止ToolStripMenuItem.Name = "停止ToolStripMenuItem"
        Me.停止ToolStripMenuItem.Text = "停止"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "画像ファイル|*.jpg;*.jpeg;*.bmp;*.png;*.gif|すべてのファイル|*.*"
        '
        'RadioButton2
        '
        Me.RadioButton2.Checked = True
        Me.RadioButton2.TabStop = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1200, 880)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("IPAGothic", 9.0!)
        Me.Name = "Form1"
        Me.Text = "行事画像"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents 停止ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class

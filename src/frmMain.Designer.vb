<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnJob = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.chkShow = New System.Windows.Forms.CheckBox()
        Me.optAna1BuiltIn = New System.Windows.Forms.RadioButton()
        Me.optAna2BuiltIn = New System.Windows.Forms.RadioButton()
        Me.optBgm1File = New System.Windows.Forms.RadioButton()
        Me.optBgm1BuiltIn = New System.Windows.Forms.RadioButton()
        Me.txtBgm1PathName = New System.Windows.Forms.TextBox()
        Me.btnBgm1 = New System.Windows.Forms.Button()
        Me.optBgm2File = New System.Windows.Forms.RadioButton()
        Me.optBgm2BuiltIn = New System.Windows.Forms.RadioButton()
        Me.txtBgm2PathName = New System.Windows.Forms.TextBox()
        Me.btnBgm2 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ヘルプToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.optAna2File = New System.Windows.Forms.RadioButton()
        Me.optAna1File = New System.Windows.Forms.RadioButton()
        Me.txtAna2PathName = New System.Windows.Forms.TextBox()
        Me.btnAna1 = New System.Windows.Forms.Button()
        Me.txtAna1PathName = New System.Windows.Forms.TextBox()
        Me.btnAna2 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnJob
        '
        Me.btnJob.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnJob.Location = New System.Drawing.Point(619, 445)
        Me.btnJob.Name = "btnJob"
        Me.btnJob.Size = New System.Drawing.Size(125, 36)
        Me.btnJob.TabIndex = 2
        Me.btnJob.Text = "メモリカードに出力"
        Me.btnJob.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(33, 460)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(50, 12)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Text = "lblStatus"
        '
        'chkShow
        '
        Me.chkShow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShow.AutoSize = True
        Me.chkShow.Checked = True
        Me.chkShow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShow.Location = New System.Drawing.Point(479, 456)
        Me.chkShow.Name = "chkShow"
        Me.chkShow.Size = New System.Drawing.Size(114, 16)
        Me.chkShow.TabIndex = 5
        Me.chkShow.Text = "エクスプローラで開く"
        Me.chkShow.UseVisualStyleBackColor = True
        '
        'optAna1BuiltIn
        '
        Me.optAna1BuiltIn.AutoCheck = False
        Me.optAna1BuiltIn.AutoSize = True
        Me.optAna1BuiltIn.Checked = True
        Me.optAna1BuiltIn.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optAna1BuiltIn.Location = New System.Drawing.Point(110, 38)
        Me.optAna1BuiltIn.Name = "optAna1BuiltIn"
        Me.optAna1BuiltIn.Size = New System.Drawing.Size(180, 17)
        Me.optAna1BuiltIn.TabIndex = 9
        Me.optAna1BuiltIn.TabStop = True
        Me.optAna1BuiltIn.Text = "お客様が本体に録音した音声"
        Me.ToolTip1.SetToolTip(Me.optAna1BuiltIn, "アナウンスのチャンネル1は、お客様が本体に録音した音声を再生します")
        Me.optAna1BuiltIn.UseVisualStyleBackColor = True
        '
        'optAna2BuiltIn
        '
        Me.optAna2BuiltIn.AutoCheck = False
        Me.optAna2BuiltIn.AutoSize = True
        Me.optAna2BuiltIn.Checked = True
        Me.optAna2BuiltIn.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optAna2BuiltIn.Location = New System.Drawing.Point(110, 79)
        Me.optAna2BuiltIn.Name = "optAna2BuiltIn"
        Me.optAna2BuiltIn.Size = New System.Drawing.Size(180, 17)
        Me.optAna2BuiltIn.TabIndex = 14
        Me.optAna2BuiltIn.TabStop = True
        Me.optAna2BuiltIn.Text = "お客様が本体に録音した音声"
        Me.ToolTip1.SetToolTip(Me.optAna2BuiltIn, "アナウンスのチャンネル2は、お客様が本体に録音した音声を再生します")
        Me.optAna2BuiltIn.UseVisualStyleBackColor = True
        '
        'optBgm1File
        '
        Me.optBgm1File.AutoCheck = False
        Me.optBgm1File.AutoSize = True
        Me.optBgm1File.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optBgm1File.Location = New System.Drawing.Point(308, 38)
        Me.optBgm1File.Name = "optBgm1File"
        Me.optBgm1File.Size = New System.Drawing.Size(88, 17)
        Me.optBgm1File.TabIndex = 20
        Me.optBgm1File.TabStop = True
        Me.optBgm1File.Text = "ファイル指定"
        Me.ToolTip1.SetToolTip(Me.optBgm1File, "BGMのチャンネル1は、指定ファイル音源を再生します")
        Me.optBgm1File.UseVisualStyleBackColor = True
        '
        'optBgm1BuiltIn
        '
        Me.optBgm1BuiltIn.AutoCheck = False
        Me.optBgm1BuiltIn.AutoSize = True
        Me.optBgm1BuiltIn.Checked = True
        Me.optBgm1BuiltIn.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optBgm1BuiltIn.Location = New System.Drawing.Point(110, 40)
        Me.optBgm1BuiltIn.Name = "optBgm1BuiltIn"
        Me.optBgm1BuiltIn.Size = New System.Drawing.Size(77, 17)
        Me.optBgm1BuiltIn.TabIndex = 19
        Me.optBgm1BuiltIn.TabStop = True
        Me.optBgm1BuiltIn.Text = "内蔵音源"
        Me.ToolTip1.SetToolTip(Me.optBgm1BuiltIn, "BGMのチャンネル1は、内蔵音源(新曲)を再生します")
        Me.optBgm1BuiltIn.UseVisualStyleBackColor = True
        '
        'txtBgm1PathName
        '
        Me.txtBgm1PathName.AllowDrop = True
        Me.txtBgm1PathName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.txtBgm1PathName.Location = New System.Drawing.Point(414, 38)
        Me.txtBgm1PathName.Name = "txtBgm1PathName"
        Me.txtBgm1PathName.Size = New System.Drawing.Size(237, 19)
        Me.txtBgm1PathName.TabIndex = 17
        '
        'btnBgm1
        '
        Me.btnBgm1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.btnBgm1.Location = New System.Drawing.Point(657, 38)
        Me.btnBgm1.Name = "btnBgm1"
        Me.btnBgm1.Size = New System.Drawing.Size(43, 23)
        Me.btnBgm1.TabIndex = 16
        Me.btnBgm1.Text = "参照"
        Me.btnBgm1.UseVisualStyleBackColor = True
        '
        'optBgm2File
        '
        Me.optBgm2File.AutoCheck = False
        Me.optBgm2File.AutoSize = True
        Me.optBgm2File.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optBgm2File.Location = New System.Drawing.Point(308, 78)
        Me.optBgm2File.Name = "optBgm2File"
        Me.optBgm2File.Size = New System.Drawing.Size(88, 17)
        Me.optBgm2File.TabIndex = 25
        Me.optBgm2File.TabStop = True
        Me.optBgm2File.Text = "ファイル指定"
        Me.ToolTip1.SetToolTip(Me.optBgm2File, "BGMのチャンネル2は、指定ファイル音源を再生します")
        Me.optBgm2File.UseVisualStyleBackColor = True
        '
        'optBgm2BuiltIn
        '
        Me.optBgm2BuiltIn.AutoCheck = False
        Me.optBgm2BuiltIn.AutoSize = True
        Me.optBgm2BuiltIn.Checked = True
        Me.optBgm2BuiltIn.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optBgm2BuiltIn.Location = New System.Drawing.Point(110, 80)
        Me.optBgm2BuiltIn.Name = "optBgm2BuiltIn"
        Me.optBgm2BuiltIn.Size = New System.Drawing.Size(77, 17)
        Me.optBgm2BuiltIn.TabIndex = 24
        Me.optBgm2BuiltIn.TabStop = True
        Me.optBgm2BuiltIn.Text = "内蔵音源"
        Me.ToolTip1.SetToolTip(Me.optBgm2BuiltIn, "BGMのチャンネル2は、内蔵音源(♪ポポーポポポポ)を再生します")
        Me.optBgm2BuiltIn.UseVisualStyleBackColor = True
        '
        'txtBgm2PathName
        '
        Me.txtBgm2PathName.AllowDrop = True
        Me.txtBgm2PathName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.txtBgm2PathName.Location = New System.Drawing.Point(414, 78)
        Me.txtBgm2PathName.Name = "txtBgm2PathName"
        Me.txtBgm2PathName.Size = New System.Drawing.Size(237, 19)
        Me.txtBgm2PathName.TabIndex = 22
        '
        'btnBgm2
        '
        Me.btnBgm2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.btnBgm2.Location = New System.Drawing.Point(657, 78)
        Me.btnBgm2.Name = "btnBgm2"
        Me.btnBgm2.Size = New System.Drawing.Size(43, 23)
        Me.btnBgm2.TabIndex = 21
        Me.btnBgm2.Text = "参照"
        Me.btnBgm2.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 27)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(68, 68)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 26
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "クリックするとBGMダウンロードサイトを開きます")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ヘルプToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(776, 24)
        Me.MenuStrip1.TabIndex = 27
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ヘルプToolStripMenuItem
        '
        Me.ヘルプToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp, Me.mnuAbout})
        Me.ヘルプToolStripMenuItem.Name = "ヘルプToolStripMenuItem"
        Me.ヘルプToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ヘルプToolStripMenuItem.Text = "ヘルプ"
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(142, 22)
        Me.mnuHelp.Text = "使い方"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(142, 22)
        Me.mnuAbout.Text = "バージョン情報"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.optAna2File)
        Me.GroupBox2.Controls.Add(Me.optAna2BuiltIn)
        Me.GroupBox2.Controls.Add(Me.optAna1File)
        Me.GroupBox2.Controls.Add(Me.optAna1BuiltIn)
        Me.GroupBox2.Controls.Add(Me.txtAna2PathName)
        Me.GroupBox2.Controls.Add(Me.btnAna1)
        Me.GroupBox2.Controls.Add(Me.txtAna1PathName)
        Me.GroupBox2.Controls.Add(Me.btnAna2)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 290)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(743, 124)
        Me.GroupBox2.TabIndex = 30
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "再生するアナウンスの選択"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 79)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 16)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "チャンネル2"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 16)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "チャンネル1"
        '
        'optAna2File
        '
        Me.optAna2File.AutoCheck = False
        Me.optAna2File.AutoSize = True
        Me.optAna2File.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optAna2File.Location = New System.Drawing.Point(308, 79)
        Me.optAna2File.Name = "optAna2File"
        Me.optAna2File.Size = New System.Drawing.Size(88, 17)
        Me.optAna2File.TabIndex = 15
        Me.optAna2File.TabStop = True
        Me.optAna2File.Text = "ファイル指定"
        Me.ToolTip1.SetToolTip(Me.optAna2File, "アナウンスのチャンネル2は、指定ファイル音源を再生します")
        Me.optAna2File.UseVisualStyleBackColor = True
        '
        'optAna1File
        '
        Me.optAna1File.AutoCheck = False
        Me.optAna1File.AutoSize = True
        Me.optAna1File.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optAna1File.Location = New System.Drawing.Point(308, 38)
        Me.optAna1File.Name = "optAna1File"
        Me.optAna1File.Size = New System.Drawing.Size(88, 17)
        Me.optAna1File.TabIndex = 10
        Me.optAna1File.TabStop = True
        Me.optAna1File.Text = "ファイル指定"
        Me.ToolTip1.SetToolTip(Me.optAna1File, "アナウンスのチャンネル1は、指定ファイル音源を再生します")
        Me.optAna1File.UseVisualStyleBackColor = True
        '
        'txtAna2PathName
        '
        Me.txtAna2PathName.AllowDrop = True
        Me.txtAna2PathName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.txtAna2PathName.Location = New System.Drawing.Point(414, 79)
        Me.txtAna2PathName.Name = "txtAna2PathName"
        Me.txtAna2PathName.Size = New System.Drawing.Size(237, 19)
        Me.txtAna2PathName.TabIndex = 12
        '
        'btnAna1
        '
        Me.btnAna1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.btnAna1.Location = New System.Drawing.Point(657, 38)
        Me.btnAna1.Name = "btnAna1"
        Me.btnAna1.Size = New System.Drawing.Size(43, 23)
        Me.btnAna1.TabIndex = 0
        Me.btnAna1.Text = "参照"
        Me.btnAna1.UseVisualStyleBackColor = True
        '
        'txtAna1PathName
        '
        Me.txtAna1PathName.AllowDrop = True
        Me.txtAna1PathName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.txtAna1PathName.Location = New System.Drawing.Point(414, 38)
        Me.txtAna1PathName.Name = "txtAna1PathName"
        Me.txtAna1PathName.Size = New System.Drawing.Size(237, 19)
        Me.txtAna1PathName.TabIndex = 1
        '
        'btnAna2
        '
        Me.btnAna2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.btnAna2.Location = New System.Drawing.Point(657, 79)
        Me.btnAna2.Name = "btnAna2"
        Me.btnAna2.Size = New System.Drawing.Size(43, 23)
        Me.btnAna2.TabIndex = 11
        Me.btnAna2.Text = "参照"
        Me.btnAna2.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.optBgm2File)
        Me.GroupBox3.Controls.Add(Me.optBgm2BuiltIn)
        Me.GroupBox3.Controls.Add(Me.optBgm1BuiltIn)
        Me.GroupBox3.Controls.Add(Me.txtBgm2PathName)
        Me.GroupBox3.Controls.Add(Me.txtBgm1PathName)
        Me.GroupBox3.Controls.Add(Me.btnBgm2)
        Me.GroupBox3.Controls.Add(Me.btnBgm1)
        Me.GroupBox3.Controls.Add(Me.optBgm1File)
        Me.GroupBox3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(12, 151)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(743, 117)
        Me.GroupBox3.TabIndex = 31
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "再生するBGMの選択"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 16)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "チャンネル2"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 16)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "チャンネル1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(94, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(619, 45)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "・音声SDカードを「もっと！呼び込み君」にセットしても、内蔵音声は上書き(削除)されません" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "・著作権法で保護された音楽作品は、個人として楽しむほかは、権利者に無断で使用できません" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "・音声ファイルは、専用ダウンロードサイトのデータ(SPH)のほか、MP" & "3、WAV、WMAフ" & "ァイルが使用可能です"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(433, 124)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(221, 24)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "音声ファイルをテキストボックスにドラッグするか、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「参照」をクリックしてファイルを指定して下さい"
        '
        'frmMain
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(776, 494)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.chkShow)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnJob)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.ShowIcon = False
        Me.Text = "もっと！呼び込み君アプリ"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnJob As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents chkShow As System.Windows.Forms.CheckBox
    Friend WithEvents optAna1BuiltIn As System.Windows.Forms.RadioButton
    Friend WithEvents optAna2BuiltIn As System.Windows.Forms.RadioButton
    Friend WithEvents optBgm1File As System.Windows.Forms.RadioButton
    Friend WithEvents optBgm1BuiltIn As System.Windows.Forms.RadioButton
    Friend WithEvents txtBgm1PathName As System.Windows.Forms.TextBox
    Friend WithEvents btnBgm1 As System.Windows.Forms.Button
    Friend WithEvents optBgm2File As System.Windows.Forms.RadioButton
    Friend WithEvents optBgm2BuiltIn As System.Windows.Forms.RadioButton
    Friend WithEvents txtBgm2PathName As System.Windows.Forms.TextBox
    Friend WithEvents btnBgm2 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ヘルプToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents optAna2File As System.Windows.Forms.RadioButton
    Friend WithEvents optAna1File As System.Windows.Forms.RadioButton
    Friend WithEvents txtAna2PathName As System.Windows.Forms.TextBox
    Friend WithEvents btnAna1 As System.Windows.Forms.Button
    Friend WithEvents txtAna1PathName As System.Windows.Forms.TextBox
    Friend WithEvents btnAna2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
